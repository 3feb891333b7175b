Option Strict Off
Option Explicit On

Imports System.Collections.Generic

''' <summary>
''' Wraps a Visual Basic Collection of clsLUAEODeduction objects. Positions are 1-based, and keys
''' are unique regardless of case.
''' </summary>
Public Class clsLUAEODeductions
	' ************************************************************************************************
	' * Module      : clsLUAEODeductions.cls
	' *
	' * Description : This module contains the Data class for the LU_AEODeductions entity.
	' *               Refer to section 1.3 of design document.
	' *
	' * Change history
	' *      $Date: $
	' *      $Revision: $
	' *
	' ************************************************************************************************
	Private Const mstr_MODULE_NAME As String = "clsLUAEODeductions"

	Private mcolLUAEODeduction As Collection

	''' <summary>
	''' Exposes the inner collection directly, not a copy. Items added through it skip Add, and Item
	''' fails to cast any that are not clsLUAEODeduction.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolLUAEODeduction
		End Get
	End Property

    Public Function Add(Optional ByVal vstrKey As String = "") As clsLUAEODeduction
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
        Dim objLUAEODeduction As New clsLUAEODeduction

        ' Add to the collection
        If Len(vstrKey) = 0 Then
            ' Unkeyed when the key is empty; the band can then be found only by index.
            mcolLUAEODeduction.Add(objLUAEODeduction)
        Else
            ' A key already used raises an error, and the band is not added.
            mcolLUAEODeduction.Add(objLUAEODeduction, vstrKey)
        End If

        ' Return a pointer to this object
        Add = objLUAEODeduction

        objLUAEODeduction = Nothing

' Success exits here, so the error handler runs only on failure.
PROC_EXIT:
        Exit Function

PROC_ERR:
        Dim objError As ErrObject = Err
        ' Renames the source to this method only when it is still the assembly default, so errors
        ' raised deeper keep their origin.
        If objError.Source = My.Application.Info.AssemblyName Then
            objError.Source = "clsLUAEODeductions.Add"
        End If
        ' Re-raises, so callers always see a failed add.
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' A number is read as a 1-based index and a string as a key, so 4 and "4" differ. An absent
    ''' key or index raises an error.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUAEODeduction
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

            Item = mcolLUAEODeduction.Item(vvntIndexOrKey)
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

			Count = mcolLUAEODeduction.Count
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

		mcolLUAEODeduction.Remove(vvntIndexOrKey)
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

		' Steps down from the last item because each removal shifts later items down by one. An
		' upward loop would skip items and overrun. Does nothing when empty.
		For intLoop = mcolLUAEODeduction.Count To 1 Step -1
			mcolLUAEODeduction.Remove(intLoop)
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

        mcolLUAEODeduction = New Collection
    End Sub
    ''' <summary>
    ''' The collection exists from construction, so a new instance counts 0.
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
        mcolLUAEODeduction = Nothing

    End Sub
End Class
