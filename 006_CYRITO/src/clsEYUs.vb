''' <summary>
''' Keyed collection of clsEYU items. Count and positions are 1-based.
''' </summary>
Public Class clsEYUs
    Private Const mstr_MODULE_NAME As String = "clsEYUs"

  Private mcolEYU As Collection  'As clsEYU collection
  ' could specify collection class so only clsEYU objects could be added

  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolEYU
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As clsEYU

    Dim objNewMember As clsEYU

    ' An error handler should be used in case of error,
    ' or an error will be generated when attempting to add
    ' a new object to the collection. That is, when adding an
    ' object with a key value identical to the value of a key
    ' that is already added to the collection, an
    ' error is generated.
    On Error GoTo Add_Error

    objNewMember = New clsEYU


    ' An empty key stores the item without a key, so only its position can find it later.
    If Len(vstrKey) = 0 Then
      Call mcolEYU.Add(objNewMember)
    Else
      Call mcolEYU.Add(objNewMember, vstrKey)
    End If

    'return the object created
    Add = objNewMember
    objNewMember = Nothing

    Exit Function

Add_Error:

    With Err
      ' Gives an error raised in this assembly the source "clsEYUs.Add" before passing it on with
      ' its number and description.
      If .Source = My.Application.Info.AssemblyName Then .Source = "clsEYUs.Add"
      Call .Raise(.Number, .Source, .Description)
    End With

  End Function

  ' can specify clsEYU return type so user
  ' can directly access properties instead of using Item object
  Default Public ReadOnly Property Item(vvntIndexOrKey As Object) As clsEYU
    Get
      Item = mcolEYU.Item(vvntIndexOrKey)
    End Get
  End Property

  Public ReadOnly Property Count() As Integer
    Get
      Count = mcolEYU.Count()
    End Get
  End Property

  Public Sub Remove(vvntIndexOrKey As Object)
    ' remove item from the collection.
    Call mcolEYU.Remove(vvntIndexOrKey)
  End Sub
  Public Sub Clear()
    Dim intIndex As Integer
    ' Loops downwards, because removing position 1 first would move the rest down and the loop
    ' would pass Count.
    For intIndex = mcolEYU.Count To 1 Step -1
      Call mcolEYU.Remove(intIndex)
    Next intIndex
  End Sub
  ' Initialize new collection when class is created.
  ' terminate the collection when destroyed
  Private Sub Class_Initialize_Renamed()
    mcolEYU = New Collection
  End Sub
  Public Sub New()
    Class_Initialize_Renamed()
  End Sub
  Private Sub Class_Terminate_Renamed()
    mcolEYU = Nothing
  End Sub
  Protected Overrides Sub Finalize()
    Class_Terminate_Renamed()
    MyBase.Finalize()
  End Sub
End Class
