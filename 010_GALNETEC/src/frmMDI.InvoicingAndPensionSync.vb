' Handles the main window's menu items and button-bar buttons, most of which open a modal dialog,
' wait for it to close and then dispose it. Several handlers first set values on the dialog, such
' as a company or bureau key, a title, or a pension destination, file type and submission type;
' these must be set before ShowDialog so they are in place when the dialog opens. Newer handlers
' catch exceptions and pass them to gobjMessage.DisplayExceptionError. Older ones use On Error
' GoTo, rename the error source to the handler's name and call DisplayErrorMessage. Most report
' handlers make sure the shared gObjReportValues object exists and then call RunReportDll with a
' numeric report id and a new, empty DataSet.
Option Strict Off
Option Explicit On

Imports GalneRen.Pensions.Enums
Imports GalneRen.Licence
Imports GalneRen.ErrorHandling
Imports TALMEVIK.NESTIntegration.Enums
Imports GarveRio
Imports CYRITO
Imports VALRAVAN
Imports QPAYE1819
Imports VALDEVEL
Imports TelvaLia
Imports IXVENOR
Imports TelreNia
Imports BackupAndRestore
Imports GalneRen.Pensions.Structs
Imports GalneRen.ProgressBar.Structs
Imports GalneRen.Objects.Invoicing
Imports BriteLix

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

#Region "Account Management"

    ''' <summary>
    ''' Opens the account-login manager for the current company. lngFKCompany is set before
    ''' ShowDialog so the dialog opens with that company's key. The form is constructed before the
    ''' Try, so an exception from its constructor is not caught here, while a company key too large
    ''' for CInt does throw inside the Try and is shown by the Catch.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.Click

        ' 06/05/2019
        Dim frmAccountManagement As New frmAccountManagement

        Try
            With frmAccountManagement
                .lngFKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany)
                .strFormTitle = "Manage Company Account Logins"
                .ShowDialog()
                ' ShowDialog only hides a form when it closes and does not dispose it, so Dispose
                ' releases the window's resources here. If ShowDialog throws, this line is skipped
                ' and the form is left undisposed.
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Shows the bureau details dialog with the older error style: any runtime error after On Error
    ''' jumps to ErrorHandler instead of leaving the handler.
    ''' </summary>
    Private Sub _mnuCompany_22_Click(sender As Object, e As EventArgs) Handles _mnuCompany_22.Click

        On Error GoTo ErrorHandler

        Dim fbureau As New frmBureauDetails

        With fbureau
            .ShowDialog()
        End With

        ' Setting the variable to Nothing only drops this reference after the dialog has closed;
        ' it does not call Dispose on the form.
        fbureau = Nothing

        ' Exit Sub stops normal execution from falling through into the ErrorHandler block below.
        Exit Sub

ErrorHandler:
        Dim objErr As ErrObject = Err
        ' Only errors raised within this assembly (source "GALNETEC", compared case-insensitively)
        ' are relabelled with this handler's name. Errors from other components keep their own
        ' source.
        If UCase(objErr.Source) = "GALNETEC" Then objErr.Source = "frmMDI.mnuBureauDetails"
        DisplayErrorMessage(objErr)
        objErr = Nothing

    End Sub

    ''' <summary>
    ''' Uses the same account manager as the company item, but keyed by the current company's
    ''' contact bureau and given a bureau title.
    ''' </summary>
    Private Sub ManageBureauAccountLoginsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManageBureauAccountLoginsToolStripMenuItem.Click

        ' 06/05/2019
        Dim frmAccountManagement As New frmAccountManagement

        Try
            ' A key of zero or less means no bureau is linked to the company, so a message is
            ' shown and no dialog opens. For example, FKContactBureau = 0 takes the Else branch,
            ' while 5 opens the dialog with lngFKBureau = 5.
            If gobjGlobalData.CurrentCompany.FKContactBureau > 0 Then
                With frmAccountManagement
                    .lngFKBureau = CInt(gobjGlobalData.CurrentCompany.FKContactBureau)
                    .strFormTitle = "Manage Bureau Account Logins"
                    .ShowDialog()
                    .Dispose()
                End With
            Else
                DisplayInformationMessage("No Bureaux have been defined.")
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

#End Region

#Region "Pension Sync"

    ''' <summary>
    ''' Opens the Pension Sync admin dialog with no Try block, so an exception raised while it is
    ''' shown leaves the click handler unhandled. OpenPensionSyncAdminToolStripMenuItem_Click opens
    ''' the same dialog.
    ''' </summary>
    Private Sub CreatePensionSchemeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreatePensionSchemeToolStripMenuItem.Click

        ' 28/04/2019
        Dim frmPensionSync As New frmOpenPensionSyncAdmin

        With frmPensionSync
            .ShowDialog()
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Sets up the members-and-contributions submission form for the TPT destination, with one XLSX
    ''' workbook carrying both membership and contribution data. The three settings are assigned
    ''' before ShowDialog so the form has them when it opens.
    ''' </summary>
    Private Sub SubmitMembersContributionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SubmitMembersContributionsToolStripMenuItem.Click

        ' 28/04/2019
        Dim frmPensionSync As New frmSubmitPensionSyncMembersAndConts

        Try
            With frmSubmitPensionSyncMembersAndConts
                .PensionProvider = PensionSyncDestination.TPT
                .PensionFileType = PensionFileSubmissionType.ExcelXLSX
                .PensionSyncSubmissionType = PensionSyncSubmissionType.MembershipAndContributions
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Opens the worker-update retrieval form for the TPT destination. Other handlers below open
    ''' the same form with a different PensionSyncDestination value, which is the only setting that
    ''' changes.
    ''' </summary>
    Private Sub RetrieveWorkerChangesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RetrieveWorkerChangesToolStripMenuItem.Click

        ' 28/04/2019
        Dim frmPensionSync As New frmRetrievePensionSyncUpdates

        Try
            With frmRetrievePensionSyncUpdates
                .PensionSyncDestination = PensionSyncDestination.TPT
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

