' Holds one week period's key, tax-year key, week number, start and end dates and pay date, each
' property storing and returning its field unchanged. The class does not check WeekNumber against
' the dates or keep WeekStartDate before WeekEndDate.
Option Strict Off
Option Explicit On

Public Class clsPeriodWeek

	Private Const mstr_MODULE_NAME As String = "clsPeriodWeek"
	Private mlngPKPeriodWeek As Long
	Private mlngFKLUTaxYear As Long
	Private mlngWeekNumber As Long
	Private mdtmWeekStartDate As Date
	Private mdtmWeekEndDate As Date
	''' <summary>
	''' PayDate is stored apart from the week's start and end dates and may lie outside them. An
	''' unset date reads as Date.MinValue.
	''' </summary>
	Private mdtmPayDate As Date

	Public Property PKPeriodWeek() As Long
		Get
			PKPeriodWeek = mlngPKPeriodWeek
		End Get
		Set(ByVal Value As Long)
			mlngPKPeriodWeek = value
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

	Public Property WeekNumber() As Long
		Get
			WeekNumber = mlngWeekNumber
		End Get
		Set(ByVal Value As Long)
			mlngWeekNumber = value
		End Set
	End Property

	Public Property WeekStartDate() As Date
		Get
			WeekStartDate = mdtmWeekStartDate
		End Get
		Set(ByVal Value As Date)
			mdtmWeekStartDate = value
		End Set
	End Property

	Public Property WeekEndDate() As Date
		Get
			WeekEndDate = mdtmWeekEndDate
		End Get
		Set(ByVal Value As Date)
			mdtmWeekEndDate = value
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
