''' <summary>
''' Keyed collection of clsErrorLog items, with 1-based positions.
''' </summary>
Public Class clsErrorLogs
    Private Const mstr_MODULE_NAME As String = "clsErrorLogs"

  Private mcolErrorLog As Collection  'As clsErrorLog collection
  ' could specify collection class so only clsErrorLog objects could be added

  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolErrorLog
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As clsErrorLog

    Dim objNewMember As clsErrorLog

    ' An error handler should be used in case of error,
    ' or an error will be generated when attempting to add
    ' a new object to the collection. That is, when adding an
    ' object with a key value identical to the value of a key
    ' that is already added to the collection, an
    ' error is generated.
    On Error GoTo Add_Error

    objNewMember = New clsErrorLog


    ' Len treats Nothing and "" alike, so both add the entry without a key.
    If Len(vstrKey) = 0 Then
      Call mcolErrorLog.Add(objNewMember)
    Else
      Call mcolErrorLog.Add(objNewMember, vstrKey)
    End If

    'return the object created
    Add = objNewMember
    objNewMember = Nothing

    Exit Function

Add_Error:

    With Err
      ' Relabels the Source only when it is the bare assembly name, so callers see that Add
      ' failed. The number and description pass through unchanged.
      If .Source = My.Application.Info.AssemblyName Then .Source = "clsErrorLogs.Add"
      Call .Raise(.Number, .Source, .Description)
    End With

  End Function

  ' can specify clsErrorLog return type so user
  ' can directly access properties instead of using Item object
  Default Public ReadOnly Property Item(vvntIndexOrKey As Object) As clsErrorLog
    Get
      Item = mcolErrorLog.Item(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolErrorLog.Count()
    End Get
  End Property

  Public Sub Remove(vvntIndexOrKey As Object)
    ' remove item from the collection.
    Call mcolErrorLog.Remove(vvntIndexOrKey)
  End Sub
  Public Sub Clear()
    Dim intIndex As Integer
    ' Counts down because each removal shifts later items one place lower.
    For intIndex = mcolErrorLog.Count To 1 Step -1
      Call mcolErrorLog.Remove(intIndex)
    Next intIndex
  End Sub
  ' Initialize new collection when class is created.
  ' terminate the collection when destroyed
  Private Sub Class_Initialize_Renamed()
    mcolErrorLog = New Collection
  End Sub
  Public Sub New()
    Class_Initialize_Renamed()
  End Sub
  ''' <summary>
  ''' Also runs from Finalize, dropping only this wrapper's reference to the collection.
  ''' </summary>
  Private Sub Class_Terminate_Renamed()
    mcolErrorLog = Nothing
  End Sub
  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
End Class
