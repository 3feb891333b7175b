' Menu handlers of the main MDI form for payroll periods, pensions, pension submissions, portal,
' reports and automated reports; most build a dialog, set a few properties on it and show it
' modally, so each handler blocks until the user closes that dialog. Report handlers create the
' shared gObjReportValues object on first use and then call RunReportDll with a report identifier
' and an empty DataSet. NESTMenuEnabling reads flags from gobjGlobalData to switch submission menu
' items on or off, and a few handlers check the current company, the configuration or the date
' before opening anything. Errors are handled in one of two styles, either On Error with
' DisplayErrorMessage(Err) or Try/Catch with gobjMessage.DisplayExceptionError.
Imports SelnoTorSoftware.Payroll
Imports GalneRen
Imports GalneRen.Pensions
Imports BraneLia
Imports Microsoft.Office.Interop
Imports SelnoTorSoftware

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

#Region " Company / Payroll Periods "

    ''' <summary>
    ''' Opens frmNILFPS as a modal dialog; control returns here only after that form closes, and any
    ''' runtime error jumps to Err_Handler.
    ''' </summary>
    Private Sub CreateNILFPSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateNILFPSToolStripMenuItem1.Click
        On Error GoTo Err_Handler
        Dim frmTemp As frmNILFPS

        ' -----------Begin Tidy Up Code-------
        frmTemp = New frmNILFPS

        With frmTemp
            .ShowDialog()
        End With

        Exit Sub
        '------------------------------------------------------------
Err_Handler:
        ' Only an error whose source is the bare project name, compared case-insensitively through
        ' UCase, is relabelled with this handler's name; errors raised with any other source keep
        ' their own source text when displayed.
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.CreateNILFPSToolStripMenuItem_Click"
        DisplayErrorMessage(Err)
        '------------------------------------------------------------
    End Sub

#End Region

#Region " Pensions "

    ''' <summary>
    ''' Shows the pension export dialog with no properties set and no error handler, so any
    ''' exception from creating or showing the form is not caught in this method.
    ''' </summary>
    Private Sub CreateEditPensionFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateEditPensionFileToolStripMenuItem.Click
        Dim frm As New frmCreatePensionExport

        With frm
            .ShowDialog()
        End With
    End Sub
#End Region

