' Keeps an ordered set of clsPensionFund objects in a VB Collection that the constructor creates.
' Add makes a new blank object, stores it with or without a string key and returns it to be filled
' in. Item, Count, Remove and Clear work directly on that collection, whose indexes start at 1.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class clsPensionFunds

	Private Const mstr_MODULE_NAME As String = "clsPensionFunds"
	Private mcolPensionFund As Collection

	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolPensionFund
		End Get
	End Property

	Public Function Add(Optional ByVal vstrKey As String = "") As clsPensionFund
		Dim objPensionFund As clsPensionFund

		On Error GoTo ErrorTrap

		objPensionFund = New clsPensionFund

		' An empty or Nothing key adds the item without a key, so it can then be found only by
		' index. A key that is already in use makes Collection.Add raise, and control passes to
		' ErrorTrap.
		If VB.Len(vstrKey) = 0 Then
			mcolPensionFund.Add(objPensionFund)
		Else
			mcolPensionFund.Add(objPensionFund, vstrKey)
		End If

		Add = objPensionFund
		objPensionFund = Nothing

		Exit Function

ErrorTrap:
		With Err
			If .Source = My.Application.Info.AssemblyName Then
				.Source = "clsPensionFunds.Add"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		Exit Function

	End Function

	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPensionFund
		Get
			Item = CType(mcolPensionFund.Item(vvntIndexOrKey), clsPensionFund)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolPensionFund.Count
		End Get
	End Property

	Public Sub Remove(ByVal vvntIndexOrKey As Object)

		mcolPensionFund.Remove(vvntIndexOrKey)

	End Sub

	Public Sub Clear()
		Dim i As Integer

		For i = mcolPensionFund.Count To 1 Step -1

			mcolPensionFund.Remove(i)

		Next i

	End Sub

	Private Sub Class_Initialize_Renamed()

		mcolPensionFund = New Collection

	End Sub

	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()


		mcolPensionFund = Nothing

	End Sub

	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub

End Class
