' Part of the main pay form that prepares values for a pay run: attachment-of-earnings protected
' earnings and deductions, reducing-balance loan limits, basic pay text boxes, holiday pay and
' salary exchange additions, tax-year resets and tax credit award checks. AdjustForAEOCFs first
' calls CalculateDecBalance to bound the period's loan deduction, then adds any carried-forward
' deficit read through gobjCYRITO. Most money values are rounded by formatting with
' mstr_CURRENCY_FORMAT and converting back with CDbl. Private helpers re-raise errors to their
' caller, while the public entry points show them with DisplayErrorMessage instead.
Option Strict Off
Option Explicit On

Imports System.Collections
Imports GALNETEC.modDeclarations
Imports GALNETEC.modGeneric
Imports GALNETEC.modLookUps
Imports GALNETEC.modMain
Imports GalneRen.Generic
Imports CYRITO

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True in TestPAYEDLLVersion once the user chooses to go on with pre budget rates.
    ''' While it stays True, that method skips its check, so the prompt appears once per form
    ''' instance.
    ''' </summary>
    Private y As Boolean

#Region "Controls"

#End Region

#Region "Methods"
    ''' <summary>
    ''' Returns the protected earnings and the deduction for one attachment order through the ByRef
    ''' arguments. Also returns the carried-forward protected earnings amount when a previous pay
    ''' AEO supplies one, and returns True on success.
    ''' </summary>
    Private Function AdjustForAEOCFs(ByRef rdblProtectedEarnings As Double, ByRef rdblDeduction As Double, ByVal vobjEmployeeAEO As clsEmployeeAEO, ByVal vblnCFDeficit As Boolean, _
        ByRef robjPayAEO As clsPayAEO, _
        ByVal vlngPayFreqMultiplier As Integer, ByVal vstrAEODescription As String, _
        ByVal vdblAttachmentEarnings As Double, ByRef rdblCFPERAmount As Double) As Boolean

        Dim dblProtectedEarnings As Double
        Dim colPayAEOs As clsPayAEOs
        Dim objEndOfYearAEO As clsEndOfYearPayAEOs
        Dim blnEndOfYearAEOTaken As Boolean

        On Error GoTo AdjustForAEOCFs_ERROR

        'indicates that we need to work out the cumulative deficit
        'based on reducing balance loans we may have repaid all
        'for more than one pay in a year
        Dim dblDeductionThisPeriod As Double
        ' The period's loan deduction is rounded first so that CalculateDecBalance and the later
        ' additions work at currency precision.
        dblDeductionThisPeriod = CDbl(FormatString(vobjEmployeeAEO.LoanDeduction, mstr_CURRENCY_FORMAT))
        ' May lower dblDeductionThisPeriod to the brought-forward loan balance when the full
        ' deduction would overshoot it. CalculateDecBalance's own return value is ignored here.
        Call CalculateDecBalance(vobjEmployeeAEO.LoanAmount, robjPayAEO.BFLoanAmount, robjPayAEO.BFLoanDeduction, dblDeductionThisPeriod)
        ' For these two order types, ProtectedEarnings is a percentage of attachable earnings. For
        ' example, 1000 × 60 / 100 gives 600. Every other type treats it as an amount spread by
        ' the pay frequency multiplier, so 520 / 4 gives 130.
        If vstrAEODescription = "DEO 2012 - Child Maintenance Payments" Or vstrAEODescription = "DEA - Fixed Value" Then
            dblProtectedEarnings = (vdblAttachmentEarnings * vobjEmployeeAEO.ProtectedEarnings) / 100
        Else
            dblProtectedEarnings = (vobjEmployeeAEO.ProtectedEarnings / vlngPayFreqMultiplier)
        End If
        'we may have had a CF Deficit carried forward from a previous employment
        If vblnCFDeficit Then
            ' The end of year record is loaded before the pay AEOs. The branches below depend on
            ' whether it exists, through blnEndOfYearAEOTaken.
            objEndOfYearAEO = New clsEndOfYearPayAEOs
            'look for an end of year pay AEO record
            If gobjCYRITO.TorteTecSelectEntityByFK("EndOfYearPayAEO", "EmployeeAEO", CInt(vobjEmployeeAEO.PKEmployeeAEO), objEndOfYearAEO, "") Then
                blnEndOfYearAEOTaken = True
            End If
            'get all the pay aeos and if first process from end of year pay aeo if not
            'get the last one created
            colPayAEOs = New clsPayAEOs
            If gobjCYRITO.TorteTecSelectPayAEOSForEmployeeAEO(CInt(vobjEmployeeAEO.PKEmployeeAEO), colPayAEOs) Then
                ' When the last pay status includes an end of year, the choice depends on how many
                ' pay AEOs exist. Otherwise the carried-forward amounts come from the item at
                ' index Count.
                If (gobjGlobalData.CurrentEmployee.LastPayStatus = TORTETECLastPayStatus.qgEndOfYear) Or (gobjGlobalData.CurrentEmployee.LastPayStatus = TORTETECLastPayStatus.qgFinalAndEndOfYear) Or (gobjGlobalData.CurrentEmployee.LastPayStatus = TORTETECLastPayStatus.qgAllLastPayTypes) Then
                    ' A single pay AEO together with an end of year record is handed to
                    ' AdjustAEOByEndOfYearPayAEO, which fills the ByRef results itself.
                    If blnEndOfYearAEOTaken And colPayAEOs.Count = 1 Then
                        'if only one count in pay aeos then it has to be the end of year aeo
                        Call AdjustAEOByEndOfYearPayAEO(vobjEmployeeAEO, objEndOfYearAEO, vlngPayFreqMultiplier, dblDeductionThisPeriod, rdblProtectedEarnings, rdblDeduction, dblProtectedEarnings)
                    Else
                        If colPayAEOs.Count > 1 Then
                            'there is more than one pay aeo therefore take the end of year aeo record
                            rdblCFPERAmount = CDbl(FormatString(colPayAEOs(colPayAEOs.Count - 1).CFPERAmount, mstr_CURRENCY_FORMAT))
                            rdblProtectedEarnings = CDbl(FormatString(dblProtectedEarnings, mstr_CURRENCY_FORMAT))
                            ' The carried-forward deficit is added to this period's deduction. For
                            ' example, 50 plus a deficit of 20 asks for 70, before any loan cap
                            ' applies further down.
                            rdblDeduction = CDbl(FormatString(dblDeductionThisPeriod + colPayAEOs(colPayAEOs.Count - 1).CFDeficitAmount, mstr_CURRENCY_FORMAT))
                        Else
                            'there is only one pay aeo and it is not end of year aeo therefore just get the protected earnings
                            rdblProtectedEarnings = CDbl(FormatString(dblProtectedEarnings, mstr_CURRENCY_FORMAT))
                            rdblDeduction = CDbl(FormatString(dblDeductionThisPeriod, mstr_CURRENCY_FORMAT))
                        End If
                    End If
                Else
                    rdblCFPERAmount = CDbl(FormatString(colPayAEOs(colPayAEOs.Count).CFPERAmount, mstr_CURRENCY_FORMAT))
                    rdblProtectedEarnings = CDbl(FormatString(dblProtectedEarnings, mstr_CURRENCY_FORMAT))
                    rdblDeduction = CDbl(FormatString(dblDeductionThisPeriod + colPayAEOs(colPayAEOs.Count).CFDeficitAmount, mstr_CURRENCY_FORMAT))
                End If

                'A pay aeo will exist for an end of year pay aeo but not for a deficit pay aeo from a previous employment
            Else
                ' With no pay AEOs, an end of year record still drives the adjustment. Without
                ' one, the plain period values are used.
                If blnEndOfYearAEOTaken Then
                    Call AdjustAEOByEndOfYearPayAEO(vobjEmployeeAEO, objEndOfYearAEO, vlngPayFreqMultiplier, dblDeductionThisPeriod, rdblProtectedEarnings, rdblDeduction, dblProtectedEarnings)
                Else
                    rdblProtectedEarnings = CDbl(FormatString(dblProtectedEarnings, mstr_CURRENCY_FORMAT))
                    rdblDeduction = CDbl(FormatString(dblDeductionThisPeriod, mstr_CURRENCY_FORMAT))
                End If
            End If
        Else
            ' With no deficit flag, nothing is carried forward and rdblCFPERAmount keeps whatever
            ' value the caller passed in.
            rdblProtectedEarnings = CDbl(FormatString(dblProtectedEarnings, mstr_CURRENCY_FORMAT))
            rdblDeduction = CDbl(FormatString(dblDeductionThisPeriod, mstr_CURRENCY_FORMAT))
        End If

        ' The three DEO/DEA types are left uncapped. All other types with a loan amount have their
        ' deduction limited to the loan still outstanding.
        If vstrAEODescription = "DEO 1993 or 2003 - Deduction from Earnings Order" Or vstrAEODescription = "DEO 2012 - Child Maintenance Payments" Or vstrAEODescription = "DEA - Fixed Value" Then
            'do nothing
        Else
            'if reducing balance loan then make sure that deduction taken does not take it over the top
            If vobjEmployeeAEO.LoanAmount <> 0 Then
                ' Caps the deduction at LoanAmount minus BFLoanDeduction. For example, with a 1000
                ' loan and 970 already taken, a requested 70 becomes 30.
                If rdblDeduction > CDbl(FormatString((vobjEmployeeAEO.LoanAmount - robjPayAEO.BFLoanDeduction), mstr_CURRENCY_FORMAT)) Then
                    rdblDeduction = CDbl(FormatString((vobjEmployeeAEO.LoanAmount - robjPayAEO.BFLoanDeduction), mstr_CURRENCY_FORMAT))
                End If

            End If
        End If

        AdjustForAEOCFs = True

        Exit Function

