Imports GALNETEC.modEnums
Imports System.Globalization
Imports System.ComponentModel
Imports GalneRen.Generic.Constants

Partial Friend Class frmMain
    Inherits Form

#Region "Methods"

    'Sets the Pay record's properties from user entered information
    Public Function SetUserEnteredPayProperties() As Boolean

        On Error GoTo CatchAnyError

        Dim objDataItem As DataItem
        Dim pfy As qgPayFrequencyEnum

        With mObjPay

            .FKLUTaxYear = gobjGlobalData.PKLUTaxYear
            .FKLUPayFrequency = modMain.ReturnPayFrequencyFKForDescription(frmMDI.cboPayFrequency.Text)


            'NICALC
            'EXACT or TRUNCATION By Employee
            If Trim(UCase(frmMDI.cboNICalc.Text)) = "EXACT" Then
                ' Anything other than "EXACT", compared without regard to case, selects
                ' truncation.
                .ExactNICMethod = True
            Else
                .ExactNICMethod = False
            End If

            'Calculation Type
            'Gross To Net or Umbrella By Employee
            If Trim(UCase(frmMDI.cboCalcType.Text)) = "GROSS TO NET" Or Trim(UCase(frmMDI.cboCalcType.Text)) = "UMBRELLA" Then
                ' Umbrella is treated as gross to net.
                .GrossToNet = True
            Else
                .GrossToNet = False
            End If

            'Basic Pay ----------------------------------------
            'Check for SAP
            If mcolPaySAPs.Count > 0 Or mcolPaySMPs.Count > 0 Or mcolPaySPPs.Count > 0 Or mcolPayASPPs.Count > 0 Or mcolPaySharedPLs.Count > 0 Or mcolPaySicks.Count > 0 Or mObjPay.SAP > 0 Or mObjPay.SMP > 0 Or mObjPay.SPP > 0 Or mObjPay.SSP > 0 Then

                'We have SAP so BasicPay is not mandatory
                'Precedance BasicHours, BasicRate Stored Pay Details

                Select Case Me.BasicPayAdjustment
                    Case qgBasicPayAdjustmentEnum.qgBasicPayAdjustmentNothing

                        'Work out basic pay with SAP
                        ' The basic pay will be removed by the SAP stored amount in the code in the
                        ' properties cls pay

                        If gobjGlobalData.CurrentUser.QPayMode Then
                            'Derived a basic pay rate
                            .BasicPay = ReturnStandardBasicPay()
                        End If

                        'Display the Basic Pay for the variable payments
                        If (.BasicPay - (.SAP + .SMP + mObjPay.SPP + mObjPay.SSP + mObjPay.SharedPL)) > 0 Then
                            txtBasicPay.Text = FormatString((.BasicPay - (.SAP + .SMP + mObjPay.SPP + mObjPay.SSP + mObjPay.SharedPL)), mstr_CURRENCY_FORMAT)
                        Else
                            txtBasicPay.Text = "0.00"
                            txtBasicHours.Text = "0.00"
                            txtBasicRate.Text = "0.00"
                        End If

                        'Basic Pay ---------------------
                        .BasicPay = txtBasicPay.Text

                        'BasicHrs ---------------------
                        .BasicHrs = txtBasicHours.Text

                        'BasicRate -----------------
                        .BasicRate = txtBasicRate.Text

                    Case qgBasicPayAdjustmentEnum.qgBasicPayAdjustmentPreviousMonth

                        ' For a previous-month adjustment no basic pay, hours or rate are paid
                        ' this period, so both the boxes and the record are zeroed.
                        txtBasicPay.Text = "0.00"
                        txtBasicHours.Text = "0.00"
                        txtBasicRate.Text = "0.00"

                        'Basic Pay ---------------------
                        .BasicPay = txtBasicPay.Text

                        'BasicHrs ---------------------
                        .BasicHrs = txtBasicHours.Text

                        'BasicRate -----------------
                        .BasicRate = txtBasicRate.Text

                    Case qgBasicPayAdjustmentEnum.qgBasicPayAdjustmentCurrentMonth

                        'BasicPay ---------------------
                        .BasicPay = txtBasicPay.Text

                        'BasicHrs ---------------------
                        .BasicHrs = txtBasicHours.Text

                        'BasicRate -----------------
                        .BasicRate = txtBasicRate.Text

                End Select

            Else

                'Check wether the Basic Hours has been completed
                If Not (txtBasicHours.Text = "") Then
                    ' The box text is converted implicitly. A non-numeric entry raises, and the
                    ' error handler passes it on to the caller.
                    .BasicHrs = txtBasicHours.Text
                Else
                    .BasicHrs = 0.0#
                End If

                'validate hours entry
                If IsNumericNet(txtBasicHours.Text) Then
                    ' CInt rounds, so "0.4" counts as 0 and skips validation. Validation runs only
                    ' for numeric hours above zero.
                    If CInt(txtBasicHours.Text) > 0 Then
                        txtBasicHours_Validating(txtBasicHours, New CancelEventArgs(False))
                    End If
                End If

                'Check wether the Basic Rate has been completed
                If Not (txtBasicRate.Text = "") Then
                    .BasicRate = txtBasicRate.Text
                Else
                    .BasicRate = 0.0#
                End If

                'Check wether the Basic Pay has been completed
                If Not (txtBasicPay.Text = "") Then
                    .BasicPay = txtBasicPay.Text
                Else
                    .BasicPay = 0.0#
                End If

            End If
            'Basic Pay ----------------------------------------

            'Tax Code
            .TaxCode = Trim(txtTaxCode.Text)

            'Cumulative Tax Basis
            If chkW1M1.CheckState = CheckState.Checked Then
                ' Ticking W1/M1 means the tax basis is non-cumulative.
                .CumulativeTaxBasis = False
            Else
                .CumulativeTaxBasis = True
            End If

            'Pay Date
            If mecPayslipDate.Text <> DateEmpty() Then
                .PayDate = mecPayslipDate.Text
            Else
                ' A blank date stores the default column value instead of a date.
                .PayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            End If

            'Pay Weeks Month
            If txtPayAtWM.Text <> "" Then
                .PayWM = CInt(txtPayAtWM.Text)
            Else
                .PayWM = 0
            End If
            ' PD/TD -----------------------------------
            'TAX
            'Tax Weeks Month
            'Warning - PAYEX wants Tax Weeks Month
            '          Base Grid must display Pay at Week/Month
            If txtTaxAtWM.Text <> "" Then
                ' The tax period is chosen by the combo's position, not its text. SelectedIndex +
                ' 1 is compared with qgPayFrequencyEnum, so the order of the pay frequency list
                ' must stay aligned with the enum values, which start at 1.
                pfy = frmMDI.cboPayFrequency.SelectedIndex + 1
                Select Case pfy

                    Case qgPayFrequencyEnum.qgPayFrequencyDaily, qgPayFrequencyEnum.qgPayFrequencyWeekly, qgPayFrequencyEnum.qgPayFrequencyFourweekly
                        .TaxWM = CInt(txtTaxAtWM.Text)
                    Case Else
                        ' Frequencies other than daily, weekly and four-weekly take the tax period
                        ' from the Pay at W/M box. That box must hold a number whenever Tax at W/M
                        ' is filled. A blank raises in CInt and the error goes to CatchAnyError.
                        .TaxWM = CInt(txtPayAtWM.Text)
                End Select
            Else
                .TaxWM = 0
            End If
            ' ----------------------------------- PD/TD

            'Not Worked - WOO Hours
            If txtPayWeeks.Text <> "" Then
                .NoWksPay = CInt(txtPayWeeks.Text)
            Else
                .NoWksPay = 0
            End If

            'NIC Code
            If Not (cboNICCode.SelectedIndex = -1) Then

                ' When nothing is selected, FKLUNICode keeps whatever value the record already
                ' held.
                objDataItem = cboNICCode.Items(cboNICCode.SelectedIndex)
                .FKLUNICode = objDataItem.ID

            End If

            'Director
            If gobjGlobalData.BulkProcess Then
                ' In bulk processing the Director flag comes from the employee record, and the
                ' check box is ignored.
                .Director = gobjGlobalData.CurrentEmployee.Director
            Else
                If chkDirector.CheckState = CheckState.Checked Then
                    .Director = True
                Else
                    .Director = False

                End If
            End If

            'Director's Starting Date
            If mecDirectorStartDate.Text <> DateEmpty() Then
                .DirectorDate = mecDirectorStartDate.Text
            Else
                .DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            End If

            'This Employment's Taxable Pay
            ' Taxable Pay for Current Employment (P45 Taxable Gross Pay + all BF's)
            If Not (txtP45TaxableGross.Text = "") Then
                .P45GP = txtP45TaxableGross.Text
            Else
                .P45GP = 0.0#
            End If

            'This Employment's Tax Deducted
            ' Tax Paid (P45 Tax Paid + all BF's)
            If Not (txtP45TaxPaid.Text = "") Then
                .P45Tax = txtP45TaxPaid.Text
            Else
                .P45Tax = 0.0#
            End If

            'Adjusted Taxable Pay This Employment (Taxable Gross Pay - Taxable Benefits)
            If Not (txtThisEmpTaxableGross.Text = "") Then
                .BFTaxGrs = txtThisEmpTaxableGross.Text
            Else
                .BFTaxGrs = 0.0#
            End If

            'Adjusted Tax Deducted This Employment (Tax Paid - Tax Attributable to Taxable Benefits)
            If Not (txtThisEmpTaxPaid.Text = "") Then
                .BFTax = txtThisEmpTaxPaid.Text
            Else
                .BFTax = 0.0#
            End If

            'Or Target Net Pay
            If Trim(UCase(frmMDI.cboCalcType.Text)) = "NET TO GROSS" Then

                If Not (txtTargetNetPay.Text = "") Then
                    ' NetPay is only written for Net To Gross; for other calculation types it is
                    ' left as it was.
                    .NetPay = txtTargetNetPay.Text
                Else
                    .NetPay = 0.0#
                End If
            End If


        End With

        ' This is the only return value; every failure leaves through CatchAnyError as a raised
        ' error.
        SetUserEnteredPayProperties = True

        Exit Function

