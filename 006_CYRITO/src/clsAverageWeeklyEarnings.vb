' Holds one payslip entry for an employee: the payslip date, the gross pay and the linked user.
' Properties pass values straight to and from their private fields with no validation.
Option Strict Off
Option Explicit On
Public Class clsAverageWeeklyEarnings
	
	Private Const mstr_MODULE_NAME As String = "clsAverageWeeklyEarnings"
	
	Private mlngPKAverageWeeklyEarnings As Long
	Private mlngFKEmployee As Long
	Private mlngFKUser As Long
	''' <summary>
	''' Holds midnight, 1 January of year 1, until a caller sets it.
	''' </summary>
	Private mdtmPayslipDate As Date
	''' <summary>
	''' Stored as Double, which is binary floating point, so an amount such as 0.1 is held only
	''' approximately; no rounding happens here.
	''' </summary>
	Private mdblGrossPay As Double
	Private mlngFKAverageWeeklyEarningsPreviousYear As Long
	
	
	Public Property PKAverageWeeklyEarnings() As Long
		Get
			PKAverageWeeklyEarnings = mlngPKAverageWeeklyEarnings
		End Get
		Set(ByVal Value As Long)
			mlngPKAverageWeeklyEarnings = Value
		End Set
	End Property
	
	Public Property FKEmployee() As Long
		Get
			FKEmployee = mlngFKEmployee
		End Get
		Set(ByVal Value As Long)
			mlngFKEmployee = Value
		End Set
	End Property
	
	Public Property FKUser() As Long
		Get
			FKUser = mlngFKUser
		End Get
		Set(ByVal Value As Long)
			mlngFKUser = Value
		End Set
	End Property
	
	Public Property PayslipDate() As Date
		Get
			PayslipDate = mdtmPayslipDate
		End Get
		Set(ByVal Value As Date)
			mdtmPayslipDate = Value
		End Set
	End Property
	
	Public Property GrossPay() As Double
		Get
			GrossPay = mdblGrossPay
		End Get
		Set(ByVal Value As Double)
			mdblGrossPay = Value
		End Set
	End Property
	
	Public Property FKAverageWeeklyEarningsPreviousYear() As Long
		Get
			FKAverageWeeklyEarningsPreviousYear = mlngFKAverageWeeklyEarningsPreviousYear
		End Get
		Set(ByVal Value As Long)
			mlngFKAverageWeeklyEarningsPreviousYear = Value
		End Set
	End Property
	
	
End Class
