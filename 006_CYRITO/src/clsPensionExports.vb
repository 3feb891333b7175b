''' <summary>
''' Keyed wrapper over a VB Collection of clsPensionExport objects. Positions run from 1 to Count in
''' the order added.
''' </summary>
Public Class clsPensionExports
    Private Const mstr_MODULE_NAME As String = "clsPensionExports"

    'local collection to hold all items
    Private mcolPensionExport As Collection
    ''' -----------------------------------------------------
    ''' <summary>
    ''' Return collection object 
    ''' </summary>
    ''' -----------------------------------------------------
    Public ReadOnly Property CollectionObj() As Collection
        Get
            ' Gives out the live collection, not a copy. An item of another type put there makes
            ' Item fail its cast.
            CollectionObj = mcolPensionExport
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Add a clsPensionExport object to our collection of such objects. If key
    ''' is passed then pass the key to the collection as well
    ''' </summary>
    ''' <param name="vstrKey">a unique key for this object in the collection</param>
    ''' -----------------------------------------------------
    Public Function Add(Optional ByVal vstrKey As String = "") As clsPensionExport

        On Error GoTo ErrorHandler

        'create a new object
        Dim objNewMember As clsPensionExport


        'creates the new instance of clsPensionExport and 
        'stores it in the new object variable just created
        objNewMember = New clsPensionExport


        'add to the collection
        If Len(vstrKey) = 0 Then
            mcolPensionExport.Add(objNewMember)
        Else
            ' A key already in use, in any letter case, raises an error that the handler passes
            ' on. The collection is unchanged.
            mcolPensionExport.Add(objNewMember, vstrKey)
        End If

        'return the object created
        Add = objNewMember
        objNewMember = Nothing


ExitProcedure:
        Exit Function

        'local error handler
ErrorHandler:
        With Err
            ' Relabels the source as "clsPensionExports.Add" only for errors tagged with this
            ' assembly's name.
            If .Source = My.Application.Info.AssemblyName Then .Source = mstr_MODULE_NAME & ".Add"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Exposes the collection to client objects and allow the setting of
    ''' properties within a PensionExport object within the collection
    ''' </summary>
    ''' <param name="vvntIndexOrKey">Specifies either a key or index into the collection
    ''' (by value or by reference)</param>
    ''' -----------------------------------------------------
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPensionExport
        Get
            ' A string is a key and a number is a 1-based position. A miss raises an error.
            Item = mcolPensionExport(vvntIndexOrKey)
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Return number of objects in collection
    ''' </summary>
    ''' -----------------------------------------------------
    Public ReadOnly Property Count() As Integer
        Get

            ' Counts every item, keyed or not.
            Count = mcolPensionExport.Count()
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
        mcolPensionExport.Remove(vvntIndexOrKey)

    End Sub

    Public Sub Clear() 'will remove all items from the collection
        Dim lngCounter As Integer

        ' Removing from the end keeps positions valid. An empty collection skips the loop.
        For lngCounter = mcolPensionExport.Count To 1 Step -1
            mcolPensionExport.Remove(lngCounter)
        Next

    End Sub


    ''' -----------------------------------------------------
    ''' <summary>
    ''' Class constructor
    ''' </summary>
    ''' -----------------------------------------------------
    Private Sub Class_Initialize_Renamed()
        'creates the collection when this class is created
        mcolPensionExport = New Collection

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

        ' Empties the collection first, then drops it. Any member used afterwards fails because
        ' the collection is Nothing.
        Call Clear()
        'destroys collection when this class is terminated
        mcolPensionExport = Nothing

    End Sub
End Class
