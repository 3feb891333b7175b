' Holds clsTempGLCode records in a Collection that the constructor creates, and hands out blank
' records from Add for the caller to fill in.
Option Strict Off
Option Explicit On

Public Class clsTempGLCodes

	Const mstr_MODULE_NAME As String = "clsTempGLCodes"				'Name of the module, for error-tracking purposes

	Dim mcolTempGLCode As Collection

	''' <summary>
	''' Returns the same Collection this class uses, so changes made through it show up in Count,
	''' Item and Clear.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolTempGLCode
		End Get
	End Property

	Public Function Add(Optional ByVal vstrKey As String = "") As clsTempGLCode

		On Error GoTo ErrLabel
		Dim objTempGLCode As New clsTempGLCode

		If Len(vstrKey) = 0 Then
			mcolTempGLCode.Add(objTempGLCode)
		Else
			mcolTempGLCode.Add(objTempGLCode, vstrKey)
		End If

		Add = objTempGLCode

		' Clearing the local variable leaves the record alive, because the collection and the
		' return value still refer to it.
		objTempGLCode = Nothing

		Exit Function

ErrLabel: 
		With Err
			If (.Source = My.Application.Info.AssemblyName) Then
				.Source = "clsTempGLCodes.Add"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' An Integer selects a 1-based position and a String selects a key; a missing key or an
	''' out-of-range position raises an error.
	''' </summary>
	Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsTempGLCode
		Get
			Item = mcolTempGLCode.Item(vvntIndexOrKey)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolTempGLCode.Count()
		End Get
	End Property

	Public Sub Remove(ByVal vvntIndexOrKey As Object)

		mcolTempGLCode.Remove(vvntIndexOrKey)

	End Sub

	Public Sub Clear()

		Dim lngCount As Integer

		For lngCount = mcolTempGLCode.Count To 1 Step -1
			mcolTempGLCode.Remove(lngCount)
		Next 

	End Sub

	Private Sub Class_Initialize_Renamed()

		mcolTempGLCode = New Collection

	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub


	Private Sub Class_Terminate_Renamed()

		mcolTempGLCode = Nothing

	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
