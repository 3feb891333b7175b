' Lets a user view and change system-wide payroll settings held in the form's Configuration
' object, and records where the payroll database file lives. On load, Initialise runs, and
' PopulateForm copies each setting into its checkbox, text box or combo and shows or hides the
' controls reserved for administrators. Change handlers set Dirty, and FormClosing uses Dirty to
' decide whether to ask before discarding edits. Save goes through ModificationActions, then
' ModificationSave, then UpdateData, which writes the database path to payroll.ini first, and then
' UpdateConfiguration. UpdateConfiguration copies the controls back into Configuration, validates
' them, replaces the global configuration and writes it through the business layer. PopulateForm
' then reloads the controls from the saved values.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmSystemOptions
    Inherits System.Windows.Forms.Form

    'This form handles the capture of system options

    Private Sub PopulateForm()

        ' PopulateForm copies each stored setting into its control and decides which controls only
        ' administrators see. An error numbered gclngNoRecordToUpdate is ignored, and the controls
        ' not yet filled keep their current state. Any other error is re-raised, with this method
        ' named as the source when the source was the main project.
        On Error GoTo ErrHand
        ' Starts False and only becomes True through the supervisor test or the folder test below.
        ' While it stays False, the database path label, box and button are hidden.
        Dim blnDatabaseSearch As Boolean
        Dim strDatabaseName As String

        ' The combos must be filled before the automated reports combo is given a SelectedIndex
        ' further down, because that index is found among the combo's items.
        PopulateCombos()

        ' Passed to GetDatabaseFileSpec below and then shown in txtDatabase when database
        ' selection is allowed.
        strDatabaseName = ""

        lblInfo.Text = ""

        picProgress.Visible = False

        ' The hint is built from the application's own folder. For example, an application run
        ' from D:\Pay shows D:\Pay\PDF\ as the path used when the box is blank.
        lblFolderInfo.Text = "If blank default file path is " & My.Application.Info.DirectoryPath & "\PDF\"

        ' A delay of zero or less is shown as 1, so the box never starts at zero or below. For
        ' example, a stored 0 displays 1 and a stored 5 displays 5. Assigning the text raises
        ' txtReportTimeDelay_TextChanged, which sets Dirty whenever the text actually changes.
        If Configuration.ReportTimeDelay > 0 Then
            txtReportTimeDelay.Text = Configuration.ReportTimeDelay
        Else
            txtReportTimeDelay.Text = 1
        End If

        ' Each Boolean setting maps one to one onto a checkbox: True gives Checked and False gives
        ' Unchecked. CopyControlsToConfigurationObject does the reverse mapping, so loading and
        ' then saving keeps the same values.
        If Configuration.WinDefPrinter Then
            chkWindDefPrinter.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkWindDefPrinter.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If Configuration.ThreePartP45Stat Then
            chkThreePartP45.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkThreePartP45.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If Configuration.NoParallelRun Then
            chkNoParallelRun.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkNoParallelRun.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If Configuration.CompRefInCompCbo Then
            chkCompRef.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkCompRef.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If Configuration.LeaveClosed Then
            chkLeaveClosed.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkLeaveClosed.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If Configuration.FBINoDelay Then
            chkNoFBIDelay.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkNoFBIDelay.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If Configuration.RTICompression Then
            chkCompress.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkCompress.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' Folder paths and email subjects are copied as they are. On save they are copied back
        ' without trimming, unlike the PDF filename formats.
        txtPayslipPDFPayslipsFolder.Text = Configuration.EPayslipFolderPath
        txtEP60pdf.Text = Configuration.EP60FolderPath
        txtEP45pdf.Text = Configuration.EP45FolderPath
        txtP32pdf.Text = Configuration.P32FolderPath
        txtPDFReports.Text = Configuration.PdfPayslipFilePath
        txtAutomatedReportsPDFFilePath.Text = Configuration.AutomatedReportsPDFFilePath

        If Configuration.AutoAllocateFunding Then
            chkAutoAllocateFunding.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkAutoAllocateFunding.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If Configuration.AutoAdjustForStatutoryFunding Then
            chkAutoAdjustForStatutoryFunding.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkAutoAdjustForStatutoryFunding.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If Configuration.DoNotAdjustEffectiveDates Then
            chkDoNotAdjust.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkDoNotAdjust.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If Configuration.HourlyNetCalculations Then
            chkHourlyNetCalc.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkHourlyNetCalc.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        txtPayslipEmailSubject.Text = Configuration.PayslipEmailSubject
        txtP60EmailSubject.Text = Configuration.EP60EmailSubject
        txtP45EmailSubject.Text = Configuration.EP45EmailSubject
        txtP32EmailSubject.Text = Configuration.P32EmailSubject


        If Configuration.PasswordP32Reports = True Then
            chkPasswordGlobalIRRem.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkPasswordGlobalIRRem.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If Configuration.PasswordEmployeePayslips = True Then
            chkPasswordEmployeePayslips.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkPasswordEmployeePayslips.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' Database selection is enabled only when the registration PIN group is one of those
        ' listed and the current user is also a supervisor. Any other group leaves the flag False.
        Select Case gobjGlobalData.RegistrationDetails.RegistrationPINGroup3
            Case 9699, 9599, 9999, 8599, 8599, 8699, 8699, 8999, 8999 'Team Leader and Authorised and Admin
                If gobjGlobalData.CurrentUser.Supervisor Then
                    blnDatabaseSearch = True
                End If
            Case Else
                'Only show these options to administrators
        End Select

        'Enable access to database name and database selection button to administrators of the system
        If System.IO.Directory.Exists("C:\QTAC Developer") Then blnDatabaseSearch = True

        ' Reached with the flag set either by the PIN and supervisor test or because a fixed
        ' folder exists on the C: drive. When allowed, the current database file spec is shown and
        ' can be changed. When hidden, UpdateDatabase still reads txtDatabase, and filling it here
        ' raises txtDatabase_TextChanged.
        If blnDatabaseSearch Then
            lblFormLabel.Visible = True
            txtDatabase.Visible = True
            cmdSearch.Visible = True
            Call modMain.GetDatabaseFileSpec(strDatabaseName)
            txtDatabase.Text = strDatabaseName
        Else
            lblFormLabel.Visible = False
            txtDatabase.Visible = False
            cmdSearch.Visible = False
        End If

        ' The compression checkbox is shown only to supervisors in the listed PIN groups; the
        ' folder test above does not apply to it. A hidden box keeps its loaded state and is still
        ' copied back on save, so the stored value survives.
        Select Case gobjGlobalData.RegistrationDetails.RegistrationPINGroup3
            Case 9699, 9599, 9999, 8599, 8599, 8699, 8699, 8999, 8999
                If gobjGlobalData.CurrentUser.Supervisor Then
                    chkCompress.Visible = True
                Else
                    chkCompress.Visible = False
                End If
            Case Else
                chkCompress.Visible = False
        End Select


        ' Only the True case is handled here; when the setting is False the checkbox keeps
        ' whatever state it already has.
        If Configuration.UseBureauEmailMessage Then
            chkUseBureauEmailMessage.CheckState = CheckState.Checked
        End If

        ' Selects the combo entry whose item data matches the stored enum value.
        ' CopyControlsToConfigurationObject later reads the selected entry's DataItem.ID back into
        ' the same setting.
        cboAutomatedReportsExportFolderStructure.SelectedIndex = GetListIndexFromItemDataCbo(cboAutomatedReportsExportFolderStructure, Configuration.enmAutomatedReportsExportFolderStructure)

        txtEPayslipPDFFilenameFormat.Text = Configuration.EPayslipPDFFilenameFormat
        txtEP45PDFFilenameFormat.Text = Configuration.EP45PDFFilenameFormat
        txtEP32PDFFilenameFormat.Text = Configuration.EP32PDFFilenameFormat
        txtEP60PDFFilenameFormat.Text = Configuration.EP60PDFFilenameFormat
        txtOtherReportsPDFFilenameFormat.Text = Configuration.OtherReportsPDFFilenameFormat

        ' Falls back to 6 when the stored length is not numeric. The save path uses the same
        ' fallback, so a value that fails to parse round-trips as 6.
        If IsNumericNet(Configuration.MinimumPasswordLength) Then
            txtMinimumPasswordLength.Text = Configuration.MinimumPasswordLength.ToString
        Else
            txtMinimumPasswordLength.Text = 6
        End If

        ' The three password and lock settings are stored as integers where 1 means on. Any other
        ' value loads as unchecked, and saving writes back only 0 or 1, so a stored 2 becomes 0
        ' after a save.
        If Configuration.enmPasswordPolicy = 1 Then
            chkEnforcePasswordPolicy.CheckState = CheckState.Checked
        Else
            chkEnforcePasswordPolicy.CheckState = CheckState.Unchecked
        End If

        If Configuration.enmPasswordChangeFrequency = 1 Then
            chkChangePaswordEvery30Days.CheckState = CheckState.Checked
        Else
            chkChangePaswordEvery30Days.CheckState = CheckState.Unchecked
        End If

        If Configuration.enmLockControls = 1 Then
            chkDisablePayForAllUsers.CheckState = CheckState.Checked
        Else
            chkDisablePayForAllUsers.CheckState = CheckState.Unchecked
        End If

        Exit Sub