#End Region

#Region "Activity Menu"

    Private Sub mnuReportsAESelectReEnrolment_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub MainMenu1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MainMenu1.ItemClicked

    End Sub

#End Region

#Region "Invoicing"
    Private Sub mnuInvoicing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInvoicing.Click

    End Sub

    ''' <summary>
    ''' Opens the invoice dashboard modally. Exceptions raised while it is shown are reported
    ''' through gobjMessage.
    ''' </summary>
    Private Sub InvoiceDashboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InvoiceDashboardToolStripMenuItem.Click

        ' 02/04/2019
        Dim frmInvoiceDashboardNew As New frmInvoiceDashboard

        Try
            With frmInvoiceDashboardNew
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' The Build Invoice item opens the company invoice status form rather than a separate invoice
    ''' builder.
    ''' </summary>
    Private Sub mnuBuildInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBuildInvoice.Click

        ' 01/04/2019
        Dim frmDashboardNew As New frmCompanyInvoiceStatus

        Try
            With frmDashboardNew
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Shows the invoice distribution dialog modally and disposes it once it closes.
    ''' </summary>
    Private Sub DistributeInvoicesToolStripMenuItem_Click(sender As Object, e As EventArgs)

        ' 16/05/2019
        Dim frmDistributeInvoices As New frmDistributeInvoices

        Try
            With frmDistributeInvoices
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

#End Region

#Region "Auto Enrolment"

    ' 19/12/2016
    Private Sub mnuAEGlobalEnrolWorkers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAEGlobalEnrolWorkers.Click

        ' Opens the global worker-enrolment dialog for auto enrolment. The contributions and
        ' approve-for-payment items open dialogs of the same family in the same way.
        Dim frmDashboardNew As New frmNESTGlobalEnrolWorkers

        Try
            With frmDashboardNew
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Opens the global contributions update dialog and disposes it once it closes.
    ''' </summary>
    Private Sub mnuAEGlobalUpdateContributions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAEGlobalUpdateContributions.Click

        Dim frmDashboardNew As New frmNESTGlobalContributions

        Try
            With frmDashboardNew
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub


    ''' <summary>
    ''' Opens the dialog for this pension provider's CSV export. It is shown modally and disposed
    ''' after it closes.
    ''' </summary>
    Private Sub mnuPeoplesPensionCSVExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPeoplesPensionCSVExport.Click

        Dim frmPeoplesPensionNew As New frmPeoplesPension

        Try
            With frmPeoplesPensionNew
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ' 11/02/2017
    Private Sub StandardLifeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandardLifeToolStripMenuItem.Click

        ' Opens this provider's dialog modally, using the same show, dispose and report-exceptions
        ' pattern as the other provider items.
        Dim frmStandardLifeNew As New frmStandardLife

        Try
            With frmStandardLifeNew
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ' 09/12/2017
    Private Sub ScottishWidowsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScottishWidowsToolStripMenuItem.Click

        ' Opens this provider's dialog modally and disposes it afterwards. Exceptions go to
        ' gobjMessage.
        Dim frmScottishWidowsNew As New frmScottishWidows

        Try
            With frmScottishWidowsNew
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Opens the per-company invoice settings dialog. No company key is passed, so the dialog
    ''' relies on its own defaults or on the shared global data.
    ''' </summary>
    Private Sub mnuConfigureCompanyInvoices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConfigureCompanyInvoices.Click

        Dim frmCompanyInvoiceSettingsNew As New frmCompanyInvoiceSettings

        Try
            With frmCompanyInvoiceSettingsNew
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' gObjReportValues is created only when it is absent, so an existing object and the values it
    ''' already holds are reused by the next report run.
    ''' </summary>
    Private Sub PayPeriodActivityToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim objDataSet As New DataSet

        On Error GoTo ErrorHandler

        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
        End If

        ' Requests report 209 with a new, empty DataSet. mnuAEPayPeriodActivity_Click_1 makes the
        ' same call.
        RunReportDll(209, objDataSet, False, Nothing)

        Exit Sub

