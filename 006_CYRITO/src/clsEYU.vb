''' <summary>
''' Carries one set of year totals for one record as plain fields: Long keys, one tax-code string
''' and many Double amounts, each behind a get/set pair that stores and returns the value unchanged.
''' No property validates, rounds or derives anything, so every amount is only what a caller last
''' assigned. A new object from clsEYUs.Add starts with all amounts and keys at 0 and TaxCode at
''' Nothing. The class never reconciles related amounts, so callers must keep them consistent
''' themselves.
''' </summary>
Public Class clsEYU
    Private Const mstr_MODULE_NAME As String = "clsEYU"

  Private mlngPKEYU As Long
  Private mlngFKEmployee As Long
  Private mlngFKLUTaxYear As Long
  Private mlngFKRTILog As Long
  ''' <summary>
  ''' The Doubles hold amounts in binary floating point, so sums built from them may carry tiny
  ''' fractions; the class leaves any rounding to callers.
  ''' </summary>
  Private mdblTaxableGross As Double
  Private mdblTaxPaid As Double
  ''' <summary>
  ''' StudentLoan and StudentLoanRecovered are separate fields; setting one leaves the other
  ''' unchanged.
  ''' </summary>
  Private mdblStudentLoan As Double
  Private mdblSSP As Double
  Private mdblSMP As Double
  Private mdblSAP As Double
  Private mdblOSPP As Double
  Private mdblASPP As Double
  Private mstrTaxCode As String
  ''' <summary>
  ''' Triv1, Triv2 and Triv3 are three independent slots, and TrivialCommutationPayment is a fourth;
  ''' for example, setting Triv1 to 10 and Triv2 to 5 leaves TrivialCommutationPayment at 0, not 15.
  ''' </summary>
  Private mdblTriv1 As Double
  Private mdblTriv2 As Double
  Private mdblTriv3 As Double
  Private mdblSPP As Double
  Private mdblShPP As Double
  ''' <summary>
  ''' The paid and not-paid pension contribution amounts are stored separately and may both be
  ''' non-zero at once; neither setter clears the other.
  ''' </summary>
  Private mdblEePenContsPaidUnderNPA As Double
  Private mdblEePenContsNotPaidUnderNPA As Double
  Private mlngFKEYUPreviousYear As Long
  Private mdblBenefitsTaxedViaPayroll As Double
  Private mdblStudentLoanRecovered As Double
  Private mdblTrivialCommutationPayment As Double

  Public Property PKEYU() As Long
    Get
      Return mlngPKEYU
    End Get
    Set(ByVal value As Long)
      mlngPKEYU = value
    End Set
  End Property

  Public Property FKEmployee() As Long
    Get
      Return mlngFKEmployee
    End Get
    Set(ByVal value As Long)
      mlngFKEmployee = value
    End Set
  End Property

  Public Property FKLUTaxYear() As Long
    Get
      Return mlngFKLUTaxYear
    End Get
    Set(ByVal value As Long)
      mlngFKLUTaxYear = value
    End Set
  End Property

  Public Property FKRTILog() As Long
    Get
      Return mlngFKRTILog
    End Get
    Set(ByVal value As Long)
      mlngFKRTILog = value
    End Set
  End Property

  Public Property TaxableGross() As Double
    Get
      Return mdblTaxableGross
    End Get
    Set(ByVal value As Double)
      mdblTaxableGross = value
    End Set
  End Property

  Public Property TaxPaid() As Double
    Get
      Return mdblTaxPaid
    End Get
    Set(ByVal value As Double)
      mdblTaxPaid = value
    End Set
  End Property

  Public Property StudentLoan() As Double
    Get
      Return mdblStudentLoan
    End Get
    Set(ByVal value As Double)
      mdblStudentLoan = value
    End Set
  End Property

  Public Property SSP() As Double
    Get
      Return mdblSSP
    End Get
    Set(ByVal value As Double)
      mdblSSP = value
    End Set
  End Property

  Public Property SMP() As Double
    Get
      Return mdblSMP
    End Get
    Set(ByVal value As Double)
      mdblSMP = value
    End Set
  End Property

  Public Property SAP() As Double
    Get
      Return mdblSAP
    End Get
    Set(ByVal value As Double)
      mdblSAP = value
    End Set
  End Property

  Public Property OSPP() As Double
    Get
      Return mdblOSPP
    End Get
    Set(ByVal value As Double)
      mdblOSPP = value
    End Set
  End Property

  Public Property ASPP() As Double
    Get
      Return mdblASPP
    End Get
    Set(ByVal value As Double)
      mdblASPP = value
    End Set
  End Property

  ''' <summary>
  ''' TaxCode is kept as text exactly as assigned, with no trimming or format check, so padding or
  ''' case differences survive.
  ''' </summary>
  Public Property TaxCode() As String
    Get
      Return mstrTaxCode
    End Get
    Set(ByVal value As String)
      mstrTaxCode = value
    End Set
  End Property

  Public Property Triv1() As Double
    Get
      Return mdblTriv1
    End Get
    Set(ByVal value As Double)
      mdblTriv1 = value
    End Set
  End Property

  Public Property Triv2() As Double
    Get
      Return mdblTriv2
    End Get
    Set(ByVal value As Double)
      mdblTriv2 = value
    End Set
  End Property

  Public Property Triv3() As Double
    Get
      Return mdblTriv3
    End Get
    Set(ByVal value As Double)
      mdblTriv3 = value
    End Set
  End Property

  Public Property SPP() As Double
    Get
      Return mdblSPP
    End Get
    Set(ByVal value As Double)
      mdblSPP = value
    End Set
  End Property

  Public Property ShPP() As Double
    Get
      Return mdblShPP
    End Get
    Set(ByVal value As Double)
      mdblShPP = value
    End Set
  End Property

  Public Property EePenContsPaidUnderNPA() As Double
    Get
      Return mdblEePenContsPaidUnderNPA
    End Get
    Set(ByVal value As Double)
      mdblEePenContsPaidUnderNPA = value
    End Set
  End Property

  Public Property EePenContsNotPaidUnderNPA() As Double
    Get
      Return mdblEePenContsNotPaidUnderNPA
    End Get
    Set(ByVal value As Double)
      mdblEePenContsNotPaidUnderNPA = value
    End Set
  End Property

  ''' <summary>
  ''' Holds another record's key as a plain Long; nothing checks that it differs from PKEYU or
  ''' refers to an existing record.
  ''' </summary>
  Public Property FKEYUPreviousYear() As Long
    Get
      Return mlngFKEYUPreviousYear
    End Get
    Set(ByVal value As Long)
      mlngFKEYUPreviousYear = value
    End Set
  End Property

  Public Property BenefitsTaxedViaPayroll() As Double
    Get
      Return mdblBenefitsTaxedViaPayroll
    End Get
    Set(ByVal value As Double)
      mdblBenefitsTaxedViaPayroll = value
    End Set
  End Property

  Public Property StudentLoanRecovered() As Double
    Get
      Return mdblStudentLoanRecovered
    End Get
    Set(ByVal value As Double)
      mdblStudentLoanRecovered = value
    End Set
  End Property

  ''' <summary>
  ''' Returned unchanged from whatever was last set; no getter in this class computes a value from
  ''' other fields.
  ''' </summary>
  Public Property TrivialCommutationPayment() As Double
    Get
      Return mdblTrivialCommutationPayment
    End Get
    Set(ByVal value As Double)
      mdblTrivialCommutationPayment = value
    End Set
  End Property
End Class