#Region " Reports "

    Private Sub mnuPreStagingCostAnalysisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreStagingCostAnalysisToolStripMenuItem.Click
        ' The DataSet starts empty and is passed to RunReportDll as the report components
        ' argument.
        Dim objRptComponents As New DataSet
        On Error GoTo Err_Handler

        ' gObjReportValues is shared across report handlers; it is created here only when nothing
        ' exists yet, so values already held by an existing instance are kept.
        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
        End If
        ' The report is chosen by the literal 213 here, whereas the other report handlers pass a
        ' member of SelnoTorEnumReportList1819.
        RunReportDll(213, objRptComponents, False, Nothing)
        Exit Sub

Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuPreStagingCostAnalysisToolStripMenuItem_Click"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Opens the automated reports setup dialog modally; errors go to Err_Handler.
    ''' </summary>
    Private Sub mnuGlobalAutomatedReportsSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGlobalAutomatedReportsSetup.Click
        Dim frmTemp As frmGlobalAutomatedReportsSetup
        On Error GoTo Err_Handler

        frmTemp = New frmGlobalAutomatedReportsSetup()
        With frmTemp
            .ShowDialog()
        End With

        Exit Sub
        '------------------------------------------------------------
Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then
        End If
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' The Handles clause ties this method to SetTALMEVIKSystemDateToolStripMenuItem; the method's
    ''' name plays no part in that wiring.
    ''' </summary>
    Private Sub SetQTACSystemDateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetTALMEVIKSystemDateToolStripMenuItem.Click
        Dim frmTemp As frmSetQTACSystemDate

        frmTemp = New frmSetQTACSystemDate()
        With frmTemp
            .ShowDialog()
        End With
    End Sub

#End Region

    Private Sub _mnuAdminDataConversion_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuAdminDataConversion_1.Click
    End Sub

    ''' <summary>
    ''' Same pattern as the other report handlers: make sure gObjReportValues exists, then run the
    ''' report by its enum identifier.
    ''' </summary>
    Private Sub mnuRTIDeclarationsStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRTIDeclarationsStatus.Click
        Dim objRptComponents As New DataSet

        On Error GoTo Err_Handler

        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
        End If

        ' The enum member is converted to the report identifier that RunReportDll expects; the
        ' empty DataSet, False and Nothing are passed exactly as in the other report calls.
        RunReportDll(SelnoTorEnumReportList1819.RTISelfDeclareStatus, objRptComponents, False, Nothing)

        Exit Sub

Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuRTIDeclarationsStatus_Click"
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' The menu path passes Nothing, so the payslip email form opens with no preselected selection
    ''' activity.
    ''' </summary>
    Private Sub mnuReportsPayPeriodEmailPayslips_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportsPayPeriodEmailPayslips.Click
        OpenEmailPayslipForm(Nothing)
    End Sub

    ''' <summary>
    ''' Public so other code can open the same form with a selection activity already chosen; the
    ''' menu handler above is one caller and passes Nothing.
    ''' </summary>
    Public Sub OpenEmailPayslipForm(Optional ByVal objSelection As GalneRen.Payroll.clsSelectionActivity = Nothing)

        On Error GoTo Err_Handler

        Dim frmTemp As frmEmailPayslips

        ' Guard clause: while the current company has no email delivery method set, the user is
        ' told where to set one and the form is never created.
        If gobjGlobalData.CurrentCompany.EmailDeliveryMethodEnum = SelnoTorEnumDeliveryOptions.NotSet Then
            DisplayInformationMessage("You must specify an email delivery method. A delivery method can be set within Company > Company Maintenance > Reports.")
            Exit Sub
        End If


        frmTemp = New frmEmailPayslips
        With frmTemp
            ' objSelection is handed on unchanged, so it is Nothing whenever the caller left the
            ' optional argument out.
            .SelectionActivity = objSelection
            .ShowDialog()
        End With


        Exit Sub

Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then
        End If
        DisplayErrorMessage(Err)
    End Sub

#Region " Pensions "

    ''' <summary>
    ''' Uses the same frmSelectPensionExport dialog as the PAPDIS handler below; here only the
    ''' PensionProvider string is set.
    ''' </summary>
    Private Sub ExportPeoplesPensionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportPeoplesPensionToolStripMenuItem.Click
        Dim frmTemp As frmSelectPensionExport

        frmTemp = New frmSelectPensionExport
        With frmTemp
            ' The provider key is a string literal, so it must match exactly the value the export
            ' form compares it with.
            .PensionProvider = "Peoples"
            .ShowDialog()
        End With

    End Sub

#End Region

#Region " Reports "

    ''' <summary>
    ''' Runs the FPS submission detail report through the shared report path, creating
    ''' gObjReportValues first when needed.
    ''' </summary>
    Private Sub RTIFPSSubmissionDetailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RTIFPSSubmissionDetailToolStripMenuItem.Click
        Dim objRptComponents As New DataSet

        On Error GoTo Err_Handler

        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
        End If

        RunReportDll(SelnoTorEnumReportList1819.RTIFPSSubmissionDetail, objRptComponents, False, Nothing)

        Exit Sub

Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.RTIFPSSubmissionDetailToolStripMenuItem_Click"
        DisplayErrorMessage(Err)

    End Sub

#End Region

#Region " Pensions PAPDIS "

    ''' <summary>
    ''' This method has no Handles clause, so it runs only for menu items whose Click event is
    ''' attached to it at run time.
    ''' </summary>
    Private Sub ExportPAPDISFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmTemp As frmSelectPensionExport

        frmTemp = New frmSelectPensionExport
        With frmTemp
            .PensionProvider = "PAPDIS"
            ' The beneficiary key comes from the clicked item's Tag; the sender must be a
            ' ToolStripMenuItem, otherwise CType throws an InvalidCastException, which nothing in
            ' this method catches.
            .FKBeneficiary = CStr(CType(sender, ToolStripMenuItem).Tag)
            .ShowDialog()
        End With
    End Sub

#End Region

#Region " Portal "

    ''' <summary>
    ''' Opens portal settings modally with no setup and no error handling.
    ''' </summary>
    Private Sub mnuPortalSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPortalSettings.Click
        Dim frmTemp As frmPortalSettings

        frmTemp = New frmPortalSettings
        With frmTemp
            .ShowDialog()
        End With
    End Sub
#End Region

#Region " Auto Enrolment - Electronic Submissions "

