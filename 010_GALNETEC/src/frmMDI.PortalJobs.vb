Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    Private Enum qgFormStateEnum
        qgFormStateDefault = 0
        qgFormStateModification = 1
    End Enum

#Region " Menu Events New Qpay "

#Region " End "

    Private Sub EmailP45ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailP45ToolStripMenuItem.Click

        Dim frmEmailP45 As New frmEmailP45

        Try
            With frmEmailP45
                ' A form shown with ShowDialog is not disposed when it closes, so Dispose is
                ' called once the dialog returns.
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

#End Region

#End Region

    Private Sub ClearPortalLockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearPortalLockToolStripMenuItem.Click
        Dim intResult As Integer
        ' Button1 is Yes and is the default, so pressing Enter confirms the clear. The
        ' DialogResult is stored as an Integer and compared with vbYes, which has the same value
        ' as DialogResult.Yes.
        intResult = MessageBox.Show("This action will clear locks on any current portal operations that are in process. It should only be used if no other user is currently synchronising with the portal." & Environment.NewLine & Environment.NewLine & "Are you sure that you want to continue?", "Clear portal locks", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

        ' Answering No leaves the locks untouched.
        If intResult = vbYes Then
            ClearPortalTransactionLock()
        End If
    End Sub

    Private Sub ClearPortalTransactionLock()
        Dim objPortalTransaction As New VALRAVAN.clsPortalTransaction
        Dim lstOutcomeMessages As New List(Of GalneRen.Generic.clsMessage)

        Try
            ' On success the locks are reported cleared. On failure only the first outcome message
            ' is shown, and if the list stays empty the user sees nothing.
            If objPortalTransaction.SetPendingPortalTransactionsToFailed(lstOutcomeMessages) Then
                DisplayInformationMessage("Portal transaction locks cleared.")
            Else
                If lstOutcomeMessages.Count > 0 Then
                    DisplayWarningMessage(lstOutcomeMessages(0).MessageDescription.ToString)

                End If
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    Private Sub PensionSubmissionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPensionSubmission.Click
        Dim dstReportDetails As New DataSet()
        Dim blnViewReportSetting As Boolean

        Try

            Dim objTempReportValues As New clsReportValues()
            objTempReportValues.SSRS = True
            objTempReportValues.GlobalReport = True

            ' The new values, flagged SSRS and global, replace the shared report values object
            ' before the report is run.
            gObjReportValues = objTempReportValues 'Setup the report values object for use

            'Call this code from within the RunReport Routine Procedure. Records are returned to the dstReportDetails()
            'Dataset which are processed and then formatted for display.... PORTAL (222) 
            RunReportDll(222, dstReportDetails, True, Nothing)

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    Private Sub CompanyP45sVersion2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompanyP45sVersion2ToolStripMenuItem.Click
        ' The version 2 screens open with no company portal setting check and no pending-job
        ' check, unlike the Synchronise menu items.
        With New frmSynchroniseCompanyP45s
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub CompanySynchronisationVersion2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompanySynchronisationVersion2ToolStripMenuItem.Click
        With New frmSynchroniseCompany
            .ShowDialog()
        End With
    End Sub

    Private Sub CompanyP60sVersion2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompanyP60sVersion2ToolStripMenuItem.Click
        With New frmSynchroniseCompanyP60s
            .ShowDialog()
        End With
    End Sub

    Private Sub CompanyPayslipsVersion2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompanyPayslipsVersion2ToolStripMenuItem.Click
        With New frmSynchroniseCompanyPayslips
            .ShowDialog()
        End With
    End Sub

    Private Sub RecallP60sVersion2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallP60sVersion2ToolStripMenuItem.Click
        With New frmRecallCompanyP60s
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Returns whether or not a menu item is available for use
    ''' </summary>
    ''' <param name="enmSelectedPortalTransactionType">The transaction the user wants to initiate from the menu</param>
    ''' <returns>boolean - True if taking no action. False if action should be taken.</returns>
    ''' <remarks></remarks>
    Private Function ShouldAllowAccessToPortalFeature(ByVal enmSelectedPortalTransactionType As GalneRen.Portal.Enums.PortalTransactionType) As Boolean
        ' Returns True when the feature may be used, and False only when a pending job of a
        ' different transaction type exists. Example: with a pending job whose transaction URI is
        ' "NewP45", the P45 synchronise screen opens but the P60 and payslip screens are refused.
        Dim dtPortalJob As IXVENOR.Datasets.Standard.dstPortalJob.tblPortalJobDataTable

        dtPortalJob = GetCurrentPortalJob()
        If IsOtherPortalJobInProgress(dtPortalJob, enmSelectedPortalTransactionType) Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Function GetCurrentPortalJob() As IXVENOR.Datasets.Standard.dstPortalJob.tblPortalJobDataTable
        ' The main form is found by its Name in the open-forms collection. If it is absent, an
        ' InvalidOperationException is thrown to the menu handler. A form with that name but of
        ' another type fails the DirectCast with an InvalidCastException instead.
        Dim frmMainForm As frmMain = DirectCast(Application.OpenForms.Item("frmMain"), frmMain)

        If frmMainForm Is Nothing Then
            Throw New InvalidOperationException()
        End If

        Return frmMainForm.CurrentPortalJob
    End Function

    ''' <summary>
    ''' Decides if there is a current portal job in progress, and if so
    ''' whether the action should be allowed to go ahead. 
    ''' If no jobs or the action can go ahead, return False
    ''' Else, return True
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsOtherPortalJobInProgress(ByVal dtPortalJob As IXVENOR.Datasets.Standard.dstPortalJob.tblPortalJobDataTable, _
                                          ByVal enmSelectedPortalTransactionType As GalneRen.Portal.Enums.PortalTransactionType) As Boolean
        Dim objPortalTransaction As VALRAVAN.clsPortalTransaction
        Dim dtPortalTransaction As IXVENOR.Datasets.Standard.dstPortalTransaction.tblPortalTransactionDataTable

        ' A missing or empty job table means nothing is pending, so every portal feature is
        ' allowed.
        If dtPortalJob Is Nothing Then
            Return False
        End If

        If Not dtPortalJob.Any Then
            Return False
        End If

        objPortalTransaction = New VALRAVAN.clsPortalTransaction
        dtPortalTransaction = New IXVENOR.Datasets.Standard.dstPortalTransaction.tblPortalTransactionDataTable

        ' Only the first row of the job table is consulted; any further rows are ignored. A failed
        ' lookup shows an error yet returns False, so the caller still opens the screen. On
        ' success, row 0 of the transaction table is read below, so a True result is relied on to
        ' mean at least one row was filled.
        If Not objPortalTransaction.GetPortalTransactionRow(dtPortalJob(0).lngFKPortalTransaction, dtPortalTransaction) Then
            MessageBox.Show("Cannot find pending transaction", "Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        ' Enum ToString yields the member name, so NewP45 becomes "NewP45" and must equal strURI
        ' exactly, case included. A pending job of the same type counts as no conflict, so its own
        ' screen can still be opened. A pending job of any other type blocks the screen.
        If enmSelectedPortalTransactionType.ToString = dtPortalTransaction(0).strURI Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Menu item Maint > Company > Synchronise
    ''' Launches version one of Company Synchronisaiton screen frmSynchroniseCompany
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SynchroniseCompanyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SynchroniseCompanyToolStripMenuItem1.Click
        ' Only companies set to UseCyteFen may synchronise; every other setting shows the
        ' warning and opens nothing.
        If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = clsDataStructures.enmPortalSynchronisationType.UseCyteFen Then
            With New frmSynchroniseCompany
                Try
                    ' Blocks only when the pending job is neither NewCompany nor UpdateCompany.
                    ' For example, a pending "UpdateCompany" job still lets this screen open. And
                    ' does not short-circuit, so both checks always run and the job and its
                    ' transaction are looked up twice.
                    If Not ShouldAllowAccessToPortalFeature(GalneRen.Portal.Enums.PortalTransactionType.CompanySync) And Not ShouldAllowAccessToPortalFeature(GalneRen.Portal.Enums.PortalTransactionType.CompanySync) Then
                        MessageBox.Show("There is another portal job currently in progress for this company. This job must be completed before sychronising company data.", "Job still in progress", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        .Dispose()
                        Exit Sub
                    End If

                    .ShowDialog()
                    .Dispose()
                    ' ShowDialog blocks until the dialog closes, so the main form's portal-job
                    ' warning is refreshed only after whatever the dialog did.
                    UpdatePortalJobStatusWarningMessage()

                Catch ex As Exception
                    gobjMessage.DisplayExceptionError(ex)
                End Try

            End With
        Else
            MessageBox.Show("This company has not been configured to allow synchronisation with the portal. This can be enabled in Company Maintenance.", "Synchronisation not allowed for this company!", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub UpdatePortalJobStatusWarningMessage()
        ' Same lookup and failure rule as GetCurrentPortalJob.
        Dim frmMainForm As frmMain = DirectCast(Application.OpenForms.Item("frmMain"), frmMain)

        If frmMainForm Is Nothing Then
            Throw New InvalidOperationException()
        End If

        frmMainForm.RefreshPortalJobStatusWarning()
    End Sub

    ''' <summary>
    ''' Menu item Maint > Company > Synchronise > P45s (Y)
    ''' Launches synchronisation screen for P45s
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub P45sToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P45sToolStripMenuItem.Click
        With New frmSynchroniseCompanyP45s
            Try
                ' Opens only when no job is pending or the pending job is itself NewP45. The P60,
                ' recall and payslip handlers below apply the same rule with their own transaction
                ' type.
                If Not ShouldAllowAccessToPortalFeature(GalneRen.Portal.Enums.PortalTransactionType.CompanyP45s) Then
                    MessageBox.Show("There is another portal job currently in progress for this company. This job must be completed before sychronising P45s.", "Job still in progress", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    .Dispose()
                    Exit Sub
                End If

                .ShowDialog()
                .Dispose()
                UpdatePortalJobStatusWarningMessage()
            Catch ex As Exception
                gobjMessage.DisplayExceptionError(ex)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Menu item Maint > Company > Synchronise > P60s (Z)
    ''' Launches synchronisation screen for P60s
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub P60sToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P60sToolStripMenuItem.Click
        With New frmSynchroniseCompanyP60s
            Try
                If Not ShouldAllowAccessToPortalFeature(GalneRen.Portal.Enums.PortalTransactionType.CompanyP60s) Then
                    MessageBox.Show("There is another portal job currently in progress for this company. This job must be completed before sychronising P60s.", "Job still in progress", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    .Dispose()
                    Exit Sub
                End If

                .ShowDialog()
                .Dispose()
                UpdatePortalJobStatusWarningMessage()
            Catch ex As Exception
                gobjMessage.DisplayExceptionError(ex)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Menu item Maint > Settings > Portal
    ''' Launches screen for changing settings for TalmeVik portal
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PortalSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PortalSettingsToolStripMenuItem.Click
        With New frmSettings
            Try
                .ShowDialog()
                .Dispose()
            Catch ex As Exception
                gobjMessage.DisplayExceptionError(ex)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Menu item Maint > Settings > Portal > Documents
    ''' Launches screen for uploading documents to the Portal
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DocumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocumentToolStripMenuItem.Click
        Try
            ' Same company portal setting rule as company synchronisation, but no pending-job
            ' check is made before document upload.
            If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = clsDataStructures.enmPortalSynchronisationType.UseCyteFen Then
                With New frmDocumentUpload
                    .ShowDialog()
                End With
            Else
                MessageBox.Show("This company has not been configured to allow synchronisation with the portal. This can be enabled in Company Maintenance.", "Synchronisation not allowed for this company!", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Menu item Maint > Company > Synchronise > Payslips (W)
    ''' Launches synchronisation screen for payslips
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PayslipsToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PayslipsToolStripMenuItem3.Click
        With New frmSynchroniseCompanyPayslips
            If Not ShouldAllowAccessToPortalFeature(GalneRen.Portal.Enums.PortalTransactionType.CompanyPayslips) Then
                MessageBox.Show("There is another portal job currently in progress for this company. This job must be completed before sychronising payslips.", "Job still in progress", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                .Dispose()
                Exit Sub
            End If

            .ShowDialog()
            .Dispose()

            ' not bothering to wrap in Try Catch
            UpdatePortalJobStatusWarningMessage()
        End With
    End Sub

    ''' <summary>
    ''' Removed ForcePushToolStripMenuItem
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ForcePushToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = clsDataStructures.enmPortalSynchronisationType.UseCyteFen Then
                With New frmPortalForcePushCompany
                    .ShowDialog()
                End With
            Else
                MessageBox.Show("This company has not been configured to allow synchronisation with the portal. This can be enabled in Company Maintenance.", "Synchronisation not allowed for this company!", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Menu item Maint > Settings > Portal
    ''' Displays information message after successful clearing of portal locks
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>RE-BUILD 1819</remarks>
    Private Sub ClearPortalLockToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearPortalLockToolStripMenuItem1.Click
        Dim intResult As Integer
        ' Same confirmation as the other clear-locks item. The prompt sits outside the Try, so
        ' only the clearing is covered, and ClearPortalTransactionLock also reports its own
        ' exceptions.
        intResult = MessageBox.Show("This action will clear locks on any current portal operations that are in process. It should only be used if no other user is currently synchronising with the portal." & Environment.NewLine & Environment.NewLine & "Are you sure that you want to continue?", "Clear portal locks", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

        Try
            If intResult = vbYes Then
                ClearPortalTransactionLock()
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Launches the recall P60 screen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub P60sToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P60sToolStripMenuItem1.Click
        Try
            With New frmRecallCompanyP60s
                If Not ShouldAllowAccessToPortalFeature(GalneRen.Portal.Enums.PortalTransactionType.RecallCompanyP60s) Then
                    MessageBox.Show("There is another portal job currently in progress for this company. This job must be completed before recalling P60s.", "Job still in progress", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    .Dispose()
                    Exit Sub
                End If

                .ShowDialog()
                .Dispose()
                UpdatePortalJobStatusWarningMessage()
            End With
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Launches recall Payslips Screen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RecallPayslipsVersion2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallPayslipsVersion2ToolStripMenuItem.Click
        Try
            With New frmRecallCompanyPayslips
                .ShowDialog()
            End With
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Menu item Maint > Company Employees > Employee P60s (30)
    ''' Launches the recall employee P60 screen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub EmployeeP60RecallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmployeeP60RecallToolStripMenuItem.Click
        Try
            ' Any API version other than exactly 2, higher or lower, is refused.
            If Not gobjGlobalData.APIVersion = 2 Then
                MessageBox.Show("Feature only available in API version 2. Please contact Talmevik Support for upgrade.", "Feature Not Available", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                With New frmRecallEmployeeP60
                    ' The dialog receives the current employee's identifiers and name before it is
                    ' shown. The name is Forenames and Surname joined by one space, so an empty
                    ' part leaves a leading or trailing space.
                    .EmployeeGlobalId = gobjGlobalData.CurrentEmployee.ID
                    .PKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                    .WPKEmployee = gobjGlobalData.CurrentEmployee.WPKEmployee
                    .EmployeeName = gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname
                    .ShowDialog()
                    .Dispose()
                End With
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Menu item Maint > Company Employees > Employee P45 (31)
    ''' Launches the recall employee P45 screen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RecallP45ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallP45ToolStripMenuItem.Click
        Try
            If Not gobjGlobalData.APIVersion = 2 Then
                MessageBox.Show("Feature only available in API version 2. Please contact Talmevik Support for upgrade.", "Feature Not Available", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                With New frmRecallEmployeeP45
                    ' Same setup as the employee P60 recall screen.
                    .EmployeeGlobalId = gobjGlobalData.CurrentEmployee.ID
                    .PKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                    .WPKEmployee = gobjGlobalData.CurrentEmployee.WPKEmployee
                    .EmployeeName = gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname
                    .ShowDialog()
                End With
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Launches the recall P45s screen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub P45sToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P45sToolStripMenuItem1.Click
        With New frmRecallCompanyP45s
            ' No Try block here, so an exception from the job check, the dialog or the refresh
            ' propagates out of the click handler.
            If Not ShouldAllowAccessToPortalFeature(GalneRen.Portal.Enums.PortalTransactionType.RecallCompanyP45s) Then
                MessageBox.Show("There is another portal job currently in progress for this company. This job must be completed before recalling P45s.", "Job still in progress", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                .Dispose()
                Exit Sub
            End If

            .ShowDialog()
            .Dispose()
            UpdatePortalJobStatusWarningMessage()
        End With
    End Sub

    ''' <summary>
    ''' Launches the P60s synchronisation screen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub P60sToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With New frmSynchroniseCompanyP60s
            .ShowDialog()
        End With

    End Sub

    ''' <summary>
    ''' Launches recall Payslips Screen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PayslipsToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PayslipsToolStripMenuItem4.Click
        With New frmRecallCompanyPayslips
            ' No Try block here, so an exception from the job check, the dialog or the refresh
            ' propagates out of the click handler.
            If Not ShouldAllowAccessToPortalFeature(GalneRen.Portal.Enums.PortalTransactionType.RecallCompanyPayslips) Then
                MessageBox.Show("There is another portal job currently in progress for this company. This job must be completed before recalling payslips.", "Job still in progress", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            .ShowDialog()
            UpdatePortalJobStatusWarningMessage()
        End With
    End Sub

    ''' <summary>
    ''' Menu item Maint > Global Companies > Synchronise globally > Payslips
    ''' Launches payslips (globally) portal synchronisation screen for services and agencies
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PayslipsToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGlobalPayslipsToolStripMenuItem.Click
        ' The global screens make no company portal setting check and no pending-job check.
        With New frmSynchroniseGlobalPayslips
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Menu item Maint > Global Companies > Synchronise globally > P45s
    ''' Launches P45s (globally) portal synchronisation screen for services and agencies
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub P45sToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGlobalP45sToolStripMenuItem.Click
        With New frmSynchroniseGlobalP45s
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Menu item Maint > Global Companies > Synchronise globally > P60s
    ''' Launches P60s (globally) portal synchronisation screen for services and agencies
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub P60sToolStripMenuItem2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGlobalP60sToolStripMenuItem.Click
        With New frmSynchroniseGlobalP60s
            .ShowDialog()
        End With
    End Sub
End Class
