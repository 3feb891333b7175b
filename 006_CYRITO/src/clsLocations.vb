Option Strict Off
Option Explicit On

Imports System.Collections.Generic

''' <summary>
''' Wraps a Visual Basic Collection of clsLocation objects. Indexes start at 1, and keys are unique
''' and compared ignoring case.
''' </summary>
Public Class clsLocations
		' ************************************************************************************************
		' * Module      : clsLocations.cls
		' *
		' * Description : This module contains the Data class for the Locations entity.
		' *               Refer to section 1.3 of design document.
		' *
		' * Change history
		' *      $Date: $
		' *      $Revision: $
		' *
		' ************************************************************************************************
		Private Const mstr_MODULE_NAME As String = "clsLocations"

		Private mcolLocation As Collection

		''' <summary>
		''' This is the live inner collection, not a copy. Changes through it affect this object and
		''' skip Add, so items need not be clsLocation.
		''' </summary>
		Public ReadOnly Property CollectionObj() As Collection
			Get
				CollectionObj = mcolLocation
			End Get
		End Property

        Public Function Add(Optional ByVal vstrKey As String = "") As clsLocation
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
            Dim objLocation As New clsLocation

            ' Add to the collection
            If Len(vstrKey) = 0 Then
                ' An empty key adds the location unkeyed, reachable only by position.
                mcolLocation.Add(objLocation)
            Else
                ' A duplicate key raises an error and nothing is stored.
                mcolLocation.Add(objLocation, vstrKey)
            End If

            ' Return a pointer to this object
            Add = objLocation

            objLocation = Nothing

' Normal exit; it keeps the success path out of the error handler.
PROC_EXIT:
            Exit Function

PROC_ERR:
            Dim objError As ErrObject = Err
            ' Only errors still carrying this assembly's default source are renamed to this
            ' method; others keep their source.
            If objError.Source = My.Application.Info.AssemblyName Then
                objError.Source = "clsLocations.Add"
            End If
            ' Re-raises, so a failed add always reaches the caller.
            objError.Raise(Err.Number, objError.Source, Err.Description)
            objError = Nothing
        End Function

        ''' <summary>
        ''' An integer is a 1-based position and a string a key, so 1 and "1" are not the same
        ''' lookup. A missing key or position raises an error.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsLocation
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

                Item = mcolLocation.Item(vvntIndexOrKey)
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

				Count = mcolLocation.Count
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

			mcolLocation.Remove(vvntIndexOrKey)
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

			' Removes from the end so the indexes still to be visited do not shift. Counting up
			' would skip items and fail past the end. An empty collection skips the loop.
			For intLoop = mcolLocation.Count To 1 Step -1
				mcolLocation.Remove(intLoop)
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

        mcolLocation = New Collection
    End Sub
    ''' <summary>
    ''' Builds the collection at construction, so a new instance is empty, not Nothing.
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
        mcolLocation = Nothing

    End Sub
End Class
