Option Strict Off
Option Explicit On

Imports System.Collections.Generic

''' <summary>
''' Wraps a Visual Basic Collection of clsLUBACSFileFormat objects. Indexes start at 1, and keys are
''' unique and compared ignoring case.
''' </summary>
Public Class clsLUBACSFileFormats
	' ************************************************************************************************
	' * Module      : clsLUBACSFileFormats.cls
	' *
	' * Description : This module contains the Data class for the LU_BACSFileFormats entity.
	' *               Refer to section 1.3 of design document.
	' *
	' * Change history
	' *      $Date: $
	' *      $Revision: $
	' *
	' ************************************************************************************************
	Private Const mstr_MODULE_NAME As String = "clsLUBACSFileFormats"

	Private mcolLUBACSFileFormat As Collection

	''' <summary>
	''' Hands back the live inner collection, not a copy. Items added through it skip Add and may
	''' not be clsLUBACSFileFormat, which Item then fails to cast.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolLUBACSFileFormat
		End Get
	End Property

    Public Function Add(Optional ByVal vstrKey As String = "") As clsLUBACSFileFormat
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
        Dim objLUBACSFileFormat As New clsLUBACSFileFormat

        ' Add to the collection
        If Len(vstrKey) = 0 Then
            ' With an empty key the format is stored unkeyed, reachable only by index.
            mcolLUBACSFileFormat.Add(objLUBACSFileFormat)
        Else
            ' A key already in the collection raises an error and nothing is added.
            mcolLUBACSFileFormat.Add(objLUBACSFileFormat, vstrKey)
        End If

        ' Return a pointer to this object
        Add = objLUBACSFileFormat

        objLUBACSFileFormat = Nothing

' The success path exits here so it never falls into the error handler.
PROC_EXIT:
        Exit Function

PROC_ERR:
        Dim objError As ErrObject = Err
        ' The method name replaces the source only when it is still this assembly's default;
        ' errors raised elsewhere keep theirs.
        If objError.Source = My.Application.Info.AssemblyName Then
            objError.Source = "clsLUBACSFileFormats.Add"
        End If
        ' Re-raises, so Add never hides a failure.
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' A number is a 1-based index and a string a key, so 3 and "3" are different lookups. An
    ''' absent key or index raises an error.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLUBACSFileFormat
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

            Item = mcolLUBACSFileFormat.Item(vvntIndexOrKey)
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

			Count = mcolLUBACSFileFormat.Count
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

		mcolLUBACSFileFormat.Remove(vvntIndexOrKey)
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

		' Removes from the last item down, since each removal shifts later items down by one. A
		' forward loop would skip items and overrun. Nothing runs when empty.
		For intLoop = mcolLUBACSFileFormat.Count To 1 Step -1
			mcolLUBACSFileFormat.Remove(intLoop)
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

        mcolLUBACSFileFormat = New Collection
    End Sub
    ''' <summary>
    ''' Creating the collection at construction means a new instance is empty rather than Nothing.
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
        mcolLUBACSFileFormat = Nothing

    End Sub
End Class
