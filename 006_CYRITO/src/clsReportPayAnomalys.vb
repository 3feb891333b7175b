''' <summary>
''' Keeps clsReportPayAnomaly objects in a Visual Basic Collection. Add creates, stores and returns
''' items, and Item, Count, Remove and Clear pass through to it.
''' </summary>
Public Class clsReportPayAnomalys
Private Const mstr_MODULE_NAME As String = "clsReportPayAnomalys"
Private mcolReportPayAnomaly As Collection
''' <summary>
''' Hands out the inner Collection object itself, so For Each over it sees live contents, and
''' anything added through it skips Add's typed result.
''' </summary>
Public ReadOnly Property CollectionObj() As Collection
    Get
        CollectionObj = mcolReportPayAnomaly
    End Get
End Property
Public Function Add(Optional vstrKey As String = "") As clsReportPayAnomaly
    On Error GoTo ErrorHandler
    Dim objReportPayAnomaly As New clsReportPayAnomaly
    If Len(vstrKey) = 0 Then
        mcolReportPayAnomaly.Add(objReportPayAnomaly)
    Else
        mcolReportPayAnomaly.Add(objReportPayAnomaly, vstrKey)
    End If
    Add = objReportPayAnomaly
    objReportPayAnomaly = Nothing
    Exit Function
ErrorHandler:
    With Err
        If (.Source = My.Application.Info.AssemblyName) _
        Then .Source = "clsReportPayAnomalys.Add"
        .Raise(Err.Number, .Source, Err.Description)
    End With
End Function
Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsReportPayAnomaly
    Get
        Item = mcolReportPayAnomaly.Item(vvntIndexOrKey)
    End Get
End Property
Public ReadOnly Property Count() As Integer
    Get
        Count = mcolReportPayAnomaly.Count
    End Get
End Property
Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolReportPayAnomaly.Remove(vvntIndexOrKey)
End Sub
Public Sub Clear()
    Dim intCount As Integer
    For intCount = mcolReportPayAnomaly.Count To 1 Step -1
        mcolReportPayAnomaly.Remove(intCount)
    Next
End Sub
''' <summary>
''' Creating the Collection here, called from New, is what lets Add, Item, Count, Remove and Clear
''' run; without it every member would act on a Nothing Collection.
''' </summary>
Private Sub Class_Initialize_Renamed()
    mcolReportPayAnomaly = New Collection
End Sub
Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
End Sub
Private Sub Class_Terminate_Renamed()
    Call Me.Clear()
    mcolReportPayAnomaly = Nothing
End Sub
End Class
