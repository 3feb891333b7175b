' Copies one pay run's PAYE calculation results onto the form's pay object, its pension-fund rows
' and its NI rows, rounds pay and NI values to two decimal places, and then saves the employee
' record for the next period. UpdatePayObjectWithPAYEResults reads one clsPAYEData result and
' writes it into the form-level mObjPay, mcolPayPensionFunds and mcolPayNIs, which the rest of the
' form shares. UpdateEmployeeObject reloads the employee from storage, carries tax-code, holiday
' and period state forward from mObjPay, and saves it. On success it replaces
' gobjGlobalData.CurrentEmployee, so it should run after mObjPay holds the final figures for the
' period. Both update routines re-raise errors through a shared ProcErr pattern that only relabels
' the error source.
Imports System.Security.Principal
Imports CYRITO.clsQTACBL

Imports TALMEVIK.clsFileObject
Imports QpayeBL.clsQPAYEBL
Imports Gov.Gateway.Services.TestAndTransaction.file.dataPacket
Imports CyteFenBL.clsCyteFenBL
Imports CYRITO
Imports TelreNia.clsTelreNia
Imports TelreNia.clsTALMEVIKCommonUtils
Imports TelreNia
Imports CyteFen

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Class Variables"

#End Region

#Region "Private Subroutines and Functions"