AdjustForAEOCFs_ERROR:

        With Err()
            ' Errors raised inside this assembly get the module and method name as their source
            ' before being re-raised, so the caller can see where they came from. The same pattern
            ' is used in the other private functions here.
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".AdjustForAEOCFs"
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function

    End Function
    ''' <summary>
    ''' Changes rdblDeductionTaken only when a positive loan amount would be overpaid this period.
    ''' It always returns True unless an error is raised.
    ''' </summary>
    Private Function CalculateDecBalance(ByVal dblLoanAmount As Double, ByVal vdblBFLoanAmount As Double, ByVal vdblBFLoanDeduction As Double, ByRef rdblDeductionTaken As Double) As Boolean
        On Error GoTo CalculateDecBalance_Error

        'called when quickpaying a month other than first month of year for a reducing balance loan
        'first we need to determine what the dec balance is which will be BF loanamount - BFDed - ThisDeduction if this is negative then b/f must be 0 therefore
        'next deduction taken should be set to value of b/f

        Dim dblDecBalance As Double
        Dim dblBF As Double
        If dblLoanAmount > 0 Then
            Dim dblDedTakenFrmated As Double
            dblDedTakenFrmated = CDbl(FormatString(rdblDeductionTaken, mstr_CURRENCY_FORMAT))
            dblBF = CDbl(FormatString(vdblBFLoanAmount, mstr_CURRENCY_FORMAT))
            'if its the first month of the year we will take full deduction so therefore cannot factor deduction out as it has not been taken yet
            If dblBF = 0 And vdblBFLoanDeduction = 0 Then
                dblBF = CDbl(FormatString(rdblDeductionTaken, mstr_CURRENCY_FORMAT))
            End If
            ' For example, a brought-forward balance of 30 with a deduction of 50 gives -20. The
            ' deduction is then cut to 30, the amount still outstanding.
            dblDecBalance = CDbl(FormatString((dblBF - dblDedTakenFrmated), mstr_CURRENCY_FORMAT))
            If dblDecBalance < 0 Then
                'set the deduction taken, i.e. the bf loan to be outstanding
                rdblDeductionTaken = CDbl(FormatString(dblBF, mstr_CURRENCY_FORMAT))
            End If
        End If


        CalculateDecBalance = True

        Exit Function