ErrHand:
        Select Case Err.Number
            Case gclngNoRecordToUpdate
            Case Else
                'Unhandled error
                With Err
                    'Add additional details about where the error occurred.
                    If UCase(.Source) = "GALNETEC" Then .Source = "frmSystemOptions.PopulateForm"
                    'Re-raise error to be handled in the UI layer
                    .Raise(Err.Number, .Source, Err.Description)
                End With
        End Select
    End Sub
    ''''''''''''''''''''''''''''''''''''''''''
    'Executes after the menu action has been executed
    'The detailed action functionality is only executed if the menu action passes front end validation here.
    ''''''''''''''''''''''''''''''''''''''''''
    Private Sub ModificationActions(ByVal vlngAction As qgModificationActionEnum)


        ' Runs a menu or button action. Only Close and Save do any work; the other listed actions,
        ' and any unlisted value, fall through without effect.
        Dim frmMain As GALNETEC.frmMain
        Dim frmforms As FormCollection
        On Error GoTo ErrHand

        ' The main window is looked up by name among the open forms. If it is not open, the lookup
        ' gives Nothing and the company text refresh below is skipped.
        frmforms = Application.OpenForms()
        frmMain = frmforms("frmMain")

        Select Case vlngAction
            Case qgModificationActionEnum.qgModificationActionArchiveEmployee
            Case qgModificationActionEnum.qgModificationActionArchiveTaxCode
            Case qgModificationActionEnum.qgModificationActionClose
                ' Closing raises FormClosing, where the Dirty prompt decides whether the form
                ' actually closes.
                Call Close()
            Case qgModificationActionEnum.qgModificationActionDelete
            Case qgModificationActionEnum.qgModificationActionSave
                ' Both dirty flags are cleared only after a successful save, so a failed save
                ' still triggers the discard prompt on close. After success, the main window's
                ' company text is refreshed to reflect the new settings.
                If ModificationSave() = True Then
                    Dirty = False
                    DirtyP45 = False
                    If Not frmMain Is Nothing Then
                        frmMain.PopulateCompanytxt()
                    End If
                End If
            Case qgModificationActionEnum.qgModificationActionUndelete
            Case Else
        End Select


        Exit Sub

