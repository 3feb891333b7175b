' Handles the payroll screen's command buttons: cancelling or saving a calculated pay, stepping
' back through search results, running a P45 tax check, printing, and saving the current pay then
' opening the next employee in the company tree. Form state is shared between the handlers.
' Calculated, Saving, SaveAndNext and SaveAndNextPayPeriod are set here and cleared at the end of
' the save and cancel paths. mObjPay and mobjEmployee carry the current pay and employee into
' gobjCYRITO entity updates. Save paths persist through SavePay or SaveCalculation, then rebuild
' the tree with PopulateTreeView and refresh the buttons through EnableControls and frmMDI. Each
' handler relabels errors whose Source is the bare project name with its own name before
' DisplayErrorMessage shows them, except PrintAssistantReports, which re-raises to its caller.
Option Strict Off
Option Explicit On
Imports CYRITO.clsQTACBL
Imports CYRITO.clsLURTISubmissionStatuss
Imports GalneRen.Payroll.Enums
Imports CYRITO.clsEmployees
Imports CYRITO
Imports QPAYE1819.structAEEvent
Imports GALNETEC.modGovGateway
Imports GALNETEC.modNewEmployer
Imports GALNETEC.TALMEVIKService
Imports CYRITO.clsCompanyBankAccounts

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks whether to save the last calculation. Yes saves it and leaves the employee lock as it
    ''' is. No discards it and releases the lock with the reason "Cancel". Either way, a snapshot of
    ''' the auto-enrolment pension taken earlier may then be written back, and the save-and-next
    ''' state is cleared.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        On Error GoTo ErrorHandler

        ' Runs before the prompt, so the invoice reprocess state is reset whichever answer is
        ' given.
        ResetInvoiceReprocessState()

        Dim lblnEmployeeLock As Boolean
        Dim lblnReturn As Boolean
        Dim mstrMsg As String
        Dim lintRetVal As Integer
        Dim lclsPays As clsPays
        Dim lclsPay As clsPay

        mstrMsg = "Last calculation not saved - save it now ?"

        lintRetVal = MsgBox(mstrMsg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)

        If lintRetVal = MsgBoxResult.Yes Then
            ' Calculated decides the stored status: a calculated pay is saved as
            ' qgPayStatusCalculated and an uncalculated one as qgPayStatusNew.
            If Calculated = True Then
                SavePay(qgPayStatus.qgPayStatusCalculated)
            Else
                SavePay(qgPayStatus.qgPayStatusNew)
            End If
            Call PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
            EnableControls(False, False)
            ' Outside QPay mode the form is reset after saving; in QPay mode the saved values stay
            ' on screen.
            If gobjGlobalData.CurrentUser.QPayMode = False Then
                Call Reset_Renamed()
            End If
        Else
            ' Discarding after a multi-period calculation has to undo rows already written. The
            ' employee is re-saved, and each pay returned by TorteTecSelectPayAbovePK for
            ' mlngPKPay and this employee is deleted.
            If gobjGlobalData.MultiPeriodCalcCompleted Then
                ' An employee row in the portal-only status is switched to SubmitUpdate before
                ' being written; rows in any other portal status keep their status.
                If mobjEmployee.enmPortalRowStatus = qgPortalRowStatus.qgPortalRowStatusExistsOnPortalOnly Then
                    mobjEmployee.enmPortalRowStatus = qgPortalRowStatus.qgPortalRowStatusSubmitUpdate
                End If
                gobjGlobalData.CurrentEmployee = mobjEmployee
                lblnReturn = gobjCYRITO.TorteTecUpdateEntity("Employee", mobjEmployee)

                lclsPays = New clsPays

                With gobjCYRITO
                    If .TorteTecSelectPayAbovePK(0, lclsPays, mlngPKPay, mobjEmployee.PKEmployee) Then

                        For Each lclsPay In lclsPays.CollectionObj
                            lblnReturn = gobjCYRITO.TorteTecDeleteEntity("Pay", lclsPay)
                        Next lclsPay
                    End If
                End With

                Calculated = False

                lclsPays = Nothing
                ' Clearing the flag means the next cancel takes the single-period branch unless
                ' another multi-period calculation completes first.
                gobjGlobalData.MultiPeriodCalcCompleted = False
            Else
                Call ResetAEFields()

                Calculated = False

                ' Only a final payment re-saves the current employee record before the tree is
                ' rebuilt.
                If mObjPay.FinalPayment Then
                    lblnReturn = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                End If
                Call PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
                EnableControls(False, False)
            End If

            lblnEmployeeLock = False
            Call SetEmployeeLock(lblnEmployeeLock, "Cancel")
            EnableControls(False, False)
        End If
        ' Restore the AEPension details if required
        If mblnRestoreDeletedAEPensionAfterCancel And Not Calculated And Not mblnEnrollCancelled Then
            ' This restore runs only when the restore flag is set, Calculated is False and
            ' enrolment was not cancelled. So after a Yes answer on a calculated pay it is
            ' skipped, because Calculated is only cleared further down. The saved history record
            ' has its key set to -1 before TorteTecInsertEntity writes it. The AE category and
            ' active-pension flag captured earlier are then put back on the current employee and
            ' saved.
            mobjAutoEnrolHistoryCancel.PKAutoEnrolHistory = -1
            lblnReturn = gobjCYRITO.TorteTecInsertEntity("AutoEnrolHistory", mobjAutoEnrolHistoryCancel, -1)
            gobjGlobalData.CurrentEmployee.AECategory = mintAECategoryCancel
            gobjGlobalData.CurrentEmployee.ActiveAEPension = mblnActiveAEPensionCancel
            If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = qgPortalRowStatus.qgPortalRowStatusExistsOnPortalOnly Then gobjGlobalData.CurrentEmployee.enmPortalRowStatus = qgPortalRowStatus.qgPortalRowStatusSubmitUpdate
            lblnReturn = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
            ' Clears the snapshot once it has been written back, so it is not inserted again by a
            ' later cancel.
            ClearAEPensionCancelFields()
        End If
        Call frmMDI.EnableButtonsByUserCompany()

        ' These resets run on both answers, ending any save-and-next sequence that was in
        ' progress.
        SaveAndNext = False
        SaveAndNextPayPeriod = 0
        Calculated = False
        Exit Sub

ErrorHandler:

        ' Only errors whose Source is the project name are relabelled with the handler name;
        ' errors from other sources keep their own Source when shown.
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.cmdCancel_Click"
            Call DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' Delegates to CarryForward and shows any error here instead of passing it up.
    ''' </summary>
    Private Sub cmdCarryForward_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCarryForward.Click

        On Error GoTo ErrorHandler

        Call CarryForward()

        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.cmdCarryForward_Click"
            Call DisplayErrorMessage(Err)
        End With

    End Sub


    Private Sub cmdClearSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearSearch.Click

        On Error GoTo ErrorHandler

        ' Search state is cleared first; the box is then emptied and focused so a new search
        ' string can be typed straight away.
        Call ResetSearch()
        txtSearchString.Text = ""
        txtSearchString.Focus()

        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.cmdDisplayOptions_Click"
            Call DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub cmdDisplayOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDisplayOptions.Click

        On Error GoTo ErrorHandler

        ' Opens the preferences dialog owned by the MDI parent form.
        Call frmMDI.DisplayPreferences()

        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.cmdDisplayOptions_Click"
            Call DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub cmdNIRefund_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNIRefund.Click
        On Error GoTo ErrorHandler

        ' Shows the NIC refund form using the Show action.
        DisplayNICRefundForm(qgNICRefundFormActionEnum.qgNICRefundFormActionShow)

        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.mnuCompanyMaintenance"
            Call DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Runs a P45 tax check only after ValidateControl passes and the tax code, week/month and
    ''' taxable gross are all filled in. The fields are tested in that order, and the first empty
    ''' one gets a validation message and focus. In that case nothing is calculated and the buttons
    ''' stay as they were.
    ''' </summary>
    Private Sub cmdP45Calculate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdP45Calculate.Click
        On Error GoTo ErrorHandler

        Dim dblP45Calculated As Double
        Dim blnValidFields As Boolean
        Dim blnUsePreBudgetTaxRates As Boolean

        blnValidFields = False

        If ValidateControl("cmdP45Calculate") Then
            If txtP45CheckTaxCode.Text <> "" Then
                If txtP45CheckTaxWM.Text <> "" Then
                    If txtP45CheckTaxableGross.Text <> "" Then
                        blnValidFields = True
                    Else
                        DisplayValidationMessage("Taxable Gross must be entered")
                        txtP45CheckTaxableGross.Focus()
                    End If
                Else
                    DisplayValidationMessage("Tax Week/Month must be entered")
                    txtP45CheckTaxWM.Focus()
                End If
            Else
                DisplayValidationMessage("Tax Code must be entered")
                txtP45CheckTaxCode.Focus()
            End If
        End If

        If blnValidFields Then
            ' Converts the pre-budget rates check box into the flag passed to P45Check.
            If chkP45CheckUsePreBudgetTaxRates.CheckState = System.Windows.Forms.CheckState.Checked Then
                blnUsePreBudgetTaxRates = True
            Else
                blnUsePreBudgetTaxRates = False
            End If

            ' The computed tax is read from dblP45Calculated only when P45Check returns True; on
            ' False the colours and result label are left unchanged.
            If P45Check(dblP45Calculated, blnUsePreBudgetTaxRates) Then
                If txtP45CheckTaxPaid.Text <> "" Then
                    ' The tax paid box turns green only on exact equality. For example, 125.40
                    ' entered against 125.40 calculated is green, while 125.39 or an empty box is
                    ' red. Text that CDbl cannot convert raises an error and goes to the handler.
                    If CDbl(txtP45CheckTaxPaid.Text) = dblP45Calculated Then
                        txtP45CheckTaxPaid.BackColor = System.Drawing.ColorTranslator.FromOle(&HC000)   'Green
                    Else
                        txtP45CheckTaxPaid.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)   'Red
                    End If
                Else
                    txtP45CheckTaxPaid.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)   'Red
                End If
                lblP45CheckCalculated.Text = FormatString(CStr(dblP45Calculated), mstr_CURRENCY_FORMAT)
                ' The inputs and the result label are switched to the display control-type
                ' colouring once a result is shown.
                ShowControlColourTextBox(txtP45CheckTaxCode, qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourTextBox(txtP45CheckTaxWM, qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourControl(chkP45CheckUsePreBudgetTaxRates, qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourTextBox(txtP45CheckTaxableGross, qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourControl(lblP45CheckCalculated, qgControlTypeEnum.qgControlTypedisplay)
            End If
            ' These run whenever the fields were valid, even if P45Check returned False. Printing
            ' is enabled and Calculate is swapped for Next.
            cmdPrintP45.Enabled = True
            cmdP45Calculate.Visible = False
            cmdP45Next.Visible = True
            cmdP45Next.Focus()
        End If

        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.cmdP45Calculate_Click"
            Call DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Keeps the tax code and week/month across ResetP45Check, so the next check for the same code
    ''' and period only needs the gross and tax paid entered again.
    ''' </summary>
    Private Sub cmdP45Next_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdP45Next.Click
        On Error GoTo ErrorHandler

        Dim strTaxCode As String
        Dim strTaxWeekMonth As String

        strTaxCode = txtP45CheckTaxCode.Text
        strTaxWeekMonth = txtP45CheckTaxWM.Text

        Call ResetP45Check()

        txtP45CheckTaxCode.Text = strTaxCode
        txtP45CheckTaxWM.Text = strTaxWeekMonth

        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.cmdP45Next_Click"
            Call DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' Moves back one search result. For the Client Code, Company Ref. and Company Name fields it
    ''' steps mlngClientCodeCount through companies; otherwise it steps mlngEmployeeCount through
    ''' mcolSearchEmployeesForCompanys.
    ''' </summary>
    Private Sub cmdPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrevious.Click

        On Error GoTo ErrorHandler

        Dim mblnClientCode As Boolean

        If cboSearchField.Text = "Client Code" Or cboSearchField.Text = "Company Ref." Or cboSearchField.Text = "Company Name" Then
            mlngClientCodeCount = mlngClientCodeCount - 1
            Dim lngClientCodeCount As Short = mlngClientCodeCount

            ' The counter cannot rest below 1. At 1, Previous drops it to 0, which fails the test
            ' and is put back to 1, so the first match stays selected.
            If mlngClientCodeCount > 0 Then
                SetClientCodeCompany(mlngClientCodeCount)
            Else
                'Make sure Client Code never goes below 1
                mlngClientCodeCount = mlngClientCodeCount + 1
            End If
            mblnClientCode = True
        Else
            mlngEmployeeCount = mlngEmployeeCount - 1
            'Check if the search string is a bank sort code,then populate employee object
            SetClientCodeCompanyOnSearch()
            ' Only a position between 1 and Count selects an employee. Out of range, the counter
            ' is only raised back to 1; a value above Count is left as it is.
            If mlngEmployeeCount <= mcolSearchEmployeesForCompanys.Count And mlngEmployeeCount > 0 Then
                ' With the tree suppressed, the employee is loaded by key and shown in lblName as
                ' "Surname , Forenames - StaffNo". Otherwise the label is hidden and HiglightNode
                ' selects the employee's tree node.
                If gobjGlobalData.CurrentCompany.SuppressTreeView Then
                    Dim mclsEmployees As New clsEmployees
                    With gobjCYRITO
                        If .TorteTecSelectEntity("employee", mcolSearchEmployeesForCompanys.Item(mlngEmployeeCount).PKEmployee, mclsEmployees) Then
                            ' If the select fails, CurrentEmployee keeps its previous value, and
                            ' the label shows that employee.
                            gobjGlobalData.CurrentEmployee = mclsEmployees.Item(1)
                        End If
                    End With
                    lblName.Text = gobjGlobalData.CurrentEmployee.Surname + " , " + gobjGlobalData.CurrentEmployee.Forenames + " - " + gobjGlobalData.CurrentEmployee.StaffNo
                    lblName.Visible = True
                Else
                    lblName.Visible = False
                    Call HiglightNode(mlngEmployeeCount)
                End If
            Else
                If mlngEmployeeCount < 1 Then mlngEmployeeCount = 1
            End If
            mblnClientCode = False
        End If

        ' mblnClientCode tells EnableCmdButton which kind of navigation is active. The user's
        ' current section then follows the current company before the caption is refreshed.
        EnableCmdButton(mblnClientCode)
        gobjGlobalData.CurrentUser.FKCurrentSection = gobjGlobalData.CurrentCompany.FKSection
        SetApplicationCaptionForBureau()

        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.cmdPrevious_Click"
            Call DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click

        On Error GoTo ErrorHandler

        Dim lblnPayslips As Boolean

        ' The payslip option chooses payslips; any other choice prints the calculation audit
        ' without them.
        If OptPayslip.Checked = True Then
            lblnPayslips = True
        Else
            lblnPayslips = False
        End If

        PrintAssistantReports(lblnPayslips)
        fraResults.Visible = True

        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.cmdPrint_Click"
            Call DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' Returns True whenever no error occurs, including when nothing is printed because no company
    ''' exists. Errors are relabelled and re-raised, so the calling handler's own error code
    ''' displays them.
    ''' </summary>
    Public Function PrintAssistantReports(ByVal vblnPayslips As Boolean) As Boolean
        On Error GoTo ErrorHandler

        If DoesCompanyExist() = False Then
            DisplayInformationMessage("No Companies have been defined" + vbCrLf + vbCrLf + "Calculation can not be printed without a company")
        Else
            Call PrintCalculationAuditReport(vblnPayslips, True)
        End If

        PrintAssistantReports = True
        Exit Function

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.PrintAssistantReports"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Private Sub cmdQPay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQPay.Click

        ' Switches the MDI parent into QPay mode; there is no error handler here.
        Call frmMDI.QPayMode()

    End Sub

    Private Sub cmdCyneTec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCyneTec.Click

        ' Switches the MDI parent into CyneTec mode; there is no error handler here.
        Call frmMDI.CyneTecMode()

    End Sub

    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click

        On Error GoTo ErrorHandler
        ' Resets the form through Reset_Renamed and displays any error.
        Call Reset_Renamed()

        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.cmdReset_Click"
            Call DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' Reloads additions and deductions without an error handler. In QPay mode it loads the next
    ''' period when the employee's last pay status is Paid, and the current period otherwise.
    ''' Outside QPay mode it reloads the last pay period when mObjPay has a key other than -1, and
    ''' resets the form when the key is -1.
    ''' </summary>
    Private Sub cmdRestoreAddsDeds_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRestoreAddsDeds.Click

        If gobjGlobalData.CurrentUser.QPayMode Then
            If gobjGlobalData.CurrentEmployee.LastPayStatus = qgPayStatus.qgPayStatusPaid Then
                PopulateEmployeesPayPeriod(qgPayPeriodEnum.qgPayPeriodnext)
            Else
                PopulateEmployeesPayPeriod(qgPayPeriodEnum.qgPayPeriodCurrent)
            End If
        Else
            If mObjPay.PKPay <> -1 Then
                PopulateEmployeesLastPayPeriod()
            Else
                Call Reset_Renamed()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Saves the current calculation. The steps are: confirm a zero net pay, set the late
    ''' submission reason, call SaveCalculation when a company exists, then clear the save state and
    ''' refresh the menus and buttons.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        On Error GoTo ErrorHandler

        Dim mstrMsg As String
        Dim mblnAllowEdit As Boolean
        Dim mintRetVal As Integer
        Dim mfrmLateSubmissionReason As frmLateSubmissionReason
        Dim dtToday As Date

        gobjGlobalData.MultiPeriodCalcCompleted = False
        Saving = True
        mlngCallCount = 0 'Save Was pressed, therefore we reset callcount

        ' This tests the employee's QPayMode, not the user's. Its value also decides the edit flag
        ' passed to EnableControls at the end. The employee print menus and toolbar item 7 are
        ' enabled only outside QPay mode.
        If gobjGlobalData.CurrentEmployee.QPayMode = False Then
            frmMDI.mnuPopupEmployeePrint.Enabled = True
            frmMDI.mnuReportsEmployee.Enabled = True
            frmMDI.tbrMain.Items(7).Enabled = True
            mblnAllowEdit = True
        Else
            mblnAllowEdit = False
        End If

        If mObjPay.NetPay = 0 Then
            mstrMsg = "Net Pay is Zero. Is this correct?"
            mintRetVal = MsgBox(mstrMsg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)

            ' Answering No returns before anything is saved: Saving is cleared and Dirty is set,
            ' and SaveAndNext and the other flags are left as they are.
            If mintRetVal = MsgBoxResult.No Then
                Saving = False
                Dirty = True
                Exit Sub
            End If

        End If

        'Set default Late Submission Reason incase employert doesnt want to insert the reason
        dtToday = Today
        mObjPay.LateSubmissionReason = qgLateSubmissionReason.qgLateSub_NA

        ' Subcontractors keep qgLateSub_NA. Under MicroEmployerTempRelaxation the reason is set to
        ' MECB without asking. Otherwise the dialog appears only if the employee is not
        ' ImpracticalToReportWork, the pay date's Julian day is before today's, and the user is in
        ' QPay mode. For example, a pay date of yesterday prompts, while today's date keeps NA.
        If gobjGlobalData.CurrentEmployee.Subcontractor = False Then
            'Late Submssion
            If gobjGlobalData.CurrentCompany.MicroEmployerTempRelaxation = False Then
                ' if this employee is not allowed to report work by tomorrow, then dont ask reason through a pop-up
                If Not gobjGlobalData.CurrentEmployee.ImpracticalToReportWork And CDate2Julian(mObjPay.PayDate) < CDate2Julian(dtToday) And gobjGlobalData.CurrentUser.QPayMode Then
                    ' The reason is cleared to 0 before the dialog opens, and whatever
                    ' LateSubmissionReason holds when the dialog closes is stored; the dialog's
                    ' result is not checked.
                    mObjPay.LateSubmissionReason = 0
                    mfrmLateSubmissionReason = New frmLateSubmissionReason
                    mfrmLateSubmissionReason.Paydate = mObjPay.PayDate
                    Call mfrmLateSubmissionReason.ShowDialog()
                    mObjPay.LateSubmissionReason = mfrmLateSubmissionReason.LateSubmissionReason
                    mfrmLateSubmissionReason = Nothing
                End If
            Else
                mObjPay.LateSubmissionReason = qgLateSubmissionReason.qgLateSub_MECB
            End If
        End If


        ' Without a company nothing is saved, but the resets below still run.
        If DoesCompanyExist() = False Then
            DisplayInformationMessage("No Companies have been defined" + vbCrLf + vbCrLf + "Calculation can not be saved without a company")
        Else
            ' Calculated is cleared and the menus are refreshed only after SaveCalculation
            ' returns; an error there jumps to the handler and skips every reset below.
            Call SaveCalculation()
            Calculated = False
            Call frmMDI.EnableMenu()
        End If

        ' Ends the save and any save-and-next sequence, then refreshes the controls, the MDI
        ' buttons, and the P32, EPS and inactivity options with the new pay in place.
        Saving = False
        SaveAndNext = False
        SaveAndNextPayPeriod = 0
        ResetInvoiceReprocessState()
        EnableControls(mblnAllowEdit, False)
        frmMDI.EnableButtonsByUserCompany()
        EnableRunP32ReportOrSubmitEPSorPeriodOfInactivity()
        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.cmdSave_Click"
            Call DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Saves the current pay as Calculated, rebuilds the tree, then loops to find the next employee
    ''' to open. Candidates are skipped when their node image is not one of the accepted indexes or
    ''' their payroll status is Left or On-hold. The loop also continues when SkipEmployee is set
    ''' after OpenandPayEmployee. When no candidate remains, a message is shown and the sequence
    ''' ends.
    ''' </summary>
    Private Sub cmdSaveNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveNext.Click
        Dim mblnGrandchild As Boolean
        Dim mblnGrandGrandChild As Boolean

        On Error GoTo ErrorHandler


        Dim mblnFound As Boolean
        Dim mblnEmployeeFound As Boolean
        Dim mblnEmployeeLeft As Boolean
        Dim mblnEmployeeOnHold As Boolean
        Dim mclsEmployees As clsEmployees
        Dim mclsEmployeeStatus As clsLUPayrollStatuss
        Dim mblnNotInClientCodeOrBank As Boolean
        Dim tvwNodeCurrent As System.Windows.Forms.TreeNode
        Dim nodNextNode As System.Windows.Forms.TreeNode

        Saving = True
        SaveAndNext = True

        ' The collection is emptied before saving and rebuilding the tree. Any entries counted
        ' after PopulateTreeView therefore come from SavePay or PopulateTreeView, and a nonzero
        ' Count switches the loop to search-list mode.
        mcolSearchEmployeesForCompanys.Clear()

        With tvwCompany
            ' The starting point is mNodCurrent when set, otherwise the selected node, and its
            ' next sibling is the first candidate.
            If mNodCurrent IsNot Nothing Then
                tvwNodeCurrent = mNodCurrent
                nodNextNode = mNodCurrent.NextNode
            Else
                tvwNodeCurrent = .SelectedNode
                nodNextNode = tvwNodeCurrent.NextNode
            End If
        End With

        ' Save the Pay
        SavePay(qgPayStatus.qgPayStatusCalculated)
        Calculated = False

        Call PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)

        'tax period selected is not one a dropdown
        If CDbl(Me.txtPayWeeks.Text) = 1 And SaveAndNextPayPeriod = "0" Then
            ' While the remembered period is still 0 and one pay week is entered, the pay's
            ' week/month becomes the period carried through the sequence.
            SaveAndNextPayPeriod = mObjPay.PayWM
        End If

        Saving = False
        EnableControls(False, False)

        If mcolSearchEmployeesForCompanys.Count > 0 Then
            mblnNotInClientCodeOrBank = True
        Else
            mblnNotInClientCodeOrBank = False
        End If

        With tvwCompany
            mblnFound = True
            ' Each pass picks one candidate node. The loop exits only after an employee is opened
            ' and not skipped, or when no candidate remains.
            Do While mblnFound = True
                z = z + 1
                ' If Client Code was used to find the company
                'call HiglightNode
                If mblnNotInClientCodeOrBank Then
                    ' In search-list mode, HiglightNode selects the next listed employee and the
                    ' selected node becomes the candidate; past the end of the list there is no
                    ' candidate.
                    If z > mcolSearchEmployeesForCompanys.Count Then
                        nodNextNode = Nothing
                    Else
                        Call HiglightNode(z)
                        nodNextNode = tvwCompany.SelectedNode
                    End If
                Else
                    'There is no top node and employees are sorted by current tax period
                    'so, immediately select next tax period node which does not have any children
                    ' start of looking for next node which has no children
                    If gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod Then

                        ' When sorted by current tax period, the walk moves along siblings of
                        ' tvwNodeCurrent; once the candidate becomes Nothing it stays Nothing. In
                        ' the other sort the candidate is the next sibling of whichever node is
                        ' currently selected.
                        If Not nodNextNode Is Nothing Then
                            If tvwNodeCurrent.NextNode Is Nothing Then
                                nodNextNode = Nothing
                            Else
                                tvwNodeCurrent = tvwNodeCurrent.NextNode
                                nodNextNode = tvwNodeCurrent
                            End If
                        End If

                    Else
                        'End of looking for next node which has no children
                        tvwNodeCurrent = .SelectedNode
                        nodNextNode = tvwNodeCurrent.NextNode
                    End If
                End If


                If Not (nodNextNode Is Nothing) Then
                    ' Check if the employee is left or on hold
                    mblnEmployeeLeft = False
                    mblnEmployeeOnHold = False

                    mclsEmployees = New clsEmployees
                    With gobjCYRITO
                        If .TorteTecSelectEntity("Employee", CInt(nodNextNode.Tag), mclsEmployees) Then
                            mclsEmployeeStatus = New clsLUPayrollStatuss
                            If .TorteTecSelectEntity("LUPayrollStatus", CInt(mclsEmployees(1).FKLUPayrollStatus), mclsEmployeeStatus) Then
                                If mclsEmployeeStatus(1).PayrollStatus = "Left" Then
                                    mblnEmployeeLeft = True
                                ElseIf mclsEmployeeStatus(1).PayrollStatus = "On-hold" Then
                                    mblnEmployeeOnHold = True
                                End If
                            End If
                        End If
                    End With

                    'First of all if employee is not found in bank sort code search or in client code search then highlight it
                    If mblnNotInClientCodeOrBank = False Then

                        'If ClientCode Is Not empty and employee is not the next record then find it and hightlight it
                        'Check if the employee is the next record
                        'Sorted by current tax period and
                        'There is no top node for the tax period
                        If gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = True Then
                            ' If there is a top node
                            mblnEmployeeFound = False
                            ' Searches for the candidate's Tag up to four levels below TopNode and
                            ' selects the first match. The found flags exist to break out of the
                            ' nested loops once a match is made. A match directly under TopNode
                            ' exits the outer loop itself.
                            mblnGrandchild = False
                            mblnGrandGrandChild = False
                            Dim objTreeNodeTopNode As System.Windows.Forms.TreeNode
                            For Each objTreeNodeTopNode In tvwCompany.TopNode.Nodes
                                'Check all the nodes to find the next record and highlight it
                                If objTreeNodeTopNode.Tag = nodNextNode.Tag Then
                                    tvwCompany.SelectedNode = objTreeNodeTopNode
                                    Exit For
                                Else
                                    Dim objTreeNodeChild As System.Windows.Forms.TreeNode
                                    Dim objTreeNodeGrandChild As System.Windows.Forms.TreeNode
                                    Dim objTreeNodeGrandGrandChild As System.Windows.Forms.TreeNode

                                    If objTreeNodeTopNode.Nodes.Count >= 1 Then
                                        For Each objTreeNodeChild In objTreeNodeTopNode.Nodes
                                            'Check all the nodes to find the next record and highlight it
                                            If objTreeNodeChild.Tag = nodNextNode.Tag Then
                                                tvwCompany.SelectedNode = objTreeNodeChild
                                                mblnEmployeeFound = True
                                                Exit For
                                            Else
                                                If objTreeNodeChild.Nodes.Count >= 1 Then
                                                    For Each objTreeNodeGrandChild In objTreeNodeChild.Nodes
                                                        'Check all the nodes to find the next record and highlight it
                                                        If objTreeNodeGrandChild.Tag = nodNextNode.Tag Then
                                                            tvwCompany.SelectedNode = objTreeNodeGrandChild
                                                            mblnEmployeeFound = True
                                                            mblnGrandchild = True
                                                            Exit For
                                                        Else
                                                            If objTreeNodeGrandChild.Nodes.Count >= 1 Then
                                                                For Each objTreeNodeGrandGrandChild In objTreeNodeGrandChild.Nodes
                                                                    'Check all the nodes to find the next record and highlight it
                                                                    If objTreeNodeGrandGrandChild.Tag = nodNextNode.Tag Then
                                                                        tvwCompany.SelectedNode = objTreeNodeGrandGrandChild
                                                                        mblnEmployeeFound = True
                                                                        mblnGrandchild = True
                                                                        mblnGrandGrandChild = True
                                                                        Exit For
                                                                    End If
                                                                Next
                                                                ' Each level checks the flag set by the level below
                                                                ' and exits in turn, so a deep match stops every
                                                                ' enclosing loop.
                                                                If mblnGrandGrandChild Then
                                                                    Exit For
                                                                End If
                                                            End If
                                                        End If
                                                    Next
                                                    If mblnGrandchild Then
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next
                                        If mblnEmployeeFound = True Then
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next objTreeNodeTopNode
                        Else
                            ' In the other sort order the candidate is selected directly, with no
                            ' search.
                            tvwCompany.SelectedNode = nodNextNode
                        End If

                        ' The node-click handler is invoked directly with the candidate, after
                        ' selection, so the employee is loaded as though the node had been
                        ' clicked.
                        tvwCompany_NodeClick(nodNextNode, False)

                    End If
                    ' Make sure we have a properly selected node before calling OpenandPayEmployee
                    If (nodNextNode.ImageIndex = 0 Or nodNextNode.ImageIndex = 1 Or nodNextNode.ImageIndex = 3 Or nodNextNode.ImageIndex = mint_RTI_ON Or nodNextNode.ImageIndex = mint_RTI_OFF Or nodNextNode.ImageIndex = mint_RTI_UNPAID) And mblnEmployeeLeft = False And mblnEmployeeOnHold = False Then
                        OpenandPayEmployee()
                        ' When SkipEmployee is set, it is cleared and the loop moves on. Otherwise
                        ' the loop ends with SaveAndNext still True, leaving the opened employee
                        ' as the next one to save.
                        If SkipEmployee = True Then
                            SkipEmployee = False
                        Else
                            Exit Do
                        End If
                    End If

                Else
                    ' No candidate remains, so the sequence is finished: the user is told, and
                    ' SaveAndNext and the remembered period are cleared.
                    z = 0
                    mblnFound = False
                    DisplayInformationMessage("All employees have been open and paid")
                    SaveAndNext = False
                    SaveAndNextPayPeriod = 0
                End If
            Loop
        End With


        Exit Sub

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.cmdSaveNext_Click"
            Call DisplayErrorMessage(Err)
        End With

    End Sub


End Class
