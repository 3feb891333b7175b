' Keeps an ordered list of clsTempBulkPayment records in one Collection, which the constructor
' creates before any other member is used. Callers get a blank record from Add, fill in its
' properties, and read records back through Item by 1-based position or by key.
Option Strict Off
Option Explicit On

Public Class clsTempBulkPayments

	Const mstr_MODULE_NAME As String = "clsTempBulkPayments"				'Name of the module, for error-tracking purposes

	Dim mcolTempBulkPayment As Collection

	Public ReadOnly Property CollectionObj() As Collection
		Get
			CollectionObj = mcolTempBulkPayment
		End Get
	End Property

	''' <summary>
	''' An empty key adds the record without a key. A key already in the list makes Collection.Add
	''' fail, and the handler below passes that error on to the caller.
	''' </summary>
	Public Function Add(Optional ByVal vstrKey As String = "") As clsTempBulkPayment

		On Error GoTo ErrLabel
		Dim objTempBulkPayment As New clsTempBulkPayment

		If Len(vstrKey) = 0 Then
			mcolTempBulkPayment.Add(objTempBulkPayment)
		Else
			mcolTempBulkPayment.Add(objTempBulkPayment, vstrKey)
		End If

		Add = objTempBulkPayment

		objTempBulkPayment = Nothing

		Exit Function

ErrLabel: 
		With Err
			' Errors raised from this assembly are relabelled with the method name before being
			' raised again.
			If (.Source = My.Application.Info.AssemblyName) Then
				.Source = "clsTempBulkPayments.Add"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	Public ReadOnly Property Item(ByVal vvntIndexOrKey As Object) As clsTempBulkPayment
		Get
			Item = mcolTempBulkPayment.Item(vvntIndexOrKey)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Count = mcolTempBulkPayment.Count()
		End Get
	End Property

	Public Sub Remove(ByVal vvntIndexOrKey As Object)

		mcolTempBulkPayment.Remove(vvntIndexOrKey)

	End Sub

	Public Sub Clear()

		Dim lngCount As Integer

		' Removing from the last position down keeps the remaining indices valid; an empty list
		' skips the loop.
		For lngCount = mcolTempBulkPayment.Count To 1 Step -1
			mcolTempBulkPayment.Remove(lngCount)
		Next 

	End Sub

	Private Sub Class_Initialize_Renamed()

		mcolTempBulkPayment = New Collection

	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub


	Private Sub Class_Terminate_Renamed()

		mcolTempBulkPayment = Nothing

	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
