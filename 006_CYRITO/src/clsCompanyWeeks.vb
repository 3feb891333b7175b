Public Class clsCompanyWeeks

  Private Const mstr_MODULE_NAME As String = "clsCompanyWeeks"

  Dim mcolCompanyWeek As Collection

  ''' <summary>
  ''' The inner collection is exposed directly. Items added through it bypass Add and must still be
  ''' clsCompanyWeek for Item to return them.
  ''' </summary>
  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolCompanyWeek
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As CYRITO.clsCompanyWeek

    'Returns a new CompanyWeek, adds it to the collection.
    'The Optional key can be used to specify a key by which objects can 
    'subsequently  be retrieved from the collection

    ' add item
    On Error GoTo Error_Handler

    Dim objNewMember As CYRITO.clsCompanyWeek
    objNewMember = New CYRITO.clsCompanyWeek

    If Len(vstrKey) = 0 Then
      mcolCompanyWeek.Add(objNewMember)
    Else
      mcolCompanyWeek.Add(objNewMember, vstrKey)
    End If


    'return the object created
    Add = objNewMember
    objNewMember = Nothing

    Exit Function
Error_Handler:

    ' no error handling to pass back
    With Err
      If .Source = My.Application.Info.AssemblyName Then
        .Source = mstr_MODULE_NAME & ".Add"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  ''' <summary>
  ''' A String argument is read as a key and a numeric one as a 1-based position. A missing key or
  ''' out-of-range position raises an error.
  ''' </summary>
  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As CYRITO.clsCompanyWeek
    Get

      'used when referencing an element in the collection
      'vvntIndexOrKey contains either the Index or Key to the collection,
      'this is why it is declared as an Object
      'Syntax: Set foo = x.Item(xyz) or Set foo = x.Item(5)

      Item = mcolCompanyWeek.Item(vvntIndexOrKey)
    End Get

  End Property

  Public ReadOnly Property Count() As Integer
    Get

      'used when retrieving the number of elements in the 
      'collection. Syntax: Debug.Print x.Count

      Count = mcolCompanyWeek.Count
    End Get

  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)

    'used when removing an element from the collection
    'vvntIndexOrKey contains either the Index or Key, which is why 
    'it is declared as an Object
    'Syntax: x.Remove(xyz)


    mcolCompanyWeek.Remove(vvntIndexOrKey)

  End Sub

  Public Sub Clear()
    Dim lngCounter As Integer

    ' Going from Count down to 1 keeps each remaining index valid. With 3 items, an upward loop
    ' would fail on index 3 after two removals.
    For lngCounter = mcolCompanyWeek.Count To 1 Step -1
      mcolCompanyWeek.Remove(lngCounter)
    Next

  End Sub

  Private Sub Class_Initialize_Renamed()

    'creates the collection when this class is created
    mcolCompanyWeek = New Collection

  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()

    'clears and destroys the collection
    Call Clear()
    mcolCompanyWeek = Nothing

  End Sub

End Class
