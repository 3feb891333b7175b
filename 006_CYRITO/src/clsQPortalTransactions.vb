' Holds transaction records in memory. Each clsQPortalTransaction has an id, two Long codes
' (enmWebAPIMethod and enmTransactionLocation), and status, token, error code and error message
' text. clsQPortalTransactions keeps these records in a Visual Basic Collection created by its
' constructor. Add creates each record with an optional key and returns it, and Item, Count,
' Remove and Clear act on the same collection. Both classes carry COM ProgIds so COM clients can
' create them by name.
Option Explicit On

Imports System.Runtime.InteropServices

<ProgId("clsTempHolMaint_NET.clsQPortalTransaction")> _
Public Class clsQPortalTransaction
  Private Const mstr_MODULE_NAME As String = "clsQPortalTransaction"

  Private mlngPKQPortalTransaction As Long
  ''' <summary>
  ''' Both enm fields are plain Longs: any number is accepted, and nothing here maps it to named
  ''' values.
  ''' </summary>
  Private mlngenmWebAPIMethod As Long
  Private mstrStatus As String
  Private mstrToken As String
  ''' <summary>
  ''' ErrorCode and ErrorMessage are independent strings. Setting one neither clears nor checks the
  ''' other, and both start as Nothing.
  ''' </summary>
  Private mstrErrorCode As String
  Private mstrErrorMessage As String
  Private mlngenmTransactionLocation As Long


  Public Property PKQPortalTransaction() As Long
    Get
      Return mlngPKQPortalTransaction
    End Get
    Set(ByVal Value As Long)
      mlngPKQPortalTransaction = Value
    End Set
  End Property

  Public Property enmWebAPIMethod() As Long
    Get
      Return mlngenmWebAPIMethod
    End Get
    Set(ByVal Value As Long)
      mlngenmWebAPIMethod = Value
    End Set
  End Property

  Public Property Status() As String
    Get
      Return mstrStatus
    End Get
    Set(ByVal Value As String)
      mstrStatus = Value
    End Set
  End Property

  Public Property Token() As String
    Get
      Return mstrToken
    End Get
    Set(ByVal Value As String)
      mstrToken = Value
    End Set
  End Property

  Public Property ErrorCode() As String
    Get
      Return mstrErrorCode
    End Get
    Set(ByVal Value As String)
      mstrErrorCode = Value
    End Set
  End Property

  Public Property ErrorMessage() As String
    Get
      Return mstrErrorMessage
    End Get
    Set(ByVal Value As String)
      mstrErrorMessage = Value
    End Set
  End Property

  Public Property enmTransactionLocation() As Long
    Get
      Return mlngenmTransactionLocation
    End Get
    Set(ByVal Value As Long)
      mlngenmTransactionLocation = Value
    End Set
  End Property


End Class

<ProgId("clsTempHolMaint_NET.clsQPortalTransactions")> _
Public Class clsQPortalTransactions
  Private Const mstr_MODULE_NAME As String = "clsQPortalTransactions"
  Private mcolQPortalTransaction As Collection

  ' Collection related
  Public ReadOnly Property CollectionObj() As Collection
    Get
      Return mcolQPortalTransaction
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As clsQPortalTransaction
    On Error GoTo Error_Handler

    Dim objT As New clsQPortalTransaction

    If Len(vstrKey) = 0 Then
      mcolQPortalTransaction.Add(objT)
    Else
      mcolQPortalTransaction.Add(objT, vstrKey)
    End If

    ' return the object created
    Add = objT

    Exit Function

Error_Handler:
    ' Err.Raise ends Add by throwing. On a duplicate key the caller gets the error and no record,
    ' and the record built above is dropped.
    Call Err.Raise(Err.Number, IIf(Err.Source = My.Application.Info.AssemblyName, "clsQPortalTransactions.Add", Err.Source), Err.Description)
  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsQPortalTransaction
    Get
      Return CType(mcolQPortalTransaction.Item(vvntIndexOrKey), clsQPortalTransaction)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Return mcolQPortalTransaction.Count
    End Get
  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolQPortalTransaction.Remove(vvntIndexOrKey)
  End Sub

  Public Sub Clear()
    Dim intloop As Integer
    'Tidy up any portal transaction objects
    For intloop = mcolQPortalTransaction.Count To 1 Step -1
      mcolQPortalTransaction.Remove(intloop)
    Next
  End Sub

  Private Sub Class_Initialize_Renamed()
    mcolQPortalTransaction = New Collection
  End Sub

  Public Sub New()
    MyBase.New()

    Class_Initialize_Renamed()

  End Sub

  Private Sub Class_Terminate_Renamed()
    Clear()
    mcolQPortalTransaction = Nothing
  End Sub
End Class
