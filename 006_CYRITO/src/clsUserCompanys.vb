' Data object that contains a collection of clsUserCompany objects.
Public Class clsUserCompanys

    ''' <summary>
    ''' Keeps clsUserCompany items in a VB Collection. Positions start at 1, and string keys
    ''' match regardless of case.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "clsUserCompanys"

    Private mcolUserCompany As Collection      'local collection object
    ''' <summary>
    ''' Returns the internal collection itself, not a copy, so changes made through it change
    ''' this object too.
    ''' </summary>
    Public ReadOnly Property CollectionObj() As Collection
        Get
            CollectionObj = mcolUserCompany
        End Get
    End Property

    ''' <summary>
    ''' An empty or Nothing key adds the item unkeyed, reachable only by position. A duplicate
    ''' key makes Collection.Add raise an error, and the new item is not stored.
    ''' </summary>
    Public Function Add(Optional ByVal vstrKey As String = "") As clsUserCompany
        On Error GoTo ErrLabel

        Const Procedure_Name As String = mstr_MODULE_NAME & ".Add"

        Dim objUserCompany As clsUserCompany    'local object variable

        'create a new object
        objUserCompany = New clsUserCompany

        'add the item to the collection object
        If Len(vstrKey) = 0 Then
            mcolUserCompany.Add(objUserCompany)
        Else
            mcolUserCompany.Add(objUserCompany, vstrKey)
        End If
        'return the object created
        Add = objUserCompany
        ' Clearing the local does not affect the caller, because Add already holds the
        ' reference.
        objUserCompany = Nothing
        Exit Function

ErrLabel:
        With Err()

            ' Only a Source still equal to this assembly's name is replaced. Other sources,
            ' numbers and descriptions pass through unchanged.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsUserCompanys.Add"
            End If
            'raise the error to the calling program
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' An Integer selects by position from 1; a String selects by key, even when it holds
    ''' digits. A missing key or out-of-range position raises an error.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsUserCompany
        '---------------------------------------------------------------------
        ' Comments   : - used when referring to an element in the collection
        ' Parameters : vvntIndexOrKey contains either the index or Key to the collection,
        '              this is why it is declared as an Object
        '---------------------------------------------------------------------
        Get
            Item = mcolUserCompany(vvntIndexOrKey)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        '---------------------------------------------------------------------
        ' Comments   : - used when retrieving the number of elements in the collection.
        ' Parameters : None
        '---------------------------------------------------------------------
        Get
            Count = mcolUserCompany.Count
        End Get
    End Property

    ''' <summary>
    ''' Items after the removed one move down a position.
    ''' </summary>
    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        '---------------------------------------------------------------------
        ' Comments   : - allows removing an element from the collection using the syntax
        '                collectionname.Remove(index), where index is the Name or position
        '                of the element to be removed.
        ' Parameters : Name or position of the element to be removed
        '---------------------------------------------------------------------

        mcolUserCompany.Remove(vvntIndexOrKey)
    End Sub

    Public Sub Clear()
        '---------------------------------------------------------------------
        ' Comments   : Clears the collection
        ' Parameters : None
        '---------------------------------------------------------------------

        Dim intCounter As Integer

        ' Removing from the end keeps every remaining index valid during the loop. An empty
        ' collection skips it.
        For intCounter = mcolUserCompany.Count To 1 Step -1
            mcolUserCompany.Remove(intCounter)
        Next intCounter

    End Sub

    Private Sub Class_Initialize_Renamed()
        '---------------------------------------------------------------------
        ' Comments   : Creates the collection when this class is created
        ' Parameters : None
        '---------------------------------------------------------------------
        mcolUserCompany = New Collection
    End Sub

    ''' <summary>
    ''' The collection is created here so the other members can rely on it existing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        '---------------------------------------------------------------------
        ' Comments   : Drops this wrapper's reference to the collection; a caller holding CollectionObj keeps its records
        ' Parameters : None
        '---------------------------------------------------------------------

        mcolUserCompany = Nothing
    End Sub

    ''' <summary>
    ''' Runs at an unspecified time after the object is unreachable, on the finalizer thread.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