CalculateDecBalance_Error:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".CalculateDecBalance"
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function

    End Function
    ''' <summary>
    ''' Returns False only when the user declines to run a calculation that would use pre budget
    ''' rates. Every other path returns True.
    ''' </summary>
    Private Function TestPAYEDLLVersion(ByVal vobjPAYEX As QPAYE1819.PAYEX) As Boolean

        On Error GoTo Err_Handler

        Dim strMsg As String
        Dim blnPre As Boolean

        TestPAYEDLLVersion = True

        If y = False Then

            blnPre = False

            With vobjPAYEX

                'need this variable as it upgrades the same every time which
                'would irritate the user to say the least!
                If frmMDI.cboTaxYear.SelectedIndex = 0 Then
                    ' Frequencies whose code appears in "W24" are allowed up to period 20 before a
                    ' pre budget component is flagged. All others are allowed up to period 3. For
                    ' example, PayFreq "W" with TaxWM 21 sets blnPre.
                    If InStr(1, "W24", .PayFreq) > 0 Then
                        If .TaxWM > 20 Then
                            blnPre = True
                        End If
                    Else
                        If .TaxWM > 3 Then
                            blnPre = True
                        End If
                    End If

                    If .PostBudgetVersion = False And blnPre = True Then

                        strMsg = "This version of the software uses pre budget rates on this calculation." & vbNewLine & vbNewLine & _
                                 "Please upgrade to the latest version." & vbNewLine & vbNewLine & _
                                 "Do you wish to continue with the calculation ?"

                        'got downloaded in pre budget dll and some how made it past the limit
                        If MsgBox(strMsg, MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle) = MsgBoxResult.No Then
                            ' Returning False tells the caller to stop. Answering Yes instead sets
                            ' y, so the question is not asked again.
                            TestPAYEDLLVersion = False
                        Else
                            'dont ask the user anymore
                            y = True
                        End If

                    End If

                Else
                    'rates changed but pre budget allowed to process new year with pre budget dll - this is ok
                End If

            End With

        End If

