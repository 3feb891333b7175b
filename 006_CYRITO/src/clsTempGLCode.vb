Option Strict Off
Option Explicit On

''' <summary>
''' One general-ledger posting line with organisation keys, their display names, and an amount and
''' hours for a pay period.
''' </summary>
Public Class clsTempGLCode

	Const mstr_MODULE_NAME As String = "clsTempGLCode"				'Name of the module, for error-tracking purposes

	Private mlngPKTempGLCode As Long
	''' <summary>
	''' Foreign keys are 0 until set, and nothing here checks that they exist.
	''' </summary>
	Private mlngFKDivision As Long
	Private mlngFKDepartment As Long
	Private mlngFKLocation As Long
	Private mstrGLTypeEvent As String
	''' <summary>
	''' Names are stored beside the keys and are not kept in step with them.
	''' </summary>
	Private mstrDepartmentName As String
	Private mstrDivisionName As String
	Private mstrLocationName As String
	''' <summary>
	''' String fields start as Nothing, not an empty string, until assigned.
	''' </summary>
	Private mstrGLCode As String
	Private mstrCompanyName As String
	''' <summary>
	''' TaxYear, PayFrequency and PayPeriod are strings, so they sort and compare as text: "10"
	''' comes before "9".
	''' </summary>
	Private mstrTaxYear As String
	''' <summary>
	''' Amount and Hours are Double, so sums of values such as 0.1 may carry rounding error.
	''' </summary>
	Private mdblAmount As Double
	Private mstrPayFrequency As String
	Private mstrPayPeriod As String
	Private mstrDescription As String
	''' <summary>
	''' GLCodeEvent and GLTypeEvent are separate values; neither is derived from the other.
	''' </summary>
	Private mstrGLCodeEvent As String
	Private mdblHours As Double
	''' <summary>
	''' FullGLCode is stored on its own, and setting GLCode or the keys does not change it.
	''' </summary>
	Private mstrFullGLCode As String

	Public Property PKTempGLCode() As Long
		'Get the value of the PKTempGLCode
		Get
			PKTempGLCode = mlngPKTempGLCode
		End Get

		'Set the value of the PKTempGLCode
		Set(ByVal Value As Long)
			mlngPKTempGLCode = Value
		End Set
	End Property

	Public Property FKDivision() As Long
		'Get the value of the FKDivision
		Get
			FKDivision = mlngFKDivision
		End Get

		'Set the value of the FKDivision
		Set(ByVal Value As Long)
			mlngFKDivision = Value
		End Set
	End Property

	Public Property FKDepartment() As Long
		'Get the value of the FKDepartment
		Get
			FKDepartment = mlngFKDepartment
		End Get

		'Set the value of the FKDepartment
		Set(ByVal Value As Long)
			mlngFKDepartment = Value
		End Set
	End Property

	Public Property FKLocation() As Long
		'Get the value of the FKLocation
		Get
			FKLocation = mlngFKLocation
		End Get

		'Set the value of the FKLocation
		Set(ByVal Value As Long)
			mlngFKLocation = Value
		End Set
	End Property

	Public Property GLTypeEvent() As String
		'Get the value of the GLTypeEvent
		Get
			GLTypeEvent = mstrGLTypeEvent
		End Get

		'Set the value of the GLTypeEvent
		Set(ByVal Value As String)
			mstrGLTypeEvent = Value
		End Set
	End Property

	Public Property DepartmentName() As String
		'Get the value of the DepartmentName
		Get
			DepartmentName = mstrDepartmentName
		End Get

		'Set the value of the DepartmentName
		Set(ByVal Value As String)
			mstrDepartmentName = Value
		End Set
	End Property

	Public Property DivisionName() As String
		'Get the value of the DivisionName
		Get
			DivisionName = mstrDivisionName
		End Get

		'Set the value of the DivisionName
		Set(ByVal Value As String)
			mstrDivisionName = Value
		End Set
	End Property

	Public Property LocationName() As String
		'Get the value of the LocationName
		Get
			LocationName = mstrLocationName
		End Get

		'Set the value of the LocationName
		Set(ByVal Value As String)
			mstrLocationName = Value
		End Set
	End Property

	Public Property GLCode() As String
		'Get the value of the GLCode
		Get
			GLCode = mstrGLCode
		End Get

		'Set the value of the GLCode
		Set(ByVal Value As String)
			mstrGLCode = Value
		End Set
	End Property

	Public Property CompanyName() As String
		'Get the value of the CompanyName
		Get
			CompanyName = mstrCompanyName
		End Get

		'Set the value of the CompanyName
		Set(ByVal Value As String)
			mstrCompanyName = Value
		End Set
	End Property

	Public Property TaxYear() As String
		'Get the value of the TaxYear
		Get
			TaxYear = mstrTaxYear
		End Get

		'Set the value of the TaxYear
		Set(ByVal Value As String)
			mstrTaxYear = Value
		End Set
	End Property

	Public Property Amount() As Double
		'Get the value of the Amount
		Get
			Amount = mdblAmount
		End Get

		'Set the value of the Amount
		Set(ByVal Value As Double)
			mdblAmount = Value
		End Set
	End Property

	Public Property PayFrequency() As String
		'Get the value of the PayFrequency
		Get
			PayFrequency = mstrPayFrequency
		End Get

		'Set the value of the PayFrequency
		Set(ByVal Value As String)
			mstrPayFrequency = Value
		End Set
	End Property

	Public Property PayPeriod() As String
		'Get the value of the PayPeriod
		Get
			PayPeriod = mstrPayPeriod
		End Get

		'Set the value of the PayPeriod
		Set(ByVal Value As String)
			mstrPayPeriod = Value
		End Set
	End Property

	Public Property Description() As String
		'Get the value of the Description
		Get
			Description = mstrDescription
		End Get

		'Set the value of the Description
		Set(ByVal Value As String)
			mstrDescription = Value
		End Set
	End Property

	Public Property GLCodeEvent() As String
		'Get the value of the GLCodeEvent
		Get
			GLCodeEvent = mstrGLCodeEvent
		End Get

		'Set the value of the GLCodeEvent
		Set(ByVal Value As String)
			mstrGLCodeEvent = Value
		End Set
	End Property

	Public Property Hours() As Double
		'Get the value of the Hours
		Get
			Hours = mdblHours
		End Get

		'Set the value of the Hours
		Set(ByVal Value As Double)
			mdblHours = Value
		End Set
	End Property

	Public Property FullGLCode() As String
		'Get the value of the FullGLCode
		Get
			FullGLCode = mstrFullGLCode
		End Get

		'Set the value of the FullGLCode
		Set(ByVal Value As String)
			mstrFullGLCode = Value
		End Set
	End Property

End Class
