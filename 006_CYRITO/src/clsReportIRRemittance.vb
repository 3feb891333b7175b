''' <summary>
''' Holds one row of an IR remittance report: numeric fields for company, user, tax year and pay
''' frequency, a pay period with its text description and sort position, and a set of Double
''' amounts. Every property passes straight through to its private field with no validation,
''' derivation or events, so no amount here is computed from the others. clsReportIRRemittances.Add
''' creates each instance with New, stores it in a Collection and returns that same reference for
''' the caller to fill.
''' </summary>
Public Class clsReportIRRemittance

    Private Const mstr_MODULE_NAME = "clsReportIRRemittance"

    Private mlngPKReportIRRemittance As Long
    Private mlngFKLUPayFrequency As Long
    Private mlngFKCompany As Long
    Private mlngFKLUTaxYear As Long
    ''' <summary>
    ''' Section is a Long here but a String in clsReportEPSPayrollStatus. Assigning text to it
    ''' relies on VB conversion, which fails at run time for non-numeric text such as "A".
    ''' </summary>
    Private mlngSection As Long
    ''' <summary>
    ''' PayPeriod and PayPeriodDesc are separate fields; setting the number leaves the description
    ''' as it was, so a row can hold 3 alongside the description of another period.
    ''' </summary>
    Private mlngPayPeriod As Long
    ''' <summary>
    ''' SortOrder is only stored. The wrapping Collection keeps insertion order, so Item(1) is the
    ''' first row added even if its SortOrder is 5 and a later row's is 1.
    ''' </summary>
    Private mlngSortOrder As Long
    Private mstrPayPeriodDesc As String
    ''' <summary>
    ''' These amounts are binary Doubles, so a total built from many pennies can differ from the
    ''' exact decimal sum in its last digits, e.g. 0.1 + 0.2 gives 0.30000000000000004.
    ''' </summary>
    Private mdblIncomeTax As Double
    Private mdblSLoan As Double
    Private mdblTaxCredits As Double
    ''' <summary>
    ''' NetNic holds whatever was assigned; no code here derives it from the other amounts.
    ''' </summary>
    Private mdblNetNic As Double
    ''' <summary>
    ''' Each ...Rec field and its matching ...NIComp field are independent: setting
    ''' MaternityPaymentRec to 100 leaves MaternityPaymentNIComp at 0 until it is set too.
    ''' </summary>
    Private mdblSicknessPaymentRec As Double
    Private mdblMaternityPaymentRec As Double
    Private mdblMaternityPaymentNIComp As Double
    Private mdblPaternityPaymentRec As Double
    Private mdblPaternityPaymentNIComp As Double
    Private mdblAdoptionPaymentRec As Double
    Private mdblAdoptionPaymentNIComp As Double
    Private mdblSubContractorTax As Double
    ''' <summary>
    ''' Defaults to 0, so an object whose FKUser was never assigned looks the same as one set to 0.
    ''' </summary>
    Private mlngFKUser As Long
    ''' <summary>
    ''' SSPRec2, NI2 and SSPPaid2 are held apart from SicknessPaymentRec and NetNic; nothing here
    ''' copies or compares values between the two groups.
    ''' </summary>
    Private mdblSSPRec2 As Double
    Private mdblNI2 As Double
    Private mdblSSPPaid2 As Double
    ''' <summary>
    ''' The ordinary and additional paternity fields sit alongside PaternityPaymentRec and
    ''' PaternityPaymentNIComp with no link, so filling one group leaves the other at 0.
    ''' </summary>
    Private mdblOrdPatPaymentRec As Double
    Private mdblAddPatPaymentRec As Double
    Private mdblOrdPatPaymentNIComp As Double
    Private mdblAddPatPaymentNIComp As Double
    Private mdblSharedPLRec As Double
    Private mdblSharedPLNIComp As Double

    Public Property PKReportIRRemittance() As Long
        Get
            PKReportIRRemittance = mlngPKReportIRRemittance
        End Get
        Set(ByVal Value As Long)
            ' Like every setter in this class, this stores Value unchanged; negative amounts such
            ' as -12.5 and zero keys are accepted.
            mlngPKReportIRRemittance = Value
        End Set
    End Property

    Public Property FKLUPayFrequency() As Long
        Get
            FKLUPayFrequency = mlngFKLUPayFrequency
        End Get
        Set(ByVal Value As Long)
            mlngFKLUPayFrequency = Value
        End Set
    End Property

    Public Property FKCompany() As Long
        Get
            FKCompany = mlngFKCompany
        End Get
        Set(ByVal Value As Long)
            mlngFKCompany = Value
        End Set
    End Property

    Public Property FKLUTaxYear() As Long
        Get
            FKLUTaxYear = mlngFKLUTaxYear
        End Get
        Set(ByVal Value As Long)
            mlngFKLUTaxYear = Value
        End Set
    End Property

    Public Property Section() As Long
        Get
            Section = mlngSection
        End Get
        Set(ByVal Value As Long)
            mlngSection = Value
        End Set
    End Property

    Public Property PayPeriod() As Long
        Get
            PayPeriod = mlngPayPeriod
        End Get
        Set(ByVal Value As Long)
            mlngPayPeriod = Value
        End Set
    End Property

    Public Property SortOrder() As Long
        Get
            SortOrder = mlngSortOrder
        End Get
        Set(ByVal Value As Long)
            mlngSortOrder = Value
        End Set
    End Property

    Public Property PayPeriodDesc() As String
        Get
            PayPeriodDesc = mstrPayPeriodDesc
        End Get
        Set(ByVal Value As String)
            mstrPayPeriodDesc = Value
        End Set
    End Property

    Public Property IncomeTax() As Double
        Get
            IncomeTax = mdblIncomeTax
        End Get
        Set(ByVal Value As Double)
            mdblIncomeTax = Value
        End Set
    End Property

    Public Property SLoan() As Double
        Get
            SLoan = mdblSLoan
        End Get
        Set(ByVal Value As Double)
            mdblSLoan = Value
        End Set
    End Property

    Public Property TaxCredits() As Double
        Get
            TaxCredits = mdblTaxCredits
        End Get
        Set(ByVal Value As Double)
            mdblTaxCredits = Value
        End Set
    End Property

    Public Property NetNic() As Double
        Get
            NetNic = mdblNetNic
        End Get
        Set(ByVal Value As Double)
            mdblNetNic = Value
        End Set
    End Property

    Public Property SicknessPaymentRec() As Double
        Get
            SicknessPaymentRec = mdblSicknessPaymentRec
        End Get
        Set(ByVal Value As Double)
            mdblSicknessPaymentRec = Value
        End Set
    End Property

    Public Property MaternityPaymentRec() As Double
        Get
            MaternityPaymentRec = mdblMaternityPaymentRec
        End Get
        Set(ByVal Value As Double)
            mdblMaternityPaymentRec = Value
        End Set
    End Property

    Public Property MaternityPaymentNIComp() As Double
        Get
            MaternityPaymentNIComp = mdblMaternityPaymentNIComp
        End Get
        Set(ByVal Value As Double)
            mdblMaternityPaymentNIComp = Value
        End Set
    End Property

    Public Property PaternityPaymentRec() As Double
        Get
            PaternityPaymentRec = mdblPaternityPaymentRec
        End Get
        Set(ByVal Value As Double)
            mdblPaternityPaymentRec = Value
        End Set
    End Property

    Public Property PaternityPaymentNIComp() As Double
        Get
            PaternityPaymentNIComp = mdblPaternityPaymentNIComp
        End Get
        Set(ByVal Value As Double)
            mdblPaternityPaymentNIComp = Value
        End Set
    End Property

    Public Property AdoptionPaymentRec() As Double
        Get
            AdoptionPaymentRec = mdblAdoptionPaymentRec
        End Get
        Set(ByVal Value As Double)
            mdblAdoptionPaymentRec = Value
        End Set
    End Property

    Public Property AdoptionPaymentNIComp() As Double
        Get
            AdoptionPaymentNIComp = mdblAdoptionPaymentNIComp
        End Get
        Set(ByVal Value As Double)
            mdblAdoptionPaymentNIComp = Value
        End Set
    End Property

    Public Property SubContractorTax() As Double
        Get
            SubContractorTax = mdblSubContractorTax
        End Get
        Set(ByVal Value As Double)
            mdblSubContractorTax = Value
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

    Public Property SSPRec2() As Double
        Get
            SSPRec2 = mdblSSPRec2
        End Get
        Set(ByVal Value As Double)
            mdblSSPRec2 = Value
        End Set
    End Property

    Public Property NI2() As Double
        Get
            NI2 = mdblNI2
        End Get
        Set(ByVal Value As Double)
            mdblNI2 = Value
        End Set
    End Property

    Public Property SSPPaid2() As Double
        Get
            SSPPaid2 = mdblSSPPaid2
        End Get
        Set(ByVal Value As Double)
            mdblSSPPaid2 = Value
        End Set
    End Property

    Public Property OrdPatPaymentRec() As Double
        Get
            OrdPatPaymentRec = mdblOrdPatPaymentRec
        End Get
        Set(ByVal Value As Double)
            mdblOrdPatPaymentRec = Value
        End Set
    End Property

    Public Property AddPatPaymentRec() As Double
        Get
            AddPatPaymentRec = mdblAddPatPaymentRec
        End Get
        Set(ByVal Value As Double)
            mdblAddPatPaymentRec = Value
        End Set
    End Property

    Public Property OrdPatPaymentNIComp() As Double
        Get
            OrdPatPaymentNIComp = mdblOrdPatPaymentNIComp
        End Get
        Set(ByVal Value As Double)
            mdblOrdPatPaymentNIComp = Value
        End Set
    End Property

    Public Property AddPatPaymentNIComp() As Double
        Get
            AddPatPaymentNIComp = mdblAddPatPaymentNIComp
        End Get
        Set(ByVal Value As Double)
            mdblAddPatPaymentNIComp = Value
        End Set
    End Property

    Public Property SharedPLRec() As Double
        Get
            SharedPLRec = mdblSharedPLRec
        End Get
        Set(ByVal Value As Double)
            mdblSharedPLRec = Value
        End Set
    End Property

    ''' <summary>
    ''' As with every amount here, reading this before any assignment returns 0.0 rather than
    ''' signalling that no value was supplied.
    ''' </summary>
    Public Property SharedPLNIComp() As Double
        Get
            SharedPLNIComp = mdblSharedPLNIComp
        End Get
        Set(ByVal Value As Double)
            mdblSharedPLNIComp = Value
        End Set
    End Property

End Class
