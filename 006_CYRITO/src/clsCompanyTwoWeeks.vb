Public Class clsCompanyTwoWeeks

  Private Const mstr_MODULE_NAME As String = "clsCompanyTwoWeeks"

  Dim mcolCompanyTwoWeek As Collection

  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolCompanyTwoWeek
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As CYRITO.clsCompanyTwoWeek

    'Returns a new CompanyTwoWeek, adds it to the collection.
    'The Optional key can be used to specify a key by which objects can 
    'subsequently  be retrieved from the collection

    ' add item
    On Error GoTo Error_Handler

    Dim objNewMember As CYRITO.clsCompanyTwoWeek
    objNewMember = New CYRITO.clsCompanyTwoWeek

    ' Len is 0 for both an empty and a Nothing key, so either adds the item unkeyed. A duplicate
    ' key raises an error that is re-raised below.
    If Len(vstrKey) = 0 Then
      mcolCompanyTwoWeek.Add(objNewMember)
    Else
      mcolCompanyTwoWeek.Add(objNewMember, vstrKey)
    End If


    'return the object created
    Add = objNewMember
    objNewMember = Nothing

    Exit Function
Error_Handler:

    ' no error handling to pass back
    With Err
      ' Source is replaced only when the error came from this assembly, so errors from other
      ' assemblies keep their origin.
      If .Source = My.Application.Info.AssemblyName Then
        .Source = mstr_MODULE_NAME & ".Add"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As CYRITO.clsCompanyTwoWeek
    Get

      'used when referencing an element in the collection
      'vvntIndexOrKey contains either the Index or Key to the collection,
      'this is why it is declared as an Object
      'Syntax: Set foo = x.Item(xyz) or Set foo = x.Item(5)

      Item = mcolCompanyTwoWeek.Item(vvntIndexOrKey)
    End Get

  End Property

  Public ReadOnly Property Count() As Integer
    Get

      'used when retrieving the number of elements in the 
      'collection. Syntax: Debug.Print x.Count

      Count = mcolCompanyTwoWeek.Count
    End Get

  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)

    'used when removing an element from the collection
    'vvntIndexOrKey contains either the Index or Key, which is why 
    'it is declared as an Object
    'Syntax: x.Remove(xyz)


    mcolCompanyTwoWeek.Remove(vvntIndexOrKey)

  End Sub

  Public Sub Clear()
    Dim lngCounter As Integer

    ' Removal runs from the last position down. Counting up over 3 items would remove positions 1
    ' and 2, then fail on 3 since only one item is left.
    For lngCounter = mcolCompanyTwoWeek.Count To 1 Step -1
      mcolCompanyTwoWeek.Remove(lngCounter)
    Next

  End Sub

  Private Sub Class_Initialize_Renamed()

    'creates the collection when this class is created
    mcolCompanyTwoWeek = New Collection

  End Sub

  Public Sub New()
    ' New must call this first, because every other member uses the collection and would throw
    ' NullReferenceException while it is Nothing.
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()

    'clears and destroys the collection
    Call Clear()
    mcolCompanyTwoWeek = Nothing

  End Sub

End Class
