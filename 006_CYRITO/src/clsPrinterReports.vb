' Holds in memory the link records between printers and reports, each carrying top and left margin
' offsets as Doubles. clsPrinterReport only stores values as given, with ids left at 0 until set.
' clsPrinterReports keeps these records in a Visual Basic Collection that the constructor creates.
' Add creates each record and optionally keys it, and the other members read, count or remove
' entries from that same collection.
Option Explicit On

Public Class clsPrinterReport
  Private Const mstr_MODULE_NAME As String = "clsPrinterReport"

  'property variable for primary key
  Private mlngPKPrinterReport As Long
  'property variables for other fields
  'in the database
  Private mlngFKPrinter As Long
  Private mlngFKReport As Long
  ''' <summary>
  ''' Margin offsets are stored exactly as set with no range check, so negative or large values pass
  ''' through unchanged.
  ''' </summary>
  Private mdblMarginOffsetTop As Double
  Private mdblMarginOffsetLeft As Double
  Private mlngFKPrinterReportPreviousYear As Long

#Region "Property Get / Set"
  Public Property PKPrinterReport() As Long
    Get
      PKPrinterReport = mlngPKPrinterReport
    End Get
    Set(ByVal Value As Long)
      mlngPKPrinterReport = Value
    End Set
  End Property

  Public Property FKPrinter() As Long
    Get
      FKPrinter = mlngFKPrinter
    End Get
    Set(ByVal Value As Long)
      mlngFKPrinter = Value
    End Set
  End Property

  Public Property FKReport() As Long
    Get
      FKReport = mlngFKReport
    End Get
    Set(ByVal Value As Long)
      mlngFKReport = Value
    End Set
  End Property

  Public Property MarginOffsetTop() As Double
    Get
      MarginOffsetTop = mdblMarginOffsetTop
    End Get
    Set(ByVal Value As Double)
      mdblMarginOffsetTop = Value
    End Set
  End Property

  Public Property MarginOffsetLeft() As Double
    Get
      MarginOffsetLeft = mdblMarginOffsetLeft
    End Get
    Set(ByVal Value As Double)
      mdblMarginOffsetLeft = Value
    End Set
  End Property


  Public Property FKPrinterReportPreviousYear() As Long
    Get
      FKPrinterReportPreviousYear = mlngFKPrinterReportPreviousYear
    End Get
    Set(ByVal Value As Long)
      mlngFKPrinterReportPreviousYear = Value
    End Set
  End Property
#End Region
End Class

Public Class clsPrinterReports
  Private Const mstr_MODULE_NAME As String = "clsPrinterReports"
  Private mcolPrinterReport As Collection

  ' Collection related
  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolPrinterReport
    End Get
  End Property


  Public Function Add(Optional ByVal vstrKey As String = "") As clsPrinterReport
    On Error GoTo Error_Handler

    Dim objT As New clsPrinterReport

    If Len(vstrKey) = 0 Then
      mcolPrinterReport.Add(objT)
    Else
      ' Keys are unique within the collection. Adding a second record under "X" fails, and the new
      ' record is then not stored even though it was built.
      mcolPrinterReport.Add(objT, vstrKey)
    End If

    ' return the object created
    Add = objT

    Exit Function

Error_Handler:
    Call Err.Raise(Err.Number, IIf(Err.Source = My.Application.Info.AssemblyName, "clsPrinterReports.Add", Err.Source), Err.Description)
  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPrinterReport
    Get
      Item = CType(mcolPrinterReport.Item(vvntIndexOrKey), clsPrinterReport)
    End Get
  End Property


  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolPrinterReport.Count
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolPrinterReport.Remove(vvntIndexOrKey)
  End Sub

  Public Sub Clear()
    Dim intloop As Integer
    'Tidy up any printer report objects
    For intloop = mcolPrinterReport.Count To 1 Step -1
      mcolPrinterReport.Remove(intloop)
    Next
  End Sub

  Private Sub Class_Initialize_Renamed()
    mcolPrinterReport = New Collection
  End Sub

  Public Sub New()
    MyBase.New()

    Class_Initialize_Renamed()

  End Sub

  Private Sub Class_Terminate_Renamed()
    Clear()
    mcolPrinterReport = Nothing
  End Sub
End Class