CatchAnyError:

        With Err
            ' Only the default project source is replaced. A source already named by an inner
            ' routine survives outer handlers. Raise rethrows with the original number and
            ' description.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SetUserEnteredPayProperties"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    'Sets the Pay Calculation Engine's (PAYEX) properties from Pay record's properties
    Private Function SetPAYEProperties(ByRef robjPAYEX As QPAYE1819.PAYEX, _
                                ByVal vdblBasicPay As Double, _
                                ByVal vdblAdditionTaxableYesNICableYes As Double, _
                                ByVal vdblAdditionTaxableYesNICableNo As Double, _
                                ByVal vdblAdditionTaxableNoNICableYes As Double, _
                                ByVal vdblAdditionTaxableNoNICableNo As Double, _
                                ByVal vdblDeductionTaxAllowableYesNICAllowableYes As Double, _
                                ByVal vdblDeductionTaxAllowableYesNICAllowableNo As Double, _
                                ByVal vdblDeductionTaxAllowableNoNICAllowableYes As Double, _
                                ByVal vdblDeductionTaxAllowableNoNICAllowableNo As Double, _
                                ByVal vblnClearBFNI As Boolean, _
                                ByVal vdblAdditionDeductionsQualifying As Double, _
                                ByVal vdblAdditionDeductionsPensionable As Double, _
                                ByVal vlngPKEmployee As Integer, _
                                Optional ByVal vlngCalculationType As qgCalculationTypeEnum = qgCalculationTypeEnum.qgCalculationTypeGrossToNet) As Double

        Dim objPensionFund As New VALRAVAN.clsPayPensionFund
        Dim pdblOccupationalPensionableAdditionDeduction As Double
        Dim pdblAEPensionableAdditionDeduction As Double

        On Error GoTo CatchAnyError



        'Passed parameters used to populates the
        'appropriate PAYEX properties.
        With robjPAYEX

            'Tax Code --------------------------------------
            'TaxCode() As string  /* Input /Returned by Calc */
            .TaxCode = mObjPay.TaxCode
            ' ------------------------------------ Tax Code

            '       Cumulative Tax Basis ---------------------------
            'TaxBasis() As Integer  /* Input /Returned by Calc */
            If mObjPay.CumulativeTaxBasis Then
                .TaxBasis = 0   'Cumulative
            Else
                .TaxBasis = 1   'Non-Cumulative
            End If
            ' --------------------------- Cumulative Tax Basis

            'TaxWM As Integer  /* Input */
            .TaxWM = CShort(mObjPay.TaxWM)

            'Pay Tax Non-Cumulative or Estimated Cumulative (TAC) ---------------------------------------
            'PayDate() As integer  /* integer Input */
            Dim pintDay As Integer
            Dim strTaxYear As String

            'Need to calc the Pay/Tax Date's day in Tax Year
            'Assuming Tax Year Starts HARD CODED 6th April
            '>> in the TaxWM calc
            'So subtract Day Date 6th April + 1 -> gives Tax Day
            strTaxYear = LeftString(gobjGlobalData.TaxYear, 4)
            ' Day number within the tax year, counted from 6 April as day 1. For example, a pay
            ' date of 6 April gives 1 and 5 May gives 30. The year is the first four characters of
            ' the tax year, and the date string is built day first with the current date
            ' separator.
            pintDay = mObjPay.PayDate.ToOADate - CDate("06" & DateSeparator() & "04" & DateSeparator() & strTaxYear).ToOADate + 1
            .PayDate = pintDay
            ' ------------------------------------ Pay Date

            '       Pay Amount ---------------------------
            'BasicPay() As Single  /* Input */
            .BasicPay = vdblBasicPay

            '       Pay Period ---------------------------
            Dim strPayFreq As String
            'PayFreq() As string  /* Input W=Weekly, M=Monthly */
            strPayFreq = LeftString(frmMDI.cboPayFrequency.Text, 1)
            'PayWks() As integer  /* Input 1,2,3 or 4 weeks*/

            'Is this a Final or Bonus Calculation?
            If Me.BonusArrears And Me.FinalPayment And (vlngCalculationType = qgCalculationTypeEnum.qgCalculationTypeNetToGross) Then
                'Leave the Pay Freq/Wks as it is
            Else

                ' A bonus or arrears run is passed to the engine as weekly, except for a final
                ' bonus net-to-gross run, which keeps the frequency already set. PayWks is not
                ' changed on this path.
                If Me.BonusArrears Then     'Therefore a Monthly Bonus/Arrears
                    .PayFreq = "W"
                Else
                    'Procees Pay Freq/Wks
                    If strPayFreq = "Q" Or strPayFreq = "H" Then
                        ' The engine frequency is decided by the first letter of the combo text.
                        ' Quarterly is sent as monthly with PayWks 3, and half-yearly as monthly
                        ' with PayWks 6. Other frequencies are not set here.
                        .PayFreq = "M"

                        If strPayFreq = "Q" Then
                            .PayWks = 3
                        ElseIf strPayFreq = "H" Then
                            .PayWks = 6
                        End If
                    End If
                End If

            End If
            ' --------------------------- Pay Period

            'Payment to ex-employee-----------------------
            If .BasicPay = 0 And gobjGlobalData.CurrentEmployee.CalculationType = qgCalculationTypeEnum.qgCalculationTypeGrossToNet Then
                'Taxed on SSP
                .PayTaxNIC = vdblAdditionTaxableYesNICableYes
            Else
                ' SSP is added to taxable NICable pay unless basic pay is zero for a gross-to-net
                ' employee.
                .PayTaxNIC = vdblAdditionTaxableYesNICableYes + mObjPay.SSP
            End If

            .PayTaxNoNIC = vdblAdditionTaxableYesNICableNo

            .PayNoTaxNIC = vdblAdditionTaxableNoNICableYes

            .PayNoTaxNoNIC = vdblAdditionTaxableNoNICableNo

            '       Deduction Amount ---------------------------

            .DedTaxNIC = vdblDeductionTaxAllowableYesNICAllowableYes

            .DedTaxNoNIC = vdblDeductionTaxAllowableYesNICAllowableNo

            .DedNoTaxNIC = vdblDeductionTaxAllowableNoNICAllowableYes

            .DedNoTaxNoNIC = vdblDeductionTaxAllowableNoNICAllowableNo

            'Total Pension Funds, even if City & Guilds or Civil Service is selected

            Dim pdblPayPFDedns As Double = .DedTaxNIC + .DedTaxNoNIC + .DedTaxNIC + .DedNoTaxNoNIC

            '********** Amendments to QPensionAccess start **********
            'Check if Occupation and AE Pension Fund Deductions exist
            If vlngPKEmployee > 0 Then

                'There is a pension fund which is tax allowable
                Call objPensionFund.GetPensionableAdditionDeductions(vlngPKEmployee, vdblAdditionDeductionsQualifying, vdblAdditionDeductionsPensionable, pdblOccupationalPensionableAdditionDeduction, pdblAEPensionableAdditionDeduction)

                ' These pension figures are only set when an employee key above zero is passed.
                .OccupationalPensionableAdditionDeduction = pdblOccupationalPensionableAdditionDeduction
                .AEPensionableAdditionDeduction = pdblAEPensionableAdditionDeduction


            End If
            '********** Amendments to QPensionAccess end **********

            '       Student Loan Flag ---------------------------
            ' Changed on 6 May 2010 at 9:03am due to amendments
            ' to Study Loan 2008 regulation that is not defined
            ' directly in the Study Loan 2009 regulation
            If mObjPay.CalculateStudentLoan And _
                (mObjPay.PayDate > gobjGlobalData.CurrentEmployee.StudentLoanStartDate) And _
                ((gobjGlobalData.CurrentEmployee.SLoanStopDate > mObjPay.PayDate) Or _
                (gobjGlobalData.CurrentEmployee.SLoanStopDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING) Or _
                (gobjGlobalData.CurrentEmployee.SLoanStopDate = "00:00:00") Or _
                (gobjGlobalData.CurrentEmployee.SLoanStopDate = "30/12/1899") _
                ) Then

                ' The engine works out the loan only when the flag is on, the pay date is after
                ' the loan start, and the stop date is later or unset. Otherwise the deduction
                ' already on the pay record is passed through.
                .SLoanInd = 1
                'Student Loans Collection Change
                .StudentLoanPlanType = gobjGlobalData.CurrentEmployee.enmStudentLoanPlanType
            Else
                .SLoanInd = 0
                .SLoanDedn = mObjPay.SLoanDedn
            End If
            ' --------------------------- Student Loan Flag

            '       Other Info Input ------------------------------------
            'Non-Grossupable Additions + Pension + dbBFGP

            '       Brought Forward - Gross Pay To Date --------------------
            'BFPayTD() As Single  /* Input */
            'Single  /* Input */ Previously Untaxed Tax SSP
            'Single  /* Input */ to be deducted tax off NonNIPay
            .BFPayTD = mObjPay.P45GP + mObjPay.BFTaxGrs - mObjPay.BFTaxableBenefit

            ' Benefits can exceed brought-forward pay, so the figure is floored at zero. For
            ' example, 1000 + 0 - 1500 gives 0 rather than -500.
            If .BFPayTD < 0 Then .BFPayTD = 0

            '       Brought Forward - Tax to Date --------------------
            ' For P45 Check calculation set each B/F to Zero
            ' so we are not setting up B/F Values before processing
            If UCase(Trim(frmMDI.cboCalcType.Text)) = "P45 CHECK" Then
                ' A P45 check starts from no tax brought forward.
                .BFTaxPaid = 0
                .BFTaxDue = 0
            Else
                'BFTax() As Single  /* Input */
                'Paid at this employment + Benefits - Benefits Tax Refund
                .BFTaxPaid = mObjPay.P45Tax + mObjPay.BFTax
                ' Tax due adds the arrears K-code tax to tax paid. For example, 500 paid with 20
                ' arrears gives 520.
                .BFTaxDue = .BFTaxPaid + mObjPay.BFKTax

            End If

            'Brought Forward - Tax Due (Arrears) NOT to DATE!
            'Add .BFKTax
            .BFKTax = mObjPay.BFKTax

            '       Zero Rebate check box ---------------------------
            If Me.chkPayRebate.Visible Then
                ' Ticking the check box gives ZeroRebate 0, and leaving it clear gives 1.
                If chkPayRebate.CheckState = CheckState.Checked Then

                    'Zero Rebate Cumulative/Non-Cum
                    .ZeroRebate = 0

                Else

                    .ZeroRebate = 1

                End If
            Else

                'Always get the Tax Rebate 12pm 18/11/2013

                'Not a Director but previously was and zero rebate
                'set when already Director or not set.
                If gobjGlobalData.CurrentEmployee.Director And Not mObjPay.Director And gobjGlobalData.PayAllCompanies And Not mObjPay.GrossToNet Then

                    ' With the check box hidden, the rebate is withheld only for an employee
                    ' recorded as a director who is not a director on this pay record. This also
                    ' needs the all-companies option set and a calculation that is not gross to
                    ' net.
                    .ZeroRebate = 1

                Else
                    .ZeroRebate = 0
                End If

            End If
            ' --------------------------- Zero Rebate check box

            '       Director Flag ---------------------------
            'Director This Calendar Year .Director & (.DirDate >=0) Jan - Dec Yes else No
            'Checking this first as we have the Director's Date function available
            If mObjPay.Director Then

                .Director = True
                'Director Date must be between 0 - 364

                'Generate the Tax Year Start Date
                'Assuming Tax Year Starts HARD CODED 6th April
                '>> in the TaxWM calc

                'Need to calc the days since start of Tax Year to Employee Start As Director Date
                pintDay = mObjPay.DirectorDate.ToOADate - CDate("06" & DateSeparator() & "04" & DateSeparator() & strTaxYear).ToOADate

                If pintDay < 0 Then pintDay = 0
                If pintDay > 364 Then pintDay = 364

                .DirDate = pintDay

                'Added DirDate check - 12pm 26/07/2012
                If mcolPayNIs.Count > 0 Then 'CommonBL.clsPayNationalInsurances
                    'To resolve bug #34. Refer to section 3.9.1 NICAL09 - Employer Manual.pdf
                    If mcolPayNIs(1).BFNIEeRebate >= mcolPayNIs(1).BFNIEE Then 'Pay100060
                        ' Employee NI brought forward, less the rebate, floored at zero. The
                        ' figures come from the first NI record. For example, 300 with a rebate of
                        ' 50 gives 250.
                        .BFNIEE = 0
                    Else
                        .BFNIEE = mcolPayNIs(1).BFNIEE - mcolPayNIs(1).BFNIEeRebate 'Pay100060
                    End If

                End If

            Else
                'Not a Director this Calender Year
                .Director = False
                .DirDate = 0
                .BFNIEE = 0
            End If

            '       Brought Forward - Gross Pay for NIC To Date --------------------
            'Single  /* Input */ This Employment Only! - Correct for PAYEX
            'Took out BFArrearsNI for Director -11th April 2016 
            If mcolPayNIs.Count > 0 Then
                'CommonBL.clsPayNationalInsurances (use first instance)
                If mObjPay.Director Then
                    ' Directors use the first NI record (index 1) and others use the last one.
                    .BFNIPayTD = mcolPayNIs(1).BFNIGrs  'Pay100060 - THIS EMPLOYEE ONLY
                Else
                    .BFNIPayTD = mcolPayNIs(mcolPayNIs.Count).BFNIGrs 'Pay100060
                End If
            Else
                .BFNIPayTD = 0
            End If

            '       Brought Forward - NICs BEING CLEARED --------------------
            If vblnClearBFNI Then
                ' This must stay after the Director block and the BFNIPayTD step, because it
                ' overrides the values they set.
                .BFNIEE = 0
                .BFNIPayTD = 0
            End If
            ' --------------------------- Director Flag

            'Set the PensPay Value
            .PensPay = mObjPay.PensionablePay

        End With

        ' On success the function always returns -1, which is True as a Boolean.
        SetPAYEProperties = -1

        Exit Function