' Errors are re-raised to the caller; cmdSave_Click and cmdClose_Click show them to the user.
ErrHand:
        With Err
            Select Case UCase(.Source)
                Case "GALNETEC"
                    'Add additional details about where the error occurred.
                    .Source = "frmSystemOptions.ModificationActions"
                Case Else
                    'Leave source as it is to denote the module where the error actually occurred.
            End Select
            'Re-raise error to be handled in the UI layer
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Called when save is triggered by menu
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function ModificationSave()
        ' In insert mode nothing is saved and True is returned unchanged. In update mode, the
        ' result is False when the ini write fails; otherwise it is the result of
        ' UpdateConfiguration. With no declared return type the result is an Object, which
        ' ModificationActions compares to True.
        Dim blnOutcome As Boolean

        blnOutcome = True

        Select Case ModificationMode
            Case qgModificationModeEnum.qgModificationModeInsert
            Case qgModificationModeEnum.qgModificationModeUpdate
                'Validate/save shared fields before any changes are committed to any tables
                If UpdateData() = True Then 'Is the field by field validation successful
                    'Can save changes to the relevant records here
                    blnOutcome = UpdateConfiguration()
                    ' Reloads the controls from Configuration so they show the values as saved,
                    ' for example a blank minimum password length now shown as 6. This runs
                    ' whether UpdateConfiguration returned True or False.
                    PopulateForm()
                    ' Refreshes mstrDatabaseFileSpec, since the ini file may have just been
                    ' rewritten by UpdateDatabase.
                    Call GetDatabaseFileSpec(mstrDatabaseFileSpec)
                Else
                    'Exit procedure because the data update did not take place
                    blnOutcome = False
                End If
        End Select

        ModificationSave = blnOutcome

    End Function
    ''' <summary>
    ''' Runs before any configuration is saved. When the ini file cannot be updated, the user is
    ''' told and False is returned, which stops ModificationSave from calling UpdateConfiguration.
    ''' </summary>
    Private Function UpdateData() As Boolean
        Dim blnOutcome As Boolean
        Dim strInfo As String

        On Error GoTo ErrHand

        If UpdateDatabase() Then
            blnOutcome = True
        Else
            blnOutcome = False
            strInfo = "Database path in payroll.ini could not be updated"
        End If

        ' strInfo is only set on the failure branch, and it is only displayed on that branch.
        If blnOutcome = False Then
            'Set info
            Call DisplayInformationMessage(strInfo)
        End If

        UpdateData = blnOutcome

        Exit Function

