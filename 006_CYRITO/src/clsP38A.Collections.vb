Option Explicit On

Imports System.Data.SqlClient

''' <summary>
''' Keyed list of clsP38ACorrelationID objects. Items are found by a 1-based position or by the
''' string key given to Add.
''' </summary>
Public Class clsP38ACorrelationIDs

	Private Const mstr_MODULE_NAME As String = "clsP38ACorrelationIDs"

	Private mcolP38ACorrelationID As Collection

	''' <summary>
	''' Returns the inner collection itself, so changes made through it skip Add and act on this
	''' list directly.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolP38ACorrelationID

		End Get
	End Property

	''' <summary>
	''' An empty key stores the item without one, so it can then be found only by position. A key
	''' already in use makes the add fail, and nothing is stored.
	''' </summary>
	Public Function Add(Optional vstrKey As String = "") As clsP38ACorrelationID

		On Error GoTo errAdd

		Dim objP38ACorrelationID As New clsP38ACorrelationID

		If Len(vstrKey) = 0 Then
			mcolP38ACorrelationID.Add(objP38ACorrelationID)
		Else
			mcolP38ACorrelationID.Add(objP38ACorrelationID, vstrKey)
		End If

		'***************************************************
		'* Return a reference to the object we created
		'* from the function
		'***************************************************
		Add = objP38ACorrelationID

		'Release our local reference to the Project object
		'(the collection will still have a reference to it, and will
		'release it when the collection terminates)
		objP38ACorrelationID = Nothing

		Exit Function
' Errors raised in this assembly carry its name as Source. Putting the method name there shows
' callers where the add failed, while errors from elsewhere keep their own source.
errAdd:
		With Err()
			If .Source = My.Application.Info.AssemblyName Then .Source = "clsP38ACorrelationIDs.Add"
			.Raise(Err.Number, .Source, Err.Description)
		End With


	End Function

	Default Public ReadOnly Property Item(vvntIndexOrKey As Object) As clsP38ACorrelationID
		Get
			Item = mcolP38ACorrelationID(vvntIndexOrKey)

		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolP38ACorrelationID.Count

		End Get
	End Property

	Public Sub Remove(vvntIndexOrKey As Object)

		mcolP38ACorrelationID.Remove(vvntIndexOrKey)

	End Sub

	Public Sub Clear()
		'****************************************************
		'* Purpose: Remove all project objects from the
		'*          collection object
		'* Inputs: None
		'* Outputs: None
		'****************************************************

		Dim lngCounter As Integer

		' Counting down matters because each removal moves later items one place lower. Counting
		' up would skip every other item and run past the end. An empty list runs no passes.
		For lngCounter = mcolP38ACorrelationID.Count To 1 Step -1
			mcolP38ACorrelationID.Remove(lngCounter)
		Next lngCounter

	End Sub

	Private Sub Class_Initialize_Renamed()

		mcolP38ACorrelationID = New Collection

	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()

		Clear()

		mcolP38ACorrelationID = Nothing

	End Sub
End Class


''' <summary>
''' The same keyed list as above, holding clsP38A objects.
''' </summary>
Public Class clsP38As

	Private Const mstr_MODULE_NAME As String = "clsP38As"

	Private mcolP38A As Collection

	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolP38A

		End Get
	End Property

	Public Function Add(Optional vstrKey As String = "") As clsP38A

		On Error GoTo errAdd

		Dim objP38A As New clsP38A

		If Len(vstrKey) = 0 Then
			mcolP38A.Add(objP38A)
		Else
			mcolP38A.Add(objP38A, vstrKey)
		End If

		'***************************************************
		'* Return a reference to the object we created
		'* from the function
		'***************************************************
		Add = objP38A

		'Release our local reference to the Project object
		'(the collection will still have a reference to it, and will
		'release it when the collection terminates)
		objP38A = Nothing

		Exit Function
errAdd:
		If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsP38As.Add"

		With Err()
			.Raise(Err.Number, .Source, Err.Description)
		End With


	End Function

	Default Public ReadOnly Property Item(vvntIndexOrKey As Object) As clsP38A
		Get
			Item = mcolP38A(vvntIndexOrKey)

		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolP38A.Count

		End Get
	End Property

	Public Sub Remove(vvntIndexOrKey As Object)

		mcolP38A.Remove(vvntIndexOrKey)

	End Sub

	Public Sub Clear()
		'****************************************************
		'* Purpose: Remove all project objects from the
		'*          collection object
		'* Inputs: None
		'* Outputs: None
		'****************************************************

		Dim lngCounter As Integer

		For lngCounter = mcolP38A.Count To 1 Step -1
			mcolP38A.Remove(lngCounter)
		Next lngCounter

	End Sub

	Private Sub Class_Initialize_Renamed()

		mcolP38A = New Collection

	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()

		Clear()

		mcolP38A = Nothing

	End Sub
End Class
