''' <summary>
''' Keyed wrapper over a VB Collection of clsPensionExportGroup objects. Items are held in the order
''' added rather than by RowOrder.
''' </summary>
Public Class clsPensionExportGroups
    Private Const mstr_MODULE_NAME As String = "clsPensionExportGroups"

    'local collection to hold all items
    Private mcolPensionExportGroup As Collection
    ''' -----------------------------------------------------
    ''' <summary>
    ''' Return collection object 
    ''' </summary>
    ''' -----------------------------------------------------
    Public ReadOnly Property CollectionObj() As Collection
        Get
            ' Returns the inner collection itself, so a Clear here also empties what a caller
            ' holds through it.
            CollectionObj = mcolPensionExportGroup
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Add a clsPensionExportGroup object to our collection of such objects. If key
    ''' is passed then pass the key to the collection as well
    ''' </summary>
    ''' <param name="vstrKey">a unique key for this object in the collection</param>
    ''' -----------------------------------------------------
    Public Function Add(Optional ByVal vstrKey As String = "") As clsPensionExportGroup

        On Error GoTo ErrorHandler

        'create a new object
        Dim objNewMember As clsPensionExportGroup


        'creates the new instance of clsPensionExportGroup and 
        'stores it in the new object variable just created
        objNewMember = New clsPensionExportGroup


        'add to the collection
        If Len(vstrKey) = 0 Then
            ' An empty key and a Nothing key both have length 0. Either way the item is added
            ' without a key.
            mcolPensionExportGroup.Add(objNewMember)
        Else
            ' Keys ignore case, so adding "G1" after "g1" raises an error and nothing is added.
            mcolPensionExportGroup.Add(objNewMember, vstrKey)
        End If

        'return the object created
        Add = objNewMember
        ' Only the local reference is dropped. The object stays in the collection and with the
        ' caller.
        objNewMember = Nothing


ExitProcedure:
        Exit Function

        'local error handler
ErrorHandler:
        With Err
            If .Source = My.Application.Info.AssemblyName Then .Source = mstr_MODULE_NAME & ".Add"
            ' Raised from the handler, so the error goes to the caller with its number and
            ' description unchanged.
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Exposes the collection to client objects and allow the setting of
    ''' properties within a PensionExportGroup object within the collection
    ''' </summary>
    ''' <param name="vvntIndexOrKey">Specifies either a key or index into the collection
    ''' (by value or by reference)</param>
    ''' -----------------------------------------------------
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPensionExportGroup
        Get
            ' A number selects a position from 1 to Count and a string selects a key. Anything not
            ' found raises an error.
            Item = mcolPensionExportGroup(vvntIndexOrKey)
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Return number of objects in collection
    ''' </summary>
    ''' -----------------------------------------------------
    Public ReadOnly Property Count() As Integer
        Get

            Count = mcolPensionExportGroup.Count()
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
        mcolPensionExportGroup.Remove(vvntIndexOrKey)

    End Sub

    Public Sub Clear() 'will remove all items from the collection
        Dim lngCounter As Integer

        For lngCounter = mcolPensionExportGroup.Count To 1 Step -1
            mcolPensionExportGroup.Remove(lngCounter)
        Next

    End Sub


    ''' -----------------------------------------------------
    ''' <summary>
    ''' Class constructor
    ''' </summary>
    ''' -----------------------------------------------------
    Private Sub Class_Initialize_Renamed()
        'creates the collection when this class is created
        mcolPensionExportGroup = New Collection

    End Sub

    Public Sub New()
        MyBase.New()
        ' Creates the collection before any member can use it.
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
        mcolPensionExportGroup = Nothing

    End Sub
End Class
