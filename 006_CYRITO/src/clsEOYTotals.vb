''' <summary>
''' Keyed collection of clsEOYTotal items, positions 1 to Count, backed by a Visual Basic Collection
''' that the constructor creates.
''' </summary>
Public Class clsEOYTotals
    Private Const mstr_MODULE_NAME As String = "clsEOYTotals"

  Private mcolEOYTotal As Collection  'As clsEOYTotal collection
  ' could specify collection class so only clsEOYTotal objects could be added

  Public ReadOnly Property CollectionObj() As Collection
    Get
      ' Returns the live inner collection rather than a copy, so adds or removes made through it
      ' change this object too.
      CollectionObj = mcolEOYTotal
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As clsEOYTotal

    Dim objNewMember As clsEOYTotal

    ' An error handler should be used in case of error,
    ' or an error will be generated when attempting to add
    ' a new object to the collection. That is, when adding an
    ' object with a key value identical to the value of a key
    ' that is already added to the collection, an
    ' error is generated.
    On Error GoTo Add_Error

    objNewMember = New clsEOYTotal


    ' An empty or Nothing key adds the item without a key, so it can then only be reached by its
    ' position.
    If Len(vstrKey) = 0 Then
      Call mcolEOYTotal.Add(objNewMember)
    Else
      Call mcolEOYTotal.Add(objNewMember, vstrKey)
    End If

    'return the object created
    Add = objNewMember
    objNewMember = Nothing

    Exit Function

Add_Error:

    With Err
      If .Source = My.Application.Info.AssemblyName Then .Source = "clsEOYTotals.Add"
      Call .Raise(.Number, .Source, .Description)
    End With

  End Function

  ' can specify clsEOYTotal return type so user
  ' can directly access properties instead of using Item object
  Default Public ReadOnly Property Item(vvntIndexOrKey As Object) As clsEOYTotal
    Get
      Item = mcolEOYTotal.Item(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolEOYTotal.Count()
    End Get
  End Property

  Public Sub Remove(vvntIndexOrKey As Object)
    ' remove item from the collection.
    Call mcolEOYTotal.Remove(vvntIndexOrKey)
  End Sub
  Public Sub Clear()
    Dim intIndex As Integer
    ' Removes from the last position down, because going upwards would shift later items down and
    ' run past Count.
    For intIndex = mcolEOYTotal.Count To 1 Step -1
      Call mcolEOYTotal.Remove(intIndex)
    Next intIndex
  End Sub
  ' Initialize new collection when class is created.
  ' terminate the collection when destroyed
  Private Sub Class_Initialize_Renamed()
    mcolEOYTotal = New Collection
  End Sub
  Public Sub New()
    Class_Initialize_Renamed()
  End Sub
  Private Sub Class_Terminate_Renamed()
    mcolEOYTotal = Nothing
  End Sub
  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
End Class