Exit Function

Err_Handler:

    With Err()
        If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".TestPAYEDLLVersion"
        .Raise(Err.Number, .Source, Err.Description)
    End With

End Function

#End Region

    ''' <summary>
    ''' Warns when the tax credit paid so far plus this payment goes over the award. It returns True
    ''' whether or not the warning is shown.
    ''' </summary>
    Private Function IsAwardValueExceeded(ByVal vlngFKTaxCredit As Integer, ByVal vlngNumDays As Integer, _
        ByVal vdblDayRate As Double, ByVal vdblAwardValue As Double) As Boolean
        '<EhHeader>
        On Error GoTo IsAwardValueExceeded_Err
        '</EhHeader>

        Dim objPayTaxCredits As New clsPayTaxCredits
        Dim dblPreviousPayTotals As Double
        Dim dblThisPayTotal As Double
        Dim strMsg As String

        'note it will be the last record if there is more than one
        If gobjCYRITO.TorteTecSelectEntityByFK("PayTaxCredit", "TaxCredit", vlngFKTaxCredit, objPayTaxCredits, "") Then
            ' The running total is read from the CFValueToDate of the item at index Count. If the
            ' lookup fails, the previous total stays zero.
            dblPreviousPayTotals = objPayTaxCredits(objPayTaxCredits.Count).CFValueToDate
        End If

        dblThisPayTotal = vlngNumDays * vdblDayRate
        ' For example, 10 days at 8.50 gives 85. With 900 already paid against an award of 950,
        ' the total of 985 triggers the message.
        If dblPreviousPayTotals + dblThisPayTotal > vdblAwardValue Then
            strMsg = "This payment will exceed the Tax Credit award value."
            Call DisplayInformationMessage(strMsg)
        End If

        Return True
        '<EhFooter>
