Public Class clsCompanyStandardGLs

  Private Const mstr_MODULE_NAME As String = "clsCompanyStandardGLs"

  Dim mcolCompanyStandardGL As Collection

  ''' <summary>
  ''' Returns the inner collection itself, so anything added through it must be a
  ''' clsCompanyStandardGL, or the Item getter's conversion fails.
  ''' </summary>
  Public ReadOnly Property CollectionObj() As Collection
    Get
      CollectionObj = mcolCompanyStandardGL
    End Get
  End Property

  Public Function Add(Optional ByVal vstrKey As String = "") As CYRITO.clsCompanyStandardGL

    'Returns a new CompanyStandardGL, adds it to the collection.
    'The Optional key can be used to specify a key by which objects can 
    'subsequently  be retrieved from the collection

    ' add item
    On Error GoTo Error_Handler

    Dim objNewMember As CYRITO.clsCompanyStandardGL
    objNewMember = New CYRITO.clsCompanyStandardGL

    ' An empty or Nothing key adds the item without a key. A key already in the collection raises
    ' an error, which the handler below re-raises.
    If Len(vstrKey) = 0 Then
      mcolCompanyStandardGL.Add(objNewMember)
    Else
      mcolCompanyStandardGL.Add(objNewMember, vstrKey)
    End If


    'return the object created
    Add = objNewMember
    objNewMember = Nothing

    Exit Function
Error_Handler:

    ' no error handling to pass back
    With Err
      ' Only errors raised inside this assembly are relabelled with this method's name. Errors
      ' from other assemblies keep their own source.
      If .Source = My.Application.Info.AssemblyName Then
        .Source = mstr_MODULE_NAME & ".Add"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As CYRITO.clsCompanyStandardGL
    Get

      'used when referencing an element in the collection
      'vvntIndexOrKey contains either the Index or Key to the collection,
      'this is why it is declared as an Object
      'Syntax: Set foo = x.Item(xyz) or Set foo = x.Item(5)

      Item = mcolCompanyStandardGL.Item(vvntIndexOrKey)
    End Get

  End Property

  Public ReadOnly Property Count() As Integer
    Get

      'used when retrieving the number of elements in the 
      'collection. Syntax: Debug.Print x.Count

      Count = mcolCompanyStandardGL.Count
    End Get

  End Property

  Public Sub Remove(ByVal vvntIndexOrKey As Object)

    'used when removing an element from the collection
    'vvntIndexOrKey contains either the Index or Key, which is why 
    'it is declared as an Object
    'Syntax: x.Remove(xyz)


    mcolCompanyStandardGL.Remove(vvntIndexOrKey)

  End Sub

  Public Sub Clear()
    Dim lngCounter As Integer

    ' Counts down so removals never shift positions still to visit. With 3 items, counting up
    ' would remove 1 and 2, then fail on 3 because only one item remains.
    For lngCounter = mcolCompanyStandardGL.Count To 1 Step -1
      mcolCompanyStandardGL.Remove(lngCounter)
    Next

  End Sub

  Private Sub Class_Initialize_Renamed()

    'creates the collection when this class is created
    mcolCompanyStandardGL = New Collection

  End Sub

  Public Sub New()
    MyBase.New()
    Class_Initialize_Renamed()
  End Sub

  Private Sub Class_Terminate_Renamed()

    'clears and destroys the collection
    Call Clear()
    mcolCompanyStandardGL = Nothing

  End Sub

End Class
