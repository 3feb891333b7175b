Option Strict Off
Option Explicit On

''' <summary>
''' One row of a holiday-entitlement adjustment for an employee. Setters store values without any
''' check.
''' </summary>
Public Class clsTempHolMaint

	Const mstr_MODULE_NAME As String = "clsTempHolMaint"				'Name of the module, for error-tracking purposes

	Private mlngPKTempHolMaint As Long
	Private mstrEmployeeNumber As String
	Private mstrEmployeeName As String
	''' <summary>
	''' Entitlement figures are Long, so only whole units are held. With Option Strict Off, a value
	''' of 2.5 assigned here rounds to 2, and 3.5 rounds to 4.
	''' </summary>
	Private mlngPreviousEntitlement As Long
	Private mlngHolidayTaken As Long
	Private mlngHolidayCF As Long
	''' <summary>
	''' AdjustedEntitlement is stored as given; nothing here derives it from PreviousEntitlement,
	''' HolidayTaken or HolidayCF.
	''' </summary>
	Private mlngAdjustedEntitlement As Long

	Public Property PKTempHolMaint() As Long
		'Get the value of the PKTempHolMaint
		Get
			PKTempHolMaint = mlngPKTempHolMaint
		End Get

		'Set the value of the PKTempHolMaint
		Set(ByVal Value As Long)
			mlngPKTempHolMaint = Value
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

	Public Property PreviousEntitlement() As Long
		'Get the value of the PreviousEntitlement
		Get
			PreviousEntitlement = mlngPreviousEntitlement
		End Get

		'Set the value of the PreviousEntitlement
		Set(ByVal Value As Long)
			mlngPreviousEntitlement = Value
		End Set
	End Property

	Public Property HolidayTaken() As Long
		'Get the value of the HolidayTaken
		Get
			HolidayTaken = mlngHolidayTaken
		End Get

		'Set the value of the HolidayTaken
		Set(ByVal Value As Long)
			mlngHolidayTaken = Value
		End Set
	End Property

	Public Property HolidayCF() As Long
		'Get the value of the HolidayCF
		Get
			HolidayCF = mlngHolidayCF
		End Get

		'Set the value of the HolidayCF
		Set(ByVal Value As Long)
			mlngHolidayCF = Value
		End Set
	End Property

	Public Property AdjustedEntitlement() As Long
		'Get the value of the AdjustedEntitlement
		Get
			AdjustedEntitlement = mlngAdjustedEntitlement
		End Get

		'Set the value of the AdjustedEntitlement
		Set(ByVal Value As Long)
			mlngAdjustedEntitlement = Value
		End Set
	End Property

End Class
