' Collects clsTempHolMaint records in a Collection built by the constructor. Add returns each new
' blank record, and Item, Count, Remove and Clear all work on that same list.
Option Strict Off
Option Explicit On

Public Class clsTempHolMaints

	Const mstr_MODULE_NAME As String = "clsTempHolMaints"				'Name of the module, for error-tracking purposes

	Dim mcolTempHolMaint As Collection

	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolTempHolMaint
		End Get
	End Property

	Public Function Add(Optional ByVal vstrKey As String = "") As clsTempHolMaint

		On Error GoTo ErrLabel
		Dim objTempHolMaint As New clsTempHolMaint

		' The length of the key decides between an unkeyed add and a keyed one; keys must be
		' unique within the list.
		If Len(vstrKey) = 0 Then
			mcolTempHolMaint.Add(objTempHolMaint)
		Else
			mcolTempHolMaint.Add(objTempHolMaint, vstrKey)
		End If

		Add = objTempHolMaint

		objTempHolMaint = Nothing

		Exit Function

ErrLabel: 
		With Err
			If (.Source = My.Application.Info.AssemblyName) Then
				.Source = "clsTempHolMaints.Add"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsTempHolMaint
		Get
			Item = mcolTempHolMaint.Item(vvntIndexOrKey)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolTempHolMaint.Count()
		End Get
	End Property

	''' <summary>
	''' Takes a 1-based position or a key, as Item does; each later record then moves down one
	''' position.
	''' </summary>
	Public Sub Remove(ByVal vvntIndexOrKey As Object)

		mcolTempHolMaint.Remove(vvntIndexOrKey)

	End Sub

	Public Sub Clear()

		Dim lngCount As Integer

		For lngCount = mcolTempHolMaint.Count To 1 Step -1
			mcolTempHolMaint.Remove(lngCount)
		Next 

	End Sub

	Private Sub Class_Initialize_Renamed()

		mcolTempHolMaint = New Collection

	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub


	''' <summary>
	''' Called from Finalize, this drops the reference to the list, but records that callers still
	''' hold stay usable.
	''' </summary>
	Private Sub Class_Terminate_Renamed()

		mcolTempHolMaint = Nothing

	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
