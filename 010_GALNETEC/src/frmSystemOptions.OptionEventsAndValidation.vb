' Handles the events and validation of the system options form. Nearly every checkbox, text box
' and combo change sets the shared Dirty flag. The browse buttons write a chosen folder into a
' path text box, whose TextChanged handler then marks the form dirty as well. Validating handlers
' keep focus on a file-name format box or the password-length box until its value passes.
' ValidateForm checks that every non-empty folder exists and moves to the PDF tab when one does
' not. Dirty also drives EnableTabs, which locks the other tab page while changes are pending each
' time the selected tab changes.
Option Explicit On

Imports CYRITO
Imports GalneRen.Generic

Partial Friend Class frmSystemOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The member values 0 and 1 are used directly as tab page indexes of tabSystemOptions, so
    ''' their order must match the order of the tab pages.
    ''' </summary>
    Private Enum qgEntity
        qgEntityGeneral
        qgEntityPDFFileNameAndPath
    End Enum
    ''' <summary>
    ''' Chosen from Dirty whenever the selected tab changes and passed to EnableControls; the
    ''' modification state applies while there are unsaved changes.
    ''' </summary>
    Private Enum qgFormStateEnum
        qgFormStateDefault
        qgFormStateModification
    End Enum

    Private Sub chkWindDefPrinter_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dirty = True
    End Sub
    Private Sub chkShowReportMaximized_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Besides the general Dirty flag, this option also raises the separate DirtyP45 flag, and it
    ''' is the only handler here that does so.
    ''' </summary>
    Private Sub chkThreePartP45_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkThreePartP45.CheckedChanged
        DirtyP45 = True
        Dirty = True
    End Sub

    Private Sub chkDisableQuerySub_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dirty = True
    End Sub
    Private Sub chkDisableArchive_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dirty = True
    End Sub
    ''' <summary>
    ''' The Dirty flag set by this handler and its siblings is what EnableTabs reads to lock the
    ''' unselected tab page.
    ''' </summary>
    Private Sub chKNoParallelRun_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNoParallelRun.CheckedChanged
        Dirty = True
    End Sub
    ''' <summary>
    ''' The dialog opens at the saved e-payslip folder from Configuration, not at the current text
    ''' box value, so an unsaved edit in the box is not the starting point.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        Dim objFolderBrowserDialog As FolderBrowserDialog
        objFolderBrowserDialog = New FolderBrowserDialog()
        With objFolderBrowserDialog
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = Configuration.EPayslipFolderPath
            .Description = "Select folder to save PDF payslips in"

            ' ShowDialog returns a DialogResult, and comparing it with "1" matches
            ' DialogResult.OK, whose value is 1. A cancelled dialog leaves the box untouched,
            ' while an accepted one writes the path, which raises TextChanged and sets Dirty.
            If (.ShowDialog() = "1") Then

                'Set the text field to the newly selected folder.
                txtPayslipPDFPayslipsFolder.Text = .SelectedPath

            End If

        End With

    End Sub

    Private Sub txtSavedPDFPayslipsFolder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPayslipPDFPayslipsFolder.TextChanged
        Dirty = True
    End Sub

    Private Sub chkCompRef_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCompRef.CheckedChanged

        Dirty = True

    End Sub

    Private Sub chkLeaveClosed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLeaveClosed.CheckedChanged
        Dirty = True
    End Sub

    Private Sub chkNoFBIDelay_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNoFBIDelay.CheckedChanged
        Dirty = True
    End Sub


    Private Sub txtPayslipEmailSubject_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPayslipEmailSubject.TextChanged

        'Set the dirty variable to show the record has been updated.
        Dirty = True

    End Sub

    Private Sub chkPasswordEmployeePayslips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPasswordEmployeePayslips.CheckedChanged

        'Set the dirty variable to show the record has been updated.
        Dirty = True

    End Sub

    Private Sub chkCompress_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCompress.CheckedChanged

        'Set the dirty variable to show the record has been updated.
        Dirty = True
    End Sub

    ''' <summary>
    ''' Follows the same flow as the payslip browse button: OK writes the chosen folder into
    ''' txtEP60pdf, which marks the form dirty through its TextChanged handler, and cancel changes
    ''' nothing.
    ''' </summary>
    Private Sub cmdBrowseEP60_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseEP60.Click

        Dim objFolderBrowserDialog As FolderBrowserDialog
        objFolderBrowserDialog = New FolderBrowserDialog()
        With objFolderBrowserDialog
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = Configuration.PdfPayslipFilePath
            .Description = "Select Folder for saved eP60 pdf files"

            If (.ShowDialog() = "1") Then

                'Set the text field to the newly selected folder.
                txtEP60pdf.Text = .SelectedPath

            End If

        End With

    End Sub

    ''' <summary>
    ''' Fires both for typed edits and for the path written by cmdBrowseEP60, so either route marks
    ''' the form dirty.
    ''' </summary>
    Private Sub txtEP60pdf_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEP60pdf.TextChanged

        Dirty = True
    End Sub


    Private Sub chkAutoAllocateFunding_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoAllocateFunding.CheckedChanged
        Dirty = True
    End Sub

    Private Sub chkAutoAdjustForStatutoryFunding_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoAdjustForStatutoryFunding.CheckedChanged
        Dirty = True
    End Sub

    Private Sub chkDoNotAdjust_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDoNotAdjust.CheckedChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' A form-level KeyDown receives keys typed in child controls only when the form's KeyPreview
    ''' is on; otherwise F1 reaches this handler only while the form itself has focus.
    ''' </summary>
    Private Sub frmSystemOptions_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            ShowHelp(Me)
        End If

    End Sub

    Private Sub chkHourlyNetCalc_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHourlyNetCalc.CheckedChanged
        Dirty = True
    End Sub

    Private Sub txtP60EmailSubject_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtP60EmailSubject.TextChanged

        'Set the dirty variable to show the record has been updated.
        Dirty = True

    End Sub

    Private Sub txtP45EmailSubject_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtP45EmailSubject.TextChanged

        'Set the dirty variable to show the record has been updated.
        Dirty = True

    End Sub

    Private Sub txtP32EmailSubject_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtP32EmailSubject.TextChanged

        'Set the dirty variable to show the record has been updated.
        Dirty = True

    End Sub

    Private Sub txtpdfReports_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPDFReports.TextChanged

        Dirty = True

    End Sub

    Private Sub txtEP45pdf_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEP45pdf.TextChanged

        Dirty = True

    End Sub

    ''' <summary>
    ''' Opens at the saved payslip PDF folder from Configuration, and on OK writes into txtEP45pdf,
    ''' whose TextChanged handler then sets Dirty.
    ''' </summary>
    Private Sub cmdBrowseEP45_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseEP45.Click

        Dim objFolderBrowserDialog As FolderBrowserDialog
        objFolderBrowserDialog = New FolderBrowserDialog()
        With objFolderBrowserDialog
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = Configuration.PdfPayslipFilePath
            .Description = "Select Folder for saved eP45 pdf files"

            If (.ShowDialog() = "1") Then

                'Set the text field to the newly selected folder.
                txtEP45pdf.Text = .SelectedPath

            End If

        End With

    End Sub

    ''' <summary>
    ''' Opens at the P32 folder from Configuration; on OK the path goes into txtP32pdf and marks the
    ''' form dirty through its TextChanged handler.
    ''' </summary>
    Private Sub cmdBrowseP32_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseP32.Click

        Dim objFolderBrowserDialog As FolderBrowserDialog
        objFolderBrowserDialog = New FolderBrowserDialog()
        With objFolderBrowserDialog
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = Configuration.P32FolderPath
            .Description = "Select Folder for saved P32 pdf files"

            If (.ShowDialog() = "1") Then

                'Set the text field to the newly selected folder.
                txtP32pdf.Text = .SelectedPath

            End If

        End With

    End Sub

    ''' <summary>
    ''' Writing the chosen folder into txtPDFReports raises its TextChanged handler, so an accepted
    ''' selection marks the form dirty.
    ''' </summary>
    Private Sub cmdBrowsePDFReports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowsePDFReports.Click

        Dim objFolderBrowserDialog As New FolderBrowserDialog()
        With objFolderBrowserDialog
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = Configuration.PdfPayslipFilePath
            .Description = "Select folder to save PDF reports in"

            If (.ShowDialog() = "1") Then

                'Set the text field to the newly selected folder.
                txtPDFReports.Text = .SelectedPath

            End If

        End With

    End Sub

    Private Sub chkPasswordGlobalIRRem_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPasswordGlobalIRRem.CheckedChanged

        Dirty = True

    End Sub

    Private Sub chkIncludeEOYDeclarations_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dirty = True

    End Sub

    Private Sub chkUseBureauEmailMessage_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseBureauEmailMessage.CheckedChanged
        Dirty = True
    End Sub

    Private Sub txtEPayslipPDFFilenameFormat_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEPayslipPDFFilenameFormat.TextChanged

        Dirty = True

    End Sub

    Private Sub txtEP60PDFFilenameFormat_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEP60PDFFilenameFormat.TextChanged

        Dirty = True

    End Sub

    Private Sub txtEP45PDFFilenameFormat_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEP45PDFFilenameFormat.TextChanged

        Dirty = True

    End Sub

    Private Sub txtEP32PDFFilenameFormat_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEP32PDFFilenameFormat.TextChanged

        Dirty = True

    End Sub

    Private Sub txtOtherReportsPDFFilenameFormat_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtOtherReportsPDFFilenameFormat.TextChanged

        Dirty = True

    End Sub
    ''' <summary>
    ''' Setting e.Cancel keeps focus in the box, so an invalid format cannot be left behind. If the
    ''' check itself throws, the error is shown and Cancel stays False, so focus may still move on.
    ''' </summary>
    Private Sub txtEPayslipPDFFilenameFormat_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEPayslipPDFFilenameFormat.Validating

        Try

            If Not clsIO.IsFileNameValid(txtEPayslipPDFFilenameFormat.Text) Then
                DisplayValidationMessage("Invalid Character in File Name.")
                e.Cancel = True
            End If

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Applies the same rule as the payslip format box, using clsIO.IsFileNameValid on the eP60
    ''' format text.
    ''' </summary>
    Private Sub txtEP60PDFFilenameFormat_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEP60PDFFilenameFormat.Validating

        Try

            If Not clsIO.IsFileNameValid(txtEP60PDFFilenameFormat.Text) Then
                DisplayValidationMessage("Invalid Character in File Name.")
                e.Cancel = True
            End If

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Applies the same rule as the payslip format box, for the eP45 format text.
    ''' </summary>
    Private Sub txtEP45PDFFilenameFormat_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEP45PDFFilenameFormat.Validating

        Try

            If Not clsIO.IsFileNameValid(txtEP45PDFFilenameFormat.Text) Then
                DisplayValidationMessage("Invalid Character in File Name.")
                e.Cancel = True
            End If

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Applies the same rule as the payslip format box, for the P32 format text.
    ''' </summary>
    Private Sub txtEP32PDFFilenameFormat_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEP32PDFFilenameFormat.Validating

        Try

            If Not clsIO.IsFileNameValid(txtEP32PDFFilenameFormat.Text) Then
                DisplayValidationMessage("Invalid Character in File Name.")
                e.Cancel = True
            End If

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Applies the same rule as the payslip format box, for the format used by other reports.
    ''' </summary>
    Private Sub txtOtherReportsPDFFilenameFormat_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOtherReportsPDFFilenameFormat.Validating

        Try

            If Not clsIO.IsFileNameValid(txtOtherReportsPDFFilenameFormat.Text) Then
                DisplayValidationMessage("Invalid Character in File Name.")
                e.Cancel = True
            End If

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the help article about PDF file-name formats with the shell's open verb, so the
    ''' system's default handler for web addresses shows it. A failure is reported to the user
    ''' rather than thrown.
    ''' </summary>
    Private Sub lnkPDFFileFormat_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkPDFFileFormat.LinkClicked

        Try

            Dim _URL As String = "https://support.payroll.example/knowledgebase/pdf-file-name-format-for-automated-reports-and-emailing/"

            ShellExecute(Me.Handle.ToInt32, "open", _URL, Nothing, "", 0)

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub

    Private Sub chkEnforcePasswordPolicy_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnforcePasswordPolicy.CheckedChanged
        Dirty = True

    End Sub

    Private Sub txtMinimumPasswordLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMinimumPasswordLength.Enter

        SelectText(txtMinimumPasswordLength, 0)

    End Sub

    ''' <summary>
    ''' Each keystroke is filtered through ValidDigit, and a returned 0 marks the key as rejected.
    ''' Setting Handled then stops the text box from inserting the character.
    ''' </summary>
    Private Sub txtMinimumPasswordLength_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMinimumPasswordLength.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = ValidDigit(KeyAscii, False, True)
        eventArgs.KeyChar = Chr(CInt(KeyAscii))
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Fires for every keystroke that passes the KeyPress filter, before the range check that runs
    ''' in Validating.
    ''' </summary>
    Private Sub txtMinimumPasswordLength_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMinimumPasswordLength.TextChanged
        'Set the dirty variable to show the record has been updated.
        Dirty = True

    End Sub

    ''' <summary>
    ''' Accepts 6 to 16 inclusive. For example, 5 fails the lower check and 17 fails the upper
    ''' check, while 6 and 16 pass with rblnCancel left as it was passed in. On a failure the text
    ''' is reselected and the ByRef flag is set, so the caller can cancel its Validating event.
    ''' </summary>
    Private Sub ValidatePasswordLength(intPasswordLength As Integer, ByRef rblnCancel As Boolean)
        Try
            If intPasswordLength < 6 Then
                DisplayValidationMessage("Minimum password length must be at least 6 characters.")
                SelectText(txtMinimumPasswordLength, 0)
                rblnCancel = True
            ElseIf intPasswordLength > 16 Then
                DisplayValidationMessage("Password length must be between 6 and 16 characters.")
                SelectText(txtMinimumPasswordLength, 0)
                rblnCancel = True
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Only text that parses as an integer reaches ValidatePasswordLength, and its cancel decision
    ''' is copied back into e.Cancel. Empty or non-numeric text takes the exception path instead:
    ''' the message is shown through gobjMessage and e.Cancel is not changed, so focus can still
    ''' leave the box.
    ''' </summary>
    Private Sub txtMinimumPasswordLength_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMinimumPasswordLength.Validating
        Dim iMinimumPasswordLength As Integer = 6
        ' Seeded from e.Cancel, so an earlier cancellation survives when the length is in range,
        ' because ValidatePasswordLength only ever sets the flag to True.
        Dim blnCancel As Boolean = e.Cancel
        Try
            If Int32.TryParse(txtMinimumPasswordLength.Text, iMinimumPasswordLength) = False Then
                Throw New ArgumentNullException("Invalid integer in minimum password length")
            Else
                ValidatePasswordLength(iMinimumPasswordLength, blnCancel)
                e.Cancel = blnCancel
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try


    End Sub

    ''' <summary>
    ''' The dependent password controls are refreshed when focus leaves the checkbox, not when it is
    ''' clicked; its CheckedChanged handler only marks the form dirty.
    ''' </summary>
    Private Sub chkEnforcePasswordPolicy_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles chkEnforcePasswordPolicy.Validating

        EnableMinimumPasswordLength()


    End Sub

    ''' <summary>
    ''' The length box and the 30-day option are enabled only when both the current user's
    ''' Supervisor flag and the policy checkbox are true; any other combination disables both.
    ''' Exceptions are rethrown to the caller.
    ''' </summary>
    Private Sub EnableMinimumPasswordLength()
        Try
            If (gobjGlobalData.CurrentUser.Supervisor And chkEnforcePasswordPolicy.Checked) Then
                txtMinimumPasswordLength.Enabled = True
                chkChangePaswordEvery30Days.Enabled = True
            Else
                txtMinimumPasswordLength.Enabled = False
                chkChangePaswordEvery30Days.Enabled = False

            End If
        Catch ex As Exception
            Throw
        End Try


    End Sub