ErrHand:
        With Err
            Select Case UCase(.Source)
                Case "GALNETEC"
                    'Add additional details about where the error occurred.
                    .Source = "frmSystemOptions.UpdateData"
                Case Else
                    'Leave source as it is to denote the module where the error actually occurred.
            End Select
            'Re-raise error to be handled in the UI layer
            .Raise(Err.Number, Err.Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Returns True only when validation lets the save continue and TorteTecUpdateConfiguration
    ''' succeeds. Every other path returns False.
    ''' </summary>
    Private Function UpdateConfiguration() As Boolean

        ' The P45 update, reload, copy and validation steps run in this order. The global
        ' configuration is only replaced once validation allows the save to continue.
        On Error GoTo ErrHand

        Dim rObjConfigurationErrors As CYRITO.clsQTACErrors
        Dim blnOutcome As Boolean
        Dim rCtlCurrent As Control
        Dim rintTab As Integer
        Dim blnContinue As Boolean
        Dim blnProcessCompany As Boolean
        Dim lngReturnCode As Integer = 0

        ' When the three-part P45 option has been flagged as changed, every company is updated
        ' through the business layer. The progress picture is shown only during that call. This
        ' happens before the configuration is validated, and nothing in this method reverses it if
        ' validation later stops the save.
        If DirtyP45 Then
            Me.picProgress.Visible = True
            lblInfo.Text = "Updating Companies"
            gobjCYRITO.TorteTecUpdateThreePartP45(chkThreePartP45.CheckState, blnProcessCompany)
            lblInfo.Text = "All Companies Updated "
            lblInfo.Visible = True

            picProgress.Visible = False

        End If


        ' Configuration is passed to TorteTecSelectConfiguration before the control values are
        ' copied over it. Whatever that call puts there is kept for fields this form does not
        ' edit.
        gobjCYRITO.TorteTecSelectConfiguration(Configuration)

        ' CopyControlsToConfigurationObject returns True when it finishes and re-raises on any
        ' error, so the save never continues with a half-copied object.
        If CopyControlsToConfigurationObject(Configuration) Then
            rObjConfigurationErrors = New CYRITO.clsQTACErrors

            ' Business-layer validation runs first. ValidateForm, the form's own checks, runs only
            ' when that passes, and its result decides whether to continue.
            If gobjCYRITO.TorteTecValidateConfiguration(Configuration, rObjConfigurationErrors) Then
                blnContinue = ValidateForm()
            Else
                ' On failure, the errors are shown and blnContinue is passed in for that call to
                ' set. Only the first error is checked for critical importance. If it is critical,
                ' focus moves to the control whose Tag names the failing property.
                DisplayTorteTec2ValidationErrors(rObjConfigurationErrors, "Update existing", blnContinue, False, False)
                If rObjConfigurationErrors.Item(1).ErrorImportance = CYRITO.clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical Then
                    rCtlCurrent = Nothing
                    ' GetControlFromTagProperty fills rCtlCurrent and rintTab.
                    ' SetFocusByTagDetails then focuses that control.
                    If GetControlFromTagProperty(rObjConfigurationErrors.Item(1).ErrorPropertyName, Me, rCtlCurrent, rintTab) Then
                        Call SetFocusByTagDetails(rCtlCurrent, rintTab)
                        blnOutcome = False
                    End If
                End If
            End If

            ' blnContinue is True only if ValidateForm passes or DisplayTorteTec2ValidationErrors
            ' sets it.
            If blnContinue Then
                ' The global configuration is replaced before the store is written. If
                ' TorteTecUpdateConfiguration returns False, the global still holds the new values.
                gobjGlobalData.CurrentConfiguration = Configuration

                ' blnOutcome changes to the store's result only here. On every path that does not
                ' reach this line it stays False.
                blnOutcome = gobjCYRITO.TorteTecUpdateConfiguration(Configuration, CYRITO.clsQTACBL.enmConfigurationUpdateFields.SystemOptions, lngReturnCode)

            End If
        End If

        UpdateConfiguration = blnOutcome

        Exit Function

ErrHand:
        With Err
            Select Case UCase(.Source)
                Case "GALNETEC"
                    'Add additional details about where the error occurred.
                    .Source = "frmSystemOptions.UpdateConfiguration"
                Case Else
                    'Leave source as it is to denote the module where the error actually occurred.
            End Select
            'Re-raise error to be handled in the UI layer
            .Raise(Err.Number, Err.Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Moves focus to the given control and returns True. A failure, such as a Nothing control, is
    ''' re-raised with this method as the source.
    ''' </summary>
    Private Function SetFocusByTagDetails(ByRef rctlCurrent As Control, ByVal vlngtab As Integer) As Boolean
        On Error GoTo ErrHand


        rctlCurrent.Focus()
        SetFocusByTagDetails = True

        Exit Function

ErrHand:
        With Err
            Select Case UCase(.Source)
                Case "GALNETEC"
                    'Add additional details about where the error occurred.
                    .Source = "frmSystemOptions.SetFocusByTagDetails"
                Case Else
                    'Leave source as it is to denote the module where the error actually occurred.
            End Select
            'Re-raise error to be handled in the UI layer
            .Raise(Err.Number, Err.Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' An empty database box means there is nothing to change, and the function returns True.
    ''' Otherwise the spec is split into folder and file name, which are written as two keys under
    ''' the Database section of payroll.ini in the application folder.
    ''' </summary>
    Private Function UpdateDatabase() As Boolean

        Dim blnOutcome As Boolean
        Dim strFile As String
        Dim strPath As String

        On Error GoTo ErrHand

        blnOutcome = True

        If Not txtDatabase.Text = "" Then
            strPath = GetPathFromFileSpec(txtDatabase.Text)
            strFile = GetFileNameFromFileSpec(txtDatabase.Text)

            blnOutcome = WriteINIFileString(My.Application.Info.DirectoryPath & "\payroll.ini", "Database", "DatabasePath", strPath)
            ' The file name is written only if the path write succeeded. If the second write
            ' fails, the path can be updated while the name is not.
            If blnOutcome Then
                blnOutcome = WriteINIFileString(My.Application.Info.DirectoryPath & "\payroll.ini", "Database", "DatabaseName", strFile)
            End If
        End If

        UpdateDatabase = blnOutcome

        Exit Function

ErrHand:
        With Err
            Select Case UCase(.Source)
                Case "GALNETEC"
                    'Add additional details about where the error occurred.
                    .Source = "frmSystemOptions.UpdateDatabase"
                Case Else
                    'Leave source as it is to denote the module where the error actually occurred.
            End Select
            'Re-raise error to be handled in the UI layer
            .Raise(Err.Number, Err.Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Does the reverse of PopulateForm, writing every edited control into the given configuration
    ''' object. It returns True on completion, and any error is re-raised, which ends the save.
    ''' </summary>
    Private Function CopyControlsToConfigurationObject(ByRef rObjConfiguration As CYRITO.clsConfiguration) As Boolean

        Dim objDataItem As DataItem

        On Error GoTo ErrHand

        ' With Option Strict Off the text is converted implicitly. Text that cannot convert to the
        ' property's type raises an error, which the handler re-raises.
        rObjConfiguration.ReportTimeDelay = txtReportTimeDelay.Text

        If chkWindDefPrinter.CheckState = CheckState.Checked Then
            rObjConfiguration.WinDefPrinter = True
        Else
            rObjConfiguration.WinDefPrinter = False
        End If

        If chkThreePartP45.CheckState = CheckState.Checked Then
            rObjConfiguration.ThreePartP45Stat = True
        Else
            rObjConfiguration.ThreePartP45Stat = False
        End If

        If chkNoParallelRun.CheckState = CheckState.Checked Then
            rObjConfiguration.NoParallelRun = True
        Else
            rObjConfiguration.NoParallelRun = False
        End If

        If chkCompRef.CheckState = CheckState.Checked Then
            rObjConfiguration.CompRefInCompCbo = True
        Else
            rObjConfiguration.CompRefInCompCbo = False
        End If

        If chkLeaveClosed.CheckState = CheckState.Checked Then
            rObjConfiguration.LeaveClosed = True
        Else
            rObjConfiguration.LeaveClosed = False
        End If

        If chkNoFBIDelay.CheckState = CheckState.Checked Then
            rObjConfiguration.FBINoDelay = True
        Else
            rObjConfiguration.FBINoDelay = False
        End If

        If chkCompress.CheckState = CheckState.Checked Then
            rObjConfiguration.RTICompression = True
        Else
            rObjConfiguration.RTICompression = False
        End If


        If chkAutoAllocateFunding.CheckState = CheckState.Checked Then
            rObjConfiguration.AutoAllocateFunding = True
        Else
            rObjConfiguration.AutoAllocateFunding = False
        End If

        If chkAutoAdjustForStatutoryFunding.CheckState = CheckState.Checked Then
            rObjConfiguration.AutoAdjustForStatutoryFunding = True
        Else
            rObjConfiguration.AutoAdjustForStatutoryFunding = False
        End If


        If chkDoNotAdjust.CheckState = CheckState.Checked Then
            rObjConfiguration.DoNotAdjustEffectiveDates = True
        Else
            rObjConfiguration.DoNotAdjustEffectiveDates = False
        End If


        If chkHourlyNetCalc.CheckState = CheckState.Checked Then
            rObjConfiguration.HourlyNetCalculations = True
        Else
            rObjConfiguration.HourlyNetCalculations = False
        End If


        ' These two tests use Checked, which is True for both the Checked and Indeterminate
        ' states. The tests above treat Indeterminate as unchecked.
        If chkPasswordEmployeePayslips.Checked = True Then
            rObjConfiguration.PasswordEmployeePayslips = True
        Else
            rObjConfiguration.PasswordEmployeePayslips = False
        End If

        If chkPasswordGlobalIRRem.Checked = True Then
            rObjConfiguration.PasswordP32Reports = True
        Else
            rObjConfiguration.PasswordP32Reports = False
        End If

        rObjConfiguration.EPayslipFolderPath = txtPayslipPDFPayslipsFolder.Text
        rObjConfiguration.PayslipEmailSubject = txtPayslipEmailSubject.Text
        rObjConfiguration.EP60FolderPath = txtEP60pdf.Text
        rObjConfiguration.EP60EmailSubject = txtP60EmailSubject.Text
        rObjConfiguration.EP45EmailSubject = txtP45EmailSubject.Text
        rObjConfiguration.P32EmailSubject = txtP32EmailSubject.Text
        rObjConfiguration.EP45FolderPath = txtEP45pdf.Text
        rObjConfiguration.P32FolderPath = txtP32pdf.Text
        rObjConfiguration.PdfPayslipFilePath = txtPDFReports.Text
        rObjConfiguration.AutomatedReportsPDFFilePath = txtAutomatedReportsPDFFilePath.Text


        If chkUseBureauEmailMessage.CheckState = CheckState.Checked Then
            rObjConfiguration.UseBureauEmailMessage = True
        Else
            rObjConfiguration.UseBureauEmailMessage = False
        End If

        ' Filename formats are trimmed before saving, so "  Payslip  " is stored as "Payslip".
        rObjConfiguration.EPayslipPDFFilenameFormat = txtEPayslipPDFFilenameFormat.Text.Trim
        rObjConfiguration.EP45PDFFilenameFormat = txtEP45PDFFilenameFormat.Text.Trim
        rObjConfiguration.EP32PDFFilenameFormat = txtEP32PDFFilenameFormat.Text.Trim
        rObjConfiguration.EP60PDFFilenameFormat = txtEP60PDFFilenameFormat.Text.Trim
        rObjConfiguration.OtherReportsPDFFilenameFormat = txtOtherReportsPDFFilenameFormat.Text.Trim

        ' The parsed value is written straight into MinimumPasswordLength. Text that fails to
        ' parse, such as "" or "abc", is replaced by 6. A parsable value is kept as typed, so "8"
        ' saves 8 and "-3" saves -3.
        If Not Int32.TryParse(txtMinimumPasswordLength.Text, rObjConfiguration.MinimumPasswordLength) Then
            rObjConfiguration.MinimumPasswordLength = 6
        End If

        If chkEnforcePasswordPolicy.CheckState = CheckState.Checked Then
            rObjConfiguration.enmPasswordPolicy = 1
        Else
            rObjConfiguration.enmPasswordPolicy = 0
        End If

        If chkChangePaswordEvery30Days.CheckState = CheckState.Checked Then
            rObjConfiguration.enmPasswordChangeFrequency = 1
        Else
            rObjConfiguration.enmPasswordChangeFrequency = 0
        End If

        If chkDisablePayForAllUsers.CheckState = CheckState.Checked Then
            rObjConfiguration.enmLockControls = 1
        Else
            rObjConfiguration.enmLockControls = 0
        End If

        ' Items returns an Object, which is treated as a DataItem under Option Strict Off. If
        ' nothing is selected the index is -1, the lookup raises an error, and that error is
        ' re-raised.
        objDataItem = cboAutomatedReportsExportFolderStructure.Items(cboAutomatedReportsExportFolderStructure.SelectedIndex)
        rObjConfiguration.enmAutomatedReportsExportFolderStructure = objDataItem.ID

        CopyControlsToConfigurationObject = True

        Exit Function

ErrHand:
        With Err
            Select Case UCase(.Source)
                Case "GALNETEC"
                    'Add additional details about where the error occurred.
                    .Source = "frmSystemOptions.CopyControlsToConfigurationObject"
                Case Else
                    'Leave source as it is to denote the module where the error actually occurred.
            End Select
            'Re-raise error to be handled in the UI layer
            .Raise(Err.Number, Err.Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Sets Dirty so that closing the form asks before discarding the change.
    ''' </summary>
    Private Sub chkDisableQuerySub_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dirty = True

    End Sub


    Private Sub chkShowReportMaximized_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dirty = True

    End Sub


    ''' <summary>
    ''' Opens a file dialog that accepts only an existing .mdb file, starting from the current text
    ''' when it is not blank. The dialog's result is not checked. After a cancel, the box receives
    ''' the dialog's current FileName, and Dirty is set either way.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click

        On Error GoTo ErrHand

        With cdlDatabaseFileOpen
            .ShowReadOnly = False
            .CheckFileExists = True
            .CheckPathExists = True
            .Title = "Select payroll database file"
            If VB.Trim(txtDatabase.Text) <> "" Then
                .FileName = txtDatabase.Text
            End If
            .DefaultExt = ".mdb"
            .Filter = "Database files (*.mdb)|*.mdb"
            .ShowDialog()
            txtDatabase.Text = .FileName
        End With

        Dirty = True


        Exit Sub

ErrHand:
        With Err
            Select Case UCase(.Source)
                Case "GALNETEC"
                    'Add additional details about where the error occurred.
                    .Source = "frmSystemOptions.cmdSearch_Click"
                Case Else
                    'Leave source as it is to denote the module where the error actually occurred.
            End Select
            ' An event handler has no caller to pass errors back to, so they are shown to the user
            ' here.
            Call DisplayErrorMessage(Err)
        End With

    End Sub


    ''' <summary>
    ''' If there are unsaved changes, the user is asked before anything is lost. Yes in update mode
    ''' reloads the stored values, tidies the form and lets it close; in other modes the close
    ''' simply proceeds. No cancels the close so the user can keep editing. With no changes, the
    ''' form is tidied and closes.
    ''' </summary>
    Private Sub frmSystemOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim vintMsgBoxResponse As Integer

        Dim strMessage As String
        On Error GoTo ErrHand

        If Dirty Then
            strMessage = "Are you sure you want to lose the changes you have made to the System Options ?"
            ' MsgBox returns a MsgBoxResult, which is stored as an Integer and compared to
            ' MsgBoxResult.Yes below.
            vintMsgBoxResponse = MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Question, gobjGlobalData.CurrentVariant.ApplicationTitle)

            If vintMsgBoxResponse = MsgBoxResult.Yes Then 'wants to clear the record, so disregard any modifications
                If ModificationMode = qgModificationModeEnum.qgModificationModeUpdate Then
                    Call PopulateForm()
                    Call TidyForm()
                    e.Cancel = False
                End If
            Else
                'go back into form to validate and save data
                e.Cancel = True
            End If
        Else
            Call TidyForm()
        End If

        Exit Sub

ErrHand:
        With Err
            Select Case UCase(.Source)
                Case "GALNETEC"
                    'Add additional details about where the error occurred.
                    .Source = "frmSystemOptions.Form_Unload"
                Case Else
                    'Leave source as it is to denote the module where the error actually occurred.
            End Select
            Call DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' All setup is done in Initialise, and any error there is shown to the user rather than
    ''' re-raised.
    ''' </summary>
    Private Sub frmSystemOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo ErrHand

        Call Initialise()


        Exit Sub

ErrHand:
        With Err
            Select Case UCase(.Source)
                Case "GALNETEC"
                    'Add additional details about where the error occurred.
                    .Source = "frmSystemOptions.Form_Load"
                Case Else
                    'Leave source as it is to denote the module where the error actually occurred.
            End Select
            Call DisplayErrorMessage(Err)
        End With

    End Sub


    ''' <summary>
    ''' Closing goes through ModificationActions so that the button and the menu share one path.
    ''' Errors re-raised there are displayed here.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click

        On Error GoTo ErrHand

        Call ModificationActions(qgModificationActionEnum.qgModificationActionClose)

        Exit Sub

ErrHand:
        With Err
            Select Case UCase(.Source)
                Case "GALNETEC"
                    'Add additional details about where the error occurred.
                    .Source = "frmSystemOptions.cmdClose_Click"
                Case Else
                    'Leave source as it is to denote the module where the error actually occurred.
            End Select
            Call DisplayErrorMessage(Err)
        End With

    End Sub


    ''' <summary>
    ''' Saving takes the same ModificationActions path as the menu. Errors raised anywhere in the
    ''' save chain end up displayed here.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click

        On Error GoTo ErrHand

        Call ModificationActions(qgModificationActionEnum.qgModificationActionSave)

        Exit Sub

ErrHand:
        With Err
            Select Case UCase(.Source)
                Case "GALNETEC"
                    'Add additional details about where the error occurred.
                    .Source = "frmSystemOptions.cmdSave_Click"
                Case Else
                    'Leave source as it is to denote the module where the error actually occurred.
            End Select
            Call DisplayErrorMessage(Err)
        End With

    End Sub


    Private Sub chkDisableArchive_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dirty = True

    End Sub


    Private Sub chkLastCompany_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dirty = True

    End Sub


    Private Sub chkLastEmployee_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dirty = True

    End Sub


    Private Sub chkLastScreenSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dirty = True

    End Sub


    ''' <summary>
    ''' Also runs when PopulateForm or cmdSearch_Click fill the box, so those assignments mark the
    ''' form dirty too.
    ''' </summary>
    Private Sub txtDatabase_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDatabase.TextChanged

        Dirty = True

    End Sub


    Private Sub txtReportTimeDelay_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReportTimeDelay.TextChanged

        Dirty = True

    End Sub


    Private Sub txtReportTimeDelay_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReportTimeDelay.Enter

        SelectText(txtReportTimeDelay, 0)

    End Sub


    ''' <summary>
    ''' ValidDigit returns 0 to reject a key. The zero character is then written back and Handled is
    ''' set, so the keystroke never reaches the box.
    ''' </summary>
    Private Sub txtReportTimeDelay_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtReportTimeDelay.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        KeyAscii = ValidDigit(KeyAscii, False, True)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub


    ''' <summary>
    ''' Formats the delay with 0 decimal places when focus leaves the box. Cancel is read and then
    ''' restored unchanged, so this handler never blocks focus from moving.
    ''' </summary>
    Private Sub txtReportTimeDelay_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtReportTimeDelay.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        FormatNumber_Renamed(txtReportTimeDelay, 0)

        eventArgs.Cancel = Cancel

    End Sub

End Class
