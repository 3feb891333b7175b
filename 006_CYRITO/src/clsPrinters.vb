' Holds printer records in memory, each with a device name, a port, a default flag and two ids.
' clsPrinter stores these values unchecked, and clsPrinters keeps the records in a Visual Basic
' Collection created by its constructor. Records enter only through Add, which returns the new
' blank record for the caller to fill. They are read back through the default Item property by
' 1-based position or by key.
Option Explicit On

Public Class clsPrinter
  Private Const mstr_MODULE_NAME As String = "clsPrinter"

  'property variable for primary key
  Private mlngPKPrinter As Long
  'property variables for other fields
  'in the database
  Private mstrDeviceName As String
  Private mstrPort As String
  ''' <summary>
  ''' Nothing here keeps this flag unique, so several records in one clsPrinters can all have
  ''' DefaultPrinter set to True.
  ''' </summary>
  Private mblnDefaultPrinter As Boolean
  Private mlngFKPrinterPreviousYear As Long

#Region "Property Get / Set"
  Public Property PKPrinter() As Long
    Get
      PKPrinter = mlngPKPrinter
    End Get
    Set(ByVal Value As Long)
      mlngPKPrinter = Value
    End Set
  End Property

  Public Property DeviceName() As String
    Get
      DeviceName = mstrDeviceName
    End Get
    Set(ByVal Value As String)
      mstrDeviceName = Value
    End Set
  End Property

  Public Property Port() As String
    Get
      Port = mstrPort
    End Get
    Set(ByVal Value As String)
      mstrPort = Value
    End Set
  End Property

  Public Property DefaultPrinter() As Boolean
    Get
      DefaultPrinter = mblnDefaultPrinter
    End Get
    Set(ByVal Value As Boolean)
      mblnDefaultPrinter = Value
    End Set
  End Property


  Public Property FKPrinterPreviousYear() As Long
    Get
      FKPrinterPreviousYear = mlngFKPrinterPreviousYear
    End Get
    Set(ByVal Value As Long)
      mlngFKPrinterPreviousYear = Value
    End Set
  End Property
#End Region

End Class

Public Class clsPrinters
  Private Const mstr_MODULE_NAME As String = "clsPrinters"
  Private mcolPrinter As Collection

  ' Collection related
  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolPrinter
    End Get
  End Property


  Public Function Add(Optional ByVal vstrKey As String = "") As clsPrinter
    On Error GoTo Error_Handler

    Dim objT As New clsPrinter

    If Len(vstrKey) = 0 Then
      mcolPrinter.Add(objT)
    Else
      mcolPrinter.Add(objT, vstrKey)
    End If

    ' return the object created
    Add = objT

    Exit Function

Error_Handler:
    Call Err.Raise(Err.Number, IIf(Err.Source = My.Application.Info.AssemblyName, "clsPrinters.Add", Err.Source), Err.Description)
  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPrinter
    Get
      Item = CType(mcolPrinter.Item(vvntIndexOrKey), clsPrinter)
    End Get
  End Property


  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolPrinter.Count
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolPrinter.Remove(vvntIndexOrKey)
  End Sub

  Public Sub Clear()
    Dim intloop As Integer
    'Tidy up any printer objects
    For intloop = mcolPrinter.Count To 1 Step -1
      mcolPrinter.Remove(intloop)
    Next
  End Sub

  Private Sub Class_Initialize_Renamed()
    mcolPrinter = New Collection
  End Sub

  Public Sub New()
    MyBase.New()
    ' Needed in the constructor because every member uses mcolPrinter. Without it, Add, Count or
    ' Clear would raise a NullReferenceException.
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()
    Clear()
    mcolPrinter = Nothing
  End Sub
End Class