#Region "Populate Permitted Combos"

    ''' <summary>
    ''' Clears the list first so that repeated calls do not duplicate entries. It then adds two
    ''' DataItem entries keyed "0" and "1", so after population each item's key equals its list
    ''' index.
    ''' </summary>
    Private Sub PopulateCombos()
        Try
            With Me.cboAutomatedReportsExportFolderStructure

                .Items.Clear()

                'Add Talmevik Standard  Folder Structure
                .Items.Add(New DataItem(CStr(0), "Use Talmevik Standard Folder Structure for Automated Report"))
                .Items.Add(New DataItem(CStr(1), "Export All Files to One Folder for Automated Report"))

            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    Private Sub chkChangePaswordEvery30Days_CheckedChanged(sender As Object, e As EventArgs) Handles chkChangePaswordEvery30Days.CheckedChanged

        Dirty = True

    End Sub

    ''' <summary>
    ''' Any change of export folder structure, including one made by code, counts as an unsaved
    ''' change.
    ''' </summary>
    Private Sub cboAutomatedReportsExportFolderStructure_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAutomatedReportsExportFolderStructure.SelectedIndexChanged

        Dirty = True

    End Sub


    ''' <summary>
    ''' An empty or all-space path counts as valid, so an unset folder is allowed. A non-empty path
    ''' passes only if the directory exists; otherwise a message naming the report is shown and
    ''' False is returned. For example, "  " returns True, while a path to a deleted folder returns
    ''' False. A Nothing path throws on Trim and is rethrown.
    ''' </summary>
    Private Function ValidateFilePath(vstrFilePath As String, vstrReportName As String) As Boolean

        Dim blnIsValidFilePath As Boolean = True

        Try

            If vstrFilePath.Trim.Length > 0 Then

                If System.IO.Directory.Exists(vstrFilePath) = False Then
                    DisplayValidationMessage("Invalid filepath for " & vstrReportName)
                    blnIsValidFilePath = False

                End If


            End If

            Return blnIsValidFilePath

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Checks all six folder boxes in turn without stopping at the first failure, so one message
    ''' may appear for each bad folder. Each failure selects the PDF tab and focuses its box, so
    ''' when several fail the last one checked keeps focus. For example, with bad report and P32
    ''' folders, focus ends on txtP32pdf. True comes back only if every check passes.
    ''' </summary>
    Private Function ValidateForm()

        Dim blnIsValidForm As Boolean = True

        Try

            ' The second argument is the report name placed into the validation message, so each
            ' failure tells the user which folder is wrong.
            If Not ValidateFilePath(txtPDFReports.Text.ToString, _str_PDF_REPORTS) Then
                ' The qgEntity value is used as the tab index, which brings the folder fields into
                ' view before the focus call.
                tabSystemOptions.SelectedIndex = qgEntity.qgEntityPDFFileNameAndPath
                SetFocusByTagDetails(txtPDFReports, 1)
                blnIsValidForm = False
            End If

            If Not ValidateFilePath(txtPayslipPDFPayslipsFolder.Text.ToString, _str_PDF_PAYSLIPS) Then
                tabSystemOptions.SelectedIndex = qgEntity.qgEntityPDFFileNameAndPath
                SetFocusByTagDetails(txtPayslipPDFPayslipsFolder, 1)
                blnIsValidForm = False
            End If

            If Not ValidateFilePath(txtEP60pdf.Text.ToString, _str_PDF_EP60S) Then
                tabSystemOptions.SelectedIndex = qgEntity.qgEntityPDFFileNameAndPath
                SetFocusByTagDetails(txtEP60pdf, 1)
                blnIsValidForm = False
            End If

            If Not ValidateFilePath(txtEP45pdf.Text.ToString, _str_PDF_EP45S) Then
                tabSystemOptions.SelectedIndex = qgEntity.qgEntityPDFFileNameAndPath
                SetFocusByTagDetails(txtEP45pdf, 1)
                blnIsValidForm = False
            End If

            If Not ValidateFilePath(txtP32pdf.Text.ToString, _str_PDF_P32S) Then
                tabSystemOptions.SelectedIndex = qgEntity.qgEntityPDFFileNameAndPath
                SetFocusByTagDetails(txtP32pdf, 1)
                txtP32pdf.Select()
                blnIsValidForm = False
            End If

            If Not ValidateFilePath(txtAutomatedReportsPDFFilePath.Text.ToString, _str_PDF_AUTOMATED_REPORTS) Then
                tabSystemOptions.SelectedIndex = qgEntity.qgEntityPDFFileNameAndPath
                SetFocusByTagDetails(txtAutomatedReportsPDFFilePath, 1)
                txtAutomatedReportsPDFFilePath.Select()
                blnIsValidForm = False
            End If


            Return blnIsValidForm

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' With unsaved changes, the unselected page is disabled so the user cannot move to it, while
    ''' the selected page stays enabled; with no changes, both pages are enabled. Regardless of
    ''' Dirty, only the selected tab's group box is enabled. An index outside the two members
    ''' matches no case and changes nothing, yet True is still returned.
    ''' </summary>
    Private Function EnableTabs(vlngCurrentTab As Integer) As Boolean
        Try
            Select Case vlngCurrentTab
                Case qgEntity.qgEntityGeneral
                    If Dirty Then
                        tabSystemOptions.TabPages(qgEntity.qgEntityGeneral).Enabled = True
                        tabSystemOptions.TabPages(qgEntity.qgEntityPDFFileNameAndPath).Enabled = False
                    Else
                        tabSystemOptions.TabPages(qgEntity.qgEntityGeneral).Enabled = True
                        tabSystemOptions.TabPages(qgEntity.qgEntityPDFFileNameAndPath).Enabled = True
                    End If

                    grpGeneral.Enabled = True
                    grpPDFFileNameAndPath.Enabled = False

                Case qgEntity.qgEntityPDFFileNameAndPath
                    ' For example, Dirty on tab 1 disables page 0 and grpGeneral, and enables page
                    ' 1 and grpPDFFileNameAndPath.
                    If Dirty Then
                        tabSystemOptions.TabPages(qgEntity.qgEntityGeneral).Enabled = False
                        tabSystemOptions.TabPages(qgEntity.qgEntityPDFFileNameAndPath).Enabled = True
                    Else
                        tabSystemOptions.TabPages(qgEntity.qgEntityGeneral).Enabled = True
                        tabSystemOptions.TabPages(qgEntity.qgEntityPDFFileNameAndPath).Enabled = True
                    End If

                    grpGeneral.Enabled = False
                    grpPDFFileNameAndPath.Enabled = True

            End Select

            Return True
        Catch ex As Exception
            Throw
        End Try


    End Function
    ''' <summary>
    ''' Runs on every tab change. The form state is taken from Dirty before EnableTabs and
    ''' EnableControls run, so both see the same flag value.
    ''' </summary>
    Private Sub tabSystemOptions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabSystemOptions.SelectedIndexChanged

        ' A Static local is initialised once, on the first call, and keeps its value between
        ' calls; here it is overwritten with the new index at the end of each call.
        Static qlngPreviousEntity As Short = CShort(tabSystemOptions.SelectedIndex)
        Dim lngFormState As Integer

        If Me.Dirty = True Then
            lngFormState = CInt(qgFormStateEnum.qgFormStateModification)
        Else
            lngFormState = CInt(qgFormStateEnum.qgFormStateDefault)
        End If

        EnableTabs(tabSystemOptions.SelectedIndex)

        EnableControls(CType(lngFormState, qgFormStateEnum))

        qlngPreviousEntity = CShort(tabSystemOptions.SelectedIndex)


    End Sub
    Private Sub txtAutomatedReportsPDFFilePath_TextChanged(sender As Object, e As EventArgs) Handles txtAutomatedReportsPDFFilePath.TextChanged

        'Set the dirty variable to show the record has been updated.
        Dirty = True

    End Sub

    ''' <summary>
    ''' Opens at the automated reports folder from Configuration. An accepted selection goes into
    ''' txtAutomatedReportsPDFFilePath and marks the form dirty through that box's TextChanged
    ''' handler.
    ''' </summary>
    Private Sub btnBrowseAutomatedReportsPDFFilePath_Click(sender As Object, e As EventArgs) Handles btnBrowseAutomatedReportsPDFFilePath.Click

        Dim objFolderBrowserDialog As FolderBrowserDialog
        objFolderBrowserDialog = New FolderBrowserDialog()
        With objFolderBrowserDialog
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = Configuration.AutomatedReportsPDFFilePath
            .Description = "Select folder to save Automated Reports PDF file path"

            If (.ShowDialog() = "1") Then

                'Set the text field to the newly selected folder.
                txtAutomatedReportsPDFFilePath.Text = .SelectedPath

            End If

        End With

    End Sub

    ''' <summary>
    ''' Fires both for typed edits and for the folder written by cmdBrowseP32, so either route sets
    ''' Dirty.
    ''' </summary>
    Private Sub txtP32pdf_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtP32pdf.TextChanged

        Dirty = True

    End Sub

    Private Sub chkDisablePayForAllUsers_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisablePayForAllUsers.CheckedChanged

        Dirty = True

    End Sub

End Class
