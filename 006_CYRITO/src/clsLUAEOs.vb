Option Strict Off
Option Explicit On

Imports System.Collections.Generic

''' <summary>
''' Wraps a Visual Basic Collection of clsLUAEO objects, with 1-based indexes and unique,
''' case-insensitive keys.
''' </summary>
Public Class clsLUAEOs
	' ************************************************************************************************
	' * Module      : clsLUAEOs.cls
	' *
	' * Description : This module contains the Data class for the LU_AEOs entity.
	' *               Refer to section 1.3 of design document.
	' *
	' * Change history
	' *      $Date: $
	' *      $Revision: $
	' *
	' ************************************************************************************************
	Private Const mstr_MODULE_NAME As String = "clsLUAEOs"

	Private mcolLUAEO As Collection

	''' <summary>
	''' The inner collection itself, not a copy. Adding through it skips Add, and Item fails on
	''' items that are not clsLUAEO.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolLUAEO
		End Get
	End Property

    Public Function Add(Optional ByVal vstrKey As String = "") As clsLUAEO
        ' **************************************************************************
        ' * Function    : Add
        ' *
        ' * Description : Creates and adds a new object to the collection
        ' *
        ' * Returns     : Pointer to the new object
        ' *
        ' * Change history
        ' *  First release
        ' *
        ' **************************************************************************

        On Error GoTo PROC_ERR

        ' ***
        ' Create a new object
        Dim objLUAEO As New clsLUAEO

        ' Add to the collection
        If Len(vstrKey) = 0 Then
            ' An empty key adds the item without one, reachable only by index.
            mcolLUAEO.Add(objLUAEO)
        Else
            ' A repeated key raises an error and nothing is stored.
            mcolLUAEO.Add(objLUAEO, vstrKey)
        End If

        ' Return a pointer to this object
        Add = objLUAEO

        objLUAEO = Nothing

' Exit point that keeps the success path out of the handler.
PROC_EXIT:
        Exit Function

PROC_ERR:
        Dim objError As ErrObject = Err
        ' Errors keep their own source unless it is still the assembly default, in which case this
        ' method's name is used.
        If objError.Source = My.Application.Info.AssemblyName Then
            objError.Source = "clsLUAEOs.Add"
        End If
        ' Re-raises, so a failure always reaches the caller.
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' An integer is a 1-based index and a string a key, so 1 and "1" can return different items. A
    ''' missing key or index raises an error.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUAEO
        Get
            ' **************************************************************************
            ' * Property    : Item
            ' *
            ' * Description : Allows access to a specific item in the collection by variant
            ' *               key or by numeric index.
            ' *
            ' * Change history
            ' *  First release
            ' *
            ' **************************************************************************

            Item = mcolLUAEO.Item(vvntIndexOrKey)
        End Get
    End Property

	Public ReadOnly Property Count() As Integer
		Get
			' **************************************************************************
			' * Property    : Count
			' *
			' * Description : Returns the number of items in the collection.
			' *
			' * Change history
			' *  First release
			' *
			' **************************************************************************

			Count = mcolLUAEO.Count
		End Get
	End Property

	Public Sub Remove(ByVal vvntIndexOrKey As Object)
		' **************************************************************************
		' * Sub         : Remove
		' *
		' * Description : Removes an item from collection. Can use either numeric
		' *               or variant key as index.
		' *
		' * Change history
		' *  First release
		' *
		' **************************************************************************

		mcolLUAEO.Remove(vvntIndexOrKey)
	End Sub

	Public Sub Clear()
		' **************************************************************************
		' * Function    : Clear
		' *
		' * Description : Removes all items from collection.
		' *
		' * Change history
		' *
		' * First release
		' **************************************************************************
		Dim intLoop As Integer

		' Goes from the last index down so removals do not shift the items still to visit. Nothing
		' runs when empty.
		For intLoop = mcolLUAEO.Count To 1 Step -1
			mcolLUAEO.Remove(intLoop)
		Next intLoop
	End Sub

	Private Sub Class_Initialize_Renamed()
		' **************************************************************************
		' * Function    : Class_Initialize
		' *
		' * Description : Called when class is created. Initializes class and sets
		' *               pointers.
		' *
		' * Parameters  : None
		' *
		' * Change history
		' *
		' * First release
		' *
		' **************************************************************************

		mcolLUAEO = New Collection
	End Sub
	''' <summary>
	''' The collection is built here, so a new instance counts 0.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	Private Sub Class_Terminate_Renamed()
		' **************************************************************************
		' * Function    : Class_Terminate
		' *
		' * Description : Called when class is destroyed. Tidy up any intermediaries,
		' *               recordsets or connections that need to be removed.
		' *
		' * Parameters  : None
		' *
		' * Change history
		' *
		' * First release
		' *
		' **************************************************************************

		' ***
		' Tidy up all collections

		' * Make sure all objects in collection are removed.
		Call Clear()
		' * Remove the collection
		mcolLUAEO = Nothing

	End Sub
End Class
