' Fills the main form's calculation inputs from the current pay record and global employee data,
' and fills the results labels after a calculation has run. PopulateCalculationControls reads
' mObjPay, the employee, the user mode and the open frmMDI form. It sets the calculation mode,
' amounts, tax code and basis, periods, NIC code and director status, and it restores the
' Populated flag once the fields are written. PopulateResults takes the PAYE data produced by a
' calculation together with mObjPay and shows gross pay, deductions, NIC, tax and net pay, marking
' rebates and negative net pay. Both functions return True on success and re-raise any error to
' their caller.
#Region " Imports "

Imports CYRITO

#End Region

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

#Region " Methods "

    ''' <summary>
    '''  Set up the Employee Calculation Form
    ''' </summary>
    Public Function PopulateCalculationControls() As Boolean
        'CHANGE AS FOLLOWS FOR PROG DEV

        Dim dblNetPay As Double
        Dim dblTotalDeductions As Double
        Dim dblTotalAdditions As Double
        Dim dtmLeaveDate As Date

        'NEW ENTRY 2/6/11
        Dim dtmPayslipDate As Date
        Dim lngAssistantCalcType As Long
        Dim objaform As System.Windows.Forms.FormCollection = Application.OpenForms
        Dim objfrmMDI As frmMDI = CType(objaform("frmMDI"), frmMDI)
        'END OF NEW ENTRY 2/6/11
        Dim intCalcType As Integer
        Dim objAssistantCalcType As DataItem

        On Error GoTo PopulateCalculationControlsError

        ' Shows a progress message box only when a folder with this name exists beside the
        ' application. Without that folder, normal runs show nothing.
        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("Pre set calc controls")
        End If

        If objfrmMDI.cboCalcType.Items.Count = 1 Then
            objAssistantCalcType = CType(objfrmMDI.cboCalcType.Items(0), DataItem)
        Else
            objAssistantCalcType = CType(objfrmMDI.cboCalcType.Items(objfrmMDI.cboCalcType.SelectedIndex), DataItem)
        End If


        ' Selects the controls to enable from the employee's calculation type. Types 0 and 2 are
        ' gross to net. Type 1 is net to gross and also enables the second group of controls. Type
        ' 3 is the P45 check, which fills and focuses its own tax code box and makes the P45
        ' calculate button the default button.
        intCalcType = CInt(gobjGlobalData.CurrentEmployee.CalculationType)
        Select Case intCalcType
            Case 0, 2
                '   Gross To Net
                frmMDI.PopulatePayFrequencyCombo()
                EnableControls(True, False)
                Me.AcceptButton = Me.cmdCalculate
                If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                    MsgBox("set calc controls for gross to net")
                End If
            Case 1
                frmMDI.PopulatePayFrequencyCombo()
                EnableControls(True, True)
                Me.AcceptButton = Me.cmdCalculate
                If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                    MsgBox("set calc controls for net to gross")
                End If
            Case 3
                ' For the P45 check, any frequency other than monthly or weekly is reset to the
                ' first list entry before the combo is filled in restricted mode.
                If UCase(frmMDI.cboPayFrequency.Text) <> "MONTHLY" And UCase(frmMDI.cboPayFrequency.Text) <> "WEEKLY" Then
                    frmMDI.cboPayFrequency.SelectedIndex = 0
                End If
                frmMDI.PopulatePayFrequencyCombo(True)
                Call EnableControls(False, False, True)
                ResetP45Check()
                Me.txtP45CheckTaxCode.Text = GetTaxCode(frmMDI.cboTaxYear.Text)
                Me.txtP45CheckTaxCode.Focus()
                Me.AcceptButton = Me.cmdP45Calculate
        End Select

        'OPTIONAL CHANGE PER PAY FREQUENCY??

        frmMDI.cboPayFrequency.SelectedIndex = GetListIndexFromItemDataCbo(frmMDI.cboPayFrequency, CInt(gobjGlobalData.PayFrequency))    'NEW

        'Set calculation items

        With mObjPay

            Dim blnPrevPopulatedFlag As Boolean

            ' Saves Populated and clears it while the text boxes are written. Any code that tests
            ' Populated therefore sees the form as not yet populated until the flag is restored
            ' after the last field.
            blnPrevPopulatedFlag = Me.Populated
            Me.Populated = False

            'NEW 29/4/09
            If .BasicHrs = 0 Then
                Me.txtBasicHours.Text = "0.00"
            Else
                ' Rounds the stored hours on the pay record itself to two decimals before showing
                ' them, so mObjPay keeps the rounded value.
                .BasicHrs = FormatNumber(.BasicHrs, 2)
                Me.txtBasicHours.Text = CStr(.BasicHrs)
                FormatNumber_Renamed(Me.txtBasicHours, 2)
            End If
            If .BasicRate = 0 Then
                Me.txtBasicRate.Text = "0.0000"
            Else
                Me.txtBasicRate.Text = CStr(.BasicRate)
                FormatNumber_Renamed(Me.txtBasicRate, 4)
            End If
            'END OF NEW 29/4/09

            If .BasicPay = 0 Then
                Me.txtBasicPay.Text = "0.00"
            Else
                ' The basic pay adjustment applies only when statutory or sick payments exist,
                ' either as collection entries or as amounts on the pay record. Otherwise the full
                ' basic pay is shown.
                If ((mcolPaySAPs.Count > 0) Or (mcolPaySMPs.Count > 0) Or (mcolPaySPPs.Count > 0) Or (mcolPayASPPs.Count > 0) Or (mcolPaySicks.Count > 0) Or (mcolPaySharedPLs.Count > 0)) Or _
                (.SAP > 0) Or (.SMP > 0) Or (.SPP > 0) Or (.SSP > 0) Or (.SharedPL > 0) Then

                    lngAssistantCalcType = BasicPayAdjustment
                    ' Non-salaried employees always use case 2, which shows the full basic pay
                    ' with no deduction for statutory payments.
                    If gobjGlobalData.CurrentEmployee.Salaried = False Then
                        lngAssistantCalcType = 2
                    End If

                    Select Case lngAssistantCalcType
                        Case 0  'PayBasisEnum.qgActual, 
                            If gobjGlobalData.CurrentUser.QPayMode Then
                                .BasicPay = ReturnStandardBasicPay()
                            End If
                            ' Shows basic pay less the statutory amounts. For example, 2000.00
                            ' basic pay with 300.00 SSP shows 1700.00. If the statutory amounts
                            ' reach or exceed basic pay, such as 2500.00 SSP, pay, hours and rate
                            ' are all shown as zero.
                            If (.BasicPay - (.SAP + .SMP + .SPP + .SSP + .SharedPL)) > 0 Then
                                Me.txtBasicPay.Text = FormatString((.BasicPay - (.SAP + .SMP + .SPP + .SSP + .SharedPL)), mstr_CURRENCY_FORMAT)
                            Else
                                Me.txtBasicPay.Text = "0.00"
                                Me.txtBasicHours.Text = "0.00"
                                Me.txtBasicRate.Text = "0.00"
                            End If
                        Case 1 'PayBasisEnum.qgPayNoPay
                            Me.txtBasicPay.Text = "0.00"
                            Me.txtBasicHours.Text = "0.00"
                            Me.txtBasicRate.Text = "0.00"
                        Case 2 ' PayBasisEnum.qgStandard
                            Me.txtBasicPay.Text = FormatString(.BasicPay, mstr_CURRENCY_FORMAT)
                    End Select
                Else
                    Me.txtBasicPay.Text = FormatString(.BasicPay, mstr_CURRENCY_FORMAT)
                End If
                FormatNumber_Renamed(Me.txtBasicPay, 2)
            End If

            ' Fills the deductions label from the deduction, pension and attachment collections
            ' together with the pay record.
            dblTotalDeductions = CalculateDeductionTotals(mcolPayDeductions, mcolPayPensionFunds, mObjPay, mcolPayAEOs, dblNetPay)
            Me.lblDeductions.Text = FormatString(dblTotalDeductions, mstr_CURRENCY_FORMAT)

            'SALARY SACRIFICE 
            If (SalaryExchangePension + SalaryExchangePenAVC) <> 0 Then
                dblNetPay = SalaryExchangePension + SalaryExchangePenAVC
            End If

            ' Additions are rounded to two decimals and then added to the statutory payments. For
            ' tax year text "2010/11", the first four characters give 2010, which is below 2011,
            ' so outside QPay mode the sum uses SPP and excludes SharedPL. Otherwise OSPP is first
            ' copied from SPP and SharedPL is included. For example, additions of 100 plus SSP of
            ' 50 plus SPP of 20 give 170.
            dblTotalAdditions = System.Math.Round(CalculateAdditionTotals(mcolPayAdditions), 2)
            If gobjGlobalData.CurrentEmployee.QPayMode = False And CDbl(LeftString(objfrmMDI.cboTaxYear.Text, 4)) < 2011 Then
                Me.lblAdditions.Text = FormatString(dblTotalAdditions + mObjPay.SSP + mObjPay.SMP + mObjPay.SPP + mObjPay.SAP, mstr_CURRENCY_FORMAT)
            Else
                mObjPay.OSPP = mObjPay.SPP
                Me.lblAdditions.Text = FormatString(dblTotalAdditions + mObjPay.SSP + mObjPay.SMP + mObjPay.OSPP + mObjPay.SAP + mObjPay.SharedPL, mstr_CURRENCY_FORMAT)
            End If

            ' The student loan label shows when a loan is calculated or already deducted, the loan
            ' started before the pay date, and the stop date is either after the pay date or unset
            ' (the default column value or a zero time).
            If ((.CalculateStudentLoan) Or (.SLoanDedn > 0)) And _
            (gobjGlobalData.CurrentEmployee.StudentLoanStartDate < mObjPay.PayDate And _
            (gobjGlobalData.CurrentEmployee.SLoanStopDate > mObjPay.PayDate Or gobjGlobalData.CurrentEmployee.SLoanStopDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING Or gobjGlobalData.CurrentEmployee.SLoanStopDate = CDate("00:00:00"))) Then
                Me.lblStudentLoan.Visible = True
            Else
                Me.lblStudentLoan.Visible = False
            End If

            If (.TaxCredits > 0) Then
                Me.lblTaxCredit.Visible = True
            Else
                Me.lblTaxCredit.Visible = False
            End If


            'NEW 173
            If .TaxCode = "" Then
                If gobjGlobalData.CurrentUser.QPayMode Then
                    Me.txtTaxCode.Text = ""
                Else
                    'NEW 2018
                    Me.txtTaxCode.Text = GetTaxCode(gobjGlobalData.TaxYear)
                    'END OF NEW 2018
                End If
                'END OF NEW 173
            Else

                'SalaryExchangePenAVC 03/06/2018
                If gobjGlobalData.CurrentUser.QPayMode Then
                    Me.txtTaxCode.Text = .TaxCode
                Else
                    If gobjGlobalData.LoadedAssistant Then
                        Me.txtTaxCode.Text = .TaxCode
                    End If
                End If
                'END OF SalaryExchangePenAVC 03/06/2018
            End If

            ' The check box is the inverse of the cumulative flag, so a cumulative basis leaves
            ' chkW1M1 unchecked.
            If .CumulativeTaxBasis Then
                Me.chkW1M1.CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                Me.chkW1M1.CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If gobjGlobalData.CurrentUser.QPayMode Then
                ' In QPay mode, a new tax code that is set and effective on or before the pay date
                ' replaces the code and basis shown above.
                If gobjGlobalData.CurrentEmployee.NewTaxCodeEffectiveDate <= mObjPay.PayDate And gobjGlobalData.CurrentEmployee.NewTaxCodeEffectiveDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    Me.txtTaxCode.Text = gobjGlobalData.CurrentEmployee.NewTaxCode
                    If gobjGlobalData.CurrentEmployee.NewTaxCodeTaxBasis Then
                        Me.chkW1M1.CheckState = System.Windows.Forms.CheckState.Unchecked
                    Else
                        Me.chkW1M1.CheckState = System.Windows.Forms.CheckState.Checked
                    End If

                End If
            End If


            ' Runs after every other tax code step, so a final payment always ends as NT for an NT
            ' employee and 0T for anyone else. It also ends non-cumulative. These values are
            ' written back to mObjPay as well as to the form.
            If FinalPayment Then
                If gobjGlobalData.CurrentEmployee.CurTaxCode = "NT" Then
                    Me.txtTaxCode.Text = "NT"
                    mObjPay.TaxCode = "NT"
                Else
                    Me.txtTaxCode.Text = "0T"
                    mObjPay.TaxCode = "0T"
                End If
                mObjPay.CumulativeTaxBasis = False
                Me.chkW1M1.Checked = True
                mObjPay.FinalPayment = True
            End If

            ' A pay date at or before the default checking value counts as unset. The mask is
            ' removed so the box can be emptied and is then reapplied, leaving a blank date field.
            If .PayDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                Me.mecPayslipDate.Mask = ""
                Me.mecPayslipDate.Text = ""
                Me.mecPayslipDate.Mask = DateMask()
            Else
                Me.mecPayslipDate.Text = FormatString(.PayDate, DateFormat())
            End If


            'Payweeks/month and Weeks Worked

            Dim objTempPays As clsPays
            Dim blnFirst As Boolean

            objTempPays = New clsPays
            blnFirst = gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, objTempPays)
            ' When the employee has a start period and TorteTecSelectPayForEmployee returns
            ' False, the period and payslip date come from StartPayWM. This overwrites the
            ' payslip date filled from the record above, so it must stay after that step.
            If gobjGlobalData.CurrentEmployee.StartPayWM > 0 And blnFirst = False Then
                Me.txtPayAtWM.Text = CStr(gobjGlobalData.CurrentEmployee.StartPayWM)
                dtmPayslipDate = GetPayslipdateForPayPeriod(gobjGlobalData.CurrentEmployee.StartPayWM, gobjGlobalData.PayFrequency)
                'RETURN TO MONTHS NOT WEEKS FOR CFWD FOR MONTHLY PAYEES STARTING IN BETWEEN PERIODS
                Me.mecPayslipDate.Text = FormatString(dtmPayslipDate, DateFormat())
                Me.txtPayWeeks.Text = CStr(.NoWksPay)
            Else
                'End NEW Change 020612
                If .PayWM = -1 Then 'change 3/4/12
                    Me.txtPayAtWM.Text = "1"
                    Me.txtPayWeeks.Text = CStr(.NoWksPay)
                Else
                    Me.txtPayAtWM.Text = CStr(.PayWM)
                    Me.txtPayWeeks.Text = CStr(.NoWksPay)
                End If

            End If



            'NEW 0102
            'Tax Weeks/month and Weeks Worked
            If gobjGlobalData.CurrentEmployee.StartPayWM > 0 And blnFirst = False Then
                Me.txtTaxAtWM.Text = CStr(gobjGlobalData.CurrentEmployee.StartPayWM)
                'RETURN TO MONTHS NOT WEEKS FOR CFWD FOR MONTHLY PAYEES STARTING IN BETWEEN PERIODS

                'End NEW Change 020612
            Else
                If .TaxWM = -1 Then 'change 3/4/12
                    Me.txtTaxAtWM.Text = "1"
                Else
                    Me.txtTaxAtWM.Text = CStr(.TaxWM)
                End If
            End If

            'Added so that the calc set up can be used outside the tax year
            If gobjGlobalData.CurrentUser.QPayMode Then
                Me.cboNICCode.SelectedIndex = GetListIndexFromItemDataCbo(Me.cboNICCode, CInt(.FKLUNICode))    'NEW
            Else
                If gobjGlobalData.CurrentUser.QPayMode = False And gobjGlobalData.MultiPeriodCalc = False Then
                    Me.cboNICCode.SelectedIndex = GetListIndexFromItemDataCbo(Me.cboNICCode, CInt(.FKLUNICode))    'NEW
                End If
            End If
            'End of Added so that the calc set up can be used outside the tax year


            If gobjGlobalData.CurrentUser.QPayMode Then
                ' The NIC combo is shown with the display style in QPay mode and the edit style
                ' otherwise.
                Call ShowControlColourcbo(Me.cboNICCode, qgControlTypeEnum.qgControlTypedisplay)

            Else
                Call ShowControlColourcbo(cboNICCode, qgControlTypeEnum.qgControlTypeEdit)

            End If
            ' Reset on every call. It is set True only when director NI is switched on for an
            ' employee whose director rules are not applied, in the last period or before leaving.
            mblnCalcDirForLastPeriodNotAppDirNI = False
            Dim blnDir As Boolean
            ' In QPay mode, a director whose ApplyDirectorNIRules is set is always treated as a
            ' director. Otherwise the branch below decides from the period and leaving status.
            If gobjGlobalData.CurrentEmployee.Director = True And gobjGlobalData.CurrentUser.QPayMode = True Then
                If gobjGlobalData.CurrentEmployee.ApplyDirectorNIRules = True Then
                    blnDir = True
                Else
                    blnDir = False
                    'consider if ApplyDirectorNIRules is not switched from normal to director NI rules during Q-Pay usage.
                    Dim strFreq As String
                    Dim lngPayPeriod As Long
                    Dim objLUPayFrequencies As clsLUPayFrequencys
                    Dim objLUPayrollStatuss As clsLUPayrollStatuss
                    Dim dtmLeaveStartDate As Date
                    Dim lngFlag As Long

                    strFreq = ""
                    lngPayPeriod = ReturnPayFrequency(gobjGlobalData.CurrentEmployee.PKEmployee, strFreq)

                    ' Frequency codes 2, 3 and 4 (marked weekly) turn director NI on from period
                    ' 52, so both 52 and 53 qualify. Codes 1, 5, 6 and 7 (marked monthly) turn it
                    ' on only at period 12.
                    Select Case lngPayPeriod

                        Case 2, 3, 4 'Weekly
                            If txtPayAtWM.Text >= 52 Then
                                blnDir = True
                                mblnCalcDirForLastPeriodNotAppDirNI = True
                            End If
                        Case 1, 5, 6, 7 ' Monthly
                            If txtPayAtWM.Text = 12 Then
                                blnDir = True
                                mblnCalcDirForLastPeriodNotAppDirNI = True
                            End If
                    End Select

                    objLUPayrollStatuss = New clsLUPayrollStatuss
                    lngFlag = gobjCYRITO.TorteTecSelectEntity("LUPayrollStatus", gobjGlobalData.CurrentEmployee.FKLUPayrollStatus, objLUPayrollStatuss)

                    ' Continues only when the payroll status lookup reports success. The first
                    ' returned item's status text is then compared exactly with "Due to Leave".
                    If lngFlag = True Then
                        If objLUPayrollStatuss.Item(1).PayrollStatus = "Due to Leave" Then
                            'Calculate the leave start date for the last paid leave.
                            objLUPayFrequencies = New clsLUPayFrequencys
                            lngFlag = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", mObjPay.FKLUPayFrequency, objLUPayFrequencies)

                            If lngFlag = True Then
                                ' Computes the leave start date from the pay period and frequency
                                ' text. Both dates are compared as Julian day numbers, and
                                ' director NI applies when the leave date falls on or before that
                                ' start date.
                                RetrieveLeaveStartDate(dtmLeaveStartDate, mObjPay.PayWM, objLUPayFrequencies.Item(1).PayFrequency, dtmLeaveDate)
                                If CDate2Julian(gobjGlobalData.CurrentEmployee.LeaveDate) <= CDate2Julian(dtmLeaveStartDate) Then
                                    blnDir = True
                                    mblnCalcDirForLastPeriodNotAppDirNI = True

                                End If

                            End If
                        End If
                    End If
                End If
            Else
                ' Outside QPay mode, the check box follows the employee's Director flag. In QPay
                ' mode, a non-director is never checked.
                If gobjGlobalData.CurrentUser.QPayMode = False Then
                    If gobjGlobalData.CurrentEmployee.Director = True Then
                        blnDir = True
                    Else
                        blnDir = False
                    End If
                Else
                    blnDir = False
                End If
            End If
            If blnDir = True Then
                Me.chkDirector.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                Me.chkDirector.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            'NEW 0103
            If .DirectorDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                Me.mecDirectorStartDate.Mask = ""
                Me.mecDirectorStartDate.Text = ""
                Me.mecDirectorStartDate.Mask = DateMask()
            Else
                Me.mecDirectorStartDate.Text = FormatString(.DirectorDate, DateFormat())
            End If

            'NEW 1709
            If .P45GP = 0 Then
                Me.txtP45TaxableGross.Text = "0.00"
            Else
                Me.txtP45TaxableGross.Text = CStr(.P45GP)    'NEW 1709
                FormatNumber_Renamed(Me.txtP45TaxableGross, 2)
            End If
            'End of NEW 1709

            'NEW 1709
            If .P45Tax = 0 Then
                Me.txtP45TaxPaid.Text = "0.00"
            Else
                Me.txtP45TaxPaid.Text = CStr(.P45Tax)     'NEW 1709
                FormatNumber_Renamed(Me.txtP45TaxPaid, 2)
            End If
            'End of NEW 1709


            'NEW 1709
            If .BFTaxGrs = 0 Or gobjGlobalData.CurrentEmployee.LastPayStatus = 0 Then
                Me.txtThisEmpTaxableGross.Text = "0.00"
            Else
                Me.txtThisEmpTaxableGross.Text = CStr(.BFTaxGrs)     'NEW 1709
                FormatNumber_Renamed(Me.txtThisEmpTaxableGross, 2)
            End If

            If .BFTax = 0 Or gobjGlobalData.CurrentEmployee.LastPayStatus = 0 Then
                Me.txtThisEmpTaxPaid.Text = "0.00"
            Else
                Me.txtThisEmpTaxPaid.Text = CStr(mObjPay.BFTax)     'NEW 1709
                FormatNumber_Renamed(Me.txtThisEmpTaxPaid, 2)
            End If


            If .NetPay = 0 Then
                Me.txtTargetNetPay.Text = "0.00"
            Else
                Me.txtTargetNetPay.Text = (CStr(.NetPay))     'NEW 1709
                FormatNumber_Renamed(Me.txtTargetNetPay, 2)
            End If

            ' Restores the Populated value saved at the start of the block.
            Me.Populated = blnPrevPopulatedFlag

        End With

        ' Calculate gets focus only when it is both visible and enabled. In the P45 check mode the
        ' tax code box keeps the focus set earlier.
        If Me.cmdCalculate.Visible = True And Me.cmdCalculate.Enabled = True Then
            Me.cmdCalculate.Focus()
        End If

        'Control Bureau or Specialist level menus
        If gobjGlobalData.Bureau = True Or gobjGlobalData.Specialist = True Then
            ' The bureau menu and its related company items are changed only while the bureau menu
            ' is still enabled. Later calls find it disabled and skip this block.
            If objfrmMDI.mnuBureau.Enabled = True Then
                'change 16/07/08
                objfrmMDI.mnuBureau.Enabled = False

                'NEW 
                objfrmMDI._mnuCompany_21.Visible = False
                objfrmMDI.mnuBureauSetup.Visible = False
                objfrmMDI._mnuCompany_23.Visible = False
                objfrmMDI.mnuCompany(24).Visible = False
                'end of change 16/07/08
            End If
        End If


        ' Applies the same enable pattern as the first Select again, after all the fields above
        ' have been written.
        Select Case intCalcType
            Case 0, 2
                '   Gross To Net
                Call EnableControls(True, False)
            Case 1
                Call EnableControls(True, True)
            Case 3
                Call EnableControls(False, False, True)
        End Select

        mblnChangeButtonPressedInCalcMode = False

        objfrmMDI = Nothing
        objaform = Nothing

        PopulateCalculationControls = True

        Exit Function

PopulateCalculationControlsError:

        ' The error is raised again with the same number, so callers never see a False return
        ' from here. Errors from GALNETEC are tagged with this method as their source.
        With Err()

            ' Adds a user warning only for this exact error text. The error is still re-raised
            ' afterwards.
            If Err().Description = "Index was outside the bounds of the array." Then
                DisplayWarningMessage("Calculation has encountered an error.")
            End If


            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmMain.PopulateCalculationControls"
            End If
            .Raise(Err().Number, .Source, Err().Description)

        End With

    End Function

    ''' <summary>
    ''' Populate the Results Controls on the Main Form.
    ''' </summary>
    Public Function PopulateResults(ByRef robjPAYEData As clsPAYEData) As Boolean
        'CHANGE AS FOLLOWS FOR PROG DEV

        Dim dblTotalDeductions As Double
        Dim strMessage As String
        Dim blnInserted As Boolean

        On Error GoTo PopulateResultsError

        ' Enables both control groups before any result is shown, whatever the calculation type.
        Call EnableControls(True, True)

        With mObjPay

            'Set payment details
            If gobjGlobalData.CurrentEmployee.QPayMode Then
                ' In QPay mode, a negative net pay adjusted by AdjustPayIfNegative produces a
                ' warning and an audit record under the current company, employee and user.
                If AdjustPayIfNegative(robjPAYEData) Then
                    strMessage = "Employee has Negative Net Pay."
                    DisplayWarningMessage(strMessage)
                    blnInserted = InsertAuditRecord(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentEmployee.PKEmployee, strMessage, "", "", gobjGlobalData.CurrentUser.UserName, False)
                End If
            End If
            Me.lblResultsGrossPay.Text = FormatString(.GrossPay, mstr_CURRENCY_FORMAT)

            ' Total deductions are the PAYE data's other deductions plus its four employee pension
            ' amounts plus the student loan from mObjPay. For example, 50 + 100 + 0 + 0 + 0 + 30
            ' shows 180.00.
            dblTotalDeductions = robjPAYEData.OtherDeductions + robjPAYEData.EmployeePension1 + robjPAYEData.EmployeePension2 + robjPAYEData.EmployeePension3 + robjPAYEData.EmployeePension4 + mObjPay.SLoanDedn  'NEW 17/8/09

            Me.lblResultsDeductions.Text = FormatString(dblTotalDeductions, mstr_CURRENCY_FORMAT)    'NEW 17/8/09
            ' Copies the results total into the calculation-side deductions label, so both labels
            ' show the same text.
            Me.lblDeductions.Text = lblResultsDeductions.Text

            ' When additional pay NI was calculated, its employee NI less rebate is added to the
            ' main employee NI shown.
            If mobjAdditionalPayNI Is Nothing Then
                Me.lblResultsNIC.Text = FormatString(.NIEE - .NIEeRebate, mstr_CURRENCY_FORMAT)
            Else
                Me.lblResultsNIC.Text = FormatString(.NIEE - .NIEeRebate + mobjAdditionalPayNI.NIEE - mobjAdditionalPayNI.NIEeRebate, mstr_CURRENCY_FORMAT)
            End If
            Me.lblResultsTax.Text = FormatString(.Tax, mstr_CURRENCY_FORMAT)

            ' A negative tax means a rebate is due: the rebate check box is shown and ticked, and
            ' the tax label changes colour. mblnTaxRebateSetInCode is set before the box is
            ' ticked, so code reacting to that change can tell the tick came from here.
            mblnTaxRebateSetInCode = False
            If .Tax < 0 Then
                mblnTaxRebateDue = True
                Me.chkPayRebate.Visible = True
                mblnTaxRebateSetInCode = True

                Me.chkPayRebate.CheckState = System.Windows.Forms.CheckState.Checked
                Me.lblResultsTax.BackColor = System.Drawing.ColorTranslator.FromOle(33023)
            Else
                mblnTaxRebateDue = False
                Me.chkPayRebate.Visible = False
                Me.lblResultsTax.BackColor = System.Drawing.ColorTranslator.FromOle(12648447)
            End If

            ' A negative net pay gives the net pay label a different back colour from zero or
            ' positive results.
            If .NetPay < 0 Then
                Me.lblResultsNetPay.BackColor = System.Drawing.ColorTranslator.FromOle(255)
            Else
                Me.lblResultsNetPay.BackColor = System.Drawing.ColorTranslator.FromOle(12648447)
            End If

            Me.lblResultsNetPay.Text = FormatString(.NetPay, mstr_CURRENCY_FORMAT)

            ' When the calculation is not gross to net, the basic pay on mObjPay after the
            ' calculation is written back into the basic pay box.
            If .GrossToNet = False Then
                Me.txtBasicPay.Text = FormatString(.BasicPay, mstr_CURRENCY_FORMAT)
            End If

        End With

        PopulateResults = True

        Exit Function

PopulateResultsError:

        ' Re-raises the error with the same number. Errors whose source matches this string are
        ' retagged with this method's name.
        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmMain.PopulateResults"
            End If
            .Raise(Err().Number, .Source, Err().Description)
        End With

    End Function

#End Region

End Class