#Region " Update Objects/Data with Results "
    ''' <summary>
    ''' Writes the PAYE results into mObjPay, then into each pension fund in mcolPayPensionFunds,
    ''' then into the matching rows of mcolPayNIs. Net pay and NI are adjusted by the form's NI-code
    ''' amounts when NIApplicableFromPeriod &gt; 0 and vblnDeferredNICode is False. robjPAYEData is
    ''' only read here. Any runtime error jumps to ProcErr and is re-raised to the caller, so a
    ''' failure part-way can leave mObjPay partly updated.
    ''' </summary>
    Private Function UpdatePayObjectWithPAYEResults(ByRef robjPAYEData As clsPAYEData, ByVal vblnDeferredNICode As Boolean) As Boolean

        On Error GoTo ProcErr

        Dim dblTaxGrs As Double
        Dim dblTaxCredits As Double
        Dim dblNIEE As Double
        Dim dblNIER As Double
        Dim dblNITotal As Double
        Dim dblNIEeRebate As Double
        Dim dblNIErRebate As Double
        Dim dblUPtoLELEarn As Double
        Dim dblLELtoETEarn As Double
        Dim dblLELtoETEarn_EE As Double
        Dim dblETtoErTEarn As Double
        Dim dblETtoUELEarn As Double
        Dim dblCOutEarn As Double
        Dim dblCOutContrib As Double
        Dim dblETtoUAP As Double
        Dim dblUAPtoUEL As Double
        Dim dblErTtoUELEarn As Double
        Dim dblLELtoSecTEarn As Double
        Dim dblSecTtoPriTEarn As Double
        Dim dblPriTtoUAPEarn As Double
        Dim dblLELtoPriTEarn As Double
        Dim dblPriTtoSecTEarn As Double
        Dim dblSecTtoUAPEarn As Double
        Dim dblSecTtoUELEarn As Double
        Dim dblTotalNIEarnings As Double
        Dim dblTotalNI As Double
        Dim objEmployeeNI As clsPayNI
        Dim objPensionFund As clsPayPensionFund
        Dim blnSuccess As Boolean

        ' All assignments in this block target the shared form-level pay object. Later methods
        ' that read mObjPay see these values only after this call has run.
        With mObjPay
            ' Update the pay object
            .SMPReclaim = robjPAYEData.SMPReclaim
            .SPPReclaim = robjPAYEData.SPPReclaim
            .OSPPReclaim = robjPAYEData.SPPReclaim
            .SharedPLReclaim = robjPAYEData.SharedPLReclaim
            .SAPReclaim = robjPAYEData.SAPReclaim

            ' When the employee's last pay status reads "6", the pay date is taken from the
            ' employee record. That date is then used by the student-loan date checks that follow.
            If gobjGlobalData.CurrentEmployee.LastPayStatus.ToString() = "6" Then
                .PayDate = gobjGlobalData.CurrentEmployee.PayDate
            End If

            ' A student loan deduction is copied only when calculation is switched on and the pay
            ' date is strictly after the loan start date. Otherwise SLoanDedn keeps whatever value
            ' it already held.
            If mObjPay.CalculateStudentLoan = True AndAlso mObjPay.PayDate > gobjGlobalData.CurrentEmployee.StudentLoanStartDate Then
                ' The stop date counts as open when it is after the pay date or equals any of the
                ' default or zero-date sentinels. Example: a stop date left at the default setting
                ' still lets the deduction through.
                If (gobjGlobalData.CurrentEmployee.SLoanStopDate > mObjPay.PayDate Or gobjGlobalData.CurrentEmployee.SLoanStopDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING _
                OrElse gobjGlobalData.CurrentEmployee.SLoanStopDate = CDate("00:00:00") OrElse gobjGlobalData.CurrentEmployee.SLoanStopDate = CDate("30/12/1899")) Then


                    .SLoanDedn = robjPAYEData.StudentLoanDeduction
                End If

            End If

            If gobjGlobalData.CurrentCompany.CalculationType = 2 Then
                dblTaxGrs = robjPAYEData.GrossForTax
                .TaxGrs = dblTaxGrs
            Else
                dblTaxGrs = robjPAYEData.GrossForTax
                .TaxGrs = dblTaxGrs
            End If
            .TaxableBenefitTP = robjPAYEData.TaxableBenefitTP
            .BFTaxableBenefit = robjPAYEData.BFTaxableBenefit

            ' These locals hold the NI earnings bands and contributions from the PAYE result. They
            ' are copied once and then reused for both the pay object here and each matching NI
            ' row further down.
            dblETtoUELEarn = robjPAYEData.ETToUELEarnings
            dblNIEE = robjPAYEData.EmployeeNI
            dblNIER = robjPAYEData.EmployerNI
            dblTotalNI = robjPAYEData.TotalNI
            dblUPtoLELEarn = robjPAYEData.UpToLELEarnings
            dblTotalNIEarnings = robjPAYEData.TotalNIEarnings
            dblLELtoETEarn = robjPAYEData.LELToETEarnings
            dblETtoErTEarn = robjPAYEData.EeTToErTEarnings
            dblCOutEarn = robjPAYEData.ContractedOutEarnings
            dblErTtoUELEarn = robjPAYEData.ErTToUELEarnings
            dblETtoUELEarn = robjPAYEData.ETToUELEarnings
            dblCOutContrib = robjPAYEData.ContractedOutConts
            dblNIEeRebate = robjPAYEData.EmployeeNIRebate
            dblNIErRebate = robjPAYEData.EmployerNIRebate
            dblETtoUAP = robjPAYEData.ETtoUAP
            dblUAPtoUEL = robjPAYEData.UAPtoUEL
            dblLELtoSecTEarn = robjPAYEData.LELtoSecTEarnings
            dblSecTtoPriTEarn = robjPAYEData.SecTtoPriTEarnings
            dblPriTtoUAPEarn = robjPAYEData.PriTtoUAPEarnings
            dblLELtoPriTEarn = robjPAYEData.LELtoPriTEarnings
            dblPriTtoSecTEarn = robjPAYEData.PriTtoSecTEarnings
            dblSecTtoUAPEarn = robjPAYEData.SecTtoUAPEarnings
            dblSecTtoUELEarn = robjPAYEData.SecTtoUELEarnings

            ' With an NI code change in force and not deferred, the figure for the first code is
            ' swapped for the figure for the second. Example: calculated EE NI 50.00, code-1 EE
            ' 30.00, code-2 EE 35.00 gives NIEE = 50 - 30 + 35 = 55.00. NITotal is then rebuilt
            ' from the adjusted EE and ER values instead of taken from TotalNI.
            If NIApplicableFromPeriod > 0 And vblnDeferredNICode = False Then

                .NIEE = dblNIEE - mdblNICode1NIEE + mdblNICode2NIEE
                .NIER = dblNIER - mdblNICode1NIER + mdblNICode2NIER
                .NITotal = .NIEE + .NIER
                .NIEeRebate = dblNIEeRebate
                .NIErRebate = dblNIErRebate
            Else
                .NIEE = dblNIEE
                .NIER = dblNIER
                .NITotal = dblTotalNI
                .NIEeRebate = dblNIEeRebate
                .NIErRebate = dblNIErRebate
            End If
            .Tax = robjPAYEData.TaxThisPeriod

            ' Net pay reverses the same NI-code swap in the opposite direction, so it falls by the
            ' extra NI taken. Example: PAYE net 1000.00, refund 0, code-1 EE 30.00, code-2 EE
            ' 35.00 gives 1000 + 0 + 30 - 35 = 995.00, matching the 5.00 rise in NIEE above.
            If NIApplicableFromPeriod > 0 And vblnDeferredNICode = False Then

                .NetPay = robjPAYEData.NetPay + .NIEeRefund + mdblNICode1NIEE - mdblNICode2NIEE
            Else
                .NetPay = robjPAYEData.NetPay + .NIEeRefund
            End If

            .KTaxUnpaid = robjPAYEData.KCodeTaxUnpaid
            .TaxCredits = dblTaxCredits
            ' Total pension deductions are the sum of all four employee pension amounts from the
            ' PAYE result. These are the same four slots that are spread across the individual
            ' funds below.
            .PensionDeductions = robjPAYEData.EmployeePension1 + robjPAYEData.EmployeePension2 + robjPAYEData.EmployeePension3 + robjPAYEData.EmployeePension4
            .OtherDeductions = robjPAYEData.OtherDeductions

            .DedTaxNIC = robjPAYEData.DeductionsTaxAllowableYesNICAllowableYes
            .DedNoTaxNIC = robjPAYEData.DeductionsTaxAllowableNoNICAllowableYes
            .DedTaxNoNIC = robjPAYEData.DeductionsTaxAllowableYesNICAllowableNo
            .DedNoTaxNoNIC = robjPAYEData.DeductionsTaxAllowableNoNICAllowableNo
            .CFTotalFreePayTD = robjPAYEData.CFTotalFreePayTD
            .CFTotalTaxablePayTD = robjPAYEData.CFTotalTaxablePayTD


            ' CalculateRounding runs only in QPay mode. It is called after net pay and the
            ' deduction fields above have been written.
            If gobjGlobalData.CurrentUser.QPayMode Then
                Call CalculateRounding()

            End If

            ' Holiday Pay Credits
            If gobjGlobalData.CurrentEmployee.HolidayGPPer > 0 Then
                ' Dividing GrossPay by (100 / HolidayGPPer) equals taking HolidayGPPer percent of
                ' gross pay. Example: gross 1000.00 at 12.07 gives 1000 / 8.2850... = 120.70. The
                ' result is formatted with the currency format and converted back to Double. The >
                ' 0 guard keeps a zero percentage out of the division.
                .HolidayPayCredits = CDbl(Format(mObjPay.GrossPay / (100 / gobjGlobalData.CurrentEmployee.HolidayGPPer), mstr_CURRENCY_FORMAT))
            End If

            ' Each fund takes its figures from one PAYE slot. Auto-enrolment salary-exchange funds
            ' use slot 3 pensionable pay plus slot 4 as the AVC value. Other main funds use slot
            ' 1, non-main non-AE funds use slot 2, and non-main AE funds use slot 3 with slot 4 as
            ' AVC. A fund flagged both main and AE without salary exchange matches only the slot 1
            ' test.
            If mcolPayPensionFunds.Count > 0 Then
                For Each objPensionFund In mcolPayPensionFunds.CollectionObj
                    ' Salary-exchange AE funds set only pensionable pay and AVC here. MPEE and
                    ' MPER are left unchanged.
                    If objPensionFund.AEPension = True And objPensionFund.SalaryExchange = True Then
                        objPensionFund.EePensionablePay = CDbl(Format(robjPAYEData.PensionablePay3, mstr_CURRENCY_FORMAT))
                        objPensionFund.ErPensionablePay = CDbl(Format(robjPAYEData.ErPensionablePay3, mstr_CURRENCY_FORMAT))
                        objPensionFund.EmpAVCValue = CDbl(Format(robjPAYEData.EmployeePension4, mstr_CURRENCY_FORMAT))

                    Else
                        If objPensionFund.MainPension = True Then
                            objPensionFund.MPEE = CDbl(Format(robjPAYEData.EmployeePension1, mstr_CURRENCY_FORMAT))
                            objPensionFund.MPER = CDbl(Format(robjPAYEData.EmployerPension1, mstr_CURRENCY_FORMAT))
                            objPensionFund.EePensionablePay = CDbl(Format(robjPAYEData.PensionablePay, mstr_CURRENCY_FORMAT))
                            objPensionFund.ErPensionablePay = CDbl(Format(robjPAYEData.ErPensionablePay, mstr_CURRENCY_FORMAT))

                        End If
                        If objPensionFund.MainPension = False And objPensionFund.AEPension = False Then
                            objPensionFund.MPEE = CDbl(Format(robjPAYEData.EmployeePension2, mstr_CURRENCY_FORMAT))
                            objPensionFund.MPER = CDbl(Format(robjPAYEData.EmployerPension2, mstr_CURRENCY_FORMAT))
                            objPensionFund.EePensionablePay = CDbl(Format(robjPAYEData.PensionablePay2, mstr_CURRENCY_FORMAT))
                            objPensionFund.ErPensionablePay = CDbl(Format(robjPAYEData.ErPensionablePay2, mstr_CURRENCY_FORMAT))

                        End If
                        If objPensionFund.MainPension = False And objPensionFund.AEPension = True Then
                            objPensionFund.MPEE = CDbl(Format(robjPAYEData.EmployeePension3, mstr_CURRENCY_FORMAT))
                            objPensionFund.MPER = CDbl(Format(robjPAYEData.EmployerPension3, mstr_CURRENCY_FORMAT))
                            objPensionFund.EePensionablePay = CDbl(Format(robjPAYEData.PensionablePay3, mstr_CURRENCY_FORMAT))
                            objPensionFund.ErPensionablePay = CDbl(Format(robjPAYEData.ErPensionablePay3, mstr_CURRENCY_FORMAT))
                            objPensionFund.EmpAVCValue = CDbl(Format(robjPAYEData.EmployeePension4, mstr_CURRENCY_FORMAT))
                        End If
                    End If
                Next

            End If

        End With

        ' An NI row is updated when its NI code matches the employee's, when its code is 0, or
        ' when it is the only row. More than one row can match, and every matching row receives
        ' the same figures.
        If mcolPayNIs.Count > 0 Then

            For Each objEmployeeNI In mcolPayNIs.CollectionObj

                With objEmployeeNI

                    If objEmployeeNI.FKLUNICode = gobjGlobalData.CurrentEmployee.FKLUNICode Or objEmployeeNI.FKLUNICode = 0 Or mcolPayNIs.Count = 1 Then

                        .AboveUELEarn = robjPAYEData.AboveUELEarnings
                        .NIGrs = robjPAYEData.GrossForNic

                        ' The band sum used for NIEarnings depends on which threshold is higher.
                        ' When STGreaterThanPT is True it adds up-to-LEL, LEL-to-PT, PT-to-ST and
                        ' ST-to-UEL. Otherwise it adds up-to-LEL, LEL-to-ST, ST-to-PT, PT-to-UAP
                        ' and UAP-to-UEL.
                        If (gobjGlobalData.STGreaterThanPT = True) Then
                            .NIEarnings = robjPAYEData.UpToLELEarnings + robjPAYEData.LELtoPriTEarnings + robjPAYEData.PriTtoSecTEarnings + robjPAYEData.SecTtoUELEarnings
                        Else
                            .NIEarnings = robjPAYEData.UpToLELEarnings + robjPAYEData.LELtoSecTEarnings + robjPAYEData.SecTtoPriTEarnings + robjPAYEData.PriTtoUAPEarnings + robjPAYEData.UAPtoUEL
                        End If

                        ' LEL2ETEarn and LEL2EeTEarn both take the same LEL-to-ET amount. The NI
                        ' row totals are the unadjusted PAYE figures, without the NI-code swap
                        ' applied to mObjPay above.
                        .UP2LELEarn = dblUPtoLELEarn
                        .LEL2ETEarn = dblLELtoETEarn
                        .LEL2EeTEarn = dblLELtoETEarn
                        .EeT2ErTEarn = dblETtoErTEarn
                        .ErT2UELEarn = dblErTtoUELEarn
                        .ET2UELEarn = dblETtoUELEarn
                        .NIEE = dblNIEE
                        .NIER = dblNIER
                        .NITotal = dblTotalNI
                        .NIEeRebate = dblNIEeRebate
                        .NIErRebate = dblNIErRebate
                        .NIHolAmt = robjPAYEData.NICEmployerHoliday
                        .COutEarn = dblCOutEarn
                        .COutContributions = dblCOutContrib
                        .ET2UAP = dblETtoUAP
                        .UAP2UEL = dblUAPtoUEL
                        .LELToSecTEarn = dblLELtoSecTEarn
                        .SecTToPriTEarn = dblSecTtoPriTEarn
                        ' PriTToUAPEarn and SecTToUAPEarn are written as zero on every matching
                        ' row, not copied from the PAYE result.
                        .PriTToUAPEarn = 0
                        .LELToPriTEarn = dblLELtoPriTEarn
                        .PriTToSecTEarn = dblPriTtoSecTEarn
                        .SecTToUAPEarn = 0
                        ' Only the ST-to-UEL band is passed through the currency format here. The
                        ' other bands are stored as received and rounded later by
                        ' RoundPayNIObjectValues.
                        .SecT2UEL = CDbl(Format(dblSecTtoUELEarn, mstr_CURRENCY_FORMAT))

                    End If
                End With
            Next objEmployeeNI

        End If

        ' Exit Function stops normal flow from falling into the error handler.
        Exit Function

' The error is re-raised with its original number and description. A source of "GALNETEC" in any
' letter case is replaced with this method's name, while any other source is kept so the innermost
' origin survives.
ProcErr:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.UpdatePayObjectWithPAYEResults"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Rounds every listed monetary and hours field of mObjPay in place to two decimal places.
    ''' Math.Round with a digit count uses round-half-to-even by default, so an exact 0.125 becomes
    ''' 0.12, not 0.13. The function always returns True. Fields not listed, such as the reclaim
    ''' values for shared parental, OSPP and the holiday pay credits, are left as they are.
    ''' </summary>
    Public Function RoundPayObjectValues() As Boolean


        With mObjPay

            .BFNIEarnings = Math.Round(.BFNIEarnings, 2)
            .BFNIGrs = Math.Round(.BFNIGrs, 2)
            .BFSSP = Math.Round(.BFSSP, 2)
            .BFSMP = Math.Round(.BFSMP, 2)
            .BFSAP = Math.Round(.BFSAP, 2)
            .BFSPP = Math.Round(.BFSPP, 2)
            .BFSharedPL = Math.Round(.BFSharedPL, 2)
            .BFOSPP = Math.Round(.BFOSPP, 2)
            .BFSLoan = Math.Round(.BFSLoan, 2)
            .BFWFTC = Math.Round(.BFWFTC, 2)
            .P45GP = Math.Round(.P45GP, 2)
            .P45Tax = Math.Round(.P45Tax, 2)
            .BFGP = Math.Round(.BFGP, 2)
            .BFTaxGrs = Math.Round(.BFTaxGrs, 2)
            .BFTax = Math.Round(.BFTax, 2)

            .BFKTax = Math.Round(.BFKTax, 2)
            .BFRound = Math.Round(.BFRound, 2)
            .BFHolsTaken = Math.Round(.BFHolsTaken, 2)
            .BasicHrs = Math.Round(.BasicHrs, 2)
            .BasicPay = Math.Round(.BasicPay, 2)
            .ProRataDaysWorked = Math.Round(.ProRataDaysWorked, 2)
            .ProRataDaysInPeriod = Math.Round(.ProRataDaysInPeriod, 2)
            .SSPAmount = Math.Round(.SSPAmount, 2)
            .SSP = Math.Round(.SSP, 2)
            .SMP = Math.Round(.SMP, 2)
            .SMPReclaim = Math.Round(.SMPReclaim, 2)
            .SPPReclaim = Math.Round(.SPPReclaim, 2)
            .SAPReclaim = Math.Round(.SAPReclaim, 2)
            .HolDays = Math.Round(.HolDays, 2)
            .SLoanDedn = Math.Round(.SLoanDedn, 2)
            .NICars = Math.Round(.NICars, 2)
            .TaxGrs = Math.Round(.TaxGrs, 2)
            .NIEE = Math.Round(.NIEE, 2)
            .NIER = Math.Round(.NIER, 2)
            .NITotal = Math.Round(.NITotal, 2)
            .NIEeRebate = Math.Round(.NIEeRebate, 2)
            .NIErRebate = Math.Round(.NIErRebate, 2)
            .Tax = Math.Round(.Tax, 2)

            .NetPay = Math.Round(.NetPay, 2)
            .PayForPeriod = Math.Round(.PayForPeriod, 2)
            .PayCF = Math.Round(.PayCF, 2)
            .KTaxUnpaid = Math.Round(.KTaxUnpaid, 2)
            .GrossPay = Math.Round(.GrossPay, 2)
            .TaxCredits = Math.Round(.TaxCredits, 2)
            .PensionablePay = Math.Round(.PensionablePay, 2)
            .PensionDeductions = Math.Round(.PensionDeductions, 2)
            .OtherDeductions = Math.Round(.OtherDeductions, 2)
            .CFRound = Math.Round(.CFRound, 2)

        End With

        Return True

    End Function

    ''' <summary>
    ''' Rounds the NI row passed in to two decimal places in place, covering both brought-forward
    ''' and this-period fields. It uses the same half-to-even rounding as RoundPayObjectValues and
    ''' always returns True. The object's fields are changed directly, so the ByRef only matters if
    ''' a caller expects the reference itself to be replaced.
    ''' </summary>
    Public Function RoundPayNIObjectValues(ByRef vobjPayNI As clsPayNI) As Boolean


        With vobjPayNI

            .AboveUELEarn = Math.Round(.AboveUELEarn, 2)
            .BFAboveUELEarn = Math.Round(.BFAboveUELEarn, 2)
            .BFCOutContributions = Math.Round(.BFCOutContributions, 2)
            .BFCOutEarn = Math.Round(.BFCOutEarn, 2)
            .BFEeT2ErTEarn = Math.Round(.BFEeT2ErTEarn, 2)
            .BFErT2UELEarn = Math.Round(.BFErT2UELEarn, 2)
            .BFET2UELEarn = Math.Round(.BFET2UELEarn, 2)
            .BFET2UAP = Math.Round(.BFET2UAP, 2)
            .BFUAP2UEL = Math.Round(.BFUAP2UEL, 2)
            .BFLEL2EeTEarn = Math.Round(.BFLEL2EeTEarn, 2)
            .BFLEL2ETEarn = Math.Round(.BFLEL2ETEarn, 2)
            .BFNIEarnings = Math.Round(.BFNIEarnings, 2)
            .BFNIEE = Math.Round(.BFNIEE, 2)
            .BFNIEeRebate = Math.Round(.BFNIEeRebate, 2)
            .BFNIER = Math.Round(.BFNIER, 2)
            .BFNIErRebate = Math.Round(.BFNIErRebate, 2)
            .BFNIEeRefund = Math.Round(.BFNIEeRefund, 2)
            .BFNIErRefund = Math.Round(.BFNIErRefund, 2)
            .BFNIGrs = Math.Round(.BFNIGrs, 2)
            .BFNITotal = Math.Round(.BFNITotal, 2)
            .BFUP2LELEarn = Math.Round(.BFUP2LELEarn, 2)
            .BFLELToSecTEarn = Math.Round(.BFLELToSecTEarn, 2)
            .BFSecTToPriTEarn = Math.Round(.BFSecTToPriTEarn, 2)
            ' The brought-forward PT-to-UAP band is reset to zero instead of rounded. This matches
            ' the zero written to PriTToUAPEarn in UpdatePayObjectWithPAYEResults.
            .BFPriTToUAPEarn = 0
            .BFLELToPriTEarn = Math.Round(.BFLELToPriTEarn, 2)
            .BFPriTToSecTEarn = Math.Round(.BFPriTToSecTEarn, 2)
            .BFSecTToUAPEarn = Math.Round(.BFSecTToUAPEarn, 2)
            .BFSecT2UEL = Math.Round(.BFSecT2UEL, 2)
            .COutContributions = Math.Round(.COutContributions, 2)
            .COutEarn = Math.Round(.COutEarn, 2)
            .EeT2ErTEarn = Math.Round(.EeT2ErTEarn, 2)
            .ErT2UELEarn = Math.Round(.ErT2UELEarn, 2)
            .ET2UELEarn = Math.Round(.ET2UELEarn, 2)
            .LEL2EeTEarn = Math.Round(.LEL2EeTEarn, 2)
            .LEL2ETEarn = Math.Round(.LEL2ETEarn, 2)
            .ET2UAP = Math.Round(.ET2UAP, 2)
            .UAP2UEL = Math.Round(.UAP2UEL, 2)
            .NIEarnings = Math.Round(.NIEarnings, 2)
            .NIEE = Math.Round(.NIEE, 2)
            .NIEeRebate = Math.Round(.NIEeRebate, 2)
            .NIEeRefund = Math.Round(.NIEeRefund, 2)
            .NIER = Math.Round(.NIER, 2)
            .NIErRebate = Math.Round(.NIErRebate, 2)
            .NIErRefund = Math.Round(.NIErRefund, 2)
            .NIGrs = Math.Round(.NIGrs, 2)
            .NIHolAmt = Math.Round(.NIHolAmt, 2)
            .NITotal = Math.Round(.NITotal, 2)
            .PKPayNI = Math.Round(.PKPayNI, 2)
            .UP2LELEarn = Math.Round(.UP2LELEarn, 2)
            .LELToSecTEarn = Math.Round(.LELToSecTEarn, 2)
            .SecTToPriTEarn = Math.Round(.SecTToPriTEarn, 2)
            .PriTToUAPEarn = Math.Round(.PriTToUAPEarn, 2)
            .LELToPriTEarn = Math.Round(.LELToPriTEarn, 2)
            .PriTToSecTEarn = Math.Round(.PriTToSecTEarn, 2)
            .SecTToUAPEarn = Math.Round(.SecTToUAPEarn, 2)

        End With

        Return True

    End Function
    ''' <summary>
    ''' Reloads the current employee from storage, applies this pay run's tax code, holidays and
    ''' period counters, and saves it. When the last pay status is 3, it looks up the next pay
    ''' period's dates and copies standard hours, rate, salary and start date from a pay history
    ''' whose start date falls inside that period. The function returns False if the employee cannot
    ''' be selected or the save fails. It returns True only after a successful save, which also
    ''' replaces gobjGlobalData.CurrentEmployee.
    ''' </summary>
    Private Function UpdateEmployeeObject(ByVal blnUpdateHolidaysTaken As Boolean, ByRef rblnFoundPayhistory As Boolean) As Boolean

        On Error GoTo ProcErr

        Dim objEmployees As New clsEmployees
        Dim objPayHistories As clsPayHistorys
        Dim objEmpWeeks As clsCompanyWeeks
        Dim objEmpWeek As clsCompanyWeek
        Dim objEmpTwoWeeks As clsCompanyTwoWeeks
        Dim objEmpTwoWeek As clsCompanyTwoWeek
        Dim objEmpFourWeeks As clsCompanyFourWeeks
        Dim objEmpFourWeek As clsCompanyFourWeek
        Dim objEmpMonths As clsCompanyMonths
        Dim objEmpMonth As clsCompanyMonth
        Dim objEmployee As clsEmployee
        Dim objPayHistory As clsPayHistory
        Dim intWeekNumber As Integer
        Dim enmPayFrequency As qgPayFrequencyEnum
        Dim dtmWeekStart As Date
        Dim dtmWeekEnd As Date

        ' The employee is selected by primary key into a collection, and its first item (index 1)
        ' is the record that gets edited. If the select returns False, nothing below runs and the
        ' function returns False.
        If gobjCYRITO.TorteTecSelectEntity("Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objEmployees) Then
            objEmployee = objEmployees.Item(1)

            With objEmployee
                'Remove the New Tax Code if the New Tax Code Effective Date <= Pay Date
                If gobjGlobalData.CurrentEmployee.NewTaxCodeEffectiveDate <= mObjPay.PayDate _
                     And gobjGlobalData.CurrentEmployee.NewTaxCodeEffectiveDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    .NewTaxCode = ""
                    .NewTaxCodeTaxBasis = True
                    .NewTaxCodeEffectiveDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                End If

                ' On a final payment the stored tax code and cumulative basis are left unchanged.
                ' Otherwise they are overwritten with the values used for this run.
                If mObjPay.FinalPayment = False Then
                    .CurTaxCode = mObjPay.TaxCode
                    .CumulativeTaxBasis = mObjPay.CumulativeTaxBasis
                End If

                ' Holidays taken accumulate: this run's holiday days are added to the running
                ' total, not assigned.
                If blnUpdateHolidaysTaken = True Then
                    .HolsTaken = .HolsTaken + mObjPay.HolDays
                End If

                .ClearDirectorBFNI = gobjGlobalData.CurrentEmployee.ClearDirectorBFNI
                .LastPayStatus = mObjPay.PayStatus
                .LastPayWM = mObjPay.PayWM
                .LastTaxWM = mObjPay.TaxWM

                '### get start and end dates of new period
                If .LastPayStatus = 3 Then

                    ' When pay and tax period numbers differ, the lower of the two is raised to
                    ' the higher. Example: PayWM 5 and TaxWM 7 give LastPayWM 7, so both counters
                    ' continue from 7.
                    If mObjPay.PayWM <> mObjPay.TaxWM Then

                        If mObjPay.TaxWM > mObjPay.PayWM Then
                            .LastPayWM = mObjPay.TaxWM
                        Else
                            .LastTaxWM = mObjPay.PayWM
                        End If

                    End If

                    ' The next period number is LastTaxWM plus the frequency step: 1 for weekly, 2
                    ' for two-weekly, 4 for four-weekly, and 1 for any other frequency, which is
                    ' looked up in the months table. Example: LastTaxWM 7 on a two-weekly payroll
                    ' looks for week 9.
                    intWeekNumber = CInt(.LastTaxWM)

                    enmPayFrequency = ReturnPayFrequency(gobjGlobalData.CurrentEmployee.PKEmployee, "")

                    Select Case enmPayFrequency

                        Case qgPayFrequencyEnum.pfWeekly

                            intWeekNumber += 1

                            objEmpWeeks = New clsCompanyWeeks
                            If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(.FKCompany, objEmpWeeks) Then
                                For Each objEmpWeek In objEmpWeeks.CollectionObj

                                    ' The first period whose number matches supplies the start and
                                    ' end dates. If none matches, both dates keep Date's default
                                    ' value.
                                    If objEmpWeek.WeekNumber = intWeekNumber Then

                                        dtmWeekStart = objEmpWeek.WeekStartDate
                                        dtmWeekEnd = objEmpWeek.WeekEndDate
                                        Exit For

                                    End If

                                Next objEmpWeek

                            End If

                        Case qgPayFrequencyEnum.pfTwoWeekly

                            intWeekNumber += 2

                            objEmpTwoWeeks = New clsCompanyTwoWeeks
                            If gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(.FKCompany, objEmpTwoWeeks) Then
                                For Each objEmpTwoWeek In objEmpTwoWeeks.CollectionObj

                                    If objEmpTwoWeek.WeekNumber = intWeekNumber Then

                                        dtmWeekStart = objEmpTwoWeek.WeekStartDate
                                        dtmWeekEnd = objEmpTwoWeek.WeekEndDate
                                        Exit For

                                    End If

                                Next objEmpTwoWeek

                            End If

                        Case qgPayFrequencyEnum.pfFourWeekly

                            intWeekNumber += 4

                            objEmpFourWeeks = New clsCompanyFourWeeks
                            If gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(.FKCompany, objEmpFourWeeks) Then
                                For Each objEmpFourWeek In objEmpFourWeeks.CollectionObj

                                    If objEmpFourWeek.WeekNumber = intWeekNumber Then

                                        dtmWeekStart = objEmpFourWeek.WeekStartDate
                                        dtmWeekEnd = objEmpFourWeek.WeekEndDate
                                        Exit For

                                    End If

                                Next objEmpFourWeek

                            End If

                        ' Any frequency not matched above is treated as monthly. The month lookup
                        ' is keyed by the current company's key rather than the employee's
                        ' FKCompany.
                        Case Else

                            intWeekNumber += 1

                            objEmpMonths = New clsCompanyMonths
                            If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, objEmpMonths) Then
                                For Each objEmpMonth In objEmpMonths.CollectionObj

                                    If objEmpMonth.MonthNumber = intWeekNumber Then

                                        dtmWeekStart = objEmpMonth.MonthStartDate
                                        dtmWeekEnd = objEmpMonth.MonthEndDate
                                        Exit For

                                    End If

                                Next objEmpMonth

                            End If

                    End Select

                    objPayHistories = New clsPayHistorys
                    If gobjCYRITO.TorteTecSelectEntityByFK("PayHistory", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objPayHistories, "") Then

                        If objPayHistories.Count > 0 Then

                            ' The found flag is cleared only when at least one pay history exists.
                            ' With no histories, or a failed select, the caller's value is left as
                            ' it was.
                            rblnFoundPayhistory = False

                            For Each objPayHistory In objPayHistories.CollectionObj

                                With objPayHistory

                                    ' The date range is inclusive at both ends, and the first
                                    ' history in collection order that falls inside it wins. Its
                                    ' hours, rate, salary and start date become the employee's
                                    ' current values.
                                    If .StartDate >= dtmWeekStart And .StartDate <= dtmWeekEnd Then
                                        objEmployee.StdHours = .StdHours
                                        objEmployee.PayRate = .PayRate
                                        objEmployee.Salary = .Salary
                                        objEmployee.PayDate = .StartDate
                                        rblnFoundPayhistory = True
                                        Exit For
                                    End If

                                End With

                            Next objPayHistory

                        End If

                    End If

                End If

            End With

            ' A row marked as altered in the portal is marked processed, because this save writes
            ' the employee's latest values back.
            If objEmployee.enmPortalRowStatus = qgPortalRowStatusEnum.rsAlteredInPortal Then
                objEmployee.enmPortalRowStatus = qgPortalRowStatusEnum.rsProcessed

            End If

            ' The save result becomes the return value. Only a successful save replaces the global
            ' current employee, so a failed save leaves the in-memory employee unchanged.
            UpdateEmployeeObject = gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee)

            If UpdateEmployeeObject = True Then
                gobjGlobalData.CurrentEmployee = objEmployee
            End If
        End If

        Exit Function

' Uses the same re-raise pattern as UpdatePayObjectWithPAYEResults: only a "GALNETEC" source is
' relabelled with this method's name.
ProcErr:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.UpdateEmployeeObject"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function


#End Region
#End Region

End Class
