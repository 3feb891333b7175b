''' <summary>
''' Collects clsRTILog objects in a Visual Basic Collection that New creates. Add builds, stores and
''' returns each item, and the other members pass through to that Collection.
''' </summary>
Public Class clsRTILogs
Private Const mstr_MODULE_NAME As String = "clsRTILogs"
Private mcolRTILog As Collection
Public ReadOnly Property CollectionObj() As Collection
    Get
        CollectionObj = mcolRTILog
    End Get
End Property
Public Function Add(Optional vstrKey As String = "") As clsRTILog
    On Error GoTo ErrorHandler
    Dim objRTILog As New clsRTILog
    If Len(vstrKey) = 0 Then
        mcolRTILog.Add(objRTILog)
    Else
        mcolRTILog.Add(objRTILog, vstrKey)
    End If
    Add = objRTILog
    objRTILog = Nothing
    Exit Function
' Any failure in Add, such as a duplicate key, is raised again to the caller. Source is replaced
' with the class and method name only when it is just the assembly name, so a more specific source
' set deeper is kept.
ErrorHandler:
    With Err
        If (.Source = My.Application.Info.AssemblyName) _
        Then .Source = "clsRTILogs.Add"
        .Raise(Err.Number, .Source, Err.Description)
    End With
End Function
Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsRTILog
    Get
        Item = mcolRTILog.Item(vvntIndexOrKey)
    End Get
End Property
Public ReadOnly Property Count() As Integer
    Get
        Count = mcolRTILog.Count
    End Get
End Property
Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolRTILog.Remove(vvntIndexOrKey)
End Sub
Public Sub Clear()
    Dim intCount As Integer
    For intCount = mcolRTILog.Count To 1 Step -1
        mcolRTILog.Remove(intCount)
    Next
End Sub
Private Sub Class_Initialize_Renamed()
    mcolRTILog = New Collection
End Sub
Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
End Sub
Private Sub Class_Terminate_Renamed()
    Call Me.Clear()
    mcolRTILog = Nothing
End Sub
End Class
