' Collection class for clsTempQPortalUpdate objects
<System.Runtime.InteropServices.ProgId("clsTempHolMaint_NET.clsTempQPortalUpdates")>
Public Class clsTempQPortalUpdates

    ''' <summary>
    ''' Keeps clsTempQPortalUpdate items in a VB Collection. Positions start at 1, and string
    ''' keys match regardless of case. COM clients create this class by the ProgId in the
    ''' attribute above, not by its .NET name, so changing that string breaks them.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "clsTempQPortalUpdates"

    Private mcolTempQPortalUpdate As Collection      'local collection object
    ''' <summary>
    ''' Returns the internal collection itself, not a copy, so anything added or removed through
    ''' it changes this object's contents.
    ''' </summary>
    Public ReadOnly Property CollectionObj() As Collection
        Get
            CollectionObj = mcolTempQPortalUpdate
        End Get
    End Property

    ''' <summary>
    ''' A key that is empty or Nothing adds the item without a key, so it can then be reached
    ''' only by position. If the key is already present, Collection.Add raises an error and the
    ''' new item is not stored.
    ''' </summary>
    Public Function Add(Optional ByVal vstrKey As String = "") As clsTempQPortalUpdate
        On Error GoTo ErrLabel

        Const Procedure_Name As String = mstr_MODULE_NAME & ".Add"

        Dim objTempQPortalUpdate As clsTempQPortalUpdate    'local object variable

        'create a new object
        objTempQPortalUpdate = New clsTempQPortalUpdate

        'add the item to the collection object
        If Len(vstrKey) = 0 Then
            mcolTempQPortalUpdate.Add(objTempQPortalUpdate)
        Else
            mcolTempQPortalUpdate.Add(objTempQPortalUpdate, vstrKey)
        End If
        'return the object created
        Add = objTempQPortalUpdate
        ' Clearing the local does not affect the caller, because Add already holds the
        ' reference to the new object.
        objTempQPortalUpdate = Nothing
        Exit Function

ErrLabel:
        With Err()

            ' Only a Source still equal to this assembly's name is replaced. Errors already
            ' tagged by another component keep their origin, and number and description pass
            ' through unchanged.
            If .Source = My.Application.Info.AssemblyName Then
                .Source = "clsTempQPortalUpdates.Add"
            End If
            'raise the error to the calling program
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' An Integer selects by position from 1. A String selects by key, even when it holds
    ''' digits. An unknown key or an out-of-range position raises an error.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsTempQPortalUpdate
        '---------------------------------------------------------------------
        ' Comments   : - used when referring to an element in the collection
        ' Parameters : vvntIndexOrKey contains either the index or Key to the collection,
        '              this is why it is declared as an Object
        '---------------------------------------------------------------------
        Get
            Item = mcolTempQPortalUpdate(vvntIndexOrKey)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        '---------------------------------------------------------------------
        ' Comments   : - used when retrieving the number of elements in the collection.
        ' Parameters : None
        '---------------------------------------------------------------------
        Get
            Count = mcolTempQPortalUpdate.Count
        End Get
    End Property

    ''' <summary>
    ''' Items after the removed position each move down by one, so any stored positions go
    ''' stale.
    ''' </summary>
    Public Sub Remove(ByVal vvntIndexOrKey As Object)
        '---------------------------------------------------------------------
        ' Comments   : - allows removing an element from the collection using the syntax
        '                collectionname.Remove(index), where index is the Name or position
        '                of the element to be removed.
        ' Parameters : Name or position of the element to be removed
        '---------------------------------------------------------------------

        mcolTempQPortalUpdate.Remove(vvntIndexOrKey)
    End Sub

    Public Sub Clear()
        '---------------------------------------------------------------------
        ' Comments   : Clears the collection
        ' Parameters : None
        '---------------------------------------------------------------------

        Dim intCounter As Integer

        ' Removing from the last position down keeps every remaining index valid. Counting
        ' upward would run past the end once half the items were gone. An empty collection
        ' skips the loop.
        For intCounter = mcolTempQPortalUpdate.Count To 1 Step -1
            mcolTempQPortalUpdate.Remove(intCounter)
        Next intCounter

    End Sub

    Private Sub Class_Initialize_Renamed()
        '---------------------------------------------------------------------
        ' Comments   : Creates the collection when this class is created
        ' Parameters : None
        '---------------------------------------------------------------------
        mcolTempQPortalUpdate = New Collection
    End Sub

    ''' <summary>
    ''' The collection is created here, so every other member can rely on it existing.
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

        mcolTempQPortalUpdate = Nothing
    End Sub

    ''' <summary>
    ''' Runs on the finalizer thread at some unspecified time after the object becomes
    ''' unreachable, not when the last reference is dropped.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
