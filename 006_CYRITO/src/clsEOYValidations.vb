''' <summary>
''' Keyed collection of clsEOYValidation items, with positions starting at 1.
''' </summary>
Public Class clsEOYValidations
    Private Const mstr_MODULE_NAME As String = "clsEOYValidations"

  Private mcolEOYValidation As Collection  'As clsEOYValidation collection
  ' could specify collection class so only clsEOYValidation objects could be added

  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolEOYValidation
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As clsEOYValidation

    Dim objNewMember As clsEOYValidation

    ' An error handler should be used in case of error,
    ' or an error will be generated when attempting to add
    ' a new object to the collection. That is, when adding an
    ' object with a key value identical to the value of a key
    ' that is already added to the collection, an
    ' error is generated.
    On Error GoTo Add_Error

    objNewMember = New clsEOYValidation


    If Len(vstrKey) = 0 Then
      Call mcolEOYValidation.Add(objNewMember)
    Else
      ' A key that is already present makes Add fail, so the new object is not stored and nothing
      ' is returned. Key matching ignores letter case.
      Call mcolEOYValidation.Add(objNewMember, vstrKey)
    End If

    'return the object created
    Add = objNewMember
    objNewMember = Nothing

    Exit Function

Add_Error:

    With Err
      ' Only an error whose Source is this assembly gets relabelled. Errors from elsewhere keep
      ' their Source, and the number and text are raised unchanged.
      If .Source = My.Application.Info.AssemblyName Then .Source = "clsEOYValidations.Add"
      Call .Raise(.Number, .Source, .Description)
    End With

  End Function

  ' can specify clsEOYValidation return type so user
  ' can directly access properties instead of using Item object
  Default Public ReadOnly Property Item(vvntIndexOrKey As Object) As clsEOYValidation
    Get
      ' Takes a 1-based position or a string key. An unknown key or an out-of-range position
      ' raises an error.
      Item = mcolEOYValidation.Item(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolEOYValidation.Count()
    End Get
  End Property

  Public Sub Remove(vvntIndexOrKey As Object)
    ' remove item from the collection.
    Call mcolEOYValidation.Remove(vvntIndexOrKey)
  End Sub
  Public Sub Clear()
    Dim intIndex As Integer
    For intIndex = mcolEOYValidation.Count To 1 Step -1
      Call mcolEOYValidation.Remove(intIndex)
    Next intIndex
  End Sub
  ' Initialize new collection when class is created.
  ' terminate the collection when destroyed
  Private Sub Class_Initialize_Renamed()
    mcolEOYValidation = New Collection
  End Sub
  Public Sub New()
    Class_Initialize_Renamed()
  End Sub
  Private Sub Class_Terminate_Renamed()
    mcolEOYValidation = Nothing
  End Sub
  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
End Class
