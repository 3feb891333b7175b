' Menu and button handlers for the main MDI window that open modal dialogs for the gender pay gap
' calculation, global and company reports, employee-portal synchronisation and an activity timer.
' Most handlers follow one pattern: they check a precondition held in gobjGlobalData (current
' company, current employee, feature set, portal synchronisation mode or API version), then create
' a form, set its properties, show it with ShowDialog and dispose it. The gender pay gap path runs
' as a fixed sequence: count active employees, check that an ordinary pay addition exists, offer
' to fill in missing hours, then show the results. Its helpers rethrow so that the click handler
' reports any failure once. The timer handlers use mdtmStartTimer and the button caption as their
' state between a start click and a stop click.
Imports GalneRen
Imports GalneRen.Payroll.Enums
Imports VALRAVAN
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports GALNETEC.Model.API

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region

#Region " IFRS Report Methods "

    ''' <summary>
    ''' Shows the NEST global retrieve-responses dialog modally and disposes it once ShowDialog
    ''' returns; any exception goes to gobjMessage.DisplayExceptionError instead of escaping the
    ''' event.
    ''' </summary>
    Private Sub RetrieveResponsesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RetrieveResponsesToolStripMenuItem.Click
        Dim objNESTGlobalRetrieveResponses As New frmNESTGlobalRetrieveResponses
        Try
            With objNESTGlobalRetrieveResponses
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Entry point for the gender pay gap workflow. CreateGenderPayGapFile and its Show helpers all
    ''' rethrow, so this Catch is the single place where a failure anywhere in the sequence is shown
    ''' to the user.
    ''' </summary>
    Private Sub GenderPayGapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenderPayGapToolStripMenuItem.Click
        Try
            CreateGenderPayGapFile()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the checks that come before the results form, in this order: active employees, ordinary
    ''' pay addition, missing hours. Each check can only prompt and none stops the sequence, so with
    ''' at least one active employee the results form is always shown, even if the user declines
    ''' both prompts. Example: 12 active employees, no addition rows and two salaried frequencies
    ''' without hours give the ordinary pay prompt, then the hours form listing two frequencies,
    ''' then the results.
    ''' </summary>
    Private Sub CreateGenderPayGapFile()

        Dim objAdditionDeduction As New VALRAVAN.clsAdditionDeduction
        Dim objLUPayFrequency As New VALRAVAN.clsLUPayFrequency
        Dim lstPayFrequency As New List(Of GalneRen.Payroll.Enums.PayFrequency)
        Dim objEmployee As New VALRAVAN.clsEmployee
        ' The row count of this table after the active-employee query decides whether the workflow
        ' runs at all.
        Dim dstEmployee As New IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable
        Dim dstAdditions As New IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable

        Try

            'Check how many active employees there are in the company 
            objEmployee.GetRowsByFKCompanyFilterActiveEmployees(gobjGlobalData.CurrentCompany.PKCompany, dstEmployee)

            'If there are employees, check to see if any of them is an ordinary + bonus employee. If so, then check to see if there is a salary for each of them
            If dstEmployee.Rows.Count > 0 Then

                ' The full set of addition and deduction rows for the company is loaded here only
                ' so that its count can be tested; the ordinary pay check below is a separate
                ' query by payment type.
                objAdditionDeduction.GetRowsByFKCompany(gobjGlobalData.CurrentCompany.PKCompany, dstAdditions)
                ' With no addition or deduction rows, ordinary pay cannot exist, so the prompt is
                ' shown straight away.
                If dstAdditions.Rows.Count = 0 Then
                    ' The user's answer to this prompt does not change what happens next; the
                    ' hours check and the results form still follow.
                    ShowOrdinaryPayMessageBox()
                Else
                    'If one of the employees has a pay frequency of 99M or 99W, then they will have their hours set to zero by default
                    'The average pay for these employees will be based on additions of ordinary pay (both recurring and non-reccuring)
                    'If this doesn't exist, then prompt the user to create it in additions & deductions
                    If Not objAdditionDeduction.GetAdditionByPaymentTypeAndCompany(gobjGlobalData.CurrentCompany.PKCompany, PaymentType.Ordinary) Then
                        ShowOrdinaryPayMessageBox()
                    End If

                End If

                'Get a list of the pay frequencies with no hours which are assigned to the employees in the company
                If objLUPayFrequency.GetListofLUPayFrequencyWithSalaryAndNoHoursForCompany(gobjGlobalData.CurrentCompany.PKCompany, lstPayFrequency) Then
                    'If the list is not empty, then display the 'update employee hours' form
                    If lstPayFrequency.Count > 0 Then
                        ' The hours form receives this same list instance. It is shown only when
                        ' the lookup returns True and finds at least one frequency, so a False
                        ' return skips it with no message.
                        ShowUpdateEmployeeHoursForm(lstPayFrequency)
                    End If
                End If

                'Show the form displaying the gender pay gap results
                ShowGenderPayGapResults()

            Else
                ' Zero active employees ends the workflow here with an information message, before
                ' any addition, hours or results query is made.
                modGeneric.DisplayInformationMessage("A gender pay gap calculation could not be performed because there are no active employees in this company.")
            End If

        Catch ex As Exception
            ' Rethrows with the original stack so that GenderPayGapToolStripMenuItem_Click
            ' displays the error.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Opens the results form for the current company. PKCompany has to be set before ShowDialog
    ''' because the modal dialog runs inside that call, and the company key is the only input passed
    ''' to it here.
    ''' </summary>
    Private Sub ShowGenderPayGapResults()
        Dim objGenderPayGapForm As New frmGenderPayGapResults
        Try
            With objGenderPayGapForm
                .PKCompany = gobjGlobalData.CurrentCompany.PKCompany
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Hands both the company key and the list of pay frequencies lacking hours to the update-hours
    ''' dialog, then disposes the dialog after it closes.
    ''' </summary>
    Private Sub ShowUpdateEmployeeHoursForm(ByVal lstPayFrequency As List(Of GalneRen.Payroll.Enums.PayFrequency))
        Dim objUpdateHoursForm As New frmUpdateEmployeeHours
        Try
            With objUpdateHoursForm
                .PKCompany = gobjGlobalData.CurrentCompany.PKCompany
                .lstLUPayFrequency = lstPayFrequency
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Asks whether to set up the ordinary pay addition type now. A True blnResult opens the
    ''' company additions and deductions screen through mnuCompanyAdditionsandDeductions; any other
    ''' answer returns, and CreateGenderPayGapFile carries on with its next check.
    ''' </summary>
    Private Sub ShowOrdinaryPayMessageBox()
        Dim objPL As New VALDEVEL.frmDisplayQuestion
        Try
            objPL.strFormTitle = "Ordinary Pay Payment Type for Additions has not been set up."
            objPL.strMessage = "Employees who do not have a salary need ordinary and bonus payment type set up in additions to calculate average pay." & vbNewLine & _
                vbNewLine & "Do you want to set this up now?"
            objPL.strHyperlink = ""
            objPL.ShowDialog()
            If objPL.blnResult = True Then
                mnuCompanyAdditionsandDeductions()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub _mnuFBI_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuFBI_6.Click
    End Sub

    ''' <summary>
    ''' Shows the portal updates dialog only when EnumFeatureSet is 1, 2 or 4; any other value does
    ''' nothing and shows no message. It opens the default instance from My.Forms, whose getter
    ''' builds a new instance when the previous one has been disposed.
    ''' </summary>
    Private Sub ProcessUpdatesFromPortalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objProcessUpdatesFromPortal As New frmProcessUpdatesFromPortal
        Try
            If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 4 Then
                With My.Forms.frmProcessUpdatesFromPortal
                    .ShowDialog()
                    .Dispose()
                End With
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Chooses the payslip synchronisation dialog by size. GetNodeCount(True) counts every node
    ''' below the first root of the company tree on frmMain, at all levels, and only a count above
    ''' PortalPayslipJobThreshold uses the job-based form. Example: with a threshold of 500, a count
    ''' of 500 opens frmPayslipSynchronisation and 501 opens frmPayslipSynchronisationJob. The count
    ''' can only be taken while frmMain is open and its tree has a root node.
    ''' </summary>
    Private Sub mnuPayPeriodSynchronisePayslips_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPayPeriodSynchronisePayslips.Click
        Dim objFrmPayslipSynchronisation As frmPayslipSynchronisationJob
        Dim objFrmLegacyPayslipSynchronisation As frmPayslipSynchronisation
        Dim objMain As frmMain = CType(Application.OpenForms.Item("frmMain"), frmMain)

        Dim NumOfEmployees As Integer = objMain.tvwCompany.Nodes(0).GetNodeCount(True)

        If NumOfEmployees > gobjGlobalData.PortalPayslipJobThreshold Then
            objFrmPayslipSynchronisation = New frmPayslipSynchronisationJob
            objFrmPayslipSynchronisation.ShowDialog()
            objFrmPayslipSynchronisation.Dispose()
        Else
            objFrmLegacyPayslipSynchronisation = New frmPayslipSynchronisation
            objFrmLegacyPayslipSynchronisation.ShowDialog()
            objFrmLegacyPayslipSynchronisation.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Runs the benefits in kind detail report through RunReportDll with an empty DataSet and False
    ''' as the third argument; failures are shown in a MsgBox prefixed with the handler name.
    ''' </summary>
    Private Sub MnuPayPeriodBenefitsInKindDetailToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPayPeriodBenefitsInKindDetailToolStripMenuItem.Click

        Dim dstReport As New DataSet

        Try

            RunReportDll(qtacenumReports.BenefitsInKindDetail, dstReport, False, vbNullString)

        Catch ex As Exception
            MsgBox("MnuPayPeriodBenefitsInKindDetailToolStripMenuItem_Click " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the uplifted AE report with True as the third argument, while
    ''' AEUpliftExceptionReportToolStripMenuItem_Click runs the same report enum with False.
    ''' </summary>
    Private Sub mnuGlobaReportsUpliftAEPercentages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGlobaReportsUpliftAEPercentages.Click

        Dim dstReport As New DataSet

        Try

            RunReportDll(qtacenumReports.rptUpliftedAE, dstReport, True, vbNullString)

        Catch ex As Exception
            MsgBox("mnuGlobaReportsUpliftAEPercentages_Click " & ex.Message)
        End Try

    End Sub

    Private Sub mnuGlobaReportsCompanyList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGlobaReportsCompanyList.Click
        mnuGlobalCompanyListClick()
    End Sub

    ''' <summary>
    ''' Marks the shared report settings object as a global report, creating it first if it does not
    ''' exist, so that GlobalReport is already True when RunReportDll is called for the EYU totals
    ''' report.
    ''' </summary>
    Private Sub mnuGlobaReportsEYUTotals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGlobaReportsEYUTotals.Click

        Dim dstReport As New DataSet

        ' Uses On Error rather than Try; the Exit Sub below keeps the normal path from falling
        ' through into the handler.
        On Error GoTo ErrorCatch

        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
            gObjReportValues.GlobalReport = True
        Else
            gObjReportValues.GlobalReport = True
        End If

        RunReportDll(rptEYUTotals, dstReport, True, vbNullString)
        Exit Sub

ErrorCatch:

        With Err
            ' The error source is renamed only when it is the application's own (compared
            ' case-insensitively through UCase), so that the message shows which handler failed;
            ' errors raised with any other source keep it.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuGlobaReportsEYUTotals_Click"
            DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' Follows the same pattern as the EYU totals handler, with the global flag set and On Error
    ''' handling, for the irregular payment report.
    ''' </summary>
    Private Sub mnuGlobaReportsIrregularPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGlobaReportsIrregularPayment.Click

        Dim dstReport As New DataSet

        On Error GoTo ErrorCatch

        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
            gObjReportValues.GlobalReport = True
        Else
            gObjReportValues.GlobalReport = True
        End If

        RunReportDll(rptIrregularPayment, dstReport, True, vbNullString)
        Exit Sub

ErrorCatch:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.IrregularPaymentToolStripMenuItem"
            DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' This is the exception-report run of rptUpliftedAE, with False as the third argument and
    ''' errors shown in a MsgBox.
    ''' </summary>
    Private Sub AEUpliftExceptionReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AEUpliftExceptionReportToolStripMenuItem.Click

        Dim dstReport As New DataSet

        Try

            RunReportDll(qtacenumReports.rptUpliftedAE, dstReport, False, vbNullString)

        Catch ex As Exception
            MsgBox("UpliftPercentagesForToolStripMenuItem_Click " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The AE uplift percentages form takes the current company key through its constructor, so the
    ''' company is fixed when the form is created, before ShowDialog.
    ''' </summary>
    Private Sub UpliftPercentagesForToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpliftPercentagesForToolStripMenuItem.Click
        Dim objUplift As New VALDEVEL.frmAEUpliftPercentages(gobjGlobalData.CurrentCompany.PKCompany)

        Try
            With objUplift
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same feature-set gate (1, 2 or 4) and My.Forms default instance as the portal
    ''' updates handlers, here for downloading new records.
    ''' </summary>
    Private Sub DownloadNewRecordsFromPortalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadNewRecordsFromPortalToolStripMenuItem.Click

        Dim objPortalDownload As New frmPortalDownloadNewRecords
        Try
            If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 4 Then
                With My.Forms.frmPortalDownloadNewRecords
                    .ShowDialog()
                    .Dispose()
                End With
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same feature-set gate and opens the same My.Forms dialog as
    ''' ProcessUpdatesFromPortalToolStripMenuItem_Click.
    ''' </summary>
    Private Sub ProcessUpdatesFromPortalToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessUpdatesFromPortalToolStripMenuItem.Click

        Dim objProcessUpdatesFromPortal As New frmProcessUpdatesFromPortal
        Try
            If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 4 Then
                With My.Forms.frmProcessUpdatesFromPortal
                    .ShowDialog()
                    .Dispose()
                End With
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Delegates to OpenPortalSyncCompanyForm and reports any exception it throws.
    ''' </summary>
    Private Sub UploadRecordsPendingSynchronisationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadRecordsPendingSynchronisationToolStripMenuItem.Click
        Try
            OpenPortalSyncCompanyForm()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Company synchronisation is allowed only when the current company's portal synchronisation
    ''' mode is SelfService. Any other mode shows the warning pointing to Company Maintenance
    ''' instead of opening the form.
    ''' </summary>
    Private Sub SynchroniseCompanyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SynchroniseCompanyToolStripMenuItem.Click
        Dim objPortalSyncCompanyForm As frmPortalSychroniseCompany
        If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = enmPortalSynchronisation.SelfService Then
            objPortalSyncCompanyForm = New frmPortalSychroniseCompany
            With objPortalSyncCompanyForm
                .ShowDialog()
                .Dispose()
            End With
        Else
            MessageBox.Show("This company has not been configured to allow synchronisation with the portal. This can be enabled in Company Maintenance.", _
                             "Synchronisation not allowed for this company!", MessageBoxButtons.OK, _
                             MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    ''' <summary>
    ''' Opens the P45 synchronisation dialog with no company, feature-set or employee check here,
    ''' then disposes it.
    ''' </summary>
    Private Sub mnuPayPeriodSynchroniseP45s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPayPeriodSynchroniseP45s.Click
        Dim objSynchroniseP45sForm As frmP45Synchronisation = New frmP45Synchronisation
        With objSynchroniseP45sForm
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Opens the P60 synchronisation dialog the same way as the P45 handler, with no checks, then
    ''' disposes it.
    ''' </summary>
    Private Sub mnuYearEndSynchroniseP60s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuYearEndSynchroniseP60s.Click
        Dim objSynchroniseP60sForm As frmP60Synchronisation = New frmP60Synchronisation
        With objSynchroniseP60sForm
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Uses the same SelfService gate as company synchronisation, inside a Try so that failures
    ''' while creating or showing the upload form are reported.
    ''' </summary>
    Private Sub mnuDocumentUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocumentUpload.Click

        Dim objDocumentUploadForm As frmDocumentUpload
        Try
            If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = enmPortalSynchronisation.SelfService Then
                objDocumentUploadForm = New frmDocumentUpload
                With objDocumentUploadForm
                    .ShowDialog()
                    .Dispose()
                End With
            Else
                MessageBox.Show("This company has not been configured to allow synchronisation with the portal. This can be enabled in Company Maintenance.", _
                             "Synchronisation not allowed for this company!", MessageBoxButtons.OK, _
                             MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Company-wide payslip recall uses the same SelfService gate and warning as the other portal
    ''' actions.
    ''' </summary>
    Private Sub mnuRecallPayslips_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecallPayslips.Click
        Dim objPayslipRecallCompany As frmPayslipRecallCompany
        Try
            If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = enmPortalSynchronisation.SelfService Then
                objPayslipRecallCompany = New frmPayslipRecallCompany
                With objPayslipRecallCompany
                    .ShowDialog()
                    .Dispose()
                End With
            Else
                MessageBox.Show("This company has not been configured to allow synchronisation with the portal. This can be enabled in Company Maintenance.", _
                             "Synchronisation not allowed for this company!", MessageBoxButtons.OK, _
                             MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles timing by the button caption: "Start timer" starts, and any other caption stops and
    ''' records the period as "Administrative work". The caption is also set here after each call,
    ''' so it alternates on every click even when StartTimer or StopTimer returns early because
    ''' EnumFeatureSet is not 2.
    ''' </summary>
    Private Sub btnTimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTimer.Click
        Try
            If btnTimer.Text = "Start timer" Then
                StartTimer()
                btnTimer.Text = "Stop timer"
            Else
                StopTimer("Administrative work")
                btnTimer.Text = "Start timer"
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    'Name:      StartTimer()
    'Abstract:	This function fires when the start timer button is clicked.
    Private Sub StartTimer()
        ' Timing runs only when EnumFeatureSet is 2; with any other value no start time is stored
        ' and the colour stays unchanged.
        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet <> 2 Then Exit Sub
        Try
            ' The start time stays in mdtmStartTimer until StopTimer writes it to the activity
            ' row; a second start before a stop overwrites it.
            mdtmStartTimer = Now()
            btnTimer.Text = "Stop timer"
            btnTimer.BackColor = Color.LightGreen
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the period since the last StartTimer as one activity detail row for the current user,
    ''' company and section, labelled with strFormName, then resets the button. The row is created
    ''' with NewRow and passed straight to SaveRow without being added to the table.
    ''' </summary>
    Private Sub StopTimer(ByVal strFormName As String)

        Dim objActivityBLL As clsActivityDetail
        Dim dstActivityDetail As IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable
        Dim drwActivityDetail As IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailRow

        ' Applies the same EnumFeatureSet 2 gate as StartTimer, so with another feature set no row
        ' is saved and the button colour is not reset here.
        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet <> 2 Then Exit Sub
        Try
            objActivityBLL = New clsActivityDetail
            dstActivityDetail = New IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable
            Dim lstMessages As New List(Of clsBLLMessage)
            drwActivityDetail = CType(dstActivityDetail.NewRow, IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailRow)

            drwActivityDetail.lngFKActivity = 0
            drwActivityDetail.lngFKAssignedTo = gobjGlobalData.CurrentUser.PKUser
            drwActivityDetail.dtmStart = mdtmStartTimer
            ' dtmEnd and dtmCreated each call Now() separately, so they can differ by the time
            ' that passes between the two calls.
            drwActivityDetail.dtmEnd = Now()
            drwActivityDetail.dtmCreated = Now()
            drwActivityDetail.lngenmProgress = 0
            drwActivityDetail.lngFKCompany = gobjGlobalData.CurrentCompany.PKCompany
            drwActivityDetail.lngFKSection = gobjGlobalData.CurrentCompany.FKSection
            drwActivityDetail.strFormName = strFormName
            Dim intRecordNumber As Integer
            objActivityBLL.SaveRow(drwActivityDetail, intRecordNumber, lstMessages)
            btnTimer.Text = "Start timer"
            ' Restores the toolbar's own colour so the button no longer shows the LightGreen
            ' running state.
            btnTimer.BackColor = tbrMain.BackColor
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Requires a selected employee and a SelfService company, then picks the payslip dialog by API
    ''' version. A value of 2 opens the V2 form, which also needs the employee's global ID; any
    ''' other value opens the V1 form, which takes only the key and the name. Example: an APIVersion
    ''' of 2 gives V2, and 1 or 3 gives V1.
    ''' </summary>
    Private Sub mnuPopUpPortal_Payslips_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopUpPortal_Payslips.Click
        Dim intPKEmployee As Integer = 0
        Dim strEmployeeGlobalID As String = ""
        Dim strEmployeeName As String = ""

        ' The employee's fields are read once up front, with the name built as forenames, a space
        ' and surname. With no current employee the handler returns before any company check.
        If Not gobjGlobalData.CurrentEmployee Is Nothing Then
            intPKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
            strEmployeeGlobalID = gobjGlobalData.CurrentEmployee.ID
            strEmployeeName = gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname
        Else
            DisplayInformationMessage("An employee has not been selected")
            Return
        End If

        If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = enmPortalSynchronisation.SelfService Then

            If CDbl(gobjGlobalData.APIVersion) = 2 Then
                'V2
                Dim objSynchroniseEmployeePayslips As New frmSynchroniseEmployeePayslips()

                With objSynchroniseEmployeePayslips
                    .EmployeeGlobalId = strEmployeeGlobalID
                    .PKEmployee = intPKEmployee
                    .EmployeeName = strEmployeeName
                    .ShowDialog()
                    .Dispose()
                End With

            Else
                'V1
                Dim objEmployeePayslipSynchronisation As New frmEmployeePayslipSynchronisation

                With objEmployeePayslipSynchronisation
                    .PKEmployee = intPKEmployee
                    .EmployeeName = strEmployeeName
                    .ShowDialog()
                    .Dispose()
                End With
            End If

        Else
            MessageBox.Show("This company has not been configured to allow synchronisation with the portal. This can be enabled in Company Maintenance.", _
               "Synchronisation not allowed for this company!", MessageBoxButtons.OK, _
               MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Checks run in this order: selected employee, leaver status, SelfService company, then API
    ''' version. The employee check must come first because the status test reads CurrentEmployee
    ''' directly. Both P45 dialogs also receive WPKEmployee, and only V2 receives the global ID.
    ''' </summary>
    Private Sub mnuPopUpPortal_P45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopUpPortal_P45.Click
        Dim intPKEmployee As Integer = 0
        Dim intWPKEmployee As Integer = 0
        Dim strEmployeeGlobalID As String = ""
        Dim strEmployeeName As String = ""

        If Not gobjGlobalData.CurrentEmployee Is Nothing Then
            intPKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
            intWPKEmployee = gobjGlobalData.CurrentEmployee.WPKEmployee
            strEmployeeGlobalID = gobjGlobalData.CurrentEmployee.ID
            strEmployeeName = gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname
        Else
            DisplayInformationMessage("An employee has not been selected")
            Return
        End If

        ' Only payroll status 2 is accepted. Every other status stops here with the not-a-leaver
        ' warning, before the portal mode is checked.
        If gobjGlobalData.CurrentEmployee.FKLUPayrollStatus <> 2 Then
            MessageBox.Show("A P45 cannot be generated as this employee is not yet a leaver.", _
                             "P45 cannot be generated!", MessageBoxButtons.OK, _
                             MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            Return
        End If

        If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = enmPortalSynchronisation.SelfService Then
            If CDbl(gobjGlobalData.APIVersion) = 2 Then
                'V2
                Dim objSynchroniseEmployeeP45 As New frmSynchroniseEmployeeP45()

                With objSynchroniseEmployeeP45
                    .EmployeeGlobalId = strEmployeeGlobalID
                    .WPKEmployee = intWPKEmployee
                    .PKEmployee = intPKEmployee
                    .EmployeeName = strEmployeeName
                    .ShowDialog()
                    .Dispose()
                End With
            Else
                'V1
                Dim objEmployeeP45Synchronisation As New frmEmployeeP45Synchronisation

                With objEmployeeP45Synchronisation
                    .WPKEmployee = intWPKEmployee
                    .PKEmployee = intPKEmployee
                    .EmployeeName = strEmployeeName
                    .ShowDialog()
                    .Dispose()
                End With
            End If
        Else
            MessageBox.Show("This company has not been configured to allow synchronisation with the portal. This can be enabled in Company Maintenance.", _
               "Synchronisation not allowed for this company!", MessageBoxButtons.OK, _
               MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Has the same structure as the P45 handler but without the leaver check, so a P60 can be
    ''' synchronised for any selected employee in a SelfService company.
    ''' </summary>
    Private Sub mnuPopUpPortal_P60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopUpPortal_P60.Click
        Dim intPKEmployee As Integer = 0
        Dim intWPKEmployee As Integer = 0
        Dim strEmployeeGlobalID As String = ""
        Dim strEmployeeName As String = ""

        If Not gobjGlobalData.CurrentEmployee Is Nothing Then
            intPKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
            intWPKEmployee = gobjGlobalData.CurrentEmployee.WPKEmployee
            strEmployeeGlobalID = gobjGlobalData.CurrentEmployee.ID
            strEmployeeName = gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname
        Else
            DisplayInformationMessage("An employee has not been selected")
            Return
        End If

        If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = enmPortalSynchronisation.SelfService Then

            If CDbl(gobjGlobalData.APIVersion) = 2 Then
                'V2
                Dim objSynchroniseEmployeeP60 As New frmSynchroniseEmployeeP60()

                With objSynchroniseEmployeeP60
                    .EmployeeGlobalId = strEmployeeGlobalID
                    .WPKEmployee = intWPKEmployee
                    .PKEmployee = intPKEmployee
                    .EmployeeName = strEmployeeName
                    .ShowDialog()
                    .Dispose()
                End With
            Else
                'V1
                Dim objEmployeeP60Synchronisation As New frmEmployeeP60Synchronisation

                With objEmployeeP60Synchronisation
                    .WPKEmployee = intWPKEmployee
                    .PKEmployee = intPKEmployee
                    .EmployeeName = strEmployeeName
                    .ShowDialog()
                    .Dispose()
                End With
            End If

        Else
            MessageBox.Show("This company has not been configured to allow synchronisation with the portal. This can be enabled in Company Maintenance.", _
                      "Synchronisation not allowed for this company!", MessageBoxButtons.OK, _
                      MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    ''' <summary>
    ''' Recalls payslips for the selected employee. Unlike the synchronisation handlers there is no
    ''' API version branch, and the single recall form always gets the global ID, both keys and the
    ''' name.
    ''' </summary>
    Private Sub PayslipsToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PayslipsToolStripMenuItem2.Click
        Dim intPKEmployee As Integer = 0
        Dim intWPKEmployee As Integer = 0
        Dim strEmployeeGlobalID As String = ""
        Dim strEmployeeName As String = ""

        If Not gobjGlobalData.CurrentEmployee Is Nothing Then
            intPKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
            intWPKEmployee = gobjGlobalData.CurrentEmployee.WPKEmployee
            strEmployeeGlobalID = gobjGlobalData.CurrentEmployee.ID
            strEmployeeName = gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname
        Else
            DisplayInformationMessage("An employee has not been selected")
            Return
        End If


        If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = enmPortalSynchronisation.SelfService Then
            Dim objRecallEmployeePayslip As New frmRecallEmployeePayslip()

            With objRecallEmployeePayslip
                .EmployeeGlobalId = strEmployeeGlobalID
                .WPKEmployee = intWPKEmployee
                .PKEmployee = intPKEmployee
                .EmployeeName = strEmployeeName
                .ShowDialog()
                .Dispose()
            End With
        Else
            MessageBox.Show("This company has not been configured to allow synchronisation with the portal. This can be enabled in Company Maintenance.", _
                "Synchronisation not allowed for this company!", MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    ''' <summary>
    ''' The force push dialog opens only when enmPortalSynchronisation equals 1; any other value
    ''' shows the Company Maintenance warning.
    ''' </summary>
    Private Sub ForcePushToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForcePushToolStripMenuItem.Click

        Dim objPortalForcePushCompany As frmPortalForcePushCompany

        Try

            If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = 1 Then
                objPortalForcePushCompany = New frmPortalForcePushCompany
                With objPortalForcePushCompany
                    .ShowDialog()
                End With
            Else
                MessageBox.Show("This company has not been configured to allow synchronisation with the portal. This can be enabled in Company Maintenance.", _
                                 "Synchronisation not allowed for this company!", MessageBoxButtons.OK, _
                                 MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

End Class
