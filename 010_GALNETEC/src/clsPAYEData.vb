''' <summary>
''' Holds one set of PAYE figures as Double values that other code writes and later reads back, and
''' it computes nothing itself. Each public property passes straight through to its own private
''' field, so a read returns exactly the last value written to that property, and a new instance
''' reads 0 everywhere until set. Totals such as TotalAdditions, GrossForTax, TotalNI and NetPay are
''' stored separately from the figures they sit beside, so the caller must keep them consistent.
''' Because the class is Friend, only code in the same assembly can reach it, and as a reference
''' type every holder of an instance sees the same values.
''' </summary>
Friend Class clsPAYEData

    'Store values for PAYE data from Storeable function.
    'SMV-101

    Private Const mstr_MODULE_NAME As String = "clsMoreInfo"

    ''' <summary>
    ''' None of these backing fields has an initialiser, so each starts at 0.0, and nothing in the
    ''' class changes them except the matching property setter.
    ''' </summary>
    Private mdblBasicPay As Double
    Private mdblAdditionsTaxableYesNICableYes As Double
    Private mdblAdditionsTaxableYesNICableNo As Double
    Private mdblAdditionsTaxableNoNICableYes As Double
    Private mdblAdditionsTaxableNoNICableNo As Double
    ''' <summary>
    ''' This field is not tied to the four additions fields above, and no code here sums them, so
    ''' the caller must write this total to keep it in step.
    ''' </summary>
    Private mdblTotalAdditions As Double
    Private mdblGrossForTax As Double
    Private mdblGrossForNic As Double
    ''' <summary>
    ''' Pensionable pay has three unprefixed slots and three Er-prefixed slots, declared in mixed
    ''' order. Each is a separate store, so writing one slot never fills another.
    ''' </summary>
    Private mdblPensionablePay As Double
    Private mdblPensionablePay2 As Double
    Private mdblErPensionablePay As Double
    Private mdblErPensionablePay2 As Double
    ''' <summary>
    ''' Employee pension has four slots while employer pension has three, and EmployeePension4 has
    ''' no matching pensionable-pay or employer field in this class.
    ''' </summary>
    Private mdblEmployeePension1 As Double
    Private mdblEmployeePension2 As Double
    Private mdblEmployerPension1 As Double
    Private mdblEmployerPension2 As Double
    Private mdblErPensionablePay3 As Double
    Private mdblPensionablePay3 As Double
    Private mdblEmployeePension3 As Double
    Private mdblEmployerPension3 As Double
    Private mdblEmployeePension4 As Double
    Private mdblEmployeeNIRebatePension As Double
    Private mdblEmployerNIRebatePension As Double
    Private mdblStudentLoanDeduction As Double
    Private mdblDeductionsTaxAllowableYesNICAllowableYes As Double
    Private mdblDeductionsTaxAllowableYesNICAllowableNo As Double
    Private mdblDeductionsTaxAllowableNoNICAllowableYes As Double
    Private mdblDeductionsTaxAllowableNoNICAllowableNo As Double
    Private mdblOtherDeductions As Double
    Private mdblCFPaytoDate As Double
    Private mdblFreePaytoDate As Double
    Private mdblAdditionalPaytoDate As Double
    Private mdblTaxablePaytoDate As Double
    Private mdblTaxDueToDate As Double
    Private mdblKCodeTaxDue As Double
    Private mdblKCodeRegLimit As Double
    Private mdblTaxThisPeriod As Double
    Private mdblKCodeTaxUnpaid As Double
    Private mdblCFTaxPaid As Double
    Private mdblTaxRebateHeld As Double
    ''' <summary>
    ''' The rate amounts and percentages are parallel only through their suffix digits. Nothing
    ''' links amount N to percentage N or checks that they agree.
    ''' </summary>
    Private mdblTaxAmountAtRate1 As Double
    Private mdblTaxAmountAtRate2 As Double
    Private mdblTaxAmountAtRate3 As Double
    Private mdblTaxAmountAtRate4 As Double
    Private mdblTaxAmountAtRate5 As Double
    Private mdblTaxAmountAtRate6 As Double
    Private mdblTaxPercentage1 As Double
    Private mdblTaxPercentage2 As Double
    Private mdblTaxPercentage3 As Double
    Private mdblTaxPercentage4 As Double
    Private mdblTaxPercentage5 As Double
    Private mdblTaxPercentage6 As Double
    ''' <summary>
    ''' TotalNI is not computed from EmployeeNI and EmployerNI. With those set to 40 and 55, TotalNI
    ''' still reads 0 until the caller writes 95.
    ''' </summary>
    Private mdblTotalNI As Double
    Private mdblEmployeeNI As Double
    Private mdblEmployeeNIAfterRebate As Double
    Private mdblEmployerNI As Double
    ''' <summary>
    ''' The earnings-band fields from here down are independent figures, and the class never checks
    ''' that they add up to TotalNIEarnings.
    ''' </summary>
    Private mdblUpToLELEarnings As Double
    Private mdblTotalNIEarnings As Double
    Private mdblLELToEeTEarnings As Double
    Private mdblLELToETEarnings As Double
    Private mdblETtoUAP As Double
    Private mdblUAPtoUEL As Double
    Private mdblEeTToErTEarnings As Double
    Private mdblContractedOutEarnings As Double
    Private mdblErTToUELEarnings As Double
    Private mdblETToUELEarnings As Double
    Private mdblContractedOutConts As Double
    Private mdblAboveUELEarnings As Double
    Private mdblEmployeeNIRebate As Double
    Private mdblEmployerNIRebate As Double
    ''' <summary>
    ''' NetPay is a stored result, not gross minus deductions, so it reads whatever was last written
    ''' regardless of the other fields.
    ''' </summary>
    Private mdblNetPay As Double
    Private mdblNICEmployerHoliday As Double
    Private mdblTargetNetPay As Double
    Private mdblNetToGrossPayAdjustment As Double
    ''' <summary>
    ''' The reclaim fields pair by name with SMP, SAP, SPP, ASPP and SharedPL but are never derived
    ''' from them. SSP has no reclaim field here.
    ''' </summary>
    Private mdblSMPReclaim As Double
    Private mdblSAPReclaim As Double
    Private mdblSPPReclaim As Double
    Private mdblASPPReclaim As Double
    Private mdblSharedPLReclaim As Double
    Private mdblSSP As Double
    Private mdblSMP As Double
    Private mdblSPP As Double
    Private mdblASPP As Double
    Private mdblSharedPL As Double
    Private mdblSAP As Double
    Private mdblCFTotalFreePayTD As Double
    Private mdblCFTotalTaxablePayTD As Double
    ''' <summary>
    ''' These PriT/SecT band fields exist alongside the LEL/EeT/ErT/ET band fields above. Both sets
    ''' are kept, and writing one set leaves the other untouched.
    ''' </summary>
    Private mdblLELtoSecTEarnings As Double
    Private mdblSecTtoPriTEarnings As Double
    Private mdblPriTtoUAPEarnings As Double
    Private mdblLELtoPriTEarnings As Double
    Private mdblPriTtoSecTEarnings As Double
    Private mdblSecTtoUAPEarnings As Double
    Private mdblSecTtoUELEarnings As Double
    Private mdblTaxableBenefitTP As Double
    Private mdblBFTaxableBenefit As Double

    ''' <summary>
    ''' Each getter assigns the backing field to the property name, which VB returns as the value.
    ''' Each setter stores the incoming Double unchanged, so negatives, NaN and infinities pass
    ''' straight through, and nothing is rounded to pence.
    ''' </summary>
    Public Property BFTaxableBenefit() As Double
        Get
            BFTaxableBenefit = mdblBFTaxableBenefit
        End Get
        Set(ByVal value As Double)
            mdblBFTaxableBenefit = value
        End Set
    End Property

    ''' <summary>
    ''' This value is independent of BFTaxableBenefit; writing one leaves the other as it was, so
    ''' the two can hold different amounts at once.
    ''' </summary>
    Public Property TaxableBenefitTP() As Double
        Get
            TaxableBenefitTP = mdblTaxableBenefitTP
        End Get
        Set(ByVal value As Double)
            mdblTaxableBenefitTP = value
        End Set
    End Property

    ''' <summary>
    ''' This value is independent of SharedPL. Setting SharedPL to 200 leaves SharedPLReclaim at 0,
    ''' because no ratio between them is applied here.
    ''' </summary>
    Public Property SharedPLReclaim() As Double
        Get
            SharedPLReclaim = mdblSharedPLReclaim
        End Get
        Set(ByVal value As Double)
            mdblSharedPLReclaim = value
        End Set
    End Property

    Public Property SharedPL() As Double
        Get
            SharedPL = mdblSharedPL
        End Get
        Set(ByVal value As Double)
            mdblSharedPL = value
        End Set
    End Property

    ''' <summary>
    ''' The band properties in this run are ordered differently from their fields. That has no
    ''' effect, because each property reads and writes only its own field.
    ''' </summary>
    Public Property SecTtoUAPEarnings() As Double
        Get
            SecTtoUAPEarnings = mdblSecTtoUAPEarnings
        End Get
        Set(ByVal value As Double)
            mdblSecTtoUAPEarnings = value
        End Set
    End Property

    Public Property PriTtoSecTEarnings() As Double
        Get
            PriTtoSecTEarnings = mdblPriTtoSecTEarnings
        End Get
        Set(ByVal value As Double)
            mdblPriTtoSecTEarnings = value
        End Set
    End Property

    Public Property LELtoPriTEarnings() As Double
        Get
            LELtoPriTEarnings = mdblLELtoPriTEarnings
        End Get
        Set(ByVal value As Double)
            mdblLELtoPriTEarnings = value
        End Set
    End Property

    Public Property LELtoSecTEarnings() As Double
        Get
            LELtoSecTEarnings = mdblLELtoSecTEarnings
        End Get
        Set(ByVal value As Double)
            mdblLELtoSecTEarnings = value
        End Set
    End Property

    Public Property SecTtoPriTEarnings() As Double
        Get
            SecTtoPriTEarnings = mdblSecTtoPriTEarnings
        End Get
        Set(ByVal value As Double)
            mdblSecTtoPriTEarnings = value
        End Set
    End Property

    Public Property PriTtoUAPEarnings() As Double
        Get
            PriTtoUAPEarnings = mdblPriTtoUAPEarnings
        End Get
        Set(ByVal value As Double)
            mdblPriTtoUAPEarnings = value
        End Set
    End Property

    ''' <summary>
    ''' BasicPay is not added into GrossForTax or GrossForNic by this class. For example, setting
    ''' BasicPay to 1000 leaves both gross values at whatever was last written to them.
    ''' </summary>
    Public Property BasicPay() As Double
        Get
            BasicPay = mdblBasicPay
        End Get
        Set(ByVal value As Double)
            mdblBasicPay = value
        End Set
    End Property

    ''' <summary>
    ''' The four additions properties differ only by the two Yes/No flags in their names, and each
    ''' is a separate store. With 50 written here and 20 in AdditionsTaxableNoNICableNo,
    ''' TotalAdditions still reads 0 until the caller sets it to 70.
    ''' </summary>
    Public Property AdditionsTaxableYesNICableYes() As Double
        Get
            AdditionsTaxableYesNICableYes = mdblAdditionsTaxableYesNICableYes
        End Get
        Set(ByVal value As Double)
            mdblAdditionsTaxableYesNICableYes = value
        End Set
    End Property

    Public Property AdditionsTaxableYesNICableNo() As Double
        Get
            AdditionsTaxableYesNICableNo = mdblAdditionsTaxableYesNICableNo
        End Get
        Set(ByVal value As Double)
            mdblAdditionsTaxableYesNICableNo = value
        End Set
    End Property

    Public Property AdditionsTaxableNoNICableYes() As Double
        Get
            AdditionsTaxableNoNICableYes = mdblAdditionsTaxableNoNICableYes
        End Get
        Set(ByVal value As Double)
            mdblAdditionsTaxableNoNICableYes = value
        End Set
    End Property

    Public Property AdditionsTaxableNoNICableNo() As Double
        Get
            AdditionsTaxableNoNICableNo = mdblAdditionsTaxableNoNICableNo
        End Get
        Set(ByVal value As Double)
            mdblAdditionsTaxableNoNICableNo = value
        End Set
    End Property

    ''' <summary>
    ''' The stored total is never recomputed, so changing any single additions property afterwards
    ''' leaves this value stale until it is written again.
    ''' </summary>
    Public Property TotalAdditions() As Double
        Get
            TotalAdditions = mdblTotalAdditions
        End Get
        Set(ByVal value As Double)
            mdblTotalAdditions = value
        End Set
    End Property

    ''' <summary>
    ''' This value is stored independently of GrossForNic, and neither setter updates the other, so
    ''' the two can differ.
    ''' </summary>
    Public Property GrossForTax() As Double
        Get
            GrossForTax = mdblGrossForTax
        End Get
        Set(ByVal value As Double)
            mdblGrossForTax = value
        End Set
    End Property

    Public Property GrossForNic() As Double
        Get
            GrossForNic = mdblGrossForNic
        End Get
        Set(ByVal value As Double)
            mdblGrossForNic = value
        End Set
    End Property

    ''' <summary>
    ''' PensionablePay, PensionablePay2 and PensionablePay3 each back their own field. Writing one
    ''' never alters the Er-prefixed versions, so both sides must be set even when they are equal.
    ''' </summary>
    Public Property PensionablePay() As Double
        Get
            PensionablePay = mdblPensionablePay
        End Get
        Set(ByVal value As Double)
            mdblPensionablePay = value
        End Set
    End Property

    Public Property PensionablePay2() As Double
        Get
            PensionablePay2 = mdblPensionablePay2
        End Get
        Set(ByVal value As Double)
            mdblPensionablePay2 = value
        End Set
    End Property

    Public Property PensionablePay3() As Double
        Get
            PensionablePay3 = mdblPensionablePay3
        End Get
        Set(ByVal value As Double)
            mdblPensionablePay3 = value
        End Set
    End Property

    ''' <summary>
    ''' The Er-prefixed pensionable pay slots mirror the three unprefixed slots by number only, and
    ''' no value is copied between them.
    ''' </summary>
    Public Property ErPensionablePay() As Double
        Get
            ErPensionablePay = mdblErPensionablePay
        End Get
        Set(ByVal value As Double)
            mdblErPensionablePay = value
        End Set
    End Property

    Public Property ErPensionablePay2() As Double
        Get
            ErPensionablePay2 = mdblErPensionablePay2
        End Get
        Set(ByVal value As Double)
            mdblErPensionablePay2 = value
        End Set
    End Property

    Public Property ErPensionablePay3() As Double
        Get
            ErPensionablePay3 = mdblErPensionablePay3
        End Get
        Set(ByVal value As Double)
            mdblErPensionablePay3 = value
        End Set
    End Property

    ''' <summary>
    ''' Employee pension runs from slot 1 to 4, but EmployerPension stops at 3, so code that picks a
    ''' slot by number must limit employer access to 1 to 3.
    ''' </summary>
    Public Property EmployeePension1() As Double
        Get
            EmployeePension1 = mdblEmployeePension1
        End Get
        Set(ByVal value As Double)
            mdblEmployeePension1 = value
        End Set
    End Property

    Public Property EmployeePension2() As Double
        Get
            EmployeePension2 = mdblEmployeePension2
        End Get
        Set(ByVal value As Double)
            mdblEmployeePension2 = value
        End Set
    End Property

    Public Property EmployeePension3() As Double
        Get
            EmployeePension3 = mdblEmployeePension3
        End Get
        Set(ByVal value As Double)
            mdblEmployeePension3 = value
        End Set
    End Property

    Public Property EmployeePension4() As Double
        Get
            EmployeePension4 = mdblEmployeePension4
        End Get
        Set(ByVal value As Double)
            mdblEmployeePension4 = value
        End Set
    End Property

    Public Property EmployerPension1() As Double
        Get
            EmployerPension1 = mdblEmployerPension1
        End Get
        Set(ByVal value As Double)
            mdblEmployerPension1 = value
        End Set
    End Property

    Public Property EmployerPension2() As Double
        Get
            EmployerPension2 = mdblEmployerPension2
        End Get
        Set(ByVal value As Double)
            mdblEmployerPension2 = value
        End Set
    End Property

    Public Property EmployerPension3() As Double
        Get
            EmployerPension3 = mdblEmployerPension3
        End Get
        Set(ByVal value As Double)
            mdblEmployerPension3 = value
        End Set
    End Property

    ''' <summary>
    ''' This field is distinct from EmployeeNIRebate further down; writing one does not change the
    ''' other.
    ''' </summary>
    Public Property EmployeeNIRebatePension() As Double
        Get
            EmployeeNIRebatePension = mdblEmployeeNIRebatePension
        End Get
        Set(ByVal value As Double)
            mdblEmployeeNIRebatePension = value
        End Set
    End Property

    Public Property EmployerNIRebatePension() As Double
        Get
            EmployerNIRebatePension = mdblEmployerNIRebatePension
        End Get
        Set(ByVal value As Double)
            mdblEmployerNIRebatePension = value
        End Set
    End Property

    ''' <summary>
    ''' StudentLoanDeduction is not included in OtherDeductions or in any deductions property by
    ''' this class.
    ''' </summary>
    Public Property StudentLoanDeduction() As Double
        Get
            StudentLoanDeduction = mdblStudentLoanDeduction
        End Get
        Set(ByVal value As Double)
            mdblStudentLoanDeduction = value
        End Set
    End Property

    ''' <summary>
    ''' The four deductions properties split by two Yes/No flags, like the additions do, but this
    ''' class has no total for them. OtherDeductions and StudentLoanDeduction are separate stores.
    ''' </summary>
    Public Property DeductionsTaxAllowableYesNICAllowableYes() As Double
        Get
            DeductionsTaxAllowableYesNICAllowableYes = mdblDeductionsTaxAllowableYesNICAllowableYes
        End Get
        Set(ByVal value As Double)
            mdblDeductionsTaxAllowableYesNICAllowableYes = value
        End Set
    End Property

    Public Property DeductionsTaxAllowableYesNICAllowableNo() As Double
        Get
            DeductionsTaxAllowableYesNICAllowableNo = mdblDeductionsTaxAllowableYesNICAllowableNo
        End Get
        Set(ByVal value As Double)
            mdblDeductionsTaxAllowableYesNICAllowableNo = value
        End Set
    End Property

    Public Property DeductionsTaxAllowableNoNICAllowableYes() As Double
        Get
            DeductionsTaxAllowableNoNICAllowableYes = mdblDeductionsTaxAllowableNoNICAllowableYes
        End Get
        Set(ByVal value As Double)
            mdblDeductionsTaxAllowableNoNICAllowableYes = value
        End Set
    End Property

    Public Property DeductionsTaxAllowableNoNICAllowableNo() As Double
        Get
            DeductionsTaxAllowableNoNICAllowableNo = mdblDeductionsTaxAllowableNoNICAllowableNo
        End Get
        Set(ByVal value As Double)
            mdblDeductionsTaxAllowableNoNICAllowableNo = value
        End Set
    End Property

    Public Property OtherDeductions() As Double
        Get
            OtherDeductions = mdblOtherDeductions
        End Get
        Set(ByVal value As Double)
            mdblOtherDeductions = value
        End Set
    End Property

    ''' <summary>
    ''' CFPaytoDate is a separate field from CFTotalTaxablePayTD and CFTotalFreePayTD, so a value
    ''' written to one is not visible through the others.
    ''' </summary>
    Public Property CFPaytoDate() As Double
        Get
            CFPaytoDate = mdblCFPaytoDate
        End Get
        Set(ByVal value As Double)
            mdblCFPaytoDate = value
        End Set
    End Property

    Public Property FreePaytoDate() As Double
        Get
            FreePaytoDate = mdblFreePaytoDate
        End Get
        Set(ByVal value As Double)
            mdblFreePaytoDate = value
        End Set
    End Property

    Public Property AdditionalPaytoDate() As Double
        Get
            AdditionalPaytoDate = mdblAdditionalPaytoDate
        End Get
        Set(ByVal value As Double)
            mdblAdditionalPaytoDate = value
        End Set
    End Property

    ''' <summary>
    ''' This value is not computed from CFPaytoDate, FreePaytoDate and AdditionalPaytoDate. With
    ''' those at 5000, 1000 and 200, this property still returns whatever was last written here.
    ''' </summary>
    Public Property TaxablePaytoDate() As Double
        Get
            TaxablePaytoDate = mdblTaxablePaytoDate
        End Get
        Set(ByVal value As Double)
            mdblTaxablePaytoDate = value
        End Set
    End Property

    Public Property TaxDueToDate() As Double
        Get
            TaxDueToDate = mdblTaxDueToDate
        End Get
        Set(ByVal value As Double)
            mdblTaxDueToDate = value
        End Set
    End Property

    ''' <summary>
    ''' KCodeTaxDue is not capped by KCodeRegLimit here. Storing 300 and 150 reads back 300 and 150,
    ''' and KCodeTaxUnpaid stays 0 until it is written.
    ''' </summary>
    Public Property KCodeTaxDue() As Double
        Get
            KCodeTaxDue = mdblKCodeTaxDue
        End Get
        Set(ByVal value As Double)
            mdblKCodeTaxDue = value
        End Set
    End Property

    Public Property KCodeRegLimit() As Double
        Get
            KCodeRegLimit = mdblKCodeRegLimit
        End Get
        Set(ByVal value As Double)
            mdblKCodeRegLimit = value
        End Set
    End Property

    ''' <summary>
    ''' TaxThisPeriod is independent of TaxDueToDate and CFTaxPaid, and no subtraction between them
    ''' happens in this class.
    ''' </summary>
    Public Property TaxThisPeriod() As Double
        Get
            TaxThisPeriod = mdblTaxThisPeriod
        End Get
        Set(ByVal value As Double)
            mdblTaxThisPeriod = value
        End Set
    End Property

    Public Property KCodeTaxUnpaid() As Double
        Get
            KCodeTaxUnpaid = mdblKCodeTaxUnpaid
        End Get
        Set(ByVal value As Double)
            mdblKCodeTaxUnpaid = value
        End Set
    End Property

    Public Property CFTaxPaid() As Double
        Get
            CFTaxPaid = mdblCFTaxPaid
        End Get
        Set(ByVal value As Double)
            mdblCFTaxPaid = value
        End Set
    End Property

    ''' <summary>
    ''' TaxRebateHeld is stored as given; a positive or negative figure reads back unchanged, with
    ''' no link to TaxThisPeriod.
    ''' </summary>
    Public Property TaxRebateHeld() As Double
        Get
            TaxRebateHeld = mdblTaxRebateHeld
        End Get
        Set(ByVal value As Double)
            mdblTaxRebateHeld = value
        End Set
    End Property

    ''' <summary>
    ''' The rates are indexed by a suffix digit rather than an array, so choosing rate N at run time
    ''' needs a Select Case or similar, and only suffixes 1 to 6 exist.
    ''' </summary>
    Public Property TaxAmountAtRate1() As Double
        Get
            TaxAmountAtRate1 = mdblTaxAmountAtRate1
        End Get
        Set(ByVal value As Double)
            mdblTaxAmountAtRate1 = value
        End Set
    End Property

    Public Property TaxAmountAtRate2() As Double
        Get
            TaxAmountAtRate2 = mdblTaxAmountAtRate2
        End Get
        Set(ByVal value As Double)
            mdblTaxAmountAtRate2 = value
        End Set
    End Property

    Public Property TaxAmountAtRate3() As Double
        Get
            TaxAmountAtRate3 = mdblTaxAmountAtRate3
        End Get
        Set(ByVal value As Double)
            mdblTaxAmountAtRate3 = value
        End Set
    End Property

    Public Property TaxAmountAtRate4() As Double
        Get
            TaxAmountAtRate4 = mdblTaxAmountAtRate4
        End Get
        Set(ByVal value As Double)
            mdblTaxAmountAtRate4 = value
        End Set
    End Property

    Public Property TaxAmountAtRate5() As Double
        Get
            TaxAmountAtRate5 = mdblTaxAmountAtRate5
        End Get
        Set(ByVal value As Double)
            mdblTaxAmountAtRate5 = value
        End Set
    End Property

    Public Property TaxAmountAtRate6() As Double
        Get
            TaxAmountAtRate6 = mdblTaxAmountAtRate6
        End Get
        Set(ByVal value As Double)
            mdblTaxAmountAtRate6 = value
        End Set
    End Property

    ''' <summary>
    ''' The percentage is stored with no range check. Whether 20 or 0.2 is written, that same number
    ''' reads back, so writer and reader must agree on the scale.
    ''' </summary>
    Public Property TaxPercentage1() As Double
        Get
            TaxPercentage1 = mdblTaxPercentage1
        End Get
        Set(ByVal value As Double)
            mdblTaxPercentage1 = value
        End Set
    End Property

    Public Property TaxPercentage2() As Double
        Get
            TaxPercentage2 = mdblTaxPercentage2
        End Get
        Set(ByVal value As Double)
            mdblTaxPercentage2 = value
        End Set
    End Property

    Public Property TaxPercentage3() As Double
        Get
            TaxPercentage3 = mdblTaxPercentage3
        End Get
        Set(ByVal value As Double)
            mdblTaxPercentage3 = value
        End Set
    End Property

    Public Property TaxPercentage4() As Double
        Get
            TaxPercentage4 = mdblTaxPercentage4
        End Get
        Set(ByVal value As Double)
            mdblTaxPercentage4 = value
        End Set
    End Property

    Public Property TaxPercentage5() As Double
        Get
            TaxPercentage5 = mdblTaxPercentage5
        End Get
        Set(ByVal value As Double)
            mdblTaxPercentage5 = value
        End Set
    End Property

    Public Property TaxPercentage6() As Double
        Get
            TaxPercentage6 = mdblTaxPercentage6
        End Get
        Set(ByVal value As Double)
            mdblTaxPercentage6 = value
        End Set
    End Property

    Public Property TotalNI() As Double
        Get
            TotalNI = mdblTotalNI
        End Get
        Set(ByVal value As Double)
            mdblTotalNI = value
        End Set
    End Property

    Public Property EmployeeNI() As Double
        Get
            EmployeeNI = mdblEmployeeNI
        End Get
        Set(ByVal value As Double)
            mdblEmployeeNI = value
        End Set
    End Property

    ''' <summary>
    ''' This value is not derived from EmployeeNI minus EmployeeNIRebate. With 40 and 5 stored, it
    ''' still reads 0 until the caller sets it to 35.
    ''' </summary>
    Public Property EmployeeNIAfterRebate() As Double
        Get
            EmployeeNIAfterRebate = mdblEmployeeNIAfterRebate
        End Get
        Set(ByVal value As Double)
            mdblEmployeeNIAfterRebate = value
        End Set
    End Property

    Public Property EmployerNI() As Double
        Get
            EmployerNI = mdblEmployerNI
        End Get
        Set(ByVal value As Double)
            mdblEmployerNI = value
        End Set
    End Property

    Public Property UpToLELEarnings() As Double
        Get
            UpToLELEarnings = mdblUpToLELEarnings
        End Get
        Set(ByVal value As Double)
            mdblUpToLELEarnings = value
        End Set
    End Property

    ''' <summary>
    ''' This value is not checked against the band properties; the class never sums UpToLELEarnings
    ''' and the bands above it into this figure.
    ''' </summary>
    Public Property TotalNIEarnings() As Double
        Get
            TotalNIEarnings = mdblTotalNIEarnings
        End Get
        Set(ByVal value As Double)
            mdblTotalNIEarnings = value
        End Set
    End Property

    ''' <summary>
    ''' LELToEeTEarnings and LELToETEarnings differ by one letter but back separate fields, so a
    ''' value written to one is not seen through the other.
    ''' </summary>
    Public Property LELToEeTEarnings() As Double
        Get
            LELToEeTEarnings = mdblLELToEeTEarnings
        End Get
        Set(ByVal value As Double)
            mdblLELToEeTEarnings = value
        End Set
    End Property

    Public Property LELToETEarnings() As Double
        Get
            LELToETEarnings = mdblLELToETEarnings
        End Get
        Set(ByVal value As Double)
            mdblLELToETEarnings = value
        End Set
    End Property

    ''' <summary>
    ''' UAPtoUEL and ETtoUAP lack the Earnings suffix but are stored and returned the same way as
    ''' the other band properties.
    ''' </summary>
    Public Property UAPtoUEL() As Double
        Get
            UAPtoUEL = mdblUAPtoUEL
        End Get
        Set(ByVal value As Double)
            mdblUAPtoUEL = value
        End Set
    End Property

    Public Property ETtoUAP() As Double
        Get
            ETtoUAP = mdblETtoUAP
        End Get
        Set(ByVal value As Double)
            mdblETtoUAP = value
        End Set
    End Property

    Public Property EeTToErTEarnings() As Double
        Get
            EeTToErTEarnings = mdblEeTToErTEarnings
        End Get
        Set(ByVal value As Double)
            mdblEeTToErTEarnings = value
        End Set
    End Property

    ''' <summary>
    ''' ContractedOutEarnings and ContractedOutConts are separate fields, and neither is calculated
    ''' from the other here.
    ''' </summary>
    Public Property ContractedOutEarnings() As Double
        Get
            ContractedOutEarnings = mdblContractedOutEarnings
        End Get
        Set(ByVal value As Double)
            mdblContractedOutEarnings = value
        End Set
    End Property

    Public Property ErTToUELEarnings() As Double
        Get
            ErTToUELEarnings = mdblErTToUELEarnings
        End Get
        Set(ByVal value As Double)
            mdblErTToUELEarnings = value
        End Set
    End Property

    Public Property ETToUELEarnings() As Double
        Get
            ETToUELEarnings = mdblETToUELEarnings
        End Get
        Set(ByVal value As Double)
            mdblETToUELEarnings = value
        End Set
    End Property

    Public Property ContractedOutConts() As Double
        Get
            ContractedOutConts = mdblContractedOutConts
        End Get
        Set(ByVal value As Double)
            mdblContractedOutConts = value
        End Set
    End Property

    Public Property AboveUELEarnings() As Double
        Get
            AboveUELEarnings = mdblAboveUELEarnings
        End Get
        Set(ByVal value As Double)
            mdblAboveUELEarnings = value
        End Set
    End Property

    ''' <summary>
    ''' This value is separate from EmployeeNIRebatePension and from EmployeeNIAfterRebate; writing
    ''' it changes neither.
    ''' </summary>
    Public Property EmployeeNIRebate() As Double
        Get
            EmployeeNIRebate = mdblEmployeeNIRebate
        End Get
        Set(ByVal value As Double)
            mdblEmployeeNIRebate = value
        End Set
    End Property

    Public Property EmployerNIRebate() As Double
        Get
            EmployerNIRebate = mdblEmployerNIRebate
        End Get
        Set(ByVal value As Double)
            mdblEmployerNIRebate = value
        End Set
    End Property

    Public Property NetPay() As Double
        Get
            NetPay = mdblNetPay
        End Get
        Set(ByVal value As Double)
            mdblNetPay = value
        End Set
    End Property

    ''' <summary>
    ''' This value is independent of EmployerNI, so setting it does not reduce EmployerNI or
    ''' TotalNI.
    ''' </summary>
    Public Property NICEmployerHoliday() As Double
        Get
            NICEmployerHoliday = mdblNICEmployerHoliday
        End Get
        Set(ByVal value As Double)
            mdblNICEmployerHoliday = value
        End Set
    End Property

    ''' <summary>
    ''' TargetNetPay and NetToGrossPayAdjustment are plain stores, and the class never compares
    ''' NetPay with TargetNetPay or applies the adjustment.
    ''' </summary>
    Public Property TargetNetPay() As Double
        Get
            TargetNetPay = mdblTargetNetPay
        End Get
        Set(ByVal value As Double)
            mdblTargetNetPay = value
        End Set
    End Property

    Public Property NetToGrossPayAdjustment() As Double
        Get
            NetToGrossPayAdjustment = mdblNetToGrossPayAdjustment
        End Get
        Set(ByVal value As Double)
            mdblNetToGrossPayAdjustment = value
        End Set
    End Property

    ''' <summary>
    ''' Each reclaim property stands alone. Setting SMP to 500 leaves SMPReclaim at 0 until the
    ''' caller writes a reclaim figure.
    ''' </summary>
    Public Property SMPReclaim() As Double
        Get
            SMPReclaim = mdblSMPReclaim
        End Get
        Set(ByVal value As Double)
            mdblSMPReclaim = value
        End Set
    End Property

    Public Property SPPReclaim() As Double
        Get
            SPPReclaim = mdblSPPReclaim
        End Get
        Set(ByVal value As Double)
            mdblSPPReclaim = value
        End Set
    End Property

    Public Property ASPPReclaim() As Double
        Get
            ASPPReclaim = mdblASPPReclaim
        End Get
        Set(ByVal value As Double)
            mdblASPPReclaim = value
        End Set
    End Property

    Public Property SAPReclaim() As Double
        Get
            SAPReclaim = mdblSAPReclaim
        End Get
        Set(ByVal value As Double)
            mdblSAPReclaim = value
        End Set
    End Property

    ''' <summary>
    ''' SSP has no reclaim counterpart in this class, unlike SMP, SPP, ASPP, SAP and SharedPL.
    ''' </summary>
    Public Property SSP() As Double
        Get
            SSP = mdblSSP
        End Get
        Set(ByVal value As Double)
            mdblSSP = value
        End Set
    End Property

    Public Property SMP() As Double
        Get
            SMP = mdblSMP
        End Get
        Set(ByVal value As Double)
            mdblSMP = value
        End Set
    End Property

    Public Property SPP() As Double
        Get
            SPP = mdblSPP
        End Get
        Set(ByVal value As Double)
            mdblSPP = value
        End Set
    End Property

    Public Property ASPP() As Double
        Get
            ASPP = mdblASPP
        End Get
        Set(ByVal value As Double)
            mdblASPP = value
        End Set
    End Property

    Public Property SAP() As Double
        Get
            SAP = mdblSAP
        End Get
        Set(ByVal value As Double)
            mdblSAP = value
        End Set
    End Property

    ''' <summary>
    ''' The CFTotal to-date values are independent of FreePaytoDate and TaxablePaytoDate, even
    ''' though the names are alike.
    ''' </summary>
    Public Property CFTotalFreePayTD() As Double
        Get
            CFTotalFreePayTD = mdblCFTotalFreePayTD
        End Get
        Set(ByVal value As Double)
            mdblCFTotalFreePayTD = value
        End Set
    End Property

    Public Property CFTotalTaxablePayTD() As Double
        Get
            CFTotalTaxablePayTD = mdblCFTotalTaxablePayTD
        End Get
        Set(ByVal value As Double)
            mdblCFTotalTaxablePayTD = value
        End Set
    End Property


    ''' <summary>
    ''' This band property is declared apart from the other PriT/SecT properties but behaves the
    ''' same way, passing its value straight to its own field.
    ''' </summary>
    Public Property SecTtoUELEarnings() As Double
        Get
            SecTtoUELEarnings = mdblSecTtoUELEarnings
        End Get
        Set(ByVal value As Double)
            mdblSecTtoUELEarnings = value
        End Set
    End Property

End Class
