' Keeps an ordered set of clsPeriodWeek objects in a VB Collection built by the constructor. Add
' creates and returns a blank week object, optionally under a string key. The other members read
' or shrink the same collection.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class clsPeriodWeeks

	Private Const mstr_MODULE_NAME As String = "clsPeriodWeeks"
	Private mcolPeriodWeek As Collection

	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolPeriodWeek
		End Get
	End Property

	Public Function Add(Optional ByVal vstrKey As String = "") As clsPeriodWeek
		Dim objPeriodWeek As clsPeriodWeek

		On Error GoTo ErrorTrap

		objPeriodWeek = New clsPeriodWeek

		If VB.Len(vstrKey) = 0 Then
			mcolPeriodWeek.Add(objPeriodWeek)
		Else
			mcolPeriodWeek.Add(objPeriodWeek, vstrKey)
		End If

		Add = objPeriodWeek
		objPeriodWeek = Nothing

		Exit Function

' ErrorTrap replaces the error's Source with this method's name only when the Source is still the
' assembly name. It then raises again with the same number and description, so the caller receives
' the failure, such as a duplicate key, instead of a return of Nothing.
ErrorTrap:
		With Err
			If .Source = My.Application.Info.AssemblyName Then
				.Source = "clsPeriodWeeks.Add"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		Exit Function

	End Function

	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPeriodWeek
		Get
			Item = CType(mcolPeriodWeek.Item(vvntIndexOrKey), clsPeriodWeek)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolPeriodWeek.Count
		End Get
	End Property

	Public Sub Remove(ByVal vvntIndexOrKey As Object)

		mcolPeriodWeek.Remove(vvntIndexOrKey)

	End Sub

	Public Sub Clear()
		Dim i As Integer

		For i = mcolPeriodWeek.Count To 1 Step -1

			mcolPeriodWeek.Remove(i)

		Next i

	End Sub

	Private Sub Class_Initialize_Renamed()

		mcolPeriodWeek = New Collection

	End Sub

	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()


		mcolPeriodWeek = Nothing

	End Sub

	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub

End Class
