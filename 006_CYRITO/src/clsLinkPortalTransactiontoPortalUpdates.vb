Option Strict Off
Option Explicit On

Imports System.Collections.Generic

''' <summary>
''' Wraps a Visual Basic Collection of clsLinkPortalTransactionToPortalUpdate objects, with 1-based
''' indexes and unique, case-insensitive keys. The ProgId is the name COM clients create it by, so
''' renaming it breaks them.
''' </summary>
<System.Runtime.InteropServices.ProgId("clsTempHolMaint_NET.clsLinkPortalTransactiontoPortalUpdates")> Public Class clsLinkPortalTransactiontoPortalUpdates
	' ************************************************************************************************
	' * Module      : clsLinkPortalTransactiontoPortalUpdates.cls
	' *
	' * Description : This module contains the Data class for the LinkPortalTransactionToPortalUpdates entity.
	' *               Refer to section 1.3 of design document.
	' *
	' * Change history
	' *      $Date: $
	' *      $Revision: $
	' *
	' ************************************************************************************************
	Private Const mstr_MODULE_NAME As String = "clsLinkPortalTransactiontoPortalUpdates"

	Private mcolLinkPortalTransactiontoPortalUpdate As Collection

	''' <summary>
	''' Hands out the inner collection itself, not a copy. Anything added through it bypasses Add,
	''' and Item fails if it is not the expected type.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolLinkPortalTransactiontoPortalUpdate
		End Get
	End Property

    Public Function Add(Optional ByVal vstrKey As String = "") As clsLinkPortalTransactionToPortalUpdate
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
        Dim objLinkPortalTransactiontoPortalUpdate As New clsLinkPortalTransactionToPortalUpdate

        ' Add to the collection
        If Len(vstrKey) = 0 Then
            ' With no key, the item can only be found by its index.
            mcolLinkPortalTransactiontoPortalUpdate.Add(objLinkPortalTransactiontoPortalUpdate)
        Else
            ' Reusing a key raises an error and leaves the collection unchanged.
            mcolLinkPortalTransactiontoPortalUpdate.Add(objLinkPortalTransactiontoPortalUpdate, vstrKey)
        End If

        ' Return a pointer to this object
        Add = objLinkPortalTransactiontoPortalUpdate

        ' Only the local reference is dropped; the collection and the return value still hold the
        ' object.
        objLinkPortalTransactiontoPortalUpdate = Nothing

' The success path leaves here so it never falls into the error handler.
PROC_EXIT:
        Exit Function

PROC_ERR:
        Dim objError As ErrObject = Err
        ' Tags the error with this method only when its source is still the assembly default, so
        ' errors raised deeper keep their origin.
        If objError.Source = My.Application.Info.AssemblyName Then
            objError.Source = "clsLinkPortalTransactiontoPortalUpdates.Add"
        End If
        ' Passes the error on; Add does not swallow failures.
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' A numeric argument is a 1-based index and a string is a key, so 2 and "2" are different
    ''' lookups. An unknown key or an out-of-range index raises an error.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLinkPortalTransactionToPortalUpdate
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

            Item = mcolLinkPortalTransactiontoPortalUpdate.Item(vvntIndexOrKey)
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

			Count = mcolLinkPortalTransactiontoPortalUpdate.Count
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

		mcolLinkPortalTransactiontoPortalUpdate.Remove(vvntIndexOrKey)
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

		' Works backwards because each removal shifts later items down. A forward loop would skip
		' every other item and overrun. Does nothing on an empty collection.
		For intLoop = mcolLinkPortalTransactiontoPortalUpdate.Count To 1 Step -1
			mcolLinkPortalTransactiontoPortalUpdate.Remove(intLoop)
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

		mcolLinkPortalTransactiontoPortalUpdate = New Collection
	End Sub
	''' <summary>
	''' Creating the collection here means Count and Clear work on a fresh instance.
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
		mcolLinkPortalTransactiontoPortalUpdate = Nothing

	End Sub
End Class