CatchAnyError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SetPAYEProperties"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    'Calculates the Net To Gross for the gross pay.
    Private Function CalculateNetToGross(ByRef robjPAYEX As QPAYE1819.PAYEX, ByVal vblnCheckTaxRebateForFOT As Boolean) As Boolean

        Dim blnBonus As Boolean
        Dim dblCurrentTaxRebate As Double = 0

        On Error GoTo CatchAnyError

        'Calculates the Net To Gross for the 'Default' Gross to Net Gross Pay and updates the
        'Pay Records Gross Pay and Adjustment to Pension Fund.
        'In other words NET2GROSS amendments output to the Pay Record.

        With robjPAYEX

            ' A rebate is only offered when nothing was brought forward, for either gross pay or
            ' tax, and the caller asks for it.
            If mObjPay.BFGP = 0 And mObjPay.BFTax = 0 And vblnCheckTaxRebateForFOT Then

                dblCurrentTaxRebate = CheckTaxRebateForFOT(robjPAYEX)

            End If


            .TargetNetPay = mObjPay.NetPay

            ' Basic pay is cleared so that NET2GROSS solves for it; the answer comes back in
            ' N2GPayAdj.
            .AdjPens = 1   'in & out
            .BasicPay = 0
            If FinalPayment And BonusArrears Then

                blnBonus = True
            End If
            .NET2GROSS(blnBonus, robjPAYEX.PayFreq, gobjGlobalData.CurrentCompany.enmNetToGrossPensionOperation, mObjPay.SMP)

            'Assume all passed
            If .PAYErr = 0 Then     'OK
                '.N2GPayAdj << Basic Pay Amendment
                .BasicPay = .N2GPayAdj
                ' dblCurrentTaxRebate is zero or negative. Adding it reduces tax to date, and
                ' subtracting it raises the net figures. For example, a rebate of -40 turns a net
                ' pay of 500 into 540. These adjustments are made only when NET2GROSS reports no
                ' error.
                .TaxTP = .TaxTP + dblCurrentTaxRebate
                .TargetNetPay = .TargetNetPay - dblCurrentTaxRebate
                .NetPay = .NetPay - dblCurrentTaxRebate
            Else

            End If

            If gobjGlobalData.CurrentCompany.enmNetToGrossPensionOperation = qgN2GPensionOperationEnum.qgNet2GrossPensionOperationNetEE Then
                ' The box shows the engine's net pay only under the NetEE pension operation.
                txtTargetNetPay.Text = .NetPay
            End If

        End With
        CalculateNetToGross = True

        Exit Function

