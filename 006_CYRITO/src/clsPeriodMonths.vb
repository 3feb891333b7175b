' Keeps an ordered set of clsPeriodMonth objects in a VB Collection that the constructor creates,
' so every member can use it without a Nothing check. Add returns each new blank month object for
' the caller to fill in. Items can be found by 1-based index or by the optional key given to Add.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class clsPeriodMonths

	Private Const mstr_MODULE_NAME As String = "clsPeriodMonths"
	Private mcolPeriodMonth As Collection

	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolPeriodMonth
		End Get
	End Property

	Public Function Add(Optional ByVal vstrKey As String = "") As clsPeriodMonth
		Dim objPeriodMonth As clsPeriodMonth

		On Error GoTo ErrorTrap

		objPeriodMonth = New clsPeriodMonth

		If VB.Len(vstrKey) = 0 Then
			mcolPeriodMonth.Add(objPeriodMonth)
		Else
			mcolPeriodMonth.Add(objPeriodMonth, vstrKey)
		End If

		Add = objPeriodMonth
		objPeriodMonth = Nothing

		Exit Function

ErrorTrap:
		With Err
			If .Source = My.Application.Info.AssemblyName Then
				.Source = "clsPeriodMonths.Add"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		Exit Function

	End Function

	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPeriodMonth
		Get
			Item = CType(mcolPeriodMonth.Item(vvntIndexOrKey), clsPeriodMonth)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolPeriodMonth.Count
		End Get
	End Property

	Public Sub Remove(ByVal vvntIndexOrKey As Object)

		mcolPeriodMonth.Remove(vvntIndexOrKey)

	End Sub

	Public Sub Clear()
		Dim i As Integer

		' Removing from the highest index downward keeps the remaining indexes valid. With a Count
		' of 3 the loop removes 3, then 2, then 1; a loop counting upward would ask for index 3
		' when only one item is left, and Collection would raise. On an empty collection the loop
		' runs zero times.
		For i = mcolPeriodMonth.Count To 1 Step -1

			mcolPeriodMonth.Remove(i)

		Next i

	End Sub

	Private Sub Class_Initialize_Renamed()

		mcolPeriodMonth = New Collection

	End Sub

	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()


		mcolPeriodMonth = Nothing

	End Sub

	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub

End Class
