''' <summary>
''' Keyed wrapper over a VB Collection of clsPensionExportField objects. Items are kept in the order
''' added, not by FieldOrder.
''' </summary>
Public Class clsPensionExportFields
    Private Const mstr_MODULE_NAME As String = "clsPensionExportFields"

    'local collection to hold all items
    Private mcolPensionExportField As Collection
    ''' -----------------------------------------------------
    ''' <summary>
    ''' Return collection object 
    ''' </summary>
    ''' -----------------------------------------------------
    Public ReadOnly Property CollectionObj() As Collection
        Get
            ' This is the same instance used inside, so Count and Item reflect any change made
            ' through it.
            CollectionObj = mcolPensionExportField
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Add a clsPensionExportField object to our collection of such objects. If key
    ''' is passed then pass the key to the collection as well
    ''' </summary>
    ''' <param name="vstrKey">a unique key for this object in the collection</param>
    ''' -----------------------------------------------------
    Public Function Add(Optional ByVal vstrKey As String = "") As clsPensionExportField

        On Error GoTo ErrorHandler

        'create a new object
        Dim objNewMember As clsPensionExportField


        'creates the new instance of clsPensionExportField and 
        'stores it in the new object variable just created
        objNewMember = New clsPensionExportField


        'add to the collection
        If Len(vstrKey) = 0 Then
            ' Without a key, the field can be reached only by position. Positions shift down when
            ' an earlier item is removed.
            mcolPensionExportField.Add(objNewMember)
        Else
            ' Keys match without regard to case. A repeat raises an error through the handler, and
            ' the collection is left unchanged.
            mcolPensionExportField.Add(objNewMember, vstrKey)
        End If

        'return the object created
        Add = objNewMember
        objNewMember = Nothing


ExitProcedure:
        Exit Function

        'local error handler
ErrorHandler:
        With Err
            ' The source becomes "clsPensionExportFields.Add" only when it names this assembly.
            If .Source = My.Application.Info.AssemblyName Then .Source = mstr_MODULE_NAME & ".Add"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Exposes the collection to client objects and allow the setting of
    ''' properties within a PensionExportField object within the collection
    ''' </summary>
    ''' <param name="vvntIndexOrKey">Specifies either a key or index into the collection
    ''' (by value or by reference)</param>
    ''' -----------------------------------------------------
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPensionExportField
        Get
            ' Converts the stored Object to clsPensionExportField. A missing key or a position
            ' outside 1 to Count raises an error.
            Item = mcolPensionExportField(vvntIndexOrKey)
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Return number of objects in collection
    ''' </summary>
    ''' -----------------------------------------------------
    Public ReadOnly Property Count() As Integer
        Get

            Count = mcolPensionExportField.Count()
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Remove a particular object (based on key) from collection
    ''' </summary>
    ''' -----------------------------------------------------
    Public Sub Remove(ByVal vvntIndexOrKey As Object)

        'to remove an item from the collection we must either specify
        'the index no. or the key that was passed when the item was
        'added. 
        mcolPensionExportField.Remove(vvntIndexOrKey)

    End Sub

    Public Sub Clear() 'will remove all items from the collection
        Dim lngCounter As Integer

        ' Counts down. Counting up from 1 with 3 items would reach position 3 after two removals
        ' had left only one item.
        For lngCounter = mcolPensionExportField.Count To 1 Step -1
            mcolPensionExportField.Remove(lngCounter)
        Next

    End Sub


    ''' -----------------------------------------------------
    ''' <summary>
    ''' Class constructor
    ''' </summary>
    ''' -----------------------------------------------------
    Private Sub Class_Initialize_Renamed()
        'creates the collection when this class is created
        mcolPensionExportField = New Collection

    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Class destructor
    ''' </summary>
    ''' -----------------------------------------------------
    Private Sub Class_Terminate_Renamed()

        Call Clear()
        'destroys collection when this class is terminated
        mcolPensionExportField = Nothing

    End Sub
End Class
