Option Strict Off
Option Explicit On

''' <summary>
''' One row of a bulk pay-rate change, holding an employee with the rate before and after. Setters
''' store values without any check.
''' </summary>
Public Class clsTempBulkPayment

	Const mstr_MODULE_NAME As String = "clsTempBulkPayment"				'Name of the module, for error-tracking purposes

	Private mlngPKTempBulkPayment As Long
	''' <summary>
	''' String fields start as Nothing, not an empty string, until assigned.
	''' </summary>
	Private mstrEmployeeNumber As String
	Private mstrEmployeeName As String
	''' <summary>
	''' Rates are Double, so a value such as 12.10 may not be held exactly; compare rates with a
	''' tolerance rather than with =.
	''' </summary>
	Private mdblPreviousRate As Double
	Private mdblNewRate As Double

	Public Property PKTempBulkPayment() As Long
		'Get the value of the PKTempBulkPayment
		Get
			PKTempBulkPayment = mlngPKTempBulkPayment
		End Get

		'Set the value of the PKTempBulkPayment
		Set(ByVal Value As Long)
			mlngPKTempBulkPayment = Value
		End Set
	End Property

	Public Property EmployeeNumber() As String
		'Get the value of the EmployeeNumber
		Get
			EmployeeNumber = mstrEmployeeNumber
		End Get

		'Set the value of the EmployeeNumber
		Set(ByVal Value As String)
			mstrEmployeeNumber = Value
		End Set
	End Property

	Public Property EmployeeName() As String
		'Get the value of the EmployeeName
		Get
			EmployeeName = mstrEmployeeName
		End Get

		'Set the value of the EmployeeName
		Set(ByVal Value As String)
			mstrEmployeeName = Value
		End Set
	End Property

	Public Property PreviousRate() As Double
		'Get the value of the PreviousRate
		Get
			PreviousRate = mdblPreviousRate
		End Get

		'Set the value of the PreviousRate
		Set(ByVal Value As Double)
			mdblPreviousRate = Value
		End Set
	End Property

	Public Property NewRate() As Double
		'Get the value of the NewRate
		Get
			NewRate = mdblNewRate
		End Get

		'Set the value of the NewRate
		Set(ByVal Value As Double)
			mdblNewRate = Value
		End Set
	End Property
End Class
