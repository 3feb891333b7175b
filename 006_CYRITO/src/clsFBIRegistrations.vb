''' <summary>
''' Keyed collection of clsFBIRegistration items, addressed by 1-based position or by string key.
''' </summary>
Public Class clsFBIRegistrations
    Private Const mstr_MODULE_NAME As String = "clsFBIRegistrations"

  Private mcolFBIRegistration As Collection  'As clsFBIRegistration collection
  ' could specify collection class so only clsFBIRegistration objects could be added

  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolFBIRegistration
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As clsFBIRegistration

    Dim objNewMember As clsFBIRegistration

    ' An error handler should be used in case of error,
    ' or an error will be generated when attempting to add
    ' a new object to the collection. That is, when adding an
    ' object with a key value identical to the value of a key
    ' that is already added to the collection, an
    ' error is generated.
    On Error GoTo Add_Error

    objNewMember = New clsFBIRegistration


    If Len(vstrKey) = 0 Then
      Call mcolFBIRegistration.Add(objNewMember)
    Else
      ' Fails if the key is already used, ignoring case. The error then goes to Add_Error and no
      ' item is kept.
      Call mcolFBIRegistration.Add(objNewMember, vstrKey)
    End If

    'return the object created
    Add = objNewMember
    objNewMember = Nothing

    Exit Function

Add_Error:

    With Err
      ' Only errors whose Source is this assembly name are relabelled. Their number and
      ' description are raised unchanged.
      If .Source = My.Application.Info.AssemblyName Then .Source = "clsFBIRegistrations.Add"
      Call .Raise(.Number, .Source, .Description)
    End With

  End Function

  ' can specify clsFBIRegistration return type so user
  ' can directly access properties instead of using Item object
  Default Public ReadOnly Property Item(vvntIndexOrKey As Object) As clsFBIRegistration
    Get
      Item = mcolFBIRegistration.Item(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolFBIRegistration.Count()
    End Get
  End Property

  ''' <summary>
  ''' Removing an item shifts later items down one position. An unknown key or position raises an
  ''' error.
  ''' </summary>
  Public Sub Remove(vvntIndexOrKey As Object)
    ' remove item from the collection.
    Call mcolFBIRegistration.Remove(vvntIndexOrKey)
  End Sub
  Public Sub Clear()
    Dim intIndex As Integer
    For intIndex = mcolFBIRegistration.Count To 1 Step -1
      Call mcolFBIRegistration.Remove(intIndex)
    Next intIndex
  End Sub
  ' Initialize new collection when class is created.
  ' terminate the collection when destroyed
  Private Sub Class_Initialize_Renamed()
    mcolFBIRegistration = New Collection
  End Sub
  Public Sub New()
    Class_Initialize_Renamed()
  End Sub
  Private Sub Class_Terminate_Renamed()
    mcolFBIRegistration = Nothing
  End Sub
  ''' <summary>
  ''' Runs at garbage collection, dropping this wrapper's reference before the base finalizer.
  ''' </summary>
  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
End Class