CatchAnyError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CalculateNetToGross"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    'As the NICAL11 demands that in a Net to Gross, any tax rebate (not normally given under an FOT agreement) must be
    'paid to the employee and added to the net pay. However if the first payment under such an agreement, there is no
    'take home pay for the employer to pay the tax to the employee and so it must be refunded BEFORE the Net to Gross
    'calculation is made.
    Private Function CheckTaxRebateForFOT(ByRef robjPAYEX As QPAYE1819.PAYEX) As Double

        Dim dblCurrentBasicPay As Double
        Dim intResponse As Integer
        Dim dblCurrentTaxRebate As Double
        Dim strMessage As String

        On Error GoTo CatchAnyError

        With robjPAYEX

            'Set the basic pay to the Net Pay entered in txtTargetNetPay.
            dblCurrentBasicPay = .BasicPay
            ' Tax is run once with the target net pay as basic pay, to see whether this payment
            ' alone would produce a rebate. Basic pay is restored afterwards, but TaxTP and the
            ' other tax outputs keep the results of this trial run.
            .BasicPay = mObjPay.NetPay
            .Tax()

            'Reset the basic pay
            .BasicPay = dblCurrentBasicPay

            'Check for any tax rebates being given as if payment greater than tax due, tax to date will be negative and so
            'therefore is the amount of the rebate due.
            If .TaxTP < 0 Then
                strMessage = "A tax rebate of " & FormatString(-robjPAYEX.TaxTP, mstr_CURRENCY_FORMAT) & " is due and, if this is the first payment to" & vbNewLine & _
                    "the employee under an FOT Agreement, the tax must be refunded" & vbNewLine & _
                    "to the employee BEFORE the Net to Gross calculation is processed." & vbNewLine & vbNewLine & _
                    "Choose YES to refund before the Net to Gross calculation OR" & vbNewLine & _
                    "choose NO to include the refund in the Net to Gross calculation."

                intResponse = MsgBox(strMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo)

                ' Answering No returns 0, and the rebate is left to the Net to Gross calculation.
                If intResponse = vbYes Then
                    'Tax rebates are negative and require to be positioned to be added as gross up
                    dblCurrentTaxRebate = .TaxTP
                    ' TaxTP is negative here, so it lowers tax brought forward and the engine
                    ' treats the rebate as already paid. For example, BFTax 100 + P45Tax 200 +
                    ' TaxTP -40 gives BFTaxPaid 260, and BFTaxDue is 260 + BFKTax.
                    .BFTaxPaid = .TaxTP + mObjPay.BFTax + mObjPay.P45Tax
                    .BFTaxDue = .BFTaxPaid + .BFKTax
                End If
            End If

        End With

        CheckTaxRebateForFOT = dblCurrentTaxRebate

        Exit Function

