Option Strict Off
Option Explicit On

Imports System.Collections.Generic

''' <summary>
''' Wraps a Visual Basic Collection of clsLastYearPay objects. Indexes run from 1, and keys are
''' unique and compared without regard to case.
''' </summary>
Public Class clsLastYearPays
	' ************************************************************************************************
	' * Module      : clsLastYearPays.cls
	' *
	' * Description : This module contains the Data class for the Last Year Pay entity.
	' *               Refer to section 1.3 of design document.
	' *
	' * Change history
	' *      $Date: $
	' *      $Revision: $
	' *
	' ************************************************************************************************
	Private Const mstr_MODULE_NAME As String = "clsLastYearPays"

	Private mcolLastYearPay As Collection

	''' <summary>
	''' Returns the live inner collection, not a copy. Items added through it skip Add and need not
	''' be clsLastYearPay, and Item then fails to cast them.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolLastYearPay
		End Get
	End Property

    Public Function Add(Optional ByVal vstrKey As String = "") As clsLastYearPay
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
        Dim objLastYearPay As New clsLastYearPay

        ' Add to the collection
        If Len(vstrKey) = 0 Then
            ' An empty key stores the item unkeyed, so it can be reached only by index.
            mcolLastYearPay.Add(objLastYearPay)
        Else
            ' A key already present raises an error here, and nothing is added.
            mcolLastYearPay.Add(objLastYearPay, vstrKey)
        End If

        ' Return a pointer to this object
        Add = objLastYearPay

        objLastYearPay = Nothing

PROC_EXIT:
        Exit Function

PROC_ERR:
        Dim objError As ErrObject = Err
        ' Only errors whose source is still this assembly's default are tagged with the method
        ' name; errors from elsewhere keep their own source.
        If objError.Source = My.Application.Info.AssemblyName Then
            objError.Source = "clsLastYearPays.Add"
        End If
        ' Re-raises, so Add never hides a failure from its caller.
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' A number is taken as a 1-based index and a string as a key, so 3 and "3" can find different
    ''' items. A missing key or index raises an error.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLastYearPay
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

            Item = mcolLastYearPay.Item(vvntIndexOrKey)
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

			Count = mcolLastYearPay.Count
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

		mcolLastYearPay.Remove(vvntIndexOrKey)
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

		' Removes from the last index down so the earlier indexes stay valid. Counting up would
		' skip items and then run past the end. Nothing runs when the collection is empty.
		For intLoop = mcolLastYearPay.Count To 1 Step -1
			mcolLastYearPay.Remove(intLoop)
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

		mcolLastYearPay = New Collection
	End Sub
	''' <summary>
	''' The collection exists from construction, so a new instance counts 0 rather than failing.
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
		mcolLastYearPay = Nothing

	End Sub
End Class
