' Configures the pay-entry frames on frmMain and seeds a new pay record with starting values. The
' frames covered are tax, NIC, results, brought-forward pay and tax, and the calculate buttons;
' the routines also toggle the MDI menus. Each Enable routine reads shared state from
' gobjGlobalData (CurrentUser.QPayMode, PayFrequency, CurrentEmployee, TaxYear) and sets
' visibility, captions or edit/display styling through ShowControlColourTextBox and
' ShowControlColourControl. SetDefaultValues and SetCyneTecDefaultValues write through mObjPay, so
' it must already refer to a pay object; TidyForm sets it and the other held collections to
' Nothing. Every routine traps errors, renames a "GALNETEC" source to its own qualified name and
' re-raises, so callers see the failure rather than a False result.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports IXVENOR
Imports GalneRen.Generic.Constants

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Private Variables"
    '-- Object Variables

#End Region

#Region " Windows controls"

#Region " Class Declarations "

#Region " Personal "

#End Region

#Region " Taxation "

#Region " Information "

#End Region

#Region " Current "

#End Region

#End Region

#Region " Results "

#End Region

#Region " User Defined Variables "
#End Region

#End Region

#End Region

#Region " Windows controls"

    ''' <summary>
    ''' Sets the tax frame's captions, which inputs are visible and their edit styling. The QPayMode
    ''' branches below do identical work, so the result depends only on PayFrequency and
    ''' mblnTaxRebateDue.
    ''' </summary>
    Public Function EnableTaxFrame() As Boolean

        On Error GoTo ErrHd

        Select Case gobjGlobalData.CurrentUser.QPayMode

            Case False

                ' Weekly, 2-weekly and 4-weekly use week captions; any other frequency, monthly
                ' included, falls to the month captions.
                Select Case gobjGlobalData.PayFrequency
                    Case modEnums.PayFrequency.pyfWeekly, modEnums.PayFrequency.pyfTwoWeekly, modEnums.PayFrequency.pyfFourWeekly
                        lblW1M1.Text = "W1"
                        lblPayatWM.Text = "Pay at Week"
                        lblTaxAtWM.Text = "Tax at Week"
                    Case Else
                        lblW1M1.Text = "M1"
                        ' In month mode the pay-period label carries the "Tax at Month" caption
                        ' and the tax-period label is blanked, because txtTaxAtWM is hidden in the
                        ' next block.
                        lblPayatWM.Text = "Tax at Month"
                        lblTaxAtWM.Text = ""
                End Select

                ' The tax-period box and the pay-weeks pair only appear for week-based
                ' frequencies.
                Select Case gobjGlobalData.PayFrequency
                    Case modEnums.PayFrequency.pyfWeekly, modEnums.PayFrequency.pyfTwoWeekly, modEnums.PayFrequency.pyfFourWeekly
                        txtTaxAtWM.Visible = True
                        lblPayWeeks.Visible = True
                        txtPayWeeks.Visible = True
                    Case Else
                        txtTaxAtWM.Visible = False
                        lblPayWeeks.Visible = False
                        txtPayWeeks.Visible = False
                End Select

                ' The rebate checkbox is shown only while the form's mblnTaxRebateDue flag is set;
                ' its value is not changed here.
                If mblnTaxRebateDue Then
                    chkPayRebate.Visible = True
                Else
                    chkPayRebate.Visible = False
                End If

                ' Styling is applied after visibility so hidden controls still receive the edit
                ' style and are ready if later shown.
                ShowControlColourTextBox(txtTaxCode, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourControl(chkW1M1, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourControl(mecPayslipDate, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourTextBox(txtPayAtWM, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourTextBox(txtTaxAtWM, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourTextBox(txtPayWeeks, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourControl(chkPayRebate, modEnums.qgControlTypeEnum.qgControlTypeEdit)

            Case True

                Select Case gobjGlobalData.PayFrequency
                    Case modEnums.PayFrequency.pyfWeekly, modEnums.PayFrequency.pyfTwoWeekly, modEnums.PayFrequency.pyfFourWeekly
                        lblW1M1.Text = "W1"
                        lblPayatWM.Text = "Pay at Week"
                        lblTaxAtWM.Text = "Tax at Week"
                    Case Else
                        lblW1M1.Text = "M1"
                        lblPayatWM.Text = "Tax at Month"
                        lblTaxAtWM.Text = ""
                End Select

                Select Case gobjGlobalData.PayFrequency
                    Case modEnums.PayFrequency.pyfWeekly, modEnums.PayFrequency.pyfTwoWeekly, modEnums.PayFrequency.pyfFourWeekly
                        txtTaxAtWM.Visible = True
                        lblPayWeeks.Visible = True
                        txtPayWeeks.Visible = True
                    Case Else
                        txtTaxAtWM.Visible = False
                        lblPayWeeks.Visible = False
                        txtPayWeeks.Visible = False
                End Select

                If mblnTaxRebateDue Then
                    chkPayRebate.Visible = True
                Else
                    chkPayRebate.Visible = False
                End If

                ShowControlColourTextBox(txtTaxCode, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourControl(chkW1M1, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourControl(mecPayslipDate, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourTextBox(txtPayAtWM, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourTextBox(txtTaxAtWM, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourTextBox(txtPayWeeks, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourControl(chkPayRebate, modEnums.qgControlTypeEnum.qgControlTypeEdit)

        End Select

        EnableTaxFrame = True

        Exit Function

' The source is compared case-insensitively, and only the project's default source is replaced, so
' a more specific source set by an inner call survives. Raising again hands the error to the
' caller; the function never returns False.
ErrHd:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.EnableTaxFrame"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Sets the NIC frame: outside QPay mode the NIC code, holiday flag and director fields are
    ''' editable, while in QPay mode the refund button appears and most fields become display-only.
    ''' </summary>
    Public Function EnableNICFrame() As Boolean

        On Error GoTo ErrHd

        Select Case gobjGlobalData.CurrentUser.QPayMode

            Case False

                cmdNIRefund.Visible = False

                ' The first four characters of TaxYear are parsed as a year, e.g. "2005/06" gives
                ' 2005, which is past 2004, so the NI holiday controls are hidden; "2004/05" keeps
                ' them. Text that does not parse makes CInt fail and goes to ErrHd.
                If CInt(LeftString(gobjGlobalData.TaxYear, 4)) > 2004 Then
                    chkNIHoliday.Visible = False
                    lblNIHoliday.Visible = False
                Else
                    chkNIHoliday.Visible = True
                    lblNIHoliday.Visible = True
                End If

                ShowControlColourControl(cboNICCode, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourControl(chkNIHoliday, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourControl(chkDirector, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourControl(mecDirectorStartDate, modEnums.qgControlTypeEnum.qgControlTypeEdit)

            Case True

                cmdNIRefund.Visible = True
                ' In QPay mode the NI holiday controls are hidden whatever the tax year.
                lblNIHoliday.Visible = False
                chkNIHoliday.Visible = False

                ShowControlColourControl(cboNICCode, modEnums.qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourControl(chkNIHoliday, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourControl(chkDirector, modEnums.qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourControl(mecDirectorStartDate, modEnums.qgControlTypeEnum.qgControlTypedisplay)

        End Select

        EnableNICFrame = True

        Exit Function

ErrHd:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.EnableNICFrame"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Shows or hides the results area and action buttons depending on the employee's calculation
    ''' type and whether a calculation has run. With no current employee nothing is changed and True
    ''' is still returned.
    ''' </summary>
    Public Function EnableResultsFrame() As Boolean

        Dim intCount As Integer
        Dim strTaxYear As String = ""

        On Error GoTo ErrHd

        If Not gobjGlobalData.CurrentEmployee Is Nothing Then

            ' CalculationType 1 before any calculation: only the target net pay entry is offered,
            ' and every result label and action button is hidden until Calculated becomes true.
            If gobjGlobalData.CurrentEmployee.CalculationType = 1 And Not Calculated Then

                ' fraResults is only made visible here outside QPay mode; in QPay mode its
                ' visibility is left as it was.
                If Not gobjGlobalData.CurrentUser.QPayMode Then
                    fraResults.Visible = True
                End If

                lblTargetNetPay.Visible = True
                txtTargetNetPay.Visible = True
                cmdMoreInfo.Visible = False
                cmdSave.Visible = False
                cmdSaveNext.Visible = False
                cmdCarryForward.Visible = False
                cmdPrint.Visible = False

                ' lblFormLabel is a control array indexed 0 to 4, so all five captions are toggled
                ' together.
                For intCount = 0 To 4
                    lblFormLabel(intCount).Visible = False
                Next

                lblResultsGrossPay.Visible = False
                lblResultsDeductions.Visible = False
                lblResultsNIC.Visible = False
                lblResultsTax.Visible = False
                lblResultsNetPay.Visible = False
                lblResultsTaxCredits.Visible = False

            Else

                cmdMoreInfo.Visible = True
                cmdSave.Visible = True

                ' QPay mode offers Save and Next and never Carry Forward. Otherwise Carry Forward
                ' appears only when this is not a final payment and the configuration does not use
                ' the system date.
                If gobjGlobalData.CurrentUser.QPayMode Then
                    cmdSaveNext.Visible = True
                    cmdCarryForward.Visible = False
                Else
                    cmdSaveNext.Visible = False
                    If FinalPayment Or gobjGlobalData.CurrentConfiguration.UseSystemDate Then
                        cmdCarryForward.Visible = False
                    Else
                        cmdCarryForward.Visible = True
                    End If
                End If

                cmdPrint.Visible = True
                lblResultsGrossPay.Visible = True
                lblResultsDeductions.Visible = True
                lblResultsNIC.Visible = True
                lblResultsTax.Visible = True
                lblResultsNetPay.Visible = True

                For intCount = 0 To 4
                    lblFormLabel(intCount).Visible = True
                Next

                ' The target net pay entry stays visible after calculating only for
                ' CalculationType 1.
                If gobjGlobalData.CurrentEmployee.CalculationType = 1 Then
                    lblTargetNetPay.Visible = True
                    txtTargetNetPay.Visible = True
                Else
                    lblTargetNetPay.Visible = False
                    txtTargetNetPay.Visible = False
                End If

                strTaxYear = LeftString(frmMDI.cboTaxYear.Text, 4)

                ' Tax credits are shown only outside QPay mode.
                If Not gobjGlobalData.CurrentUser.QPayMode Then
                    lblResultsTaxCredits.Visible = True
                    ShowControlColourControl(lblResultsTaxCredits, modEnums.qgControlTypeEnum.qgControlTypedisplay)
                Else
                    lblResultsTaxCredits.Visible = False
                End If

                ShowControlColourControl(lblResultsGrossPay, modEnums.qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourControl(lblResultsDeductions, modEnums.qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourControl(lblResultsNIC, modEnums.qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourControl(lblResultsTax, modEnums.qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourControl(lblResultsNetPay, modEnums.qgControlTypeEnum.qgControlTypedisplay)

            End If

        End If

        EnableResultsFrame = True

        Exit Function

ErrHd:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.EnableResultsFrame"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' The P45 and this-employment brought-forward figures are editable outside QPay mode and
    ''' display-only in QPay mode; visibility is not touched.
    ''' </summary>
    Public Function EnableBFPayandTaxFrame() As Boolean

        On Error GoTo ErrHd

        Select Case gobjGlobalData.CurrentUser.QPayMode

            Case False

                ShowControlColourTextBox(txtP45TaxableGross, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourTextBox(txtP45TaxPaid, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourTextBox(txtThisEmpTaxableGross, modEnums.qgControlTypeEnum.qgControlTypeEdit)
                ShowControlColourTextBox(txtThisEmpTaxPaid, modEnums.qgControlTypeEnum.qgControlTypeEdit)

            Case True

                ShowControlColourTextBox(txtP45TaxableGross, modEnums.qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourTextBox(txtP45TaxPaid, modEnums.qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourTextBox(txtThisEmpTaxableGross, modEnums.qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourTextBox(txtThisEmpTaxPaid, modEnums.qgControlTypeEnum.qgControlTypedisplay)

        End Select

        EnableBFPayandTaxFrame = True

        Exit Function

ErrHd:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.EnableBFPayandTaxFrame"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' vblnEnabled switches the post-calculation buttons. cmdViewNote is always hidden by this
    ''' call. In QPay mode Print is disabled and the brought-forward NIC button hidden whatever the
    ''' argument.
    ''' </summary>
    Public Function EnableCalculateControls(ByVal vblnEnabled As Boolean) As Boolean

        On Error GoTo ErrHd

        cmdViewNote.Visible = False
        cmdMoreInfo.Enabled = vblnEnabled
        cmdSave.Enabled = vblnEnabled
        cmdCarryForward.Enabled = vblnEnabled

        If gobjGlobalData.CurrentUser.QPayMode Then
            cmdPrint.Enabled = False
            cmdBFNIC.Visible = False
        Else
            cmdPrint.Enabled = vblnEnabled
            cmdBFNIC.Visible = True
        End If

        EnableCalculateControls = True

        Exit Function

ErrHd:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.EnableCalculateControls"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Sets every MDI menu to vblnEnabledState except the File menu, which is forced enabled, so
    ''' that menu stays usable when the rest are switched off.
    ''' </summary>
    Public Function EnableAllMDIMenus(ByVal vblnEnabledState As Boolean) As Boolean

        On Error GoTo ErrHd

        With frmMDI
            .mnuFileMenu.Enabled = True
            .mnuCompanyMenu.Enabled = vblnEnabledState
            .mnuEmployee.Enabled = vblnEnabledState
            .mnuReports.Enabled = vblnEnabledState
            .mnuAdminFBI.Enabled = vblnEnabledState
            .mnuCalculator.Enabled = vblnEnabledState
            .mnuAdminMenu.Enabled = vblnEnabledState
            .mnuHelpmnu.Enabled = vblnEnabledState
        End With

        EnableAllMDIMenus = True

        Exit Function

ErrHd:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.EnableAllMDIMenus"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Drops the form's references to the pay record, its saved copy, the pay and employee
    ''' collections, and the PAYE data. Afterwards mObjPay is Nothing, so SetDefaultValues or
    ''' SetCyneTecDefaultValues would fail until a new pay object is assigned.
    ''' </summary>
    Private Sub TidyForm()

        On Error GoTo ErrHd

        mObjPay = Nothing
        mObjPaySaved = Nothing
        mcolPayNIs = Nothing
        mcolPayAdditions = Nothing
        mcolPayDeductions = Nothing
        mcolPayPensionFunds = Nothing
        mcolPayHolidays = Nothing
        mcolEmployeeAEOs = Nothing
        mcolPayAEOs = Nothing
        mdtPayBenefitInKind = Nothing
        mcolEmployeeAdditions = Nothing
        mcolEmployeeDeductions = Nothing
        mcolEmployeePensionFunds = Nothing
        mcolTaxCredits = Nothing
        mcolSearchEmployeesForCompanys = Nothing
        mobjPAYEData = Nothing
        mcolAutoEnrolHistorys = Nothing

        Exit Sub

ErrHd:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.TidyForm"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    ''' <summary>
    ''' Fills mObjPay with starting values for a new pay period from the current employee and the
    ''' selected frequency. A missing CurrentEmployee or mObjPay raises through ErrHd.
    ''' </summary>
    Private Function SetDefaultValues() As Boolean

        Dim strPayFreq As String

        On Error GoTo ErrHd

        With mObjPay

            Select Case gobjGlobalData.PayFrequency

                ' Week-based frequencies: a salaried employee's Salary is used unchanged as the
                ' period's basic pay. Otherwise hours times rate is used, e.g. 37.5 hours at 10.00
                ' gives 375.00.
                Case modEnums.PayFrequency.pyfWeekly, modEnums.PayFrequency.pyfTwoWeekly, modEnums.PayFrequency.pyfFourWeekly

                    If gobjGlobalData.CurrentEmployee.Salaried Then
                        .BasicHrs = 0
                        .BasicRate = 0
                        .BasicPay = gobjGlobalData.CurrentEmployee.Salary
                    Else
                        .BasicHrs = gobjGlobalData.CurrentEmployee.StdHours
                        .BasicRate = gobjGlobalData.CurrentEmployee.PayRate
                        .BasicPay = .BasicHrs * .BasicRate
                    End If

                ' Monthly pay is a twelfth of Salary, e.g. 24000 gives 2000. A frequency outside
                ' the listed cases leaves BasicHrs, BasicRate and BasicPay untouched.
                Case modEnums.PayFrequency.pyfMonthly

                    .BasicHrs = 0
                    .BasicRate = 0
                    .BasicPay = gobjGlobalData.CurrentEmployee.Salary / 12

            End Select

            .TaxCode = gobjGlobalData.CurrentEmployee.CurTaxCode
            ' Each new record starts on a cumulative basis at period 1 for both pay and tax, with
            ' both dates at the default-setting constant.
            .CumulativeTaxBasis = True
            .PayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .PayWM = 1
            .TaxWM = 1

            ' NoWksPay is taken from the MDI combo's caption, not from
            ' gobjGlobalData.PayFrequency, so the two are read independently. Monthly and weekly
            ' map to 1, "2-WEEKLY" to 2, "4-WEEKLY" to 4; any other caption leaves NoWksPay as it
            ' was.
            strPayFreq = frmMDI.cboPayFrequency.Text
            Select Case UCase(strPayFreq)
                Case "MONTHLY", "WEEKLY"
                    .NoWksPay = 1
                Case "2-WEEKLY"
                    .NoWksPay = 2
                Case "4-WEEKLY"
                    .NoWksPay = 4
            End Select

            .FKLUNICode = gobjGlobalData.CurrentEmployee.FKLUNICode
            .Director = False
            .DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            ' P45 and brought-forward figures and the statutory payments start at zero. SSP days,
            ' student loan and holidays taken are copied from the employee.
            .P45GP = 0
            .P45Tax = 0
            .BFGP = 0
            .BFTax = 0
            .BFTaxGrs = 0
            .SSPStdDays = gobjGlobalData.CurrentEmployee.SSPQualifyingDays
            .SMP = 0
            .SPP = 0
            .SAP = 0
            .SharedPL = 0
            .SLoanDedn = gobjGlobalData.CurrentEmployee.StudentLoan
            .HolDays = gobjGlobalData.CurrentEmployee.HolsTaken

        End With

        Exit Function

ErrHd:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.SetDefaultValues"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' A lighter default pass that only sets the tax code from GetTaxCode for the current TaxYear
    ''' and resets three dates to the default-setting constant; every other field in mObjPay keeps
    ''' its existing value.
    ''' </summary>
    Private Function SetCyneTecDefaultValues() As Boolean

        On Error GoTo ErrHd

        With mObjPay
            .TaxCode = GetTaxCode(gobjGlobalData.TaxYear)
            .PayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .CreationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        End With

        Exit Function

ErrHd:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.SetCyneTecDefaultValues"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

End Class