#Region " Pensions General "

    ''' <summary>
    ''' Opens the general pension submission dialog modally without setting any properties.
    ''' </summary>
    Private Sub mnuAutoEnrolment_ElectronicSubmissions_GenLife_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoEnrolment_ElectronicSubmissions_GenLife.Click
        Dim frmTemp As frmPensionSubmission

        frmTemp = New frmPensionSubmission
        With frmTemp
            .ShowDialog()
        End With

    End Sub

    Private Sub mnuGlobalAutomatedReportsProcess_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGlobalAutomatedReportsProcess.Click
        ' Passes Nothing, so the automated reports process form starts with no selection activity.
        OpenGlobalAutomatedReportsForm(Nothing)
    End Sub

    ''' <summary>
    ''' Public entry point so other code can open the automated reports process form with a
    ''' selection activity; exceptions are not caught here.
    ''' </summary>
    Public Sub OpenGlobalAutomatedReportsForm(Optional objSelection As GalneRen.Payroll.clsSelectionActivity = Nothing)
        Dim frmTemp As frmGlobalAutomatedReportsProcess

        frmTemp = New frmGlobalAutomatedReportsProcess
        With frmTemp
            .SelectionActivity = objSelection
            .ShowDialog()
        End With

    End Sub


    ''' <summary>
    ''' Also has no Handles clause; when attached at run time it only forwards to
    ''' OpenPortalSyncCompanyForm.
    ''' </summary>
    Private Sub SyncCurrentCompanyToolStripMenuItem_Click(sender As Object, e As EventArgs)

        OpenPortalSyncCompanyForm()

    End Sub

    ''' <summary>
    ''' Public so the upload-pending-changes dialog can be opened from other code as well as from
    ''' the menu.
    ''' </summary>
    Public Sub OpenPortalSyncCompanyForm()
        Dim frmTemp As frmPortalUploadPendingChanges

        frmTemp = New frmPortalUploadPendingChanges
        With frmTemp
            .ShowDialog()
        End With

    End Sub


#End Region

#Region " NEST Pensions "

    ''' <summary>
    ''' The pay period submission form is reused for three jobs; SubmissionType, set before
    ''' ShowDialog, picks EnrolWorkers here, Contributions and ApprovePayment in the handlers below.
    ''' </summary>
    Private Sub mnuNESTEnrolWorkers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNESTEnrolWorkers.Click

        Dim frmTemp As frmNESTPayPeriodSubmission

        frmTemp = New frmNESTPayPeriodSubmission
        With frmTemp
            .SubmissionType = GalneRen.Pensions.Enums.NESTSubmissionType.EnrolWorkers
            .ShowDialog()
        End With

    End Sub

    ''' <summary>
    ''' Same form as enrolment, opened in contributions mode.
    ''' </summary>
    Private Sub mnuNESTContributions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNESTContributions.Click

        Dim frmTemp As frmNESTPayPeriodSubmission

        frmTemp = New frmNESTPayPeriodSubmission
        With frmTemp
            .SubmissionType = GalneRen.Pensions.Enums.NESTSubmissionType.Contributions
            .ShowDialog()
        End With

    End Sub

    ''' <summary>
    ''' Opens the dialog that retrieves pending submission responses; no properties are set first.
    ''' </summary>
    Private Sub mnuRetrievePendingSubmissions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRetrievePendingSubmissions.Click
        Dim frmTemp As frmNESTRetrieveResponses

        frmTemp = New frmNESTRetrieveResponses
        With frmTemp
            .ShowDialog()
        End With

    End Sub

    ''' <summary>
    ''' Employer setup is refused before the tax year start date; the body matches
    ''' mnuNESTSchemeSetup_Click.
    ''' </summary>
    Private Sub EmployerSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmployerSetupToolStripMenuItem.Click
        Try
            ' The comparison uses the full current date and time, so the form can open from the
            ' start instant onward; for example, one day before dtmTaxYearStart the user only gets
            ' the message and no form is created.
            If Now < GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart Then
                DisplayInformationMessage("A NEST Scheme cannot be setup prior to tax year start, the previous year product must be used.")
                Exit Sub
            End If

            Dim frmTemp As frmNESTNewEmployer

            frmTemp = New frmNESTNewEmployer
            With frmTemp
                .ShowDialog()
            End With

        Catch ex As Exception
            ' Any exception from the date check, from creating the form or from the dialog itself
            ' is shown through gobjMessage and not rethrown.
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Sets menu availability from three flags in gobjGlobalData: AutoEnrolmentPIN gates
    ''' everything, AllowTalmevikToAssessWorkers on the current company controls the per-company
    ''' submission and retrieval items, and Specialist controls the global submission items.
    ''' </summary>
    Private Sub NESTMenuEnabling()
        If gobjGlobalData.AutoEnrolmentPIN = True Then
            mnuRetrieveNESTSetup.Enabled = True
            mnuRetrievePendingSubmissions.Enabled = True

            ' Evaluated only when the PIN flag is True, and it reads CurrentCompany, so a company
            ' must be loaded at that point; for example, with the PIN set, this flag False and
            ' Specialist True, the per-company items are disabled while the global ones are
            ' enabled.
            If gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers = True Then
                EmployerSetupToolStripMenuItem.Enabled = True
                mnuNESTEnrolWorkers.Enabled = True
                mnuNESTContributions.Enabled = True
                mnuNESTApproveForPayment.Enabled = True

                RetrieveOptoutsToolStripMenuItem.Enabled = True
                RetrieveCeasedContributionsToolStripMenuItem.Enabled = True
                RetrieveContributionSchedulesToolStripMenuItem.Enabled = True
                RetrieveAllToolStripMenuItem.Enabled = True

            Else
                EmployerSetupToolStripMenuItem.Enabled = False
                mnuNESTEnrolWorkers.Enabled = False
                mnuNESTContributions.Enabled = False
                mnuNESTApproveForPayment.Enabled = False

                RetrieveOptoutsToolStripMenuItem.Enabled = False
                RetrieveCeasedContributionsToolStripMenuItem.Enabled = False
                RetrieveContributionSchedulesToolStripMenuItem.Enabled = False
                RetrieveAllToolStripMenuItem.Enabled = False

            End If

            ' The Specialist check is independent of the company flag, so global items can be
            ' enabled while per-company items are off, and the other way round.
            If gobjGlobalData.Specialist Then
                NestSubmissionsToolStripMenuItem.Enabled = True
                mnuAEGlobalEnrolWorkers.Enabled = True
                mnuAEGlobalUpdateContributions.Enabled = True
                ApproveForPaymentToolStripMenuItem.Enabled = True

                RetrieveResponsesToolStripMenuItem.Enabled = True
            Else
                NestSubmissionsToolStripMenuItem.Enabled = False

                NestSubmissionsToolStripMenuItem.Enabled = False
                mnuAEGlobalEnrolWorkers.Enabled = False
                mnuAEGlobalUpdateContributions.Enabled = False
                ApproveForPaymentToolStripMenuItem.Enabled = False

                RetrieveResponsesToolStripMenuItem.Enabled = False

            End If
        Else
            ' With no PIN only this item is changed; every other item named above keeps whatever
            ' Enabled state it already had.
            mnuRetrieveNESTSetup.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Same tax-year guard and dialog as EmployerSetupToolStripMenuItem_Click, reached from a
    ''' different menu item.
    ''' </summary>
    Private Sub mnuNESTSchemeSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNESTSchemeSetup.Click
        Try
            If Now < GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart Then
                DisplayInformationMessage("A NEST Scheme cannot be setup prior to tax year start, the previous year product must be used.")
                Exit Sub
            End If

            Dim frmTemp As frmNESTNewEmployer

            frmTemp = New frmNESTNewEmployer
            With frmTemp
                .ShowDialog()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the dialog that retrieves the current setup details; errors are shown through
    ''' gobjMessage.
    ''' </summary>
    Private Sub mnuRetrieveNESTSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRetrieveNESTSetup.Click

        Try
            Dim frmTemp As frmNESTRetrieveCurrentSetUpDetails

            frmTemp = New frmNESTRetrieveCurrentSetUpDetails
            With frmTemp
                .ShowDialog()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the opt-out retrieval dialog; this item is enabled only through the company flag in
    ''' NESTMenuEnabling.
    ''' </summary>
    Private Sub RetrieveOptoutsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetrieveOptoutsToolStripMenuItem.Click
        Try

            Dim frmTemp As frmNESTRetrieveOptOuts

            frmTemp = New frmNESTRetrieveOptOuts
            With frmTemp
                .ShowDialog()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the payslip count export dialog modally under On Error handling.
    ''' </summary>
    Private Sub PayslipCountExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PayslipCountExportToolStripMenuItem.Click
        Dim frmTemp As frmPayslipCountExport

        On Error GoTo Err_Handler

        ' -----------Begin Tidy Up Code-------
        frmTemp = New frmPayslipCountExport

        With frmTemp
            .ShowDialog()
        End With

        Exit Sub
        '------------------------------------------------------------
Err_Handler:
        ' The relabelled source here is a descriptive menu path rather than the method name.
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.Reports-PRO-PayslipCountExport"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Retrieval of ceased contributions, enabled under the same company flag as opt-outs.
    ''' </summary>
    Private Sub RetrieveCeasedContributionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetrieveCeasedContributionsToolStripMenuItem.Click
        Try

            Dim frmTemp As frmNESTRetrieveCeasedContributions

            frmTemp = New frmNESTRetrieveCeasedContributions
            With frmTemp
                .ShowDialog()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Retrieval of contribution schedules, following the same pattern.
    ''' </summary>
    Private Sub RetrieveContributionSchedulesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetrieveContributionSchedulesToolStripMenuItem.Click
        Try

            Dim frmTemp As frmNESTRetrieveSchedules

            frmTemp = New frmNESTRetrieveSchedules
            With frmTemp
                .ShowDialog()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the pay period submission form in ApprovePayment mode, wrapped in Try/Catch unlike the
    ''' enrolment and contribution handlers.
    ''' </summary>
    Private Sub mnuNESTApproveForPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNESTApproveForPayment.Click
        Try

            Dim frmTemp As frmNESTPayPeriodSubmission

            frmTemp = New frmNESTPayPeriodSubmission
            With frmTemp
                .SubmissionType = GalneRen.Pensions.Enums.NESTSubmissionType.ApprovePayment
                .ShowDialog()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens pension scheme maintenance only if the user can see at least one company, and starts
    ''' the form on the current company when one is loaded.
    ''' </summary>
    Private Sub mnuPensionSchemeMaintenance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPensionSchemeMaintenance.Click
        Dim frmTemp As frmPensionMaintenance
        Dim objCompanys As CYRITO.clsCompanys
        Dim rstTemp As New ADODB.Recordset
        Dim blnRetVal As Boolean

        On Error GoTo Err_Handler
        '------------------------------------------------------------
        ' -----------Begin Tidy Up Code-------
        '------------------------------------------------------------
        ' Does this user have access to a company ?
        blnRetVal = ReturnCompaniesUserCanViewFaster(rstTemp, False)
        ' The decision rests on the recordset's RecordCount and not on blnRetVal; with zero rows
        ' the user is told that a company must be defined first.
        If rstTemp.RecordCount > 0 Then
            ' -----------Begin Tidy Up Code-------
            frmTemp = New frmPensionMaintenance
            With frmTemp
                ' StartPKCompany gets -1 when no company is current, otherwise the current
                ' company's key.
                If Not gobjGlobalData.CurrentCompany Is Nothing Then
                    .StartPKCompany = gobjGlobalData.CurrentCompany.PKCompany
                Else
                    .StartPKCompany = -1
                End If
                .ShowDialog()
            End With
        Else
            DisplayInformationMessage("No Companies have been defined" & vbNewLine & vbNewLine & "Company Pensions can only be entered once a Company has been defined")
        End If
        objCompanys = Nothing

        Exit Sub
        '------------------------------------------------------------
Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuCompanyPensions"
        DisplayErrorMessage(Err)

    End Sub


    ''' <summary>
    ''' Opens the dialog that retrieves all submissions; enabled under the company flag in
    ''' NESTMenuEnabling.
    ''' </summary>
    Private Sub RetrieveAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetrieveAllToolStripMenuItem.Click
        Try

            Dim frmTemp As frmRetrieveSubmissions

            frmTemp = New frmRetrieveSubmissions
            With frmTemp
                .ShowDialog()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub MyActivitiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyActivitiesToolStripMenuItem.Click

        Try

            ' The activity window opens only when EnumFeatureSet is 1 or 2; for any other value
            ' the click does nothing and shows no message.
            If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Then
                Dim frmTemp As New frmUserActivity

                ' Show is modeless, so this handler returns at once and the activity form stays
                ' open alongside the MDI form.
                frmTemp.Show()
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub UnsetEAForSingleDirectorsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnsetEAForSingleDirectorsToolStripMenuItem.Click

        ' The flag is passed as False to modMain.UnsetEAForSingleDirectors; this handler has no
        ' error handling of its own.
        Dim blnCdma As Boolean = False

        modMain.UnsetEAForSingleDirectors(blnCdma)

    End Sub

#End Region

#Region " Pension Sync "

    Private Sub mnuAECreatePensonSyncAccount_Click(sender As Object, e As EventArgs) Handles mnuAECreatePensonSyncAccount.Click

        Dim frmTemp As New frmCreatePensionSyncAccount

        Try
            ' The With block works on the form class's default instance; Dispose after the modal
            ' dialog closes releases it, and the next use of the default instance creates a new
            ' one.
            With frmCreatePensionSyncAccount
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' No Handles clause; when attached at run time it shows the sync admin form and disposes it
    ''' once the dialog closes.
    ''' </summary>
    Private Sub mnuOpenPensionSyncAdmin_Click(sender As Object, e As EventArgs)

        Dim frmTemp As New frmOpenPensionSyncAdmin

        frmTemp.ShowDialog()
        frmTemp.Dispose()

    End Sub


    'Create Pension Scheme for Employer
    Private Sub mnuCreatePensionScheme_Click(sender As Object, e As EventArgs) Handles mnuCreatePensionScheme.Click

        ' Opens the same sync admin form as mnuOpenPensionSyncAdmin_Click, disposing it after the
        ' modal dialog returns.
        Dim frmTemp As New frmOpenPensionSyncAdmin

        frmTemp.ShowDialog()
        frmTemp.Dispose()

    End Sub

    Private Sub mnuAELegalAndGeneralNewMembers_Click(sender As Object, e As EventArgs) Handles mnuAELegalAndGeneralNewMembers.Click

        Dim frmTemp As New frmSubmitPensionSyncMembersAndConts

        Try
            ' Provider, file type and submission type are set together before showing; membership
            ' uses PayPeriodMemberShip with Membership, contributions uses PayPeriodContributions
            ' with Contribution, and the combined handler uses the MembershipAndContributions
            ' pair.
            With frmSubmitPensionSyncMembersAndConts
                .PensionProvider = GalneRen.Pensions.Enums.PensionSyncDestination.LegalAndGeneral
                .PensionFileType = GalneRen.Pensions.Enums.PensionFileSubmissionType.PayPeriodMemberShip
                .PensionSyncSubmissionType = GalneRen.Pensions.Enums.PensionSyncSubmissionType.Membership
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    Private Sub mnuAELegalAndGeneralContributions_Click(sender As Object, e As EventArgs) Handles mnuAELegalAndGeneralContributions.Click

        Dim frmTemp As New frmSubmitPensionSyncMembersAndConts

        Try
            ' Same default-instance form as the membership handler, given the contributions pair
            ' of file type and submission type.
            With frmSubmitPensionSyncMembersAndConts
                .PensionProvider = GalneRen.Pensions.Enums.PensionSyncDestination.LegalAndGeneral
                .PensionFileType = GalneRen.Pensions.Enums.PensionFileSubmissionType.PayPeriodContributions
                .PensionSyncSubmissionType = GalneRen.Pensions.Enums.PensionSyncSubmissionType.Contribution
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    Private Sub mnuRetrieveWorkerChangesLegalAndGeneral_Click(sender As Object, e As EventArgs) Handles mnuRetrieveWorkerChangesLegalAndGeneral.Click

        Dim frmTemp As New frmRetrievePensionSyncUpdates

        Try
            ' Only PensionSyncDestination differs between the retrieve-updates handlers; the form
            ' is shown on its default instance and then disposed.
            With frmRetrievePensionSyncUpdates
                .PensionSyncDestination = GalneRen.Pensions.Enums.PensionSyncDestination.LegalAndGeneral
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' No Handles clause; its body is the same as mnuRetrieveWorkerChangesPeoplesPension_Click.
    ''' </summary>
    Private Sub mnuAEPeoplesPensionRetrieveDetails_Click(sender As Object, e As EventArgs)

        Dim frmTemp As New frmRetrievePensionSyncUpdates

        Try
            With frmRetrievePensionSyncUpdates
                .PensionSyncDestination = GalneRen.Pensions.Enums.PensionSyncDestination.PeoplesPension
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    Private Sub mnuAEPeoplesPensionMemAndConts_Click(sender As Object, e As EventArgs) Handles mnuAEPeoplesPensionMemAndConts.Click

        Dim frmTemp As New frmSubmitPensionSyncMembersAndConts

        Try
            ' The single submission here carries both membership and contributions, unlike the two
            ' separate calls used for the other destination.
            With frmSubmitPensionSyncMembersAndConts
                .PensionProvider = GalneRen.Pensions.Enums.PensionSyncDestination.PeoplesPension
                .PensionFileType = GalneRen.Pensions.Enums.PensionFileSubmissionType.PayPeriodMembershipAndContributions
                .PensionSyncSubmissionType = GalneRen.Pensions.Enums.PensionSyncSubmissionType.MembershipAndContributions
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    Private Sub mnuRetrieveWorkerChangesPeoplesPension_Click(sender As Object, e As EventArgs) Handles mnuRetrieveWorkerChangesPeoplesPension.Click

        Dim frmTemp As New frmRetrievePensionSyncUpdates

        Try
            ' Retrieves worker changes for the other sync destination, with the same
            ' show-then-dispose sequence.
            With frmRetrievePensionSyncUpdates
                .PensionSyncDestination = GalneRen.Pensions.Enums.PensionSyncDestination.PeoplesPension
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' A form shown with ShowDialog is not disposed when it closes, so Dispose is called once the
    ''' modal dialog returns.
    ''' </summary>
    Private Sub mnuAutomatedReportsProcess_Click(sender As Object, e As EventArgs) Handles mnuAutomatedReportsProcess.Click

        Dim frmTemp As New frmGlobalAutomatedReportsProcess

        Try
            With frmTemp
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Public entry point that opens the process form without setting SelectionActivity, unlike
    ''' OpenGlobalAutomatedReportsForm, and handles errors with On Error.
    ''' </summary>
    Public Sub OpenAutomatedReportsProcessForm()
        On Error GoTo Err_Handler

        Dim frmTemp As New frmGlobalAutomatedReportsProcess

        ' -----------Begin Tidy Up Code-------
        With frmTemp
            .ShowDialog()
        End With
        Exit Sub

Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then
        End If
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Configure handler: opens the setup dialog modally and disposes it afterwards.
    ''' </summary>
    Private Sub mnuAutomatedReportsConfigure_Click(sender As Object, e As EventArgs) Handles mnuAutomatedReportsConfigure.Click

        Dim frmTemp As New frmGlobalAutomatedReportsSetup

        Try
            With frmTemp
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Hands the migration run to modMain; any runtime error it raises is caught by this handler's
    ''' Err_Handler.
    ''' </summary>
    Private Sub PastelMigrationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PastelMigrationToolStripMenuItem.Click

        On Error GoTo Err_Handler

        modMain.RunPastelMigration()

        Exit Sub

        '------------------------------------------------------------
Err_Handler:
        ' Errors carrying the bare project name as their source are relabelled with this handler's
        ' name before being displayed.
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.PastelMigrationToolStripMenuItem_Click"
        DisplayErrorMessage(Err)

    End Sub

    Private Sub _mnuAdminDataConversion_2_Click(sender As Object, e As EventArgs) Handles _mnuAdminDataConversion_2.Click

    End Sub

    ''' <summary>
    ''' Same setup dialog as mnuAutomatedReportsConfigure_Click, reached from a second menu.
    ''' </summary>
    Private Sub mnuAutomatedReports2_Configure_Click(sender As Object, e As EventArgs) Handles mnuAutomatedReports2_Configure.Click

        Dim frmTemp As New frmGlobalAutomatedReportsSetup

        Try
            With frmTemp
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same process dialog as mnuAutomatedReportsProcess_Click, reached from a second menu.
    ''' </summary>
    Private Sub mnuAutomatedReports2_Process_Click(sender As Object, e As EventArgs) Handles mnuAutomatedReports2_Process.Click

        Dim frmTemp As New frmGlobalAutomatedReportsProcess

        Try
            With frmTemp
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The account management form takes its title from strFormTitle, so the title must be set
    ''' before ShowDialog; the form is disposed after it closes.
    ''' </summary>
    Private Sub ManageDBAccountsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManageDBAccountsToolStripMenuItem.Click

        Dim frmTemp As New frmAccountManagement

        Try
            With frmTemp
                .strFormTitle = "Manage Database Account Logins"
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

End Class