CatchAnyError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CheckTaxRebateForFOT"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    Private Function ProcessGrossupableAdditions(ByRef _
    robjPAYEX As QPAYE1819.PAYEX, ByRef rdblAdditionsTotal As Double _
            , ByRef rdblAdditionsTotalBeforeGrossUp As Double _
            , ByRef rdblAdditionTotalIncrease As Double _
            , ByRef rdblGrossUpableQEIncrease As Double) As Boolean

        'This function will process the grossupable agreed FOT additions

        Dim dblAdditionsTotalBeforeGrossUp As Double
        Dim blnResult As Boolean 'false = somehting failed (exit function)
        Dim objAdditionDeductions As CYRITO.clsAdditionDeductions
        Dim pdblOriginalCurrentAddtionValue As Double
        Dim dblIncreaseDue As Double
        Dim objPayAdditionDeduction As CYRITO.clsPayAdditionDeduction
        Dim objPayAdditionDeduction2 As CYRITO.clsPayAdditionDeduction

        On Error GoTo CatchAnyError

        'Process the Grossupped additions
        'Grossing up and affecting the Pension amount

        'Set the result state
        blnResult = True

        'Process any grossupable additions
        'Iterate through all Pay records Pay Addition records
        'getting grossupable FOTS additions grossupable

        For Each objPayAdditionDeduction In mcolPayAdditions.CollectionObj
            objPayAdditionDeduction2 = objPayAdditionDeduction

            'Get the FOT record
            objAdditionDeductions = New CYRITO.clsAdditionDeductions
            ' When this lookup returns False, the addition is skipped and the loop moves on. The
            ' next lookup overwrites blnResult, so the value returned reflects the last lookup or
            ' a rejected gross-up.
            blnResult = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", objPayAdditionDeduction.FKAdditionDeduction, objAdditionDeductions)

            If blnResult Then

                'Is the FOT grossupable?
                If objAdditionDeductions.Item(1).GrossUp Then

                    'Orginal value
                    pdblOriginalCurrentAddtionValue = Me.CalculateCurrentAdditionValue(objPayAdditionDeduction)

                    ' Additions worth zero are skipped and never reach the engine.
                    If pdblOriginalCurrentAddtionValue <> 0 Then
                        dblAdditionsTotalBeforeGrossUp += pdblOriginalCurrentAddtionValue

                        'Sets the taxable/NICable net pay on the pay record to the correct amount
                        robjPAYEX.TargetNetPay = robjPAYEX.NetPay + pdblOriginalCurrentAddtionValue
                        'Set this to grossupable Pay Addition
                        robjPAYEX.GrossUpableAddition = True
                        '/* to find the orginal grossed up value */
                        robjPAYEX.NET2GROSS(False, "", 0, 0)
                        'Set this to NON-grossupable Pay Addition normality
                        robjPAYEX.GrossUpableAddition = False

                        'This is a fail if not OK.
                        If robjPAYEX.PAYErr = 0 Then

                            'save grossed up value
                            objPayAdditionDeduction.GrossedUpAmount = CDbl(robjPAYEX.N2GPayAdj)
                            'DIFF = Gross Pay With Addition - Current Addition Value
                            dblIncreaseDue = robjPAYEX.N2GPayAdj - pdblOriginalCurrentAddtionValue

                            'Value types (Pension amount or Qualifying Earnings) and grossing up
                            If Not GrossUpableCalculate And objAdditionDeductions.Item(1).Pension Then
                                ' The pension and qualifying earnings increases are only added
                                ' when GrossUpableCalculate is False, while the overall total
                                ' always grows. These three ByRef totals add onto whatever the
                                ' caller passed in; only rdblAdditionsTotalBeforeGrossUp is
                                ' overwritten. The grossed amount is also added to PayTaxNIC, so
                                ' later additions gross up on top of it.
                                rdblAdditionTotalIncrease += dblIncreaseDue
                            End If
                            If Not GrossUpableCalculate And objAdditionDeductions.Item(1).QualifyingEarnings Then
                                rdblGrossUpableQEIncrease += dblIncreaseDue
                            End If
                            rdblAdditionsTotal += dblIncreaseDue

                            'amount will be totalled up for each pension fund
                            'with the Tax - Pension fund and/or NIC category
                            robjPAYEX.PayTaxNIC = robjPAYEX.PayTaxNIC + robjPAYEX.N2GPayAdj

                        Else
                            'Failed
                            blnResult = False
                            ' Processing stops at the first gross-up the engine rejects. Increases
                            ' already added stay in the caller's totals, and the before-gross-up
                            ' total is still written back.
                            Exit For

                        End If

                        'End of no grossupable amount
                    End If

                    'End of does FOT exist
                End If

            End If

            'Remove the object reference
            objPayAdditionDeduction2 = Nothing

            'Next Addition
        Next

        rdblAdditionsTotalBeforeGrossUp = dblAdditionsTotalBeforeGrossUp

        ProcessGrossupableAdditions = blnResult

        Exit Function

