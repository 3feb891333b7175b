''' <summary>
''' Keeps clsReport objects in a Visual Basic Collection that New creates. Add creates, stores and
''' returns each item, and Item, Count, Remove and Clear pass through with 1-based positions or
''' String keys.
''' </summary>
Public Class clsReports
Private Const mstr_MODULE_NAME As String = "clsReports"
Private mcolReport As Collection
Public ReadOnly Property CollectionObj() As Collection
    Get
        CollectionObj = mcolReport
    End Get
End Property
Public Function Add(Optional vstrKey As String = "") As clsReport
    On Error GoTo ErrorHandler
    Dim objReport As New clsReport
    If Len(vstrKey) = 0 Then
        mcolReport.Add(objReport)
    Else
        mcolReport.Add(objReport, vstrKey)
    End If
    Add = objReport
    objReport = Nothing
    Exit Function
ErrorHandler:
    With Err
        If (.Source = My.Application.Info.AssemblyName) _
        Then .Source = "clsReports.Add"
        .Raise(Err.Number, .Source, Err.Description)
    End With
End Function
Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsReport
    Get
        Item = mcolReport.Item(vvntIndexOrKey)
    End Get
End Property
Public ReadOnly Property Count() As Integer
    Get
        Count = mcolReport.Count
    End Get
End Property
''' <summary>
''' Removing by position shifts every later item down one, so position 2 names a different item
''' after Remove(1); removing by key avoids that.
''' </summary>
Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolReport.Remove(vvntIndexOrKey)
End Sub
Public Sub Clear()
    Dim intCount As Integer
    ' Counting down keeps each index valid as items shift; with no items, the loop does not run.
    For intCount = mcolReport.Count To 1 Step -1
        mcolReport.Remove(intCount)
    Next
End Sub
Private Sub Class_Initialize_Renamed()
    mcolReport = New Collection
End Sub
Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
End Sub
Private Sub Class_Terminate_Renamed()
    Call Me.Clear()
    mcolReport = Nothing
End Sub
End Class
