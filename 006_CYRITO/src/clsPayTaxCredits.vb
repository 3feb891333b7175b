''' <summary>
''' Keyed wrapper over a VB Collection of clsPayTaxCredit objects. Positions run from 1 to Count,
''' and string keys match without regard to case.
''' </summary>
Public Class clsPayTaxCredits
    Private Const mstr_MODULE_NAME As String = "clsPayTaxCredits"

    'local collection to hold all items
    Private mcolPayTaxCredit As Collection
    ''' -----------------------------------------------------
    ''' <summary>
    ''' Return collection object 
    ''' </summary>
    ''' -----------------------------------------------------
    Public ReadOnly Property CollectionObj() As Collection
        Get
            ' Hands out the same collection instance, so items added through it skip Add. A
            ' non-clsPayTaxCredit item placed there makes Item fail its conversion.
            CollectionObj = mcolPayTaxCredit
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Add a clsPayTaxCredit object to our collection of such objects. If key
    ''' is passed then pass the key to the collection as well
    ''' </summary>
    ''' <param name="vstrKey">a unique key for this object in the collection</param>
    ''' -----------------------------------------------------
    Public Function Add(Optional ByVal vstrKey As String = "") As clsPayTaxCredit

        On Error GoTo ErrorHandler

        'create a new object
        Dim objNewMember As clsPayTaxCredit


        'creates the new instance of clsPayTaxCredit and 
        'stores it in the new object variable just created
        objNewMember = New clsPayTaxCredit


        'add to the collection
        If Len(vstrKey) = 0 Then
            ' Items added without a key can only be found by position. This includes a key of
            ' Nothing or "".
            mcolPayTaxCredit.Add(objNewMember)
        Else
            mcolPayTaxCredit.Add(objNewMember, vstrKey)
        End If

        'return the object created
        Add = objNewMember
        ' Clears only the local variable. The caller still holds the returned object.
        objNewMember = Nothing


ExitProcedure:
        Exit Function

        'local error handler
ErrorHandler:
        With Err
            If .Source = My.Application.Info.AssemblyName Then .Source = mstr_MODULE_NAME & ".Add"
            ' Re-raises with the original number and description, so callers see the same error.
            ' The source reads "clsPayTaxCredits.Add" when the error came from this assembly.
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Exposes the collection to client objects and allow the setting of
    ''' properties within a PayTaxCredit object within the collection
    ''' </summary>
    ''' <param name="vvntIndexOrKey">Specifies either a key or index into the collection
    ''' (by value or by reference)</param>
    ''' -----------------------------------------------------
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPayTaxCredit
        Get
            Item = mcolPayTaxCredit(vvntIndexOrKey)
        End Get
    End Property

    ''' -----------------------------------------------------
    ''' <summary>
    ''' Return number of objects in collection
    ''' </summary>
    ''' -----------------------------------------------------
    Public ReadOnly Property Count() As Integer
        Get

            Count = mcolPayTaxCredit.Count()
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
        mcolPayTaxCredit.Remove(vvntIndexOrKey)

    End Sub

    Public Sub Clear() 'will remove all items from the collection
        Dim lngCounter As Integer

        ' Counting down keeps the lower positions stable. Counting up from 1 with 3 items would
        ' reach position 3 after two removals had left only one item.
        For lngCounter = mcolPayTaxCredit.Count To 1 Step -1
            mcolPayTaxCredit.Remove(lngCounter)
        Next

    End Sub


    ''' -----------------------------------------------------
    ''' <summary>
    ''' Class constructor
    ''' </summary>
    ''' -----------------------------------------------------
    Private Sub Class_Initialize_Renamed()
        'creates the collection when this class is created
        mcolPayTaxCredit = New Collection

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
        mcolPayTaxCredit = Nothing

    End Sub
End Class