CatchAnyError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ProcessGrossupableAdditions"
            End If
            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function
    Public Function CalculateCurrentAdditionValue(ByVal vobjPayAddition As CYRITO.clsPayAdditionDeduction) As Double

        'Returns the current value of any FOT addition based on if the FOT is Hours or Amount base.
        'This routine will return the adjusted value to cater for the Basic Pay and Rate adjustments
        'that may have occurred when determining the current prior NORMAL month and April Day calcs.

        'NEW CODE START - CHECK THE ADDITION HOURS AND RATES ARE CORRECT EVEN AFTER ADJUSTMENT
        Dim objPayAdditionDeduction As CYRITO.clsPayAdditionDeduction
        Dim blnOK As Boolean
        Dim dblValue As Double
        Dim objAD As CYRITO.clsAdditionDeductions

        On Error GoTo CatchAnyError

        objPayAdditionDeduction = vobjPayAddition

        'Get the FOT record
        objAD = New CYRITO.clsAdditionDeductions
        blnOK = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", objPayAdditionDeduction.FKAdditionDeduction, objAD)

        With objAD

            ' When the lookup finds no record, the value stays 0.
            If .Count > 0 Then
                'Staff FOT amount value or hours value?
                If objPayAdditionDeduction.Hours Then

                    ' An hours-based addition with a zero multiplier is worth 0.
                    If .Item(1).Multiplier <> 0 Then

                        'Has the employee any specific rate specified for the value calc
                        If vobjPayAddition.Rate > 0 Then
                            ' The rate is taken in this order: the rate on the pay addition if it
                            ' is above zero, then the optional rate on the record if it is
                            ' non-zero, then the employee's pay rate. For example, a multiplier of
                            ' 1.5 at a rate of 10 for 4 hours gives 60.
                            dblValue = .Item(1).Multiplier * vobjPayAddition.Rate * objPayAdditionDeduction.NumberOfHours
                        Else

                            'Has the FOT any specific rate specified for the value calc
                            If .Item(1).OptionalRate = 0 Then

                                dblValue = .Item(1).Multiplier * gobjGlobalData.CurrentEmployee.PayRate * objPayAdditionDeduction.NumberOfHours
                            Else

                                dblValue = .Item(1).Multiplier * .Item(1).OptionalRate * objPayAdditionDeduction.NumberOfHours

                            End If

                        End If

                    End If

                Else

                    ' Amount-based additions return their amount unchanged.
                    dblValue = objPayAdditionDeduction.Amount

                End If

            End If

        End With

        CalculateCurrentAdditionValue = dblValue

        'NEW CODE END - CHECK THE ADDITION HOURS AND RATES ARE CORRECT EVEN AFTER ADJUSTMENT

        objPayAdditionDeduction = Nothing
        objAD = Nothing

        Exit Function

