''' <summary>
''' Keyed collection of clsEYUNI items, with positions 1 to Count.
''' </summary>
Public Class clsEYUNIs
    Private Const mstr_MODULE_NAME As String = "clsEYUNIs"

  Private mcolEYUNI As Collection  'As clsEYUNI collection
  ' could specify collection class so only clsEYUNI objects could be added

  Public ReadOnly Property CollectionObj() As Collection
    Get
      ' Returns the inner collection itself. Anything added through it must be a clsEYUNI, or Item
      ' fails when reading it.
      CollectionObj = mcolEYUNI
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As clsEYUNI

    Dim objNewMember As clsEYUNI

    ' An error handler should be used in case of error,
    ' or an error will be generated when attempting to add
    ' a new object to the collection. That is, when adding an
    ' object with a key value identical to the value of a key
    ' that is already added to the collection, an
    ' error is generated.
    On Error GoTo Add_Error

    objNewMember = New clsEYUNI


    If Len(vstrKey) = 0 Then
      Call mcolEYUNI.Add(objNewMember)
    Else
      ' A duplicate key raises an error, and case is not counted, so "A1" and "a1" clash.
      Call mcolEYUNI.Add(objNewMember, vstrKey)
    End If

    'return the object created
    Add = objNewMember
    objNewMember = Nothing

    Exit Function

Add_Error:

    With Err
      If .Source = My.Application.Info.AssemblyName Then .Source = "clsEYUNIs.Add"
      Call .Raise(.Number, .Source, .Description)
    End With

  End Function

  ' can specify clsEYUNI return type so user
  ' can directly access properties instead of using Item object
  Default Public ReadOnly Property Item(vvntIndexOrKey As Object) As clsEYUNI
    Get
      ' A key must be passed as a String, because a number is taken as a position.
      Item = mcolEYUNI.Item(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolEYUNI.Count()
    End Get
  End Property

  Public Sub Remove(vvntIndexOrKey As Object)
    ' remove item from the collection.
    Call mcolEYUNI.Remove(vvntIndexOrKey)
  End Sub
  Public Sub Clear()
    Dim intIndex As Integer
    ' Runs backwards so that each Remove targets an item that still exists at that position.
    For intIndex = mcolEYUNI.Count To 1 Step -1
      Call mcolEYUNI.Remove(intIndex)
    Next intIndex
  End Sub
  ' Initialize new collection when class is created.
  ' terminate the collection when destroyed
  Private Sub Class_Initialize_Renamed()
    mcolEYUNI = New Collection
  End Sub
  Public Sub New()
    Class_Initialize_Renamed()
  End Sub
  Private Sub Class_Terminate_Renamed()
    mcolEYUNI = Nothing
  End Sub
  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
End Class
