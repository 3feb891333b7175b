' Holds one pension fund's settings as plain values behind matching public properties. Each getter
' returns its private field and each setter stores the incoming value unchanged, with no
' validation, defaulting or cross-field checks. clsPensionFunds.Add creates and collects instances
' of this class and returns a blank object for the caller to fill. Nothing in the class links one
' property to another, so the code that sets related flags, amounts and dates must keep them
' consistent.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

''' <summary>
''' Fields start at their type defaults until a setter runs. Long and Double fields start at 0,
''' Boolean fields at False, String fields at Nothing and Date fields at Date.MinValue, so a
''' property that was never set reads back as one of these.
''' </summary>
Public Class clsPensionFund

	Private Const mstr_MODULE_NAME As String = "clsPensionFund"
	''' <summary>
	''' Long is a 64-bit integer in VB.NET, so key values keep their full range. A key that was
	''' never assigned reads as 0.
	''' </summary>
	Private mlngPKPensionFund As Long
	Private mlngFKCompany As Long
	Private mlngFKGeneralLedger As Long
	Private mstrPensionFundName As String
	Private mstrSchemeRef As String
	''' <summary>
	''' SCONCOMP and SCONCOSR each keep a string value, a suffix and a Long scheme type in three
	''' separate fields. Setting one of the three leaves the other two untouched.
	''' </summary>
	Private mstrSCONCOMP As String
	Private mstrSCONCOMPSuffix As String
	Private mlngSCONCOMPSchemeType As Long
	Private mstrSCONCOSR As String
	Private mstrSCONCOSRSuffix As String
	Private mlngSCONCOSRSchemeType As Long
	Private mblnIRAPP As Boolean
	''' <summary>
	''' ECONSCONSelection is a bare Long, so any numeric code is accepted. No value is checked
	''' against a list of allowed values here.
	''' </summary>
	Private mlngECONSCONSelection As Long
	''' <summary>
	''' This flag is separate from the Ee and Er versions further down. Changing it does not change
	''' mblnEeGrossLessBasicRateTax or mblnErGrossLessBasicRateTax, and they do not change it.
	''' </summary>
	Private mblnGrossLessBasicRateTax As Boolean
	Private mblnHoliday As Boolean
	''' <summary>
	''' LockedDate and LockedBy are stored independently. The class neither fills nor clears one
	''' when the other is set, so a caller that releases a lock must reset both itself.
	''' </summary>
	Private mdtmLockedDate As Date
	Private mstrLockedBy As String
	''' <summary>
	''' CreationDate and ModificationDate are not stamped automatically; they change only when a
	''' caller assigns them.
	''' </summary>
	Private mdtmCreationDate As Date
	Private mdtmModificationDate As Date
	Private mblnEeGrossLessBasicRateTax As Boolean
	Private mblnErGrossLessBasicRateTax As Boolean
	''' <summary>
	''' The LELandUAP, LELandUEL, AboveUEL and AELowerAndUpper flags come in Ee and Er pairs. Any
	''' number of them can be True at once, because no setter turns another flag off.
	''' </summary>
	Private mblnEeCalcBetweenLELandUAP As Boolean
	Private mblnErCalcBetweenLELandUAP As Boolean
	Private mblnEeCalcBetweenLELandUEL As Boolean
	Private mblnErCalcBetweenLELandUEL As Boolean
	Private mblnErPaysEeNIRebate As Boolean
	''' <summary>
	''' EePercentage and ErPercentage are plain Doubles with no range check, so a negative value or
	''' one above 100 is stored as given. Double arithmetic on them can also carry binary rounding;
	''' for example, 0.1 + 0.2 does not equal 0.3 exactly.
	''' </summary>
	Private mdblEePercentage As Double
	Private mdblErPercentage As Double
	Private mblnEeAboveUEL As Boolean
	Private mblnErAboveUEL As Boolean
	Private mblnQualifyingScheme As Boolean
	''' <summary>
	''' MaximumContribution holds an amount, while MaxContribution is a separate Boolean. Setting
	''' the amount does not switch the flag on, and clearing the flag does not zero the amount.
	''' </summary>
	Private mdblMaximumContribution As Double
	Private mblnNetPayArrangement As Boolean
	Private mblnMaxContribution As Boolean
	Private mblnEmployeeCalcBetweenAELowerAndUpper As Boolean
	Private mblnErCalcBetweenAELowerAndUpper As Boolean
	''' <summary>
	''' MinEEContribution and MinTotalContribution are independent Doubles. The class does not
	''' require the total minimum to be at least the EE minimum.
	''' </summary>
	Private mdblMinEEContribution As Double
	Private mdblMinTotalContribution As Double
	Private mlngFKBeneficiary As Long
	Private mblnDefaultAEPension As Boolean
	''' <summary>
	''' AEPensionType, like the enm-prefixed fields below, accepts any Long value; no number is
	''' checked against a list of allowed values here.
	''' </summary>
	Private mlngAEPensionType As Long
	Private mblnSelfCertified As Boolean
	Private mblnSalaryExchange As Boolean
	''' <summary>
	''' This amount is stored apart from SalaryExchange and ReinvestAllEmployeeSavings; setting any
	''' one of them leaves the others as they were.
	''' </summary>
	Private mdblErNICReinvestment As Double
	''' <summary>
	''' The three NOW code strings start as Nothing rather than a String object. Code that calls
	''' String methods on them before assigning them must allow for Nothing.
	''' </summary>
	Private mstrNOWPayCode As String
	Private mstrNOWERCode As String
	Private mstrNOWSchemeCode As String
	Private mblnPapdisFormat As Boolean
	Private mlngFKAEGroup As Long
	Private mlngFKPaymentSource As Long
	Private mblnUseQEDefinitionForPensionablePay As Boolean
	''' <summary>
	''' WPKPensionFund, PKPensionFund and the string ID are three separate identifiers; setting one
	''' never updates the others.
	''' </summary>
	Private mlngWPKPensionFund As Long
	Private mlngenmPortalRowStatus As Long
	''' <summary>
	''' SchemeSetupSubmissionSent reads as Date.MinValue until a caller assigns it. A check for a
	''' submission not yet sent therefore has to compare against that default.
	''' </summary>
	Private mdtmSchemeSetupSubmissionSent As Date
	Private mlngAcknowledgementId As Long
	Private mblnPensionSyncScopeSubmitted As Boolean
	''' <summary>
	''' UsePensionProviderAPI and PensionSyncScopeSubmitted are independent of AcknowledgementId and
	''' FKSchemeSetupSubmissionID; no setter updates any of the others.
	''' </summary>
	Private mblnUsePensionProviderAPI As Boolean
	Private mlngFKSchemeSetupSubmissionID As Long
	Private mlngenmPensionSchemeStatus As Long
	Private mlngenmEmployeeReferenceTypeForComms As Long
	Private mstrPensionSchemeRegistryNumber As String
	''' <summary>
	''' FKPensionFundPreviousYear stores only a key value; it does not load or hold a reference to
	''' another clsPensionFund instance.
	''' </summary>
	Private mlngFKPensionFundPreviousYear As Long
	Private mblnReinvestAllEmployeeSavings As Boolean
	Private mstrID As String

	Public Property PKPensionFund() As Long
		Get
			' Assigning to the property name inside Get sets the value the getter returns, just as
			' a Return statement would. Every getter in this class uses this form.
			PKPensionFund = mlngPKPensionFund
		End Get
		Set(ByVal Value As Long)
			' VB names are not case sensitive, so value here is the Value parameter declared on
			' the Set line. Every setter in the class stores that parameter as given.
			mlngPKPensionFund = value
		End Set
	End Property

	Public Property FKCompany() As Long
		Get
			FKCompany = mlngFKCompany
		End Get
		Set(ByVal Value As Long)
			mlngFKCompany = value
		End Set
	End Property

	Public Property FKGeneralLedger() As Long
		Get
			FKGeneralLedger = mlngFKGeneralLedger
		End Get
		Set(ByVal Value As Long)
			mlngFKGeneralLedger = value
		End Set
	End Property

	Public Property PensionFundName() As String
		Get
			PensionFundName = mstrPensionFundName
		End Get
		Set(ByVal Value As String)
			mstrPensionFundName = value
		End Set
	End Property

	Public Property SchemeRef() As String
		Get
			SchemeRef = mstrSchemeRef
		End Get
		Set(ByVal Value As String)
			mstrSchemeRef = value
		End Set
	End Property

	Public Property SCONCOMP() As String
		Get
			SCONCOMP = mstrSCONCOMP
		End Get
		Set(ByVal Value As String)
			mstrSCONCOMP = value
		End Set
	End Property

	Public Property SCONCOMPSuffix() As String
		Get
			SCONCOMPSuffix = mstrSCONCOMPSuffix
		End Get
		Set(ByVal Value As String)
			mstrSCONCOMPSuffix = value
		End Set
	End Property

	Public Property SCONCOMPSchemeType() As Long
		Get
			SCONCOMPSchemeType = mlngSCONCOMPSchemeType
		End Get
		Set(ByVal Value As Long)
			mlngSCONCOMPSchemeType = value
		End Set
	End Property

	Public Property SCONCOSR() As String
		Get
			SCONCOSR = mstrSCONCOSR
		End Get
		Set(ByVal Value As String)
			mstrSCONCOSR = value
		End Set
	End Property

	Public Property SCONCOSRSuffix() As String
		Get
			SCONCOSRSuffix = mstrSCONCOSRSuffix
		End Get
		Set(ByVal Value As String)
			mstrSCONCOSRSuffix = value
		End Set
	End Property

	Public Property SCONCOSRSchemeType() As Long
		Get
			SCONCOSRSchemeType = mlngSCONCOSRSchemeType
		End Get
		Set(ByVal Value As Long)
			mlngSCONCOSRSchemeType = value
		End Set
	End Property

	Public Property IRAPP() As Boolean
		Get
			IRAPP = mblnIRAPP
		End Get
		Set(ByVal Value As Boolean)
			mblnIRAPP = value
		End Set
	End Property

	Public Property ECONSCONSelection() As Long
		Get
			ECONSCONSelection = mlngECONSCONSelection
		End Get
		Set(ByVal Value As Long)
			mlngECONSCONSelection = value
		End Set
	End Property

	Public Property GrossLessBasicRateTax() As Boolean
		Get
			GrossLessBasicRateTax = mblnGrossLessBasicRateTax
		End Get
		Set(ByVal Value As Boolean)
			mblnGrossLessBasicRateTax = value
		End Set
	End Property

	Public Property Holiday() As Boolean
		Get
			Holiday = mblnHoliday
		End Get
		Set(ByVal Value As Boolean)
			mblnHoliday = value
		End Set
	End Property

	Public Property LockedDate() As Date
		Get
			LockedDate = mdtmLockedDate
		End Get
		Set(ByVal Value As Date)
			mdtmLockedDate = value
		End Set
	End Property

	Public Property LockedBy() As String
		Get
			LockedBy = mstrLockedBy
		End Get
		Set(ByVal Value As String)
			mstrLockedBy = value
		End Set
	End Property

	Public Property CreationDate() As Date
		Get
			CreationDate = mdtmCreationDate
		End Get
		Set(ByVal Value As Date)
			mdtmCreationDate = value
		End Set
	End Property

	Public Property ModificationDate() As Date
		Get
			ModificationDate = mdtmModificationDate
		End Get
		Set(ByVal Value As Date)
			mdtmModificationDate = value
		End Set
	End Property

	Public Property EeGrossLessBasicRateTax() As Boolean
		Get
			EeGrossLessBasicRateTax = mblnEeGrossLessBasicRateTax
		End Get
		Set(ByVal Value As Boolean)
			mblnEeGrossLessBasicRateTax = value
		End Set
	End Property

	Public Property ErGrossLessBasicRateTax() As Boolean
		Get
			ErGrossLessBasicRateTax = mblnErGrossLessBasicRateTax
		End Get
		Set(ByVal Value As Boolean)
			mblnErGrossLessBasicRateTax = value
		End Set
	End Property

	Public Property EeCalcBetweenLELandUAP() As Boolean
		Get
			EeCalcBetweenLELandUAP = mblnEeCalcBetweenLELandUAP
		End Get
		Set(ByVal Value As Boolean)
			mblnEeCalcBetweenLELandUAP = value
		End Set
	End Property

	Public Property ErCalcBetweenLELandUAP() As Boolean
		Get
			ErCalcBetweenLELandUAP = mblnErCalcBetweenLELandUAP
		End Get
		Set(ByVal Value As Boolean)
			mblnErCalcBetweenLELandUAP = value
		End Set
	End Property

	Public Property EeCalcBetweenLELandUEL() As Boolean
		Get
			EeCalcBetweenLELandUEL = mblnEeCalcBetweenLELandUEL
		End Get
		Set(ByVal Value As Boolean)
			mblnEeCalcBetweenLELandUEL = value
		End Set
	End Property

	Public Property ErCalcBetweenLELandUEL() As Boolean
		Get
			ErCalcBetweenLELandUEL = mblnErCalcBetweenLELandUEL
		End Get
		Set(ByVal Value As Boolean)
			mblnErCalcBetweenLELandUEL = value
		End Set
	End Property

	Public Property ErPaysEeNIRebate() As Boolean
		Get
			ErPaysEeNIRebate = mblnErPaysEeNIRebate
		End Get
		Set(ByVal Value As Boolean)
			mblnErPaysEeNIRebate = value
		End Set
	End Property

	Public Property EePercentage() As Double
		Get
			EePercentage = mdblEePercentage
		End Get
		Set(ByVal Value As Double)
			mdblEePercentage = value
		End Set
	End Property

	Public Property ErPercentage() As Double
		Get
			ErPercentage = mdblErPercentage
		End Get
		Set(ByVal Value As Double)
			mdblErPercentage = value
		End Set
	End Property

	Public Property EeAboveUEL() As Boolean
		Get
			EeAboveUEL = mblnEeAboveUEL
		End Get
		Set(ByVal Value As Boolean)
			mblnEeAboveUEL = value
		End Set
	End Property

	Public Property ErAboveUEL() As Boolean
		Get
			ErAboveUEL = mblnErAboveUEL
		End Get
		Set(ByVal Value As Boolean)
			mblnErAboveUEL = value
		End Set
	End Property

	Public Property QualifyingScheme() As Boolean
		Get
			QualifyingScheme = mblnQualifyingScheme
		End Get
		Set(ByVal Value As Boolean)
			mblnQualifyingScheme = value
		End Set
	End Property

	Public Property MaximumContribution() As Double
		Get
			MaximumContribution = mdblMaximumContribution
		End Get
		Set(ByVal Value As Double)
			mdblMaximumContribution = value
		End Set
	End Property

	Public Property NetPayArrangement() As Boolean
		Get
			NetPayArrangement = mblnNetPayArrangement
		End Get
		Set(ByVal Value As Boolean)
			mblnNetPayArrangement = value
		End Set
	End Property

	Public Property MaxContribution() As Boolean
		Get
			MaxContribution = mblnMaxContribution
		End Get
		Set(ByVal Value As Boolean)
			mblnMaxContribution = value
		End Set
	End Property

	Public Property EmployeeCalcBetweenAELowerAndUpper() As Boolean
		Get
			EmployeeCalcBetweenAELowerAndUpper = mblnEmployeeCalcBetweenAELowerAndUpper
		End Get
		Set(ByVal Value As Boolean)
			mblnEmployeeCalcBetweenAELowerAndUpper = value
		End Set
	End Property

	Public Property ErCalcBetweenAELowerAndUpper() As Boolean
		Get
			ErCalcBetweenAELowerAndUpper = mblnErCalcBetweenAELowerAndUpper
		End Get
		Set(ByVal Value As Boolean)
			mblnErCalcBetweenAELowerAndUpper = value
		End Set
	End Property

	Public Property MinEEContribution() As Double
		Get
			MinEEContribution = mdblMinEEContribution
		End Get
		Set(ByVal Value As Double)
			mdblMinEEContribution = value
		End Set
	End Property

	Public Property MinTotalContribution() As Double
		Get
			MinTotalContribution = mdblMinTotalContribution
		End Get
		Set(ByVal Value As Double)
			mdblMinTotalContribution = value
		End Set
	End Property

	Public Property FKBeneficiary() As Long
		Get
			FKBeneficiary = mlngFKBeneficiary
		End Get
		Set(ByVal Value As Long)
			mlngFKBeneficiary = value
		End Set
	End Property

	Public Property DefaultAEPension() As Boolean
		Get
			DefaultAEPension = mblnDefaultAEPension
		End Get
		Set(ByVal Value As Boolean)
			mblnDefaultAEPension = value
		End Set
	End Property

	Public Property AEPensionType() As Long
		Get
			AEPensionType = mlngAEPensionType
		End Get
		Set(ByVal Value As Long)
			mlngAEPensionType = value
		End Set
	End Property

	Public Property SelfCertified() As Boolean
		Get
			SelfCertified = mblnSelfCertified
		End Get
		Set(ByVal Value As Boolean)
			mblnSelfCertified = value
		End Set
	End Property

	Public Property SalaryExchange() As Boolean
		Get
			SalaryExchange = mblnSalaryExchange
		End Get
		Set(ByVal Value As Boolean)
			mblnSalaryExchange = value
		End Set
	End Property

	Public Property ErNICReinvestment() As Double
		Get
			ErNICReinvestment = mdblErNICReinvestment
		End Get
		Set(ByVal Value As Double)
			mdblErNICReinvestment = value
		End Set
	End Property

	Public Property NOWPayCode() As String
		Get
			NOWPayCode = mstrNOWPayCode
		End Get
		Set(ByVal Value As String)
			mstrNOWPayCode = value
		End Set
	End Property

	Public Property NOWERCode() As String
		Get
			NOWERCode = mstrNOWERCode
		End Get
		Set(ByVal Value As String)
			mstrNOWERCode = value
		End Set
	End Property

	Public Property NOWSchemeCode() As String
		Get
			NOWSchemeCode = mstrNOWSchemeCode
		End Get
		Set(ByVal Value As String)
			mstrNOWSchemeCode = value
		End Set
	End Property

	Public Property PapdisFormat() As Boolean
		Get
			PapdisFormat = mblnPapdisFormat
		End Get
		Set(ByVal Value As Boolean)
			mblnPapdisFormat = value
		End Set
	End Property

	Public Property FKAEGroup() As Long
		Get
			FKAEGroup = mlngFKAEGroup
		End Get
		Set(ByVal Value As Long)
			mlngFKAEGroup = value
		End Set
	End Property

	Public Property FKPaymentSource() As Long
		Get
			FKPaymentSource = mlngFKPaymentSource
		End Get
		Set(ByVal Value As Long)
			mlngFKPaymentSource = value
		End Set
	End Property

	Public Property UseQEDefinitionForPensionablePay() As Boolean
		Get
			UseQEDefinitionForPensionablePay = mblnUseQEDefinitionForPensionablePay
		End Get
		Set(ByVal Value As Boolean)
			mblnUseQEDefinitionForPensionablePay = value
		End Set
	End Property

	Public Property WPKPensionFund() As Long
		Get
			WPKPensionFund = mlngWPKPensionFund
		End Get
		Set(ByVal Value As Long)
			mlngWPKPensionFund = value
		End Set
	End Property

	Public Property enmPortalRowStatus() As Long
		Get
			enmPortalRowStatus = mlngenmPortalRowStatus
		End Get
		Set(ByVal Value As Long)
			mlngenmPortalRowStatus = value
		End Set
	End Property

	Public Property SchemeSetupSubmissionSent() As Date
		Get
			SchemeSetupSubmissionSent = mdtmSchemeSetupSubmissionSent
		End Get
		Set(ByVal Value As Date)
			mdtmSchemeSetupSubmissionSent = value
		End Set
	End Property

	Public Property AcknowledgementId() As Long
		Get
			AcknowledgementId = mlngAcknowledgementId
		End Get
		Set(ByVal Value As Long)
			mlngAcknowledgementId = value
		End Set
	End Property

	Public Property PensionSyncScopeSubmitted() As Boolean
		Get
			PensionSyncScopeSubmitted = mblnPensionSyncScopeSubmitted
		End Get
		Set(ByVal Value As Boolean)
			mblnPensionSyncScopeSubmitted = value
		End Set
	End Property

	Public Property UsePensionProviderAPI() As Boolean
		Get
			UsePensionProviderAPI = mblnUsePensionProviderAPI
		End Get
		Set(ByVal Value As Boolean)
			mblnUsePensionProviderAPI = value
		End Set
	End Property

	Public Property FKSchemeSetupSubmissionID() As Long
		Get
			FKSchemeSetupSubmissionID = mlngFKSchemeSetupSubmissionID
		End Get
		Set(ByVal Value As Long)
			mlngFKSchemeSetupSubmissionID = value
		End Set
	End Property

	Public Property enmPensionSchemeStatus() As Long
		Get
			enmPensionSchemeStatus = mlngenmPensionSchemeStatus
		End Get
		Set(ByVal Value As Long)
			mlngenmPensionSchemeStatus = value
		End Set
	End Property

	Public Property enmEmployeeReferenceTypeForComms() As Long
		Get
			enmEmployeeReferenceTypeForComms = mlngenmEmployeeReferenceTypeForComms
		End Get
		Set(ByVal Value As Long)
			mlngenmEmployeeReferenceTypeForComms = value
		End Set
	End Property

	Public Property PensionSchemeRegistryNumber() As String
		Get
			PensionSchemeRegistryNumber = mstrPensionSchemeRegistryNumber
		End Get
		Set(ByVal Value As String)
			mstrPensionSchemeRegistryNumber = value
		End Set
	End Property

	Public Property FKPensionFundPreviousYear() As Long
		Get
			FKPensionFundPreviousYear = mlngFKPensionFundPreviousYear
		End Get
		Set(ByVal Value As Long)
			mlngFKPensionFundPreviousYear = value
		End Set
	End Property

	Public Property ReinvestAllEmployeeSavings() As Boolean
		Get
			ReinvestAllEmployeeSavings = mblnReinvestAllEmployeeSavings
		End Get
		Set(ByVal Value As Boolean)
			mblnReinvestAllEmployeeSavings = value
		End Set
	End Property

	''' <summary>
	''' ID is a String kept apart from the Long key fields. It starts as Nothing, and no format is
	''' enforced on it.
	''' </summary>
	Public Property ID() As String
		Get
			ID = mstrID
		End Get
		Set(ByVal Value As String)
			mstrID = value
		End Set
	End Property

End Class
