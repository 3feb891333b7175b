' Holds one month period's key, tax-year key, month number, start and end dates and pay date, each
' property storing and returning its field unchanged. No check ties MonthNumber to the dates or
' keeps MonthStartDate before MonthEndDate, so callers must keep them consistent.
Option Strict Off
Option Explicit On

Public Class clsPeriodMonth

	Private Const mstr_MODULE_NAME As String = "clsPeriodMonth"
	Private mlngPKPeriodMonth As Long
	Private mlngFKLUTaxYear As Long
	Private mlngMonthNumber As Long
	Private mdtmMonthStartDate As Date
	Private mdtmMonthEndDate As Date
	''' <summary>
	''' PayDate is independent of the month's start and end dates and may fall outside them. An
	''' unset date reads as Date.MinValue.
	''' </summary>
	Private mdtmPayDate As Date

	Public Property PKPeriodMonth() As Long
		Get
			PKPeriodMonth = mlngPKPeriodMonth
		End Get
		Set(ByVal Value As Long)
			mlngPKPeriodMonth = value
		End Set
	End Property

	Public Property FKLUTaxYear() As Long
		Get
			FKLUTaxYear = mlngFKLUTaxYear
		End Get
		Set(ByVal Value As Long)
			mlngFKLUTaxYear = value
		End Set
	End Property

	Public Property MonthNumber() As Long
		Get
			MonthNumber = mlngMonthNumber
		End Get
		Set(ByVal Value As Long)
			mlngMonthNumber = value
		End Set
	End Property

	Public Property MonthStartDate() As Date
		Get
			MonthStartDate = mdtmMonthStartDate
		End Get
		Set(ByVal Value As Date)
			mdtmMonthStartDate = value
		End Set
	End Property

	Public Property MonthEndDate() As Date
		Get
			MonthEndDate = mdtmMonthEndDate
		End Get
		Set(ByVal Value As Date)
			mdtmMonthEndDate = value
		End Set
	End Property

	Public Property PayDate() As Date
		Get
			PayDate = mdtmPayDate
		End Get
		Set(ByVal Value As Date)
			mdtmPayDate = value
		End Set
	End Property

End Class
