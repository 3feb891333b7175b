' Collection class for clsUserEmployee objects
Public Class clsUserEmployees

    ''' <summary>
    ''' Keeps clsUserEmployee items in a VB Collection. Positions start at 1, and string keys
    ''' match regardless of case.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "clsUserEmployees"

    Private mcolUserEmployee As Collection      'local collection object
    ''' <summary>
    ''' Returns the internal collection itself, not a copy, so changes made through it change
    ''' this object as well.
    ''' </summary>
    Public ReadOnly Property CollectionObj() As Collection
        Get
            CollectionObj = mcolUserEmployee
        End Get
    End Property

    ''' <summary>
    ''' An empty or Nothing key adds the item unkeyed, reachable by position only. A duplicate
    ''' key makes Collection.Add raise an error, and nothing is added.
    ''' </summary>
    Public Function Add(Optional ByVal vstrKey As String = "") As clsUserEmployee
        On Error GoTo ErrLabel

        Const Procedure_Name As String = mstr_MODULE_NAME & ".Add"

        Dim objUserEmployee As clsUserEmployee    'local object variable

        'create a new object
        objUserEmployee = New clsUserEmployee

        'add the item to the collection object
        If Len(vstrKey) = 0 Then
            mcolUserEmployee.Add(objUserEmployee)
        Else
            mcolUserEmployee.Add(objUserEmployee, vstrKey)
        End If
        'return the object created
        Add = objUserEmployee
        ' Clearing the local leaves the returned object intact, since Add already holds the
        ' reference.
        objUserEmployee = Nothing
        Exit Function

ErrLabel:
        With Err()

            ' Only a Source equal to this assembly's name is renamed. Errors from other
            ' components keep their source, and number and description are unchanged.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsUserEmployees.Add"
            End If
            'raise the error to the calling program
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' An Integer is a position from 1; a String is a key, even if numeric. A missing key or
    ''' bad position raises an error.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsUserEmployee
        '---------------------------------------------------------------------
        ' Comments   : - used when referring to an element in the collection
        ' Parameters : vvntIndexOrKey contains either the index or Key to the collection,
        '              this is why it is declared as an Object
        '---------------------------------------------------------------------
        Get
            Item = mcolUserEmployee(vvntIndexOrKey)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        '---------------------------------------------------------------------
        ' Comments   : - used when retrieving the number of elements in the collection.
        ' Parameters : None
        '---------------------------------------------------------------------
        Get
            Count = mcolUserEmployee.Count
        End Get
    End Property

    ''' <summary>
    ''' Later items shift down one position after a removal.
    ''' </summary>
    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        '---------------------------------------------------------------------
        ' Comments   : - allows removing an element from the collection using the syntax
        '                collectionname.Remove(index), where index is the Name or position
        '                of the element to be removed.
        ' Parameters : Name or position of the element to be removed
        '---------------------------------------------------------------------

        mcolUserEmployee.Remove(vvntIndexOrKey)
    End Sub

    Public Sub Clear()
        '---------------------------------------------------------------------
        ' Comments   : Clears the collection
        ' Parameters : None
        '---------------------------------------------------------------------

        Dim intCounter As Integer

        ' Working from the last position down keeps each remaining index valid. Nothing
        ' happens when the collection is empty.
        For intCounter = mcolUserEmployee.Count To 1 Step -1
            mcolUserEmployee.Remove(intCounter)
        Next intCounter

    End Sub

    Private Sub Class_Initialize_Renamed()
        '---------------------------------------------------------------------
        ' Comments   : Creates the collection when this class is created
        ' Parameters : None
        '---------------------------------------------------------------------
        mcolUserEmployee = New Collection
    End Sub

    ''' <summary>
    ''' Creating the collection here means the other members never see it as Nothing while the
    ''' object is in use.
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

        mcolUserEmployee = Nothing
    End Sub

    ''' <summary>
    ''' Called by the garbage collector at an unspecified time after the object is unreachable.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