ErrorHandler:
        Dim objErr As ErrObject = Err
        ' Uses the same source label as mnuAEPayPeriodActivity_Click_1, so an error from either
        ' handler is reported under the same name.
        If UCase(objErr.Source) = "GALNETEC" Then objErr.Source = "frmMDI.mnuAEPayPeriodActivity_Click"
        DisplayErrorMessage(objErr)
        objErr = Nothing

    End Sub

    ''' <summary>
    ''' Launches the separate auto-enrolment control program from the application's own folder and
    ''' passes it the current user's name and password.
    ''' </summary>
    Private Sub mnuAutoEnrolmentControlCentre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoEnrolmentControlCentre.Click

        Dim strMessage As String = ""

        ' Dir returns an empty string when no file matches, so a non-empty result means the
        ' executable was found before any process is created.
        If Dir(My.Application.Info.DirectoryPath & "\AutoEnrolmentControlCentre1819.exe" _
               , FileAttribute.Normal) <> "" Then

            Dim objProcess As System.Diagnostics.Process = New System.Diagnostics.Process()

            objProcess.StartInfo = New System.Diagnostics.ProcessStartInfo(IO.Path.Combine(My.Application.Info.DirectoryPath, "AutoEnrolmentControlCentre1819.exe"))
            ' The argument string is "user,": the password field stays empty and the password is
            ' written to the program's standard input, where other users' process listings can't
            ' read it. Spaces in the user name become slashes so it stays a single command-line
            ' token, e.g. "A B" is passed as "A/B".
            objProcess.StartInfo.Arguments = gobjGlobalData.CurrentUser.UserName.Replace(" ", "/") & ","
            ' Standard input can only be redirected when UseShellExecute is False; with shell
            ' execution on, Start would throw instead.
            objProcess.StartInfo.UseShellExecute = False
            objProcess.StartInfo.RedirectStandardInput = True
            objProcess.Start()
            ' The password can only be written after Start, because the StandardInput stream
            ' exists only once the process is running.
            objProcess.StandardInput.WriteLine(gobjGlobalData.UserPassword)
            ' Closing the stream marks the end of input, so the child process reads exactly one
            ' line and does not wait for more.
            objProcess.StandardInput.Close()

            ' HasExited is read straight after Start returns, so it reflects only the new
            ' process's first moment (Mono's Responding is always False). Start itself throws if
            ' the file cannot be launched, and this handler has no error trap.
            If objProcess.HasExited Then
                strMessage = "Auto Enrolment Control Centre could not be run"
                DisplayWarningMessage(strMessage)
            End If

        Else

            ' Reached only when Dir finds no file, so no process has been started.
            strMessage = "Auto Enrolment Control Centre could not be found"
            DisplayWarningMessage(strMessage)

        End If

    End Sub

    ''' <summary>
    ''' Calls BackProcess(True) synchronously on the click; any exception it throws is shown by the
    ''' Catch.
    ''' </summary>
    Private Sub BackProcessCompanyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BackProcessCompanyToolStripMenuItem.Click
        Try
            BackProcess(True)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try
    End Sub


#End Region

#Region "Invoicing"

    ''' <summary>
    ''' Opens the regular-charges item manager for invoicing and disposes it once it closes.
    ''' </summary>
    Private Sub mnuInvoicingRegularCharges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInvoicingRegularCharges.Click
        Dim frmCharges As New frmManageInvoiceItems

        Try
            With frmCharges
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try
    End Sub

#End Region

#Region "Reporting"

    ''' <summary>
    ''' Passes the current company's key to clsInitialise.Initialise, then copies the date left in
    ''' _dtmRenenrolmentDate onto the current company, so later code that reads ReEnrolmentDate sees
    ''' the new value. If Initialise throws, the assignment is skipped and the company's date is
    ''' left unchanged.
    ''' </summary>
    Private Sub mnuReportsAESelectReEnrolment_Click_1(sender As Object, e As EventArgs) Handles mnuReportsAESelectReEnrolment.Click

        Dim RENobj As New clsInitialise

        Try
            RENobj.Initialise(gobjGlobalData.CurrentCompany.PKCompany)
            gobjGlobalData.CurrentCompany.ReEnrolmentDate = RENobj._dtmRenenrolmentDate
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

#End Region

#Region "Software Updade"

    ''' <summary>
    ''' Shows the resubmit-all intermediary scope dialog modally.
    ''' </summary>
    Private Sub ResubmitAllPensionSyncScopeToolStripMenuItem_Click(sender As Object, e As EventArgs)

        ' 24/09/2019
        Dim frmResubmitAll As New frmResubmitAllCreatePensionSyncIntermediaryScope

        With frmResubmitAll
            .ShowDialog()
        End With

    End Sub

#End Region

    Private Sub mnuBureau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBureau.Click
    End Sub

    ' 22/02/2016
    Private Sub AEHealthCheckToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAEHealthCheckToolStripMenuItem.Click

        ' Opens the auto-enrolment health check dialog and disposes it afterwards.
        Dim frmCheckNew As New frmAEHealthCheck

        Try
            With frmCheckNew
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

#Region "ButtonBar"
    ''' <summary>
    ''' Switches the main window to its start view. The payroll and activity buttons below switch to
    ''' the other two views in the same way.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click

        Try
            SetStartView()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Switches the main window to the payroll view. Exceptions from SetPayrollView are reported
    ''' through gobjMessage.
    ''' </summary>
    Private Sub btnPayroll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayroll.Click

        Try
            SetPayrollView()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Switches the main window to the activity view, reporting any exception through gobjMessage.
    ''' </summary>
    Private Sub btnActivities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivities.Click

        Try
            SetActivityView()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

#End Region

#Region "Old Menus"
    Private Sub _mnuAdmin_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuAdmin_1.Click

    End Sub

    Private Sub _mnuCompanyIR_20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuCompanyIR_20.Click

    End Sub

    Private Sub _mnuCompany_16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuCompany_16.Click

    End Sub

    ''' <summary>
    ''' Opens contact management modally and disposes it once it closes.
    ''' </summary>
    Private Sub mnuManageContacts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManageContacts.Click

        Dim frmContacts As New frmContactManagement

        Try
            With frmContacts
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub


    ''' <summary>
    ''' Opens the employee absence dialog and disposes it after it closes.
    ''' </summary>
    Private Sub mnuEmployeeAbsence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmployeeAbsence.Click

        Dim frmEmployeeAbsences As New frmEmployeeAbsence

        Try
            With frmEmployeeAbsences
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Opens the holiday-credit check dialog and disposes it after it closes.
    ''' </summary>
    Private Sub CheckHolidayCreditsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckHolidayCreditsToolStripMenuItem.Click

        ' 28/03/2019
        Dim frmCheckHolidayCreditsNew As New frmCheckHolidayCredits
        Try
            With frmCheckHolidayCreditsNew
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ' 28/04/2019
    Private Sub OpenPensionSyncAdminToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuOpenPensionSyncAdmin.Click

        ' Shows the Pension Sync admin dialog and disposes it, with no error trap.
        Dim frmPensionSync As New frmOpenPensionSyncAdmin

        frmPensionSync.ShowDialog()
        frmPensionSync.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the dialog that resubmits all intermediary scope to Pension Sync.
    ''' </summary>
    Private Sub ResubmitAllPensionSyncScopeToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ResubmitAllPensionSyncScopeToolStripMenuItem1.Click

        ' 24/09/2019
        Dim frmResubmitAll As New frmResubmitAllCreatePensionSyncIntermediaryScope

        frmResubmitAll.ShowDialog()

    End Sub

    Private Sub mnuCompanyInvoicingWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCompanyInvoicingWizard.Click

        Dim frmCompanyInvoiceWizards As New frmCompanyInvoiceWizard

        ' FKCompany is set before ShowDialog so the wizard opens on the current company. A key
        ' outside Integer range makes CInt throw here, and this handler has no error trap.
        frmCompanyInvoiceWizards.FKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany)
        frmCompanyInvoiceWizards.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens the price-list band manager modally.
    ''' </summary>
    Private Sub mnuManagePriceLists_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManagePriceLists.Click

        Dim frmPriceListBands As New frmManagePriceListBands

        frmPriceListBands.ShowDialog()

    End Sub

    ''' <summary>
    ''' Runs the HMRC remittance report through RunHMRCRemittanceReport. There is no error trap, so
    ''' a failure leaves the handler unhandled.
    ''' </summary>
    Private Sub MnuReportPayPeriodNewHMRCRemiitanceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuReportPayPeriodNewHMRCRemittanceToolStripMenuItem.Click

        Dim objDataSet As New DataSet

        RunHMRCRemittanceReport()

    End Sub

    ''' <summary>
    ''' Same setup as the TPT members-and-contributions item: one XLSX workbook with both data sets,
    ''' but sent to the Cushon destination.
    ''' </summary>
    Private Sub SubmitMembersContributionsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SubmitMembersContributionsToolStripMenuItem1.Click

        ' 28/04/2019
        Dim frmPensionSync As New frmSubmitPensionSyncMembersAndConts

        Try
            With frmSubmitPensionSyncMembersAndConts
                .PensionProvider = PensionSyncDestination.Cushon
                .PensionFileType = PensionFileSubmissionType.ExcelXLSX
                .PensionSyncSubmissionType = PensionSyncSubmissionType.MembershipAndContributions
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Opens the retrieval form with the Cushon destination, which is the only setting that differs
    ''' from the TPT item.
    ''' </summary>
    Private Sub RetrieveWorkerChangesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles RetrieveWorkerChangesToolStripMenuItem1.Click

        ' 28/04/2019
        Dim frmPensionSync As New frmRetrievePensionSyncUpdates

        Try
            With frmRetrievePensionSyncUpdates
                .PensionSyncDestination = PensionSyncDestination.Cushon
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try


    End Sub

    ''' <summary>
    ''' Turns on the brought-forward form's employment allowance and apprentice levy sections only
    ''' when the current company has claimed them. For example, a company that has claimed
    ''' employment allowance but not the levy gets EnableEmploymentAllowance = True, and
    ''' EnableApprenticeLevy stays at the form's own default.
    ''' </summary>
    Private Sub mnuCompanyBroughtForward_Click(sender As Object, e As EventArgs) Handles mnuCompanyBroughtForward.Click

        ' 30/04/2018
        Dim frmBoughtForward As New frmCompanyBroughtForward
        Dim ea As Boolean = False

        ' 25/09/2018
        Dim ap As Boolean = False

        ' 30/04/2018
        Try
            With frmCompanyBroughtForward

                ' 30/04/2018
                If gobjGlobalData.CurrentCompany.EmploymentAllowance = PickListConstants.EnumEmploymentAllowance.Claimed Then ea = True
                ' Each flag is only ever set to True, never cleared, so when an item is not
                ' claimed the form keeps whatever default it has.
                If ea = True Then frmCompanyBroughtForward.EnableEmploymentAllowance = True

                ' 25/09/2018
                If gobjGlobalData.CurrentCompany.enmApprenticeLevyClaimStatus = PickListConstants.EnumApprenticeLevyClaimStatus.Claimed Then ap = True
                If ap = True Then frmCompanyBroughtForward.EnableApprenticeLevy = True

                ' 30/04/2018
                .ShowDialog()
                .Dispose()

            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' The wired handler for the auto-enrolment pay-period activity report. It creates
    ''' gObjReportValues if needed and runs report 209, just as
    ''' PayPeriodActivityToolStripMenuItem_Click does.
    ''' </summary>
    Private Sub mnuAEPayPeriodActivity_Click_1(sender As Object, e As EventArgs) Handles mnuAEPayPeriodActivity.Click

        Dim objDataSet As New DataSet

        On Error GoTo ErrorHandler

        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
        End If

        RunReportDll(209, objDataSet, False, Nothing)

        Exit Sub

