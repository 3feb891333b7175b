' Holds one record of numeric amounts and yes/no answers in private fields, each behind a
' read/write property that stores and returns the value unchanged. No property computes, rounds or
' checks anything, so totals, their parts and related flags can disagree unless the code that
' fills the object keeps them in step. The amounts are Doubles that start at zero, the flags start
' False, and NoParts is a Long that starts at zero. clsP35Details.Add creates these objects in
' that default state for callers to fill.
Option Strict Off
Option Explicit On

Imports System

Public Class clsP35Detail

  ' Error constants (to be added to if you implement a Selective property).
  Private Const mstr_MODULE_NAME As String = "clsP35Detail"

  ' Local copy of properties.
  Private mlngPKP35Detail As Long
  ''' <summary>
  ''' Stored as given; nothing here checks that a matching company record exists.
  ''' </summary>
  Private mlngFKCompany As Long
  ''' <summary>
  ''' Each Recovered field below has a Compensation partner; the pairs are stored separately and
  ''' neither value is worked out from the other.
  ''' </summary>
  Private mdblSAPRecovered As Double
  Private mdblSAPCompensation As Double
  Private mdblSMPRecovered As Double
  Private mdblSMPCompensation As Double
  ''' <summary>
  ''' Setting SPPRecovered never changes SPPCompensation, and the reverse holds too.
  ''' </summary>
  Private mdblSPPRecovered As Double
  Private mdblSPPCompensation As Double
  ''' <summary>
  ''' Unlike the fields above it, SSP has only a Recovered field here, with no Compensation partner.
  ''' </summary>
  Private mdblSSPRecovered As Double
  ''' <summary>
  ''' A single Double with no link to the Recovered or Compensation values above.
  ''' </summary>
  Private mdblStatutoryFunding As Double
  ''' <summary>
  ''' CISDeductions and SubContractorDeductions are separate fields; setting one leaves the other
  ''' unchanged.
  ''' </summary>
  Private mdblCISDeductions As Double
  Private mdblSubContractorDeductions As Double
  ''' <summary>
  ''' Doubles hold binary fractions, so a sum such as 0.1 plus 0.2 gives 0.30000000000000004 rather
  ''' than 0.3; round before comparing amounts read from these fields.
  ''' </summary>
  Private mdblTaxNIAlreadyPaid As Double
  ''' <summary>
  ''' TaxAdvance, TaxCreditFunding and TaxCredits are separate Doubles; none is netted against
  ''' another here.
  ''' </summary>
  Private mdblTaxAdvance As Double
  Private mdblTaxCreditFunding As Double
  Private mdblTaxCredits As Double
  ''' <summary>
  ''' TotalNICs, TotalTax and TotalTaxandNIC are each set on their own; for example, TotalTax 100
  ''' and TotalNICs 50 do not make TotalTaxandNIC read 150 unless a caller stores 150.
  ''' </summary>
  Private mdblTotalNICs As Double
  Private mdblTotalTax As Double
  Private mdblTotalTaxandNIC As Double
  ''' <summary>
  ''' Starts at zero, so an unset loan total cannot be told apart from a stored zero.
  ''' </summary>
  Private mdblTotalSLoan As Double
  ''' <summary>
  ''' A plain Double like the totals above; there is no sign check, so a negative amount is kept.
  ''' </summary>
  Private mdblIncentivePayment As Double
  ''' <summary>
  ''' Booleans start False, so an answer never set reads the same as one set to False.
  ''' </summary>
  Private mblnP14Enclosed As Boolean
  Private mblnFormForEveryone As Boolean
  Private mblnFreeOfTaxPayments As Boolean
  Private mblnExpensesorBenefits As Boolean
  ''' <summary>
  ''' Each flag from here to ServicePaymentsIsInc is paired with an IsInc partner; no setter reads
  ''' the other, so EmpOutOfUKIsInc can be True while EmpOutOfUK is False.
  ''' </summary>
  Private mblnEmpOutOfUK As Boolean
  Private mblnEmpOutOfUKIsInc As Boolean
  Private mblnEmpPaidtoThirdParty As Boolean
  Private mblnEmpPaidtoThirdPartyIsInc As Boolean
  ''' <summary>
  ''' ServicePayments and ServicePaymentsIsInc are stored apart, like the two pairs before them.
  ''' </summary>
  Private mblnServicePayments As Boolean
  Private mblnServicePaymentsIsInc As Boolean
  ''' <summary>
  ''' A Long count with no lower or upper bound; negative values are kept as given.
  ''' </summary>
  Private mlngNoParts As Long
  ''' <summary>
  ''' P38ADue and P11DDue are independent flags; nothing here sets them from other fields.
  ''' </summary>
  Private mblnP38ADue As Boolean
  Private mblnP11DDue As Boolean
  ''' <summary>
  ''' These two later pairs follow the same separate Recovered and Compensation pattern as the pairs
  ''' near the top.
  ''' </summary>
  Private mdblOSPPRecovered As Double
  Private mdblOSPPCompensation As Double
  Private mdblASPPRecovered As Double
  Private mdblASPPCompensation As Double
	''' <summary>
	''' Stored as given; this class never looks up the record it names.
	''' </summary>
	Private mlngFKP35DetailPreviousYear As Long

  Public Property PKP35Detail() As Long
    Get
      PKP35Detail = mlngPKP35Detail
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngPKP35Detail = vlngNewValue
    End Set
  End Property

  Public Property FKCompany() As Long
    Get
      FKCompany = mlngFKCompany
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngFKCompany = vlngNewValue
    End Set
  End Property

  ''' <summary>
  ''' Returns the field as is; with no rounding, a value set as 12.345 reads back as the same
  ''' Double.
  ''' </summary>
  Public Property SAPRecovered() As Double
    Get
      SAPRecovered = mdblSAPRecovered
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblSAPRecovered = vdblNewValue
    End Set
  End Property

  Public Property SAPCompensation() As Double
    Get
      SAPCompensation = mdblSAPCompensation
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblSAPCompensation = vdblNewValue
    End Set
  End Property

  Public Property SMPRecovered() As Double
    Get
      SMPRecovered = mdblSMPRecovered
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblSMPRecovered = vdblNewValue
    End Set
  End Property

  Public Property SMPCompensation() As Double
    Get
      SMPCompensation = mdblSMPCompensation
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblSMPCompensation = vdblNewValue
    End Set
  End Property

  Public Property SPPRecovered() As Double
    Get
      SPPRecovered = mdblSPPRecovered
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblSPPRecovered = vdblNewValue
    End Set
  End Property

  Public Property SPPCompensation() As Double
    Get
      SPPCompensation = mdblSPPCompensation
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblSPPCompensation = vdblNewValue
    End Set
  End Property

  Public Property SSPRecovered() As Double
    Get
      SSPRecovered = mdblSSPRecovered
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblSSPRecovered = vdblNewValue
    End Set
  End Property

  Public Property StatutoryFunding() As Double
    Get
      StatutoryFunding = mdblStatutoryFunding
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblStatutoryFunding = vdblNewValue
    End Set
  End Property

  Public Property CISDeductions() As Double
    Get
      CISDeductions = mdblCISDeductions
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblCISDeductions = vdblNewValue
    End Set
  End Property

  Public Property SubContractorDeductions() As Double
    Get
      SubContractorDeductions = mdblSubContractorDeductions
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblSubContractorDeductions = vdblNewValue
    End Set
  End Property

  Public Property TaxNIAlreadyPaid() As Double
    Get
      TaxNIAlreadyPaid = mdblTaxNIAlreadyPaid
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblTaxNIAlreadyPaid = vdblNewValue
    End Set
  End Property

  Public Property TaxAdvance() As Double
    Get
      TaxAdvance = mdblTaxAdvance
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblTaxAdvance = vdblNewValue
    End Set
  End Property

  Public Property TaxCreditFunding() As Double
    Get
      TaxCreditFunding = mdblTaxCreditFunding
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblTaxCreditFunding = vdblNewValue
    End Set
  End Property

  Public Property TaxCredits() As Double
    Get
      TaxCredits = mdblTaxCredits
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblTaxCredits = vdblNewValue
    End Set
  End Property

  Public Property TotalNICs() As Double
    Get
      TotalNICs = mdblTotalNICs
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblTotalNICs = vdblNewValue
    End Set
  End Property

  Public Property TotalTax() As Double
    Get
      TotalTax = mdblTotalTax
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblTotalTax = vdblNewValue
    End Set
  End Property

  Public Property TotalTaxandNIC() As Double
    Get
      TotalTaxandNIC = mdblTotalTaxandNIC
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblTotalTaxandNIC = vdblNewValue
    End Set
  End Property

  Public Property TotalSLoan() As Double
    Get
      TotalSLoan = mdblTotalSLoan
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblTotalSLoan = vdblNewValue
    End Set
  End Property

  Public Property IncentivePayment() As Double
    Get
      IncentivePayment = mdblIncentivePayment
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblIncentivePayment = vdblNewValue
    End Set
  End Property

  ''' <summary>
  ''' The setter stores the flag with no effect on any other field, the same as every setter in this
  ''' class.
  ''' </summary>
  Public Property P14Enclosed() As Boolean
    Get
      P14Enclosed = mblnP14Enclosed
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnP14Enclosed = vblnNewValue
    End Set
  End Property

  Public Property FormForEveryone() As Boolean
    Get
      FormForEveryone = mblnFormForEveryone
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnFormForEveryone = vblnNewValue
    End Set
  End Property

  Public Property FreeOfTaxPayments() As Boolean
    Get
      FreeOfTaxPayments = mblnFreeOfTaxPayments
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnFreeOfTaxPayments = vblnNewValue
    End Set
  End Property

  Public Property ExpensesorBenefits() As Boolean
    Get
      ExpensesorBenefits = mblnExpensesorBenefits
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnExpensesorBenefits = vblnNewValue
    End Set
  End Property

  Public Property EmpOutOfUK() As Boolean
    Get
      EmpOutOfUK = mblnEmpOutOfUK
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnEmpOutOfUK = vblnNewValue
    End Set
  End Property

  Public Property EmpOutOfUKIsInc() As Boolean
    Get
      EmpOutOfUKIsInc = mblnEmpOutOfUKIsInc
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnEmpOutOfUKIsInc = vblnNewValue
    End Set
  End Property

  Public Property EmpPaidtoThirdParty() As Boolean
    Get
      EmpPaidtoThirdParty = mblnEmpPaidtoThirdParty
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnEmpPaidtoThirdParty = vblnNewValue
    End Set
  End Property

  Public Property EmpPaidtoThirdPartyIsInc() As Boolean
    Get
      EmpPaidtoThirdPartyIsInc = mblnEmpPaidtoThirdPartyIsInc
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnEmpPaidtoThirdPartyIsInc = vblnNewValue
    End Set
  End Property

  Public Property ServicePayments() As Boolean
    Get
      ServicePayments = mblnServicePayments
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnServicePayments = vblnNewValue
    End Set
  End Property

  Public Property ServicePaymentsIsInc() As Boolean
    Get
      ServicePaymentsIsInc = mblnServicePaymentsIsInc
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnServicePaymentsIsInc = vblnNewValue
    End Set
  End Property

  Public Property NoParts() As Long
    Get
      NoParts = mlngNoParts
    End Get
    Set(ByVal vlngNewValue As Long)
      ' Accepts any Long, including zero and negatives.
      mlngNoParts = vlngNewValue
    End Set
  End Property

  Public Property P38ADue() As Boolean
    Get
      P38ADue = mblnP38ADue
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnP38ADue = vblnNewValue
    End Set
  End Property

  Public Property P11DDue() As Boolean
    Get
      P11DDue = mblnP11DDue
    End Get
    Set(ByVal vblnNewValue As Boolean)
      mblnP11DDue = vblnNewValue
    End Set
  End Property

  Public Property OSPPRecovered() As Double
    Get
      OSPPRecovered = mdblOSPPRecovered
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblOSPPRecovered = vdblNewValue
    End Set
  End Property

  Public Property OSPPCompensation() As Double
    Get
      OSPPCompensation = mdblOSPPCompensation
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblOSPPCompensation = vdblNewValue
    End Set
  End Property

  Public Property ASPPRecovered() As Double
    Get
      ASPPRecovered = mdblASPPRecovered
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblASPPRecovered = vdblNewValue
    End Set
  End Property

  Public Property ASPPCompensation() As Double
    Get
      ASPPCompensation = mdblASPPCompensation
    End Get
    Set(ByVal vdblNewValue As Double)
      mdblASPPCompensation = vdblNewValue
    End Set
  End Property

  ''' <summary>
  ''' Read and write go straight to the field, so the key survives unchanged for whatever code uses
  ''' it.
  ''' </summary>
  Public Property FKP35DetailPreviousYear() As Long
    Get
      FKP35DetailPreviousYear = mlngFKP35DetailPreviousYear
    End Get
    Set(ByVal vlngNewValue As Long)
      mlngFKP35DetailPreviousYear = vlngNewValue
    End Set
  End Property

End Class
