''' <summary>
''' Keeps clsRTIDetails objects in a Visual Basic Collection that New creates. Add makes and stores
''' each new item, then returns it for the caller to fill. Item, Count, Remove and Clear pass
''' straight through to the Collection, so positions start at 1 and keys are Strings.
''' </summary>
Public Class clsRTIDetailss
Private Const mstr_MODULE_NAME As String = "clsRTIDetailss"
Private mcolRTIDetails As Collection
Public ReadOnly Property CollectionObj() As Collection
    Get
        CollectionObj = mcolRTIDetails
    End Get
End Property
Public Function Add(Optional vstrKey As String = "") As clsRTIDetails
    On Error GoTo ErrorHandler
    Dim objRTIDetails As New clsRTIDetails
    If Len(vstrKey) = 0 Then
        mcolRTIDetails.Add(objRTIDetails)
    Else
        mcolRTIDetails.Add(objRTIDetails, vstrKey)
    End If
    Add = objRTIDetails
    objRTIDetails = Nothing
    Exit Function
ErrorHandler:
    With Err
        If (.Source = My.Application.Info.AssemblyName) _
        Then .Source = "clsRTIDetailss.Add"
        .Raise(Err.Number, .Source, Err.Description)
    End With
End Function
Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsRTIDetails
    Get
        Item = mcolRTIDetails.Item(vvntIndexOrKey)
    End Get
End Property
Public ReadOnly Property Count() As Integer
    Get
        Count = mcolRTIDetails.Count
    End Get
End Property
Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolRTIDetails.Remove(vvntIndexOrKey)
End Sub
Public Sub Clear()
    Dim intCount As Integer
    ' Walks from Count down to 1 because each Remove shifts later items down. With three items,
    ' removing 1, 2, 3 upward would find index 3 missing on the last pass. An empty Collection
    ' runs no pass.
    For intCount = mcolRTIDetails.Count To 1 Step -1
        mcolRTIDetails.Remove(intCount)
    Next
End Sub
Private Sub Class_Initialize_Renamed()
    mcolRTIDetails = New Collection
End Sub
Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
End Sub
Private Sub Class_Terminate_Renamed()
    Call Me.Clear()
    mcolRTIDetails = Nothing
End Sub
End Class