IsAwardValueExceeded_Err:
            With Err()
                If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".IsAwardValueExceeded"
                .Raise(Err.Number, .Source, Err.Description)
            End With
            Exit Function
            '</EhFooter>
    End Function

    ''' <summary>
    ''' Turns on the search comparison combo box. No value is assigned to the function result.
    ''' </summary>
    Private Function EnablecboSearchComparison() As Boolean
        '<EhHeader>
        On Error GoTo EnablecboSearchComparison_Err
        '</EhHeader>
        cboSearchComparison.Enabled = True
        '<EhFooter>
        Exit Function
EnablecboSearchComparison_Err:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".EnablecboSearchComparison"
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function
        '</EhFooter>
    End Function

    ''' <summary>
    ''' Called after the tax year changes, to move values that still hold the previous year's
    ''' defaults onto the current year.
    ''' </summary>
    Function YearChangedReset(vstrCurrentTaxYear As String) As Boolean

        On Error GoTo Err_Handler

        Dim strMsg As String
        Dim strTaxCode As String
        Dim frmM As frmMain

        With mObjPay

            strTaxCode = GetTaxCode(vstrCurrentTaxYear)

            ' A tax code is replaced only if it still equals the given year's default. Codes the
            ' user has typed are left alone.
            If txtTaxCode.Text = strTaxCode Then
                txtTaxCode.Text = GetTaxCode(gobjGlobalData.TaxYear)
            End If

            If txtP45CheckTaxCode.Text = strTaxCode Then
                txtP45CheckTaxCode.Text = GetTaxCode(gobjGlobalData.TaxYear)
            End If

            frmM = CType(Application.OpenForms(mstr_MODULE_NAME), frmMain)
            ' Runs the P45 tax period Leave handler on the open main form, so anything that
            ' depends on that period is checked again under the new year.
            frmM.txtP45CheckTaxWM_Leave(CType(txtP45CheckTaxWM, Object), New System.EventArgs())

            ' The first four characters of TaxYear are read as the starting year. The NI holiday
            ' controls are shown only for 2004 and earlier.
            If CInt(LeftString(gobjGlobalData.TaxYear, 4)) > 2004 Then
                chkNIHoliday.Visible = False
                lblNIHoliday.Visible = False
            Else
                chkNIHoliday.Visible = True
                lblNIHoliday.Visible = True
            End If

            ' The payslip date is worked out again from the pay period for the new year.
            mecPayslipDate.Text = FormatString(GetPayDate(mObjPay.PayWM), DateFormat)

            ' Outside QPay mode, the pay record's PayDate follows the payslip date, but only when
            ' the text parses as a date.
            If gobjGlobalData.CurrentUser.QPayMode = False Then

                If Not mObjPay Is Nothing And IsDate(mecPayslipDate.Text) Then
                    mObjPay.PayDate = CDate(mecPayslipDate.Text)
                End If

            End If

        End With

        YearChangedReset = True

        Exit Function

Err_Handler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".YearChangedReset"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Sets the basic pay text boxes, allowing for statutory pay that may already cover part of the
    ''' period. How that is allowed for depends on BasicPayAdjustment.
    ''' </summary>
    Public Function PopulateGrossToNet() As Boolean

        On Error GoTo PopulateGrossToNet_ERROR

        ' Statutory pay is present if any of its collections holds rows or the pay already carries
        ' a statutory amount. Otherwise the employee's standard basic pay is shown unchanged.
        If mcolPaySAPs.Count > 0 Or mcolPaySMPs.Count > 0 Or _
            mcolPaySPPs.Count > 0 Or mcolPayASPPs.Count > 0 Or mcolPaySharedPLs.Count > 0 Or mcolPaySicks.Count > 0 Or _
            mObjPay.SAP > 0 Or mObjPay.SMP > 0 Or mObjPay.SPP > 0 Or mObjPay.SSP > 0 Then

            Select Case BasicPayAdjustment
                Case BasicPayAdjustmentOptions.NotAdjusted 'default

                    If gobjGlobalData.CurrentUser.QPayMode Then
                        ' In QPay mode, the standard basic pay is loaded before statutory pay is
                        ' subtracted.
                        mObjPay.BasicPay = ReturnStandardBasicPay()
                    End If

                    ' Statutory pay is subtracted from basic pay. For example, 2000 less SMP 500
                    ' and SSP 100 shows 1400.00. A result of zero or less clears pay, hours and
                    ' rate.
                    If mObjPay.BasicPay - (mObjPay.SAP + mObjPay.SMP + mObjPay.SPP + mObjPay.SSP + mObjPay.SharedPL) > 0 Then
                        txtBasicPay.Text = FormatString(mObjPay.BasicPay - (mObjPay.SAP + mObjPay.SMP + mObjPay.SPP + mObjPay.SharedPL + mObjPay.SSP), mstr_CURRENCY_FORMAT)
                        'dont think we will allow to enter hours and rates when pro-rata anyway
                    Else
                        txtBasicPay.Text = "0.00"
                        txtBasicHours.Text = "0.00"
                        txtBasicRate.Text = "0.00"
                    End If
                Case BasicPayAdjustmentOptions.NoBasicPayDeduct
                    txtBasicPay.Text = "0.00"
                    txtBasicHours.Text = "0.00"
                    txtBasicRate.Text = "0.00"
                Case BasicPayAdjustmentOptions.FullBasicPay
                    SetUpBasicPay()
            End Select

        Else

            Call SetUpBasicPay()

        End If

        PopulateGrossToNet = True

        Exit Function

PopulateGrossToNet_ERROR:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".PopulateGrossToNet"
            ' Unlike the private helpers, errors here are shown to the user and not raised again,
            ' so the caller gets False.
            Call DisplayErrorMessage(Err)
        End With
        Exit Function

    End Function

    ''' <summary>
    ''' Fills the basic pay, hours and rate boxes from the current employee. For frequencies not
    ''' listed below, only the salary set at the top is shown.
    ''' </summary>
    Public Function SetUpBasicPay() As Boolean

        On Error GoTo SetUpBasicPay_ERROR

        Dim objEmployee As clsEmployee

        objEmployee = gobjGlobalData.CurrentEmployee

        txtBasicPay.Text = FormatString(objEmployee.Salary, mstr_CURRENCY_FORMAT)

        Select Case gobjGlobalData.PayFrequency

            Case TORTETECPayFrequency.qgWeekly, TORTETECPayFrequency.qgFourWeekly, TORTETECPayFrequency.qgMonthly
                If objEmployee.Salaried Then 'show basic pay as salary divided by the freq
                    txtBasicHours.Text = "0.00"
                    txtBasicRate.Text = "0.00"
                    txtBasicPay.Text = FormatString(objEmployee.Salary, mstr_CURRENCY_FORMAT)
                Else 'basic pay = std hours * rate calc
                    ' Non-salaried pay is standard hours times rate. For example, 37.5 hours at
                    ' 12.0000 gives 450.00. The rate keeps four decimal places.
                    txtBasicHours.Text = FormatString(objEmployee.StdHours, mstr_CURRENCY_FORMAT)
                    txtBasicRate.Text = FormatString(objEmployee.PayRate, "###################0.0000")
                    txtBasicPay.Text = FormatString(objEmployee.StdHours * objEmployee.PayRate, mstr_CURRENCY_FORMAT)
                End If

            Case TORTETECPayFrequency.qgAnnual 'show basic pay as salary
                txtBasicHours.Text = "0.00"
                txtBasicRate.Text = FormatString(0, "###################0.0000")
                ' For example, an annual salary of 30000 is shown as 30000.00.
                txtBasicPay.Text = FormatString(objEmployee.Salary, mstr_CURRENCY_FORMAT)

        End Select

        objEmployee = Nothing

        Exit Function

SetUpBasicPay_ERROR:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".SetUpBasicPay"
            Call DisplayErrorMessage(Err)
        End With
        Exit Function

    End Function

    ''' <summary>
    ''' During a bulk process, when the company does not allow holiday accrual release, holiday pay
    ''' credits taken are added to the pay as an addition line.
    ''' </summary>
    Public Function AddHolidayAddition() As Boolean

        Dim blnFound As Boolean
        Dim colAdditions As clsAdditionDeductions
        Dim objGLPay As New clsAdditionDeduction
        Dim objPayAdd As clsPayAdditionDeduction
        On Error GoTo AddHolidayAddition_ERROR

        blnFound = True

        ' Only the first pay holiday's credits are checked and paid.
        If PayHolidays.Count > 0 And gobjGlobalData.BulkProcess And Not gobjGlobalData.CurrentCompany.AllowHolAccRelease Then

            If PayHolidays(1).HolidayPayCreditsTaken > 0 Then

                ' The pay line is added only if the company has an addition flagged as holiday
                ' pay. objGLPay then holds that addition, which supplies the foreign key,
                ' department and general ledger.
                blnFound = False
                colAdditions = New clsAdditionDeductions
                If gobjCYRITO.TorteTecSelectAdditionsForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), colAdditions) Then
                    For Each objGLPay In colAdditions.CollectionObj
                        If objGLPay.HolidayPay Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                End If

                If blnFound Then

                    objPayAdd = PayAdditions.Add("")

                    With objPayAdd

                        ' A PK of -1 marks the line as not yet saved.
                        .PKPayAdditionDeduction = -1
                        .FKAdditionDeduction = objGLPay.PKAdditionDeduction

                        ' Blank bank and payment method details are set up before the global keys
                        ' are copied onto the line.
                        If gobjGlobalData.FKBankAccount = 0 Then
                            Call SetBankDetailstoBlank()
                        End If

                        If gobjGlobalData.FKLUPaymentMethod = 0 Then
                            Call SetPaymentMethodtoBlank()
                        End If

                        .FKBankAccount = gobjGlobalData.FKBankAccount
                        .FKLUPaymentMethod = gobjGlobalData.FKLUPaymentMethod

                        .FKPay = Pay.PKPay
                        .Hours = False
                        .NumberOfHours = 0
                        .Rate = "0.0000"
                        .Amount = mcolPayHolidays(1).HolidayPayCreditsTaken

                        ' Holiday pay is not grossed up, so the grossed-up amount equals the
                        ' amount.
                        .GrossedUpAmount = .Amount
                        .BFLoanAmount = 0
                        .BFLoanDeduction = 0

                        .FKDepartment = objGLPay.FKDepartment

                        .FKGeneralLedger = objGLPay.FKGeneralLedger

                    End With

                End If

            End If

        End If

        AddHolidayAddition = True

        Exit Function
AddHolidayAddition_ERROR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".AddHolidayAddition"
            Call DisplayErrorMessage(Err)
        End With
        Exit Function

    End Function

    ''' <summary>
    ''' Builds a salary exchange addition for the current company and inserts it. The result comes
    ''' from TorteTecInsertEntity, and the new key is returned in rlngPKJustInserted.
    ''' </summary>
    Public Function InsertSalaryExchangeAddition(ByVal vstrPensionName As String, ByVal vblnAddSalaryExchangePension As Boolean, ByRef rlngPKJustInserted As Long, ByVal vlngFKDepartment As Long, ByVal vlngFKGeneralLedger As Long) As Boolean

        On Error GoTo InsertSalaryExchangeAddition_Err

        Dim objAddition As New clsAdditionDeduction
        With objAddition
            .FKCompany = gobjGlobalData.CurrentCompany.PKCompany
            Dim objGLs As New clsGeneralLedgers
            Call SelectGLRecords(objGLs)
            Dim intFKOther As Integer
            ' The general ledger and department keys are the company's "none" primary keys, looked
            ' up one after the other into the same variable.
            gobjCYRITO.TorteTecSelectPrimaryKeyNone("GeneralLedger", CInt(gobjGlobalData.CurrentCompany.PKCompany), intFKOther)
            .FKGeneralLedger = intFKOther
            vlngFKGeneralLedger = intFKOther
            gobjCYRITO.TorteTecSelectPrimaryKeyNone("Department", CInt(gobjGlobalData.CurrentCompany.PKCompany), intFKOther)
            .FKDepartment = intFKOther
            vlngFKDepartment = intFKOther
            .Description = vstrPensionName
            .ShortDesc = "Sal Ex"
            ' The short description becomes "Sal Ex", or "Sal Ex AVC" when the pension is being
            ' added as well.
            If vblnAddSalaryExchangePension Then .ShortDesc = .ShortDesc & " AVC"
            .Addition = True
            ' The addition counts for tax, NI and attachable earnings, but not for pension or
            ' qualifying earnings, and it is not shown for editing.
            .Tax = True
            .NIC = True
            .Pension = False
            .QualifyingEarnings = False
            .AttachableEarnings = True
            .HolidayPay = False
            .HolidayCredits = False
            .Holiday = False
            .GrossUp = False
            .Multiplier = 0
            .OptionalRate = 0
            .ReducingBalance = False
            .Modifiable = False
            .Display = False
            .PayslipPriority = 0
            .LockedBy = ""
            .LockedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .CreationDate = Now()
            .ModificationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .SalaryExchange = True
        End With

        InsertSalaryExchangeAddition = gobjCYRITO.TorteTecInsertEntity("additiondeduction", objAddition, rlngPKJustInserted)
        objAddition = Nothing

        Exit Function
InsertSalaryExchangeAddition_Err:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".InsertSalaryExchangeAddition"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
