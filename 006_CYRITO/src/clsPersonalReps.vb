' Keeps an ordered set of clsPersonalRep objects in a VB Collection that the constructor creates
' and Finalize releases. Add returns each new blank object, and Item, Count, Remove and Clear act
' directly on the same collection.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class clsPersonalReps

	Private Const mstr_MODULE_NAME As String = "clsPersonalReps"
	Private mcolPersonalRep As Collection

	''' <summary>
	''' This returns the inner collection itself, so changes made through it affect this object.
	''' Item casts every entry to clsPersonalRep, so anything added through this reference must be
	''' of that type.
	''' </summary>
	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolPersonalRep
		End Get
	End Property

	Public Function Add(Optional ByVal vstrKey As String = "") As clsPersonalRep
		Dim objPersonalRep As clsPersonalRep

		On Error GoTo ErrorTrap

		objPersonalRep = New clsPersonalRep

		If VB.Len(vstrKey) = 0 Then
			mcolPersonalRep.Add(objPersonalRep)
		Else
			mcolPersonalRep.Add(objPersonalRep, vstrKey)
		End If

		Add = objPersonalRep
		objPersonalRep = Nothing

		Exit Function

ErrorTrap:
		With Err
			If .Source = My.Application.Info.AssemblyName Then
				.Source = "clsPersonalReps.Add"
			End If
			.Raise(.Number, .Source, .Description)
		End With
		Exit Function

	End Function

	''' <summary>
	''' A number is taken as a 1-based index and a String as a key. An index or key that is not
	''' present makes the Collection raise.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsPersonalRep
		Get
			Item = CType(mcolPersonalRep.Item(vvntIndexOrKey), clsPersonalRep)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolPersonalRep.Count
		End Get
	End Property

	Public Sub Remove(ByVal vvntIndexOrKey As Object)

		mcolPersonalRep.Remove(vvntIndexOrKey)

	End Sub

	Public Sub Clear()
		Dim i As Integer

		For i = mcolPersonalRep.Count To 1 Step -1

			mcolPersonalRep.Remove(i)

		Next i

	End Sub

	Private Sub Class_Initialize_Renamed()

		mcolPersonalRep = New Collection

	End Sub

	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()


		mcolPersonalRep = Nothing

	End Sub

	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub

End Class
