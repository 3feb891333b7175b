''' <summary>
''' Keeps clsReportMessageLink objects in a Collection created by New, with typed Add and Item
''' around it.
''' </summary>
Public Class clsReportMessageLinks
Private Const mstr_MODULE_NAME As String = "clsReportMessageLinks"
Private mcolReportMessageLink As Collection
Public ReadOnly Property CollectionObj() As Collection
    Get
        CollectionObj = mcolReportMessageLink
    End Get
End Property
''' <summary>
''' The key is optional: an empty or missing key stores the item unkeyed, reachable only by
''' position. A nonempty key must be unique in the Collection, or Add fails and the error is raised
''' again.
''' </summary>
Public Function Add(Optional vstrKey As String = "") As clsReportMessageLink
    On Error GoTo ErrorHandler
    Dim objReportMessageLink As New clsReportMessageLink
    If Len(vstrKey) = 0 Then
        mcolReportMessageLink.Add(objReportMessageLink)
    Else
        mcolReportMessageLink.Add(objReportMessageLink, vstrKey)
    End If
    Add = objReportMessageLink
    objReportMessageLink = Nothing
    Exit Function
ErrorHandler:
    With Err
        If (.Source = My.Application.Info.AssemblyName) _
        Then .Source = "clsReportMessageLinks.Add"
        .Raise(Err.Number, .Source, Err.Description)
    End With
End Function
''' <summary>
''' Takes either a 1-based Integer position or a String key. An unknown key or an out-of-range
''' position raises an error straight to the caller, since Item has no handler.
''' </summary>
Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsReportMessageLink
    Get
        Item = mcolReportMessageLink.Item(vvntIndexOrKey)
    End Get
End Property
Public ReadOnly Property Count() As Integer
    Get
        Count = mcolReportMessageLink.Count
    End Get
End Property
Public Sub Remove(ByVal vvntIndexOrKey As Object)
    mcolReportMessageLink.Remove(vvntIndexOrKey)
End Sub
Public Sub Clear()
    Dim intCount As Integer
    For intCount = mcolReportMessageLink.Count To 1 Step -1
        mcolReportMessageLink.Remove(intCount)
    Next
End Sub
Private Sub Class_Initialize_Renamed()
    mcolReportMessageLink = New Collection
End Sub
Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
End Sub
Private Sub Class_Terminate_Renamed()
    Call Me.Clear()
    mcolReportMessageLink = Nothing
End Sub
End Class
