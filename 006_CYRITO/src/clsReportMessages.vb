''' <summary>
''' Keeps clsReportMessage objects in a Visual Basic Collection that New creates. Add creates and
''' stores items, and the other members pass through to the Collection.
''' </summary>
Public Class clsReportMessages
Private Const mstr_MODULE_NAME As String = "clsReportMessages"
Private mcolReportMessage As Collection
Public ReadOnly Property CollectionObj() As Collection
    Get
        CollectionObj = mcolReportMessage
    End Get
End Property
Public Function Add(Optional vstrKey As String = "") As clsReportMessage
    On Error GoTo ErrorHandler
    Dim objReportMessage As New clsReportMessage
    If Len(vstrKey) = 0 Then
        mcolReportMessage.Add(objReportMessage)
    Else
        mcolReportMessage.Add(objReportMessage, vstrKey)
    End If
    ' Add returns the same object it stored, so properties the caller sets on the result are what
    ' Item later returns. Clearing the local variable afterwards drops only that name, not the
    ' stored item.
    Add = objReportMessage
    objReportMessage = Nothing
    Exit Function
ErrorHandler:
    With Err
        If (.Source = My.Application.Info.AssemblyName) _
        Then .Source = "clsReportMessages.Add"
        .Raise(Err.Number, .Source, Err.Description)
    End With
End Function
Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsReportMessage
    Get
        Item = mcolReportMessage.Item(vvntIndexOrKey)
    End Get
End Property
''' <summary>
''' Counts only items added and not yet removed; with Count 0, Item(1) raises an error.
''' </summary>
Public ReadOnly Property Count() As Integer
    Get
        Count = mcolReportMessage.Count
    End Get
End Property
Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolReportMessage.Remove(vvntIndexOrKey)
End Sub
Public Sub Clear()
    Dim intCount As Integer
    For intCount = mcolReportMessage.Count To 1 Step -1
        mcolReportMessage.Remove(intCount)
    Next
End Sub
Private Sub Class_Initialize_Renamed()
    mcolReportMessage = New Collection
End Sub
Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
End Sub
Private Sub Class_Terminate_Renamed()
    Call Me.Clear()
    mcolReportMessage = Nothing
End Sub
End Class
