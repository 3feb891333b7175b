' Works out a pay run's deduction totals, carries current-period figures into brought-forward (BF)
' totals, and computes pensionable pay, all through state shared on the partial frmMain form.
' AnalyseDeductions walks mcolPayDeductions, and CalculatePensionablePay walks it and
' mcolPayAdditions. Both look up each line's AdditionDeduction record through gobjCYRITO to read
' its Tax, NIC, Pension and QualifyingEarnings flags. AssignBFValues adds the current pay's
' figures in mObjPay into its BF fields, then picks one record in mcolPayNIs as primary, rolls
' that record's current NI bands into BF and zeroes its refunds.
' AssignBFNIForDirectorsAdditionalNICode does the same roll-forward, or a full clear, for a single
' PayNI record, and its clear path also wipes mcolPayNIs(1). Because the BF routines add current
' values onto existing BF totals, running AssignBFValues twice for the same pay would count the
' pay-level figures twice.
Option Strict Off
Option Explicit On

Imports CYRITO

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sums the current pay's deductions into four buckets by tax and NIC allowability, plus
    ''' pensionable and qualifying totals, and hands them back through the ByRef arguments once the
    ''' loop has finished. The foreign tax argument is the exception and is written inside the loop.
    ''' Returns True on success; a runtime error is raised again to the caller rather than returned
    ''' as False.
    ''' </summary>
    Public Function AnalyseDeductions(ByRef rdblDeductions As Double, ByRef rdblDeductionsPensionable As Double, _
                ByRef rdblDeductionTaxAllowableYesNICAllowableYes As Double, ByRef rdblDeductionTaxAllowableYesNICAllowableNo As Double, _
                ByRef rdblDeductionTaxAllowableNoNICAllowableYes As Double, ByRef rdblDeductionTaxAllowableNoNICAllowableNo As Double, _
                ByRef rdblForeignTaxDeduction As Double, ByRef rdblDeductionsQualifying As Double) As Boolean
        ' Any error jumps to ErrHandle, which raises it again; the Return True just above that
        ' label keeps the normal path from falling into the handler.
        On Error GoTo ErrHandle

        Dim oblnPensionableAddition As Boolean
        Dim oblnTaxAllowableAddition As Boolean
        Dim oblnNICAllowableAddition As Boolean
        Dim oblnQualifyingEarningsDeduction As Boolean
        Dim obj As clsAdditionDeductions
        Dim odblValuestoAdd As Double

        Dim odblAmount As Double
        ' Running totals for the whole pay; the four bucket totals always add up to odblDeductions
        ' because each deduction lands in exactly one bucket.
        Dim odblDeductions As Double = 0
        Dim odblDeductionsPensionable As Double = 0
        Dim odblDeductionsQualifying As Double = 0
        Dim odblDeductionTaxAllowableYesNICAllowableYes As Double = 0
        Dim odblDeductionTaxAllowableYesNICAllowableNo As Double
        Dim odblDeductionTaxAllowableNoNICAllowableYes As Double
        Dim odblDeductionTaxAllowableNoNICAllowableNo As Double
        Dim oblnHoursDeduction As Boolean
        Dim odblBFLoanAmount As Double
        Dim odblDiff As Double
        ' Set when a matching employee deduction record is found for the current pay deduction,
        ' and reset at the end of every pass.
        Dim oblnFoundEmpLoan As Boolean

        odblDeductionTaxAllowableYesNICAllowableNo = 0
        odblDeductionTaxAllowableNoNICAllowableYes = 0
        odblDeductionTaxAllowableNoNICAllowableNo = 0

        oblnFoundEmpLoan = False

        ' For these last pay statuses the employee and pay deduction collections are adjusted by
        ' AdjustEmpAddDed before any totalling starts.
        If gobjGlobalData.CurrentEmployee.LastPayStatus = EMPLOYEE_STATUS.SMP Or _
                gobjGlobalData.CurrentEmployee.LastPayStatus = EMPLOYEE_STATUS.SPP Or _
                gobjGlobalData.CurrentEmployee.LastPayStatus = EMPLOYEE_STATUS.Suspended Or _
                gobjGlobalData.CurrentEmployee.LastPayStatus = EMPLOYEE_STATUS.Unpaid Then
            'Adjust employee deductions if Last Pay Status was SMP, SPP, Suspended or Unpaid
            'To prevent double treatment of deductions paid in arrears in pay period prior
            'to start of SMP/SPP/Unpaid Leave/Absence which (incorrectly) appear as additions 
            'for employee when calculating the MainPayAdditions collection 
            '09 Feb 2009 : added issue for SMP. Last Pay Status was not considered
            AdjustEmpAddDed(mObjPay.PKPay, Me.mcolEmployeeDeductions, Me.mcolPayDeductions)
        End If

        ' Each pay deduction is handled on its own: its flags come from its AdditionDeduction
        ' record, and its value comes from hours times rate, from a capped loan amount, or from
        ' its plain Amount.
        For Each mObjPayDeduction As clsPayAdditionDeduction In Me.mcolPayDeductions.CollectionObj
            odblValuestoAdd = 0
            obj = New clsAdditionDeductions
            ' The lookup fills obj with the AdditionDeduction record keyed by FKAdditionDeduction,
            ' and only its first item is read.
            If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", mObjPayDeduction.FKAdditionDeduction, obj) Then
                '14 Feb 2009
                If obj.Item(1).Tax Then
                    oblnTaxAllowableAddition = True
                Else
                    oblnTaxAllowableAddition = False
                End If
                If obj.Item(1).NIC Then
                    oblnNICAllowableAddition = True
                Else
                    oblnNICAllowableAddition = False
                End If
                If obj.Item(1).Pension Then
                    oblnPensionableAddition = True
                Else
                    oblnPensionableAddition = False
                End If
                If mObjPayDeduction.Hours Then
                    oblnHoursDeduction = True
                Else
                    oblnHoursDeduction = False
                End If

                If obj.Item(1).QualifyingEarnings Then
                    oblnQualifyingEarningsDeduction = True
                Else
                    oblnQualifyingEarningsDeduction = False
                End If

                '14 Feb 2009
                If obj.Item(1).Description = "Foreign Tax" And _
                  obj.Item(1).Modifiable = False Then
                    rdblForeignTaxDeduction = mObjPayDeduction.Amount
                End If
            End If

            If oblnHoursDeduction Then
                ' The rate is rounded to four decimals by formatting it and converting it back
                ' before the multiplication. For example, a rate of 12.34567 becomes 12.3457, so
                ' 10 hours gives 123.457.
                odblValuestoAdd = mObjPayDeduction.NumberOfHours * CDbl(Format(mObjPayDeduction.Rate, "###################0.0000"))
            Else
                ' Without any employee deductions, the pay deduction's Amount is used as it
                ' stands.
                If mcolEmployeeDeductions.Count > 0 Then
                    For Each mobjEmpAddDed As clsEmployeeAdditionDeduction In mcolEmployeeDeductions.CollectionObj
                        ' Employee records for other deductions are skipped; a matching record
                        ' decides whether a loan cap applies.
                        If mcolEmployeeDeductions.Count > 0 And mobjEmpAddDed.FKAdditionDeduction = mObjPayDeduction.FKAdditionDeduction Then
                            '26/02/2009 -  Fault 12140
                            If FormatString(CStr(mobjEmpAddDed.BFLoanAmount), mstr_CURRENCY_FORMAT) <> _
                                    FormatString(CStr(mObjPayDeduction.BFLoanAmount), mstr_CURRENCY_FORMAT) Then
                                mobjEmpAddDed.BFLoanAmount = FormatString(CStr(mObjPayDeduction.BFLoanAmount), mstr_CURRENCY_FORMAT)
                                mobjEmpAddDed.BFLoanDeduction = FormatString(CStr(mObjPayDeduction.BFLoanDeduction), mstr_CURRENCY_FORMAT)
                                gobjCYRITO.TorteTecUpdateEntity("EmployeeAdditionDeduction", mobjEmpAddDed)
                            End If
                            oblnFoundEmpLoan = True
                            ' A positive LoanAmount marks a loan repayment, which must not count
                            ' for more than the balance still outstanding.
                            If mobjEmpAddDed.LoanAmount > 0 Then
                                '16/02/2009 Loan amount can not be subtracted from pay deductions
                                'at the moment
                                'Just use amount for pay deduction.
                                odblAmount = mObjPayDeduction.Amount
                                '26/02/2009 -  Fault 12140
                                odblBFLoanAmount = FormatString(CStr(mObjPayDeduction.BFLoanAmount), mstr_CURRENCY_FORMAT)
                                ' When the pay deduction carries neither a brought-forward balance
                                ' nor a brought-forward deduction, the employee's full LoanAmount
                                ' is taken as the balance.
                                If odblBFLoanAmount = 0 And mObjPayDeduction.BFLoanDeduction = 0 Then
                                    odblBFLoanAmount = mobjEmpAddDed.LoanAmount
                                End If
                                ' The deduction is capped at the balance. For example, a balance
                                ' of 50 and a deduction of 80 give a difference of -30, so only 50
                                ' is counted; a balance of 120 leaves the 80 unchanged.
                                odblDiff = odblBFLoanAmount - odblAmount
                                If odblDiff < 0 Then
                                    odblAmount = odblBFLoanAmount
                                End If
                            Else
                                If mobjEmpAddDed.LoanAmount = 0 Then
                                    odblAmount = mObjPayDeduction.Amount
                                End If
                            End If
                        End If
                    Next
                    ' odblAmount holds whatever the matching record set; it stays 0 when no record
                    ' matched, and the check below then replaces it.
                    odblValuestoAdd = odblAmount
                Else
                    odblValuestoAdd = mObjPayDeduction.Amount
                End If
                ' With no matching employee record, the raw pay deduction Amount is used,
                ' replacing the 0 left by the loop.
                If oblnFoundEmpLoan = False Then
                    'Generic Loan deduction is not in mcolEmployeeAddDed
                    'For example, due to receipt of loan bulk mark as received by Finance department
                    odblValuestoAdd = mObjPayDeduction.Amount
                End If
            End If


            'Keep track of taxable and non-taxable deductions
            Select Case True
                ' The four cases cover every combination of the two flags, so exactly one branch
                ' runs and each deduction is added to odblDeductions once.
                Case oblnTaxAllowableAddition And oblnNICAllowableAddition
                    odblDeductionTaxAllowableYesNICAllowableYes = odblDeductionTaxAllowableYesNICAllowableYes + odblValuestoAdd
                    odblDeductions = odblDeductions + odblValuestoAdd
                Case oblnTaxAllowableAddition And oblnNICAllowableAddition = False
                    odblDeductionTaxAllowableYesNICAllowableNo = odblDeductionTaxAllowableYesNICAllowableNo + odblValuestoAdd
                    odblDeductions = odblDeductions + odblValuestoAdd
                Case oblnTaxAllowableAddition = False And oblnNICAllowableAddition
                    odblDeductionTaxAllowableNoNICAllowableYes = odblDeductionTaxAllowableNoNICAllowableYes + odblValuestoAdd
                    odblDeductions = odblDeductions + odblValuestoAdd
                Case oblnTaxAllowableAddition = False And oblnNICAllowableAddition = False
                    odblDeductionTaxAllowableNoNICAllowableNo = odblDeductionTaxAllowableNoNICAllowableNo + odblValuestoAdd
                    odblDeductions = odblDeductions + odblValuestoAdd
            End Select


            ' The pensionable total is rounded to two decimals after each addition, so it can
            ' differ slightly from rounding only the final sum; the qualifying total below is not
            ' rounded.
            If oblnPensionableAddition Then
                odblDeductionsPensionable = odblDeductionsPensionable + odblValuestoAdd
                odblDeductionsPensionable = Math.Round(odblDeductionsPensionable, 2)
            End If

            If oblnQualifyingEarningsDeduction Then
                odblDeductionsQualifying = odblDeductionsQualifying + odblValuestoAdd
            End If

            ' Reset per deduction so that a loan amount or match from this deduction cannot carry
            ' into the next one.
            odblAmount = 0
            oblnFoundEmpLoan = False
        Next

        obj = Nothing
        ' The totals are copied to the caller's arguments only after every deduction has been
        ' processed.
        rdblDeductions = odblDeductions
        rdblDeductionsPensionable = odblDeductionsPensionable

        rdblDeductionTaxAllowableYesNICAllowableYes = odblDeductionTaxAllowableYesNICAllowableYes
        rdblDeductionTaxAllowableYesNICAllowableNo = odblDeductionTaxAllowableYesNICAllowableNo
        rdblDeductionTaxAllowableNoNICAllowableYes = odblDeductionTaxAllowableNoNICAllowableYes
        rdblDeductionTaxAllowableNoNICAllowableNo = odblDeductionTaxAllowableNoNICAllowableNo

        rdblDeductionsQualifying = odblDeductionsQualifying

        Return True
ErrHandle:
        With Err()
            ' Errors whose source is GALNETEC are relabelled with this method's name before being
            ' raised again; errors from any other source keep their source.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.AnalyseDeductions"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function

    ''' <summary>
    ''' Either clears all brought-forward and current NI figures on the given PayNI record and on
    ''' mcolPayNIs(1), or adds the record's current-period figures into its BF fields and then
    ''' zeroes the current ones. Always returns True.
    ''' </summary>
    Private Function AssignBFNIForDirectorsAdditionalNICode(ByRef robjPayNI As clsPayNI, Optional ByVal vblnClearBFNI As Boolean = False) As Boolean

        With robjPayNI
            ' Clearing zeroes both the BF and the current figures, so nothing from this record is
            ' carried forward.
            If vblnClearBFNI Then
                .BFNIEarnings = 0
                .BFNIGrs = 0

                .BFUP2LELEarn = 0
                .BFLEL2ETEarn = 0
                .BFLEL2EeTEarn = 0
                .BFEeT2ErTEarn = 0
                .BFErT2UELEarn = 0
                .BFET2UELEarn = 0
                .BFET2UAP = 0
                .BFUAP2UEL = 0
                .BFAboveUELEarn = 0
                .BFNIEE = 0
                .BFNIER = 0
                .BFNITotal = 0
                .BFNIEeRebate = 0
                .BFNIErRebate = 0
                .BFNIEeRefund = 0
                .BFNIErRefund = 0

                .BFCOutEarn = 0
                .BFCOutContributions = 0

                .BFLELToSecTEarn = 0
                .BFSecTToPriTEarn = 0
                .BFPriTToUAPEarn = 0
                .BFLELToPriTEarn = 0
                .BFPriTToSecTEarn = 0
                .BFSecTToUAPEarn = 0
                .BFSecT2UEL = 0

                .NIEarnings = 0
                .UP2LELEarn = 0
                .EeT2ErTEarn = 0
                .ErT2UELEarn = 0
                .ET2UELEarn = 0
                .LEL2EeTEarn = 0
                .ET2UAP = 0
                .UAP2UEL = 0
                .AboveUELEarn = 0
                .NIEE = 0
                .NIEeRebate = 0
                .NIER = 0
                .NIErRebate = 0
                .NIEeRefund = 0
                .NIErRefund = 0
                .COutContributions = 0
                .LELToSecTEarn = 0
                .SecTToPriTEarn = 0
                .PriTToUAPEarn = 0
                .LELToPriTEarn = 0
                .PriTToSecTEarn = 0
                .SecTToUAPEarn = 0
                .SecT2UEL = 0

                'Clear additional code payni's we have just carried forward
                'to general BFNI of primary payni
                With mcolPayNIs(1)
                    ' mcolPayNIs(1) is wiped as well; when robjPayNI refers to that same object,
                    ' this block simply repeats the zeroing above.
                    .BFNIEarnings = 0
                    .BFNIGrs = 0

                    .BFUP2LELEarn = 0
                    .BFLEL2ETEarn = 0
                    .BFLEL2EeTEarn = 0
                    .BFEeT2ErTEarn = 0
                    .BFErT2UELEarn = 0
                    .BFET2UELEarn = 0
                    .BFET2UAP = 0
                    .BFUAP2UEL = 0
                    .BFAboveUELEarn = 0
                    .BFNIEE = 0
                    .BFNIER = 0
                    .BFNITotal = 0
                    .BFNIEeRebate = 0
                    .BFNIErRebate = 0
                    .BFNIEeRefund = 0
                    .BFNIErRefund = 0

                    .BFCOutEarn = 0
                    .BFCOutContributions = 0

                    .BFLELToSecTEarn = 0
                    .BFSecTToPriTEarn = 0
                    .BFPriTToUAPEarn = 0
                    .BFLELToPriTEarn = 0
                    .BFPriTToSecTEarn = 0
                    .BFSecTToUAPEarn = 0
                    .BFSecT2UEL = 0

                    .NIEarnings = 0
                    .UP2LELEarn = 0
                    .EeT2ErTEarn = 0
                    .ErT2UELEarn = 0
                    .ET2UELEarn = 0
                    .LEL2EeTEarn = 0
                    .ET2UAP = 0
                    .UAP2UEL = 0
                    .AboveUELEarn = 0
                    .NIEE = 0
                    .NIEeRebate = 0
                    .NIER = 0
                    .NIErRebate = 0
                    .NIEeRefund = 0
                    .NIErRefund = 0
                    .COutContributions = 0
                    .LELToSecTEarn = 0
                    .SecTToPriTEarn = 0
                    .PriTToUAPEarn = 0
                    .LELToPriTEarn = 0
                    .PriTToSecTEarn = 0
                    .SecTToUAPEarn = 0
                    .SecT2UEL = 0
                End With
            Else
                '.NIGrs is the annual national insurable gross profit for the individual
                'including the current month
                '.NICGrs is the gross profit collected this period
                'with its primary code
                .BFNIEarnings = .BFNIEarnings + .NIEarnings
                ' Each BF field is increased by its current-period counterpart before the current
                ' fields are cleared further down; swapping that order would carry forward zeros.
                .BFNIGrs = .BFNIGrs + .NIGrs

                .BFUP2LELEarn = .BFUP2LELEarn + .UP2LELEarn
                .BFLEL2ETEarn = .BFLEL2ETEarn + .LEL2ETEarn
                .BFLEL2EeTEarn = .BFLEL2EeTEarn + .LEL2EeTEarn
                .BFEeT2ErTEarn = .BFEeT2ErTEarn + .EeT2ErTEarn
                .BFErT2UELEarn = .BFErT2UELEarn + .ErT2UELEarn
                .BFET2UELEarn = .BFET2UELEarn + .ET2UELEarn
                .BFET2UAP = .BFET2UAP + .ET2UAP
                .BFUAP2UEL = .BFUAP2UEL + .UAP2UEL
                .BFAboveUELEarn = .BFAboveUELEarn + .AboveUELEarn

                .BFLELToSecTEarn = .BFLELToSecTEarn + .LELToSecTEarn
                .BFSecTToPriTEarn = .BFSecTToPriTEarn + .SecTToPriTEarn

                ' This BF field is reset instead of accumulated, so it never carries a balance
                ' forward.
                .BFPriTToUAPEarn = 0

                '17 Jan 2009
                .BFLELToPriTEarn = .BFLELToPriTEarn + .LELToPriTEarn
                .BFPriTToSecTEarn = .BFPriTToSecTEarn + .PriTToSecTEarn
                .BFSecTToUAPEarn = .BFSecTToUAPEarn + .SecTToUAPEarn
                .BFSecT2UEL = .BFSecT2UEL + .SecT2UEL

                ' Refund totals are accumulated here, while the contribution totals below are
                ' reduced by the same period's refunds.
                .BFNITotal = .BFNITotal + .NITotal
                .BFNIEeRebate = .BFNIEeRebate + .NIEeRebate
                .BFNIErRebate = .BFNIErRebate + .NIErRebate
                .BFNIEeRefund = .BFNIEeRefund + .NIEeRefund
                .BFNIErRefund = .BFNIErRefund + .NIErRefund
                ' Subtracts only this period's refund, so it must stay before the refunds are
                ' zeroed below. For example, BF 100 + NIEE 20 - refund 3 = 117.
                .BFNIEE = .BFNIEE + .NIEE - .NIEeRefund
                .BFNIER = .BFNIER + .NIER - .NIErRefund

                .BFCOutEarn = .BFCOutEarn + .COutEarn
                .BFCOutContributions = .BFCOutContributions + .COutContributions

                ' Current-period figures that have just been carried forward are zeroed so they
                ' start the next roll-forward at zero.
                .NIEarnings = 0
                .UP2LELEarn = 0
                .EeT2ErTEarn = 0
                .ErT2UELEarn = 0
                .ET2UELEarn = 0
                .LEL2EeTEarn = 0
                .ET2UAP = 0
                .UAP2UEL = 0
                .AboveUELEarn = 0
                .NIEE = 0
                .NIEeRebate = 0
                .NIER = 0
                .NIErRebate = 0
                .NIEeRefund = 0
                .NIErRefund = 0
                .COutContributions = 0
                .LELToSecTEarn = 0
                .SecTToPriTEarn = 0
                .PriTToUAPEarn = 0

                '17 Jan 2009
                .LELToPriTEarn = 0
                .PriTToSecTEarn = 0
                .SecTToUAPEarn = 0

                .SecT2UEL = 0
            End If
        End With

        Return True
    End Function


    ''' <summary>
    ''' Carries this pay's totals into the pay's BF fields, then rolls one primary PayNI record
    ''' forward; vlngLastPKPay identifies the earlier pay whose stored refunds are read. Always
    ''' returns True.
    ''' </summary>
    Private Function AssignBFValues(ByVal vlngLastPKPay As Integer) As Boolean

        Dim mlngPos As Integer          'Position of Primary PayNI record for Main Code

        With mObjPay
            ' Pay-level totals are accumulated from the current values, and BFTax is rounded to
            ' currency format as it is summed.
            .BFSSP = .BFSSP + .SSP
            .BFSMP = .BFSMP + .SMP
            .BFSPP = .BFSPP + .SPP
            .BFSharedPL = .BFSharedPL + .SharedPL
            .BFOSPP = .BFOSPP + .OSPP
            .BFSAP = .BFSAP + .SAP
            .BFSLoan = .BFSLoan + .SLoanDedn
            .BFWFTC = .BFWFTC + .TaxCredits
            .BFTaxGrs = .BFTaxGrs + .TaxGrs
            .BFTaxableBenefit = .BFTaxableBenefit + .TaxableBenefitTP
            .BFGP = .BFGP + .GrossPay
            .BFTax = CDbl(FormatString(.BFTax + .Tax, mstr_CURRENCY_FORMAT))

            ' BFForeignTax is only reformatted, not added to. BFKTax and BFRound are replaced by
            ' KTaxUnpaid and CFRound, and BFHolsTaken is replaced by the employee's HolsTaken.
            .BFForeignTax = CDbl(FormatString(.BFForeignTax, mstr_CURRENCY_FORMAT))
            .BFKTax = .KTaxUnpaid
            .BFRound = .CFRound
            .BFHolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken
        End With


        ' With no PayNI records, only the pay-level BF values above are updated.
        If mcolPayNIs.Count > 0 Then

            'If Employee is a Director then Only one lot of BFNI is tracked 
            'so update the collection for the only (the primary) PayNi record 
            'and then refresh the mcolPayNIs collection
            If gobjGlobalData.CurrentEmployee.Director Then
                ' Under ApplyDirectorNIRules the first record is taken as primary without any
                ' search.
                If gobjGlobalData.CurrentEmployee.ApplyDirectorNIRules Then
                    mlngPos = 1
                Else
                    If mcolPayNIs.Count > 1 Then
                        ' This loop does not stop at a match, so the last record carrying the
                        ' employee's NI code becomes primary.
                        For oIntLoop As Integer = 1 To mcolPayNIs.Count
                            If mcolPayNIs(oIntLoop).FKLUNICode = gobjGlobalData.CurrentEmployee.FKLUNICode Then
                                mlngPos = oIntLoop
                            End If
                        Next

                        ' The current figures of every other record are added into the primary
                        ' record's BF fields; the other records' own fields are left as they are
                        ' here.
                        For oIntLoop As Integer = 1 To mcolPayNIs.Count
                            If oIntLoop <> mlngPos Then

                                mcolPayNIs(mlngPos).BFUP2LELEarn = mcolPayNIs(mlngPos).BFUP2LELEarn + mcolPayNIs(oIntLoop).UP2LELEarn
                                mcolPayNIs(mlngPos).BFLEL2ETEarn = mcolPayNIs(mlngPos).BFLEL2ETEarn + mcolPayNIs(oIntLoop).LEL2ETEarn

                                mcolPayNIs(mlngPos).BFLEL2EeTEarn = mcolPayNIs(mlngPos).BFLEL2EeTEarn + mcolPayNIs(oIntLoop).LEL2EeTEarn

                                mcolPayNIs(mlngPos).BFET2UAP = mcolPayNIs(mlngPos).BFET2UAP + mcolPayNIs(oIntLoop).ET2UAP
                                mcolPayNIs(mlngPos).BFUAP2UEL = mcolPayNIs(mlngPos).BFUAP2UEL + mcolPayNIs(oIntLoop).UAP2UEL
                                mcolPayNIs(mlngPos).BFAboveUELEarn = mcolPayNIs(mlngPos).BFAboveUELEarn + mcolPayNIs(oIntLoop).AboveUELEarn
                                mcolPayNIs(mlngPos).BFNIEarnings = mcolPayNIs(mlngPos).BFNIEarnings + mcolPayNIs(oIntLoop).NIEarnings
                                mcolPayNIs(mlngPos).BFNIGrs = mcolPayNIs(mlngPos).BFNIGrs + mcolPayNIs(oIntLoop).NIGrs
                                mcolPayNIs(mlngPos).BFNIEE = mcolPayNIs(mlngPos).BFNIEE + mcolPayNIs(oIntLoop).NIEE
                                mcolPayNIs(mlngPos).BFNIER = mcolPayNIs(mlngPos).BFNIER + mcolPayNIs(oIntLoop).NIER


                                mcolPayNIs(mlngPos).BFLELToSecTEarn = mcolPayNIs(mlngPos).BFLELToSecTEarn + mcolPayNIs(oIntLoop).LELToSecTEarn
                                '17 Jan 2009
                                mcolPayNIs(mlngPos).BFSecTToPriTEarn = mcolPayNIs(mlngPos).BFSecTToPriTEarn + mcolPayNIs(oIntLoop).SecTToPriTEarn
                                ' Reset on every pass rather than accumulated, matching the
                                ' roll-forward further down.
                                mcolPayNIs(mlngPos).BFPriTToUAPEarn = 0

                                '17 Jan 2009
                                mcolPayNIs(mlngPos).BFLELToPriTEarn = mcolPayNIs(mlngPos).BFLELToPriTEarn + mcolPayNIs(oIntLoop).LELToPriTEarn
                                mcolPayNIs(mlngPos).BFPriTToSecTEarn = mcolPayNIs(mlngPos).BFPriTToSecTEarn + mcolPayNIs(oIntLoop).PriTToSecTEarn
                                mcolPayNIs(mlngPos).BFSecTToUAPEarn = mcolPayNIs(mlngPos).BFSecTToUAPEarn + mcolPayNIs(oIntLoop).SecTToUAPEarn
                                mcolPayNIs(mlngPos).BFSecT2UEL = mcolPayNIs(mlngPos).BFSecT2UEL + mcolPayNIs(oIntLoop).SecT2UEL

                            End If
                        Next
                    Else
                        mlngPos = 1
                    End If
                End If

            Else
                ' Non-directors use the first record whose NI code matches the pay's NI code.
                If mcolPayNIs.Count = 1 Then
                    mlngPos = 1
                Else
                    For oIntLoop As Integer = 1 To mcolPayNIs.Count
                        If mObjPay.FKLUNICode = mcolPayNIs(oIntLoop).FKLUNICode Then
                            mlngPos = oIntLoop
                            Exit For
                        End If
                    Next
                End If

            End If


            ' Falls back to the first record when no NI code matched.
            If mlngPos = 0 Then
                mlngPos = 1
            End If

            With mcolPayNIs(mlngPos)

                'If Employee record shows 'director's additional national insurance tax codes 
                'should not be carried forward' then clear director's additional BFNI tax codes
                If gobjGlobalData.CurrentEmployee.ClearDirectorBFNI Then
                    ' The employee flag is turned off so the clear applies to this pay only, and
                    ' later pays roll forward as usual.
                    gobjGlobalData.CurrentEmployee.ClearDirectorBFNI = False

                    '21 Jul 2011 Uncommented for primary Director NI code to ensure correct BFNI
                    .BFNIEarnings = 0
                    .BFNIGrs = 0
                    ' mObjPay's BF NI earnings and gross mirror the primary record's, so both are
                    ' cleared together here and copied from it in the other branch.
                    mObjPay.BFNIEarnings = 0
                    mObjPay.BFNIGrs = 0

                    ' clear all
                    .BFUP2LELEarn = 0
                    .BFLEL2ETEarn = 0
                    .BFLEL2EeTEarn = 0
                    .BFEeT2ErTEarn = 0
                    .BFErT2UELEarn = 0
                    .BFET2UELEarn = 0
                    .BFET2UAP = 0
                    .BFUAP2UEL = 0
                    .BFAboveUELEarn = 0
                    .BFNIEE = 0
                    .BFNIER = 0
                    .BFNITotal = 0
                    .BFNIEeRebate = 0
                    .BFNIErRebate = 0
                    .BFNIEeRefund = 0
                    .BFNIErRefund = 0

                    .BFLELToSecTEarn = 0
                    .BFSecTToPriTEarn = 0
                    .BFPriTToUAPEarn = 0

                    '17 Jan 2009
                    .BFLELToPriTEarn = 0
                    .BFPriTToSecTEarn = 0
                    .BFSecTToUAPEarn = 0
                    .BFSecT2UEL = 0

                    .BFCOutEarn = 0
                    .BFCOutContributions = 0

                    'Zero NIC refunds else they end up on next pay period's new mObjPayNIs
                    'and then do not show until pay period after next
                    .NIEeRefund = 0
                    .NIErRefund = 0

                Else
                    '.NIGrs is the annual national insurable gross profit for the individual
                    'including the current month
                    '.NICGrs is the gross profit collected this period
                    'with its primary code
                    .BFNIEarnings = .BFNIEarnings + .NIEarnings
                    .BFNIGrs = .BFNIGrs + .NIGrs
                    ' Copied after the primary record's totals are updated, so mObjPay holds the
                    ' new carried-forward values.
                    mObjPay.BFNIEarnings = .BFNIEarnings
                    mObjPay.BFNIGrs = .BFNIGrs

                    .BFUP2LELEarn = .BFUP2LELEarn + .UP2LELEarn
                    .BFLEL2ETEarn = .BFLEL2ETEarn + .LEL2ETEarn
                    .BFLEL2EeTEarn = .BFLEL2EeTEarn + .LEL2EeTEarn
                    .BFEeT2ErTEarn = .BFEeT2ErTEarn + .EeT2ErTEarn
                    .BFErT2UELEarn = .BFErT2UELEarn + .ErT2UELEarn
                    .BFET2UELEarn = .BFET2UELEarn + .ET2UELEarn
                    .BFET2UAP = .BFET2UAP + .ET2UAP
                    .BFUAP2UEL = .BFUAP2UEL + .UAP2UEL
                    .BFAboveUELEarn = .BFAboveUELEarn + .AboveUELEarn

                    .BFLELToSecTEarn = .BFLELToSecTEarn + .LELToSecTEarn
                    .BFSecTToPriTEarn = .BFSecTToPriTEarn + .SecTToPriTEarn

                    .BFPriTToUAPEarn = 0

                    '17 Jan 2009
                    .BFLELToPriTEarn = .BFLELToPriTEarn + .LELToPriTEarn
                    .BFPriTToSecTEarn = .BFPriTToSecTEarn + .PriTToSecTEarn
                    .BFSecTToUAPEarn = .BFSecTToUAPEarn + .SecTToUAPEarn
                    .BFSecT2UEL = .BFSecT2UEL + .SecT2UEL

                    .BFNITotal = .BFNITotal + .NITotal
                    .BFNIEeRebate = .BFNIEeRebate + .NIEeRebate
                    .BFNIErRebate = .BFNIErRebate + .NIErRebate
                    'Fix found in pay 8 NIC refunds from previous pay periods are carried forwards undiminished
                    Dim mObjPayNIs As New clsPayNIs
                    ' NB Looks for pay NIC refunds and BF refunds only. Will not look at current period's refunds
                    If gobjCYRITO.TorteTecSelectPayNIsWithRefundsOnly(vlngLastPKPay, mObjPayNIs) Then
                        ' When the last pay's refund records are found, the BF refunds are rebuilt
                        ' from that pay's BF refund plus its refund, using only the first returned
                        ' record. Otherwise this record's current refunds are accumulated, as in
                        ' the director routine.
                        .BFNIEeRefund = mObjPayNIs.Item(1).BFNIEeRefund + mObjPayNIs.Item(1).NIEeRefund
                        .BFNIErRefund = mObjPayNIs.Item(1).BFNIErRefund + mObjPayNIs.Item(1).NIErRefund
                    Else
                        .BFNIEeRefund = .BFNIEeRefund + .NIEeRefund
                        .BFNIErRefund = .BFNIErRefund + .NIErRefund
                    End If
                    ' Contributions are reduced by this period's refunds before those refunds are
                    ' zeroed below. For example, BF 200 plus NIEE 30 minus a refund of 5 gives
                    ' 225.
                    .BFNIEE = .BFNIEE + .NIEE - .NIEeRefund
                    .BFNIER = .BFNIER + .NIER - .NIErRefund

                    .BFCOutEarn = .BFCOutEarn + .COutEarn
                    .BFCOutContributions = .BFCOutContributions + .COutContributions

                    'Zero NIC refunds else they end up on next pay period's new mObjPayNIs
                    'and then do not show until pay period after next
                    .NIEeRefund = 0
                    .NIErRefund = 0
                End If
            End With
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns pensionable pay without rounding: pensionable additions plus BasicPay, SSP and SMP,
    ''' less pensionable deductions. For example, additions of 200, BasicPay of 1500, SSP of 0, SMP
    ''' of 100 and deductions of 50 give 1750.
    ''' </summary>
    Private Function CalculatePensionablePay() As Double
        On Error GoTo ErrHandle

        Dim oblnHoursAddition As Boolean
        Dim oblnPensionable As Boolean
        Dim oblnFound As Boolean
        Dim obj As clsAdditionDeductions
        Dim odblValuestoAdd As Double = 0

        Dim odblAddPensionable As Double = 0
        Dim odblDedPensionable As Double = 0
        Dim odblTotalPensionable As Double = 0

        oblnFound = True
        ' Additions paid by the hour count as hours times the rate rounded to four decimals, and
        ' the others count as their Amount. Only additions whose AdditionDeduction record has
        ' Pension set are added.
        For Each mObjPayAddition As clsPayAdditionDeduction In mcolPayAdditions.CollectionObj
            obj = New clsAdditionDeductions
            '18 Dec 2007 Selects all fields by default
            oblnFound = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", mObjPayAddition.FKAdditionDeduction, obj)

            If oblnFound Then
                If obj.Item(1).Pension Then
                    oblnPensionable = True
                Else
                    oblnPensionable = False
                End If
                If mObjPayAddition.Hours Then
                    oblnHoursAddition = True
                Else
                    oblnHoursAddition = False
                End If
            End If

            If oblnHoursAddition Then
                odblValuestoAdd = mObjPayAddition.NumberOfHours * CDbl(Format(mObjPayAddition.Rate, "###################0.0000"))
            Else
                odblValuestoAdd = mObjPayAddition.Amount
            End If

            If oblnPensionable Then
                odblAddPensionable = odblAddPensionable + odblValuestoAdd
            End If

        Next

        ' Deductions always use their Amount, and the hours setting is not considered here.
        For Each mObjPayDeduction As clsPayAdditionDeduction In mcolPayDeductions.CollectionObj
            obj = New clsAdditionDeductions
            oblnFound = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", mObjPayDeduction.FKAdditionDeduction, obj)

            If oblnFound Then
                If obj.Item(1).Pension Then
                    oblnPensionable = True
                Else
                    oblnPensionable = False
                End If
            End If

            odblValuestoAdd = mObjPayDeduction.Amount

            If oblnPensionable Then
                odblDedPensionable = odblDedPensionable + odblValuestoAdd
            End If
        Next

        '24 Nov 2008
        'Pensionable pay should not include any SAP
        odblTotalPensionable = odblAddPensionable + mObjPay.BasicPay + mObjPay.SSP + mObjPay.SMP - odblDedPensionable

        obj = Nothing
        Return (odblTotalPensionable)

ErrHandle:
        With Err()
            ' Errors whose source is GALNETEC are relabelled with this method's name before being
            ' raised again; errors from any other source keep their source.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CalculatePensionablePay"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function
End Class