CatchAnyError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CalculateCurrentAdditionValue"
            End If
            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function



#End Region

    ''' <summary>
    ''' Works out the pay on the screen: the additions and deductions are analysed, the PAYE engine
    ''' is given the pay and works out tax, NI and net pay (gross to net, or net to gross for that
    ''' calculation type), and its results go into the pay and onto the screen. An engine error is
    ''' shown and the pay is left uncalculated (False).
    ''' </summary>
    Public Function Calculate() As Boolean
        Dim objPAYEX As QPAYE1819.PAYEX
        Dim dblAdditions, dblAdditionsPensionable, dblAdditionsGrossupable, dblAddTaxNIC, dblAddTaxNoNIC, dblAddNoTaxNIC, dblAddNoTaxNoNIC As Double
        Dim dblAddHolidayCredits, dblAddNoTaxInclusiveNo, dblAddNoTaxInclusiveYes, dblHours, dblAdditionsQualifying, dblAddHolidayPay As Double
        Dim dblDeductions, dblDeductionsPensionable, dblDedTaxNIC, dblDedTaxNoNIC, dblDedNoTaxNIC, dblDedNoTaxNoNIC, dblForeignTax, dblDeductionsQualifying As Double

        On Error GoTo CalculateError

        Calculate = False
        SetUserEnteredPayProperties()
        AnalyseAdditions(dblAdditions, dblAdditionsPensionable, dblAdditionsGrossupable, dblAddTaxNIC, dblAddTaxNoNIC, dblAddNoTaxNIC, dblAddNoTaxNoNIC,
                         dblAddHolidayCredits, dblAddNoTaxInclusiveNo, dblAddNoTaxInclusiveYes, dblHours, dblAdditionsQualifying, dblAddHolidayPay)
        AnalyseDeductions(dblDeductions, dblDeductionsPensionable, dblDedTaxNIC, dblDedTaxNoNIC, dblDedNoTaxNIC, dblDedNoTaxNoNIC, dblForeignTax, dblDeductionsQualifying)

        objPAYEX = New QPAYE1819.PAYEX
        objPAYEX.TaxYear = CShort(LeftString(gobjGlobalData.TaxYear, 4))
        SetPAYEProperties(objPAYEX, mObjPay.BasicPay, dblAddTaxNIC, dblAddTaxNoNIC, dblAddNoTaxNIC, dblAddNoTaxNoNIC, dblDedTaxNIC, dblDedTaxNoNIC, dblDedNoTaxNIC, dblDedNoTaxNoNIC,
                          False, dblAdditionsQualifying - dblDeductionsQualifying, dblAdditionsPensionable - dblDeductionsPensionable, CInt(gobjGlobalData.CurrentEmployee.PKEmployee),
                          CType(ReturnCalculationType(), qgCalculationTypeEnum))

        If ReturnCalculationType() = qgCalculationTypeEnum.qgCalculationTypeNetToGross Then
            CalculateNetToGross(objPAYEX, True)
        Else
            objPAYEX.PAYE()
        End If

        If objPAYEX.PAYErr <> 0 Then
            DisplayPAYEDLLErrorMessage(objPAYEX.PAYErr)
            Exit Function
        End If

        CopyPAYEData(objPAYEX, mobjPAYEData, False, 0)
        UpdatePayObjectWithPAYEResults(mobjPAYEData, False)
        PopulateResults(mobjPAYEData)
        Calculated = True
        Calculate = True
        Exit Function

CalculateError:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.Calculate"
            DisplayErrorMessage(Err())
        End With
    End Function

End Class
