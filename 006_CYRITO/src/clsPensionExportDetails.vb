''' <summary>
''' Keyed wrapper over a VB Collection of clsPensionExportDetail objects. Items are kept in the
''' order of Add, not by RowOrder.
''' </summary>
Public Class clsPensionExportDetails
    Private Const mstr_MODULE_NAME As String = "clsPensionExportDetails"

    'local collection to hold all items
    Private mcolPensionExportDetail As Collection
    ''' -----------------------------------------------------
    ''' <summary>
    ''' Return collection object 
    ''' </summary>
    ''' -----------------------------------------------------
    Public ReadOnly Property CollectionObj() As Collection
        Get
            ' Returns the live collection. Items added there skip Add, and an item of another type
            ' makes Item fail its cast.
            CollectionObj = mcolPensionExportDetail
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Add a clsPensionExportDetail object to our collection of such objects. If key
    ''' is passed then pass the key to the collection as well
    ''' </summary>
    ''' <param name="vstrKey">a unique key for this object in the collection</param>
    ''' -----------------------------------------------------
    Public Function Add(Optional ByVal vstrKey As String = "") As clsPensionExportDetail

        On Error GoTo ErrorHandler

        'create a new object
        Dim objNewMember As clsPensionExportDetail


        'creates the new instance of clsPensionExportDetail and 
        'stores it in the new object variable just created
        objNewMember = New clsPensionExportDetail


        'add to the collection
        If Len(vstrKey) = 0 Then
            mcolPensionExportDetail.Add(objNewMember)
        Else
            ' Keys match without regard to case, so "A" and "a" collide. A clash raises an error
            ' and nothing is added.
            mcolPensionExportDetail.Add(objNewMember, vstrKey)
        End If

        'return the object created
        Add = objNewMember
        objNewMember = Nothing


ExitProcedure:
        Exit Function

        'local error handler
ErrorHandler:
        With Err
            ' Errors raised inside this assembly are relabelled "clsPensionExportDetails.Add",
            ' while errors from elsewhere keep their source. Number and description pass through
            ' unchanged.
            If .Source = My.Application.Info.AssemblyName Then .Source = mstr_MODULE_NAME & ".Add"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Exposes the collection to client objects and allow the setting of
    ''' properties within a PensionExportDetail object within the collection
    ''' </summary>
    ''' <param name="vvntIndexOrKey">Specifies either a key or index into the collection
    ''' (by value or by reference)</param>
    ''' -----------------------------------------------------
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPensionExportDetail
        Get
            ' A numeric argument is a position from 1 to Count and a string is a key. Anything not
            ' found raises an error.
            Item = mcolPensionExportDetail(vvntIndexOrKey)
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Return number of objects in collection
    ''' </summary>
    ''' -----------------------------------------------------
    Public ReadOnly Property Count() As Integer
        Get

            Count = mcolPensionExportDetail.Count()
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
        mcolPensionExportDetail.Remove(vvntIndexOrKey)

    End Sub

    Public Sub Clear() 'will remove all items from the collection
        Dim lngCounter As Integer

        ' Removing from the last position down keeps the earlier positions valid. With no items,
        ' the loop does not run.
        For lngCounter = mcolPensionExportDetail.Count To 1 Step -1
            mcolPensionExportDetail.Remove(lngCounter)
        Next

    End Sub


    ''' -----------------------------------------------------
    ''' <summary>
    ''' Class constructor
    ''' </summary>
    ''' -----------------------------------------------------
    Private Sub Class_Initialize_Renamed()
        'creates the collection when this class is created
        mcolPensionExportDetail = New Collection

    End Sub

    Public Sub New()
        MyBase.New()
        ' The collection exists from construction on. Only Class_Terminate_Renamed sets it back to
        ' Nothing.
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
        mcolPensionExportDetail = Nothing

    End Sub
End Class