ErrorHandler:
        Dim objErr As ErrObject = Err
        If UCase(objErr.Source) = "GALNETEC" Then objErr.Source = "frmMDI.mnuAEPayPeriodActivity_Click"
        DisplayErrorMessage(objErr)
        objErr = Nothing

    End Sub

    ''' <summary>
    ''' Runs report 203 using the same lazy creation of gObjReportValues and the same
    ''' error-relabelling pattern as the pay-period activity report.
    ''' </summary>
    Private Sub mnuEmployeeAssessment_Click(sender As Object, e As EventArgs) Handles mnuEmployeeAssessment.Click

        Dim objDataSet As New DataSet

        On Error GoTo ErrorHandler

        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
        End If

        RunReportDll(203, objDataSet, False, Nothing)

        Exit Sub

ErrorHandler:
        Dim objErr As ErrObject = Err
        If UCase(objErr.Source) = "GALNETEC" Then objErr.Source = "frmMDI.mnuEmployeeAssessment_Click"
        DisplayErrorMessage(objErr)
        objErr = Nothing

    End Sub

    ''' <summary>
    ''' The Aviva destination takes new members and contributions as separate submissions in
    ''' different formats: members as an XLS workbook here and contributions as CSV in the next
    ''' handler. The TPT and Cushon items instead send both together in one XLSX.
    ''' </summary>
    Private Sub mnuAvivaSubmitNewMembers_Click(sender As Object, e As EventArgs) Handles mnuAvivaSubmitNewMembers.Click

        ' 28/04/2019
        Dim frmPensionSync As New frmSubmitPensionSyncMembersAndConts

        Try
            With frmSubmitPensionSyncMembersAndConts
                .PensionProvider = PensionSyncDestination.Aviva
                .PensionFileType = PensionFileSubmissionType.ExcelXLS
                .PensionSyncSubmissionType = PensionSyncSubmissionType.Membership
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Contributions-only submission to Aviva, written as CSV.
    ''' </summary>
    Private Sub mnuAvivaSubmitContributions_Click(sender As Object, e As EventArgs) Handles mnuAvivaSubmitContributions.Click

        ' 28/04/2019
        Dim frmPensionSync As New frmSubmitPensionSyncMembersAndConts

        Try
            With frmSubmitPensionSyncMembersAndConts
                .PensionProvider = PensionSyncDestination.Aviva
                .PensionFileType = PensionFileSubmissionType.CSV
                .PensionSyncSubmissionType = PensionSyncSubmissionType.Contribution
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Opens the retrieval form with the Aviva destination.
    ''' </summary>
    Private Sub mnuAvivaRetrieveWorkerChanges_Click(sender As Object, e As EventArgs) Handles mnuAvivaRetrieveWorkerChanges.Click

        Dim frmPensionSync As New frmRetrievePensionSyncUpdates

        Try
            With frmRetrievePensionSyncUpdates
                .PensionSyncDestination = PensionSyncDestination.Aviva
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Exceptions here are caught and not shown, so a failure while opening or showing the P60
    ''' email dialog ends silently.
    ''' </summary>
    Private Sub EmailP60ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmailP60ToolStripMenuItem.Click

        Dim frmNew As New frmEmailP60

        Try
            With frmNew
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Opens the FPS import wizard. As with the P60 item, exceptions are caught without any
    ''' message.
    ''' </summary>
    Private Sub ImportFromFPSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportFromFPSToolStripMenuItem.Click

        Dim frmNew As New frmImportFromFPSWizard

        Try
            With frmNew
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Runs report 219 directly. Unlike the other report handlers it does not create
    ''' gObjReportValues first, and it reports errors through MsgBox with the handler's name in
    ''' front of the exception message.
    ''' </summary>
    Private Sub mnuPayPeriodBenefitsInKindSummaryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuPayPeriodBenefitsInKindSummaryToolStripMenuItem.Click

        Dim objDataSet As New DataSet
        Try
            RunReportDll(219, objDataSet, False, Nothing)
        Catch ex As Exception
            MsgBox("mnuPayPeriodBenefitsInKindSummaryToolStripMenuItem_Click " & ex.Message)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Opens the global approve-for-payment dialog and disposes it once it closes.
    ''' </summary>
    Private Sub ApproveForPaymentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApproveForPaymentToolStripMenuItem.Click

        Dim frmNESTGlobalApproveForPayment As New frmNESTGlobalApproveForPayment

        Try
            With frmNESTGlobalApproveForPayment
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

#Region "Email Message Management"

    ''' <summary>
    ''' Opens email message management scoped to the current company by setting FKCompany before
    ''' ShowDialog.
    ''' </summary>
    Private Sub mnuCompanyEmailMessageManagement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCompanyEmailMessageManagement.Click

        Dim frmEmailMessageManagement As New frmEmailMessageManagement

        Try
            With frmEmailMessageManagement
                .FKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany)
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub


    ''' <summary>
    ''' Opens the same email message dialog without setting FKCompany, so it keeps its default
    ''' company key and is not tied to the current company.
    ''' </summary>
    Private Sub mnuDatabaseEmailMessageManagement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabaseEmailMessageManagement.Click

        Dim frmEmailMessageManagement As New frmEmailMessageManagement

        Try
            With frmEmailMessageManagement
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

#End Region

#End Region

#Region "CyteFen"

    ' 30/08/2017
    Private Sub frmUploadPortalRecordsPendingSync_Click(sender As Object, e As EventArgs)

        ' Opens the portal sync company form through OpenPortalSyncCompanyForm and reports any
        ' exception through gobjMessage.
        Try
            OpenPortalSyncCompanyForm()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally

        End Try

    End Sub

#End Region

#Region "OLD MenuSet"

#End Region

End Class
