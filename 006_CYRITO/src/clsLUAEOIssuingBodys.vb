Option Strict Off
Option Explicit On

Imports System.Collections.Generic

''' <summary>
''' Wraps a Visual Basic Collection of clsLUAEOIssuingBody objects. Indexes run from 1, and keys
''' must be unique ignoring case.
''' </summary>
Public Class clsLUAEOIssuingBodys
	' ************************************************************************************************
	' * Module      : clsLUAEOIssuingBodys.cls
	' *
	' * Description : This module contains the Data class for the LU_AEOIssuingBodys entity.
	' *               Refer to section 1.3 of design document.
	' *
	' * Change history
	' *      $Date: $
	' *      $Revision: $
	' *
	' ************************************************************************************************
	Private Const mstr_MODULE_NAME As String = "clsLUAEOIssuingBodys"

	Private mcolLUAEOIssuingBody As Collection

	''' <summary>
	''' Returns the live inner collection rather than a copy. Items added through it bypass Add and
	''' need not be clsLUAEOIssuingBody, which Item then fails to cast.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolLUAEOIssuingBody
		End Get
	End Property

    Public Function Add(Optional ByVal vstrKey As String = "") As clsLUAEOIssuingBody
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
        Dim objLUAEOIssuingBody As New clsLUAEOIssuingBody

        ' Add to the collection
        If Len(vstrKey) = 0 Then
            ' An empty key leaves the item keyless, so only its index finds it.
            mcolLUAEOIssuingBody.Add(objLUAEOIssuingBody)
        Else
            ' A duplicate key raises an error and nothing is added.
            mcolLUAEOIssuingBody.Add(objLUAEOIssuingBody, vstrKey)
        End If

        ' Return a pointer to this object
        Add = objLUAEOIssuingBody

        objLUAEOIssuingBody = Nothing

' Normal exit, placed so success never reaches the error handler.
PROC_EXIT:
        Exit Function

PROC_ERR:
        Dim objError As ErrObject = Err
        ' Only an error with this assembly's default source is tagged with the method name; other
        ' sources are kept.
        If objError.Source = My.Application.Info.AssemblyName Then
            objError.Source = "clsLUAEOIssuingBodys.Add"
        End If
        ' Passes the error up; Add never swallows it.
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' Numbers are 1-based indexes and strings are keys, so 2 and "2" are separate lookups. An
    ''' unknown key or index raises an error.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUAEOIssuingBody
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

            Item = mcolLUAEOIssuingBody.Item(vvntIndexOrKey)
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

			Count = mcolLUAEOIssuingBody.Count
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

		mcolLUAEOIssuingBody.Remove(vvntIndexOrKey)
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

		' Removes from the end so earlier indexes stay valid as items go. A forward loop would
		' skip items and run past the end. An empty collection skips the loop.
		For intLoop = mcolLUAEOIssuingBody.Count To 1 Step -1
			mcolLUAEOIssuingBody.Remove(intLoop)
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

        mcolLUAEOIssuingBody = New Collection
    End Sub
    ''' <summary>
    ''' Creating the collection here lets Count, Item and Clear work on a new instance.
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
        mcolLUAEOIssuingBody = Nothing

    End Sub
End Class
