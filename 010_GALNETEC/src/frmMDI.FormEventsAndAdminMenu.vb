' Runs the MDI parent window's close, load and resize events, the toolbar combo boxes that feed
' the payroll screen, and the Admin menu. Closing asks CloseMDIForm first and either cancels and
' restores the current mode or tidies up. Resizing enforces a saved or default minimum size read
' from an INI file. Each combo handler finds the open frmMain by name and acts only once that form
' reports Populated, writing the choice into gobjGlobalData and marking the form dirty. The Admin
' menu maps a control-array index to a helper between StartTimer and StopTimer, and every handler
' replaces a generic error source with its own label before reporting.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic

Imports CYRITO
Imports System.Data.SqlClient

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

#Region " Control Events"

    ''' <summary>
    ''' If CloseMDIForm declines, the close is cancelled and the current QPay or CyneTec mode is set up
    ''' again; Tidyup runs only when the window is really closing.
    ''' </summary>
    Private Sub frmMDI_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An error raised by CloseMDIForm, the mode setup or Tidyup jumps to the handler, which
        ' shows it; if e.Cancel was not yet set, the close then goes ahead.
        On Error GoTo ErrHandler

        If CloseMDIForm() = False Then
            e.Cancel = True
            ' The window stays open, so the layout matching whichever radio button is checked is
            ' applied again.
            If optQPay.Checked Then
                QPayMode()
            Else
                CyneTecMode()
            End If
        Else
            ' Tidyup is reached only on the branch where CloseMDIForm agreed to close.
            Tidyup()
        End If

        Exit Sub
ErrHandler:
        ' When the error carries the generic source literal, it is relabelled with this handler's
        ' name so the displayed message shows where it was caught; any other source is kept.
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.MDIForm_Unload"
        End If
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Mono's close validates every control (Form.WmClose calls ValidateChildren), the fields of the pay
    ''' screen that isn't open included; as .NET's close, this validates only the field being edited.
    ''' </summary>
    Public Overrides Function ValidateChildren() As Boolean
        ' With an MDI child active, the focused control on that child is validated; with no child
        ' open, the MDI form's own focused control is used. A False result makes the close treat
        ' validation as refused.
        Return ValidateEditedControl(If(ActiveMdiChild, Me))
    End Function

    ''' <summary>Validates the control being edited on vfrmForm, as .NET's close does; False when it refuses.</summary>
    Friend Shared Function ValidateEditedControl(ByVal vfrmForm As Form) As Boolean
        ' ActiveControl can itself be a container such as a UserControl or SplitContainer, so the
        ' loop walks down to the innermost focused control. For example form, then SplitContainer,
        ' then TextBox: the walk stops at the TextBox because it is not a ContainerControl.
        Dim ctlEdited As Control = vfrmForm.ActiveControl
        Dim objArgs As New System.ComponentModel.CancelEventArgs

        Do While TypeOf ctlEdited Is ContainerControl AndAlso DirectCast(ctlEdited, ContainerControl).ActiveControl IsNot Nothing
            ctlEdited = DirectCast(ctlEdited, ContainerControl).ActiveControl
        Loop
        ' With no focused control, or one whose CausesValidation is False, there is nothing to
        ' check and True is returned.
        If ctlEdited Is Nothing OrElse Not ctlEdited.CausesValidation Then Return True
        ' OnValidating and OnValidated are Protected members of Control, so reflection is used to
        ' call them; doing so raises the control's Validating and Validated events. A Validating
        ' handler that sets Cancel leaves objArgs.Cancel True.
        GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctlEdited, {objArgs})
        ' Validated is raised only when Validating was not cancelled, in the same order a normal
        ' focus change uses.
        If Not objArgs.Cancel Then GetType(Control).GetMethod("OnValidated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctlEdited, {EventArgs.Empty})
        Return Not objArgs.Cancel
    End Function


    ''' <summary>
    ''' All start-up work is in Initialise. If it fails, the error is shown and the form still
    ''' finishes loading.
    ''' </summary>
    Private Sub frmMDI_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrHandler

        Initialise()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.MDIForm_Load"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub frmMDI_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub


    ''' <summary>
    ''' Only in the Normal window state does this grow the form to a saved or default size. A saved
    ''' width is used only when it is larger than the current width, but a saved height is applied
    ''' whenever the key exists. Without saved keys the minimum is 1032 x 745 when the theme path
    ''' contains the custom theme name and 1024 x 742 otherwise. For example, a width of 900 with no
    ''' MDIWidth key and the default theme becomes 1024.
    ''' </summary>
    Private Sub frmMDI_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Dim lngWidth As Long
        Dim lngHeight As Long

        Dim strWidth As String = ""
        Dim strHeight As String = ""

        lngWidth = 0
        lngHeight = 0

        Dim SkinFile As String = ""

        On Error GoTo ErrHandler

        'only fix the size if it's not maximised or minimised
        If Not WindowState = System.Windows.Forms.FormWindowState.Minimized And Not WindowState = System.Windows.Forms.FormWindowState.Maximized Then

            With Me

                'see if we've saved the size before
                SkinFile = GetTheme()
                ' GetINIFileString returns True when the key exists, and its text is then read
                ' from strWidth.
                If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "MDIWidth", strWidth) Then
                    'if the saved width is greater than the current
                    If .Width < Val(strWidth) Then
                        ' Val returns 0 for blank or non-numeric text, so a bad saved width never
                        ' passes the comparison and the width is left alone.
                        lngWidth = CLng(Val(strWidth))
                    End If
                Else
                    'Check to see if custom theme is selected.
                    'if yes then don't increase the size of the form. If at any point we reduce the default theme size then re-calibrate this
                    If SkinFile.Contains("Custom.theme") Then
                        If .Width < 1032 Then
                            lngWidth = 1032
                        End If
                    Else
                        If .Width < 1024 Then
                            lngWidth = 1024
                        End If
                    End If
                End If

                If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "MDIHeight", strHeight) Then
                    ' The saved height is taken as it stands, without comparing it with the
                    ' current height; a value of 0 or non-numeric text gives 0, which the check
                    ' further down skips.
                    lngHeight = CLng(Val(strHeight))
                Else
                    'Check to see if custom theme is selected.
                    'if yes then don't increase the size of the form. If at any point we reduce the default theme size then re-calibrate this
                    If SkinFile.Contains("Custom.theme") Then
                        If .Height < 745 Then
                            lngHeight = 745
                        End If
                    Else
                        If .Height < 742 Then
                            lngHeight = 742
                        End If
                    End If
                End If

                ' Zero means "leave unchanged". Setting Width or Height raises Resize again; on
                ' that pass the width already meets its minimum, so the width branch does nothing
                ' more.
                If lngWidth > 0 Then
                    .Width = CInt(lngWidth)
                End If

                If lngHeight > 0 Then
                    .Height = CInt(lngHeight)
                End If

            End With

        End If

        Exit Sub
' Unlike the other handlers here, this one raises the error again to the caller instead of
' displaying it.
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.MDIForm_Resize"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description, Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Maps the selected item's Value text to CalculationType: Gross to Net 0, Net to Gross 1,
    ''' Umbrella 2, P45 Check 3. With no selection the type becomes 0 and
    ''' PopulateControlsForCalcType is skipped. Text that matches no case leaves the previous type
    ''' in place, yet PopulateControlsForCalcType still runs.
    ''' </summary>
    Private Sub cboCalcTypeClick()
        On Error GoTo ErrHandler

        Dim objCalcType As DataItem
        Dim lstrCalcType As String
        Dim lobjMain As frmMain

        'get the main form
        With System.Windows.Forms.Application.OpenForms()
            ' OpenForms.Item with a name returns Nothing when no open form has that name; reading
            ' Populated on Nothing then raises an error that goes to the handler.
            lobjMain = CType(.Item("frmMain"), frmMain)
        End With

        ' The diagnostic message boxes appear only when a particular folder exists under the
        ' application directory.
        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("frmMDI.cboCalcType_Click. Populated =  " & lobjMain.Populated)
        End If

        ' Until frmMain reports Populated, selection changes leave the employee's calculation type
        ' untouched.
        If lobjMain.Populated Then

            If cboCalcType.SelectedIndex = -1 Then
                gobjGlobalData.CurrentEmployee.CalculationType = 0
            Else
                objCalcType = CType(cboCalcType.Items(cboCalcType.SelectedIndex), DataItem)
                lstrCalcType = objCalcType.Value
                Select Case lstrCalcType
                    Case "Gross to Net"
                        gobjGlobalData.CurrentEmployee.CalculationType = 0
                    Case "Net to Gross"
                        gobjGlobalData.CurrentEmployee.CalculationType = 1
                    Case "P45 Check"
                        gobjGlobalData.CurrentEmployee.CalculationType = 3
                    Case Else
                        ' Only the Umbrella match ignores case; the other three texts must match
                        ' exactly.
                        If UCase(lstrCalcType) = "UMBRELLA" Then
                            gobjGlobalData.CurrentEmployee.CalculationType = 2
                        End If
                End Select

                If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                    MsgBox("frmMDI.cboCalcType_Click. Pre PopulateControlsForCalcType")
                End If

                PopulateControlsForCalcType()
            End If
        End If

        lobjMain = Nothing
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.cboCalcTypeClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    ''' <summary>
    ''' Changing the NI calculation choice only flags frmMain as dirty, and only once it is
    ''' populated.
    ''' </summary>
    Private Sub cboNICalcClick()
        On Error GoTo ErrHandler

        Dim lobjMain As frmMain

        'get the main form
        With System.Windows.Forms.Application.OpenForms()
            lobjMain = CType(.Item("frmMain"), frmMain)
        End With

        If lobjMain.Populated Then
            lobjMain.Dirty = True
        End If

        lobjMain = Nothing
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.cboNICalcClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    ''' <summary>
    ''' Turns the frequency ID into the period number written to the three pay/tax period boxes and
    ''' passed to GetPayDate. The mapping is ID 1 or 2 to 1, ID 3 to 2, ID 4 to 4, ID 5 to 3, ID 6
    ''' to 6 and ID 7 to 12; any other ID leaves 0. For example, ID "3" puts 2 in each box and uses
    ''' GetPayDate(2) for the payslip date.
    ''' </summary>
    Private Sub cboPayFrequencyClick()
        Dim lintPayWeek As Integer

        On Error GoTo ErrHandler

        Dim lobjPayFrequency As DataItem
        Dim lobjMain As frmMain

        Dim lstrPayFrequency As String

        'get the main form
        With System.Windows.Forms.Application.OpenForms()
            lobjMain = CType(.Item("frmMain"), frmMain)
        End With

        If lobjMain.Populated Then

            ' Selects the first list entry so the Items lookup below always has a valid index.
            If cboPayFrequency.SelectedIndex = -1 Then
                cboPayFrequency.SelectedIndex = 0
            End If
            lobjPayFrequency = CType(cboPayFrequency.Items(cboPayFrequency.SelectedIndex), DataItem)
            lstrPayFrequency = lobjPayFrequency.ID
            Select Case lstrPayFrequency
                Case "2"    '2 = MONTH
                    lintPayWeek = 1
                Case "3"    '3 = FORTNIGHT
                    lintPayWeek = 2
                Case "4"    '4 = FOUR WEEKLY
                    lintPayWeek = 4
                Case "1"    '1 = WEEK
                    lintPayWeek = 1
                Case "5"    '5 = QUARTER
                    lintPayWeek = 3
                Case "6"    '6 = 2 MONTHLY
                    lintPayWeek = 6
                Case "7"    '7 = ANNUAL
                    lintPayWeek = 12
            End Select

            lobjPayFrequency = CType(cboPayFrequency.Items(cboPayFrequency.SelectedIndex), DataItem)
            ' The ID string is converted to qgPayFrequencyEnum by its numeric value, so each ID
            ' must equal the matching enum value.
            gobjGlobalData.PayFrequency = CType(lobjPayFrequency.ID, qgPayFrequencyEnum)

            ' EnableControls is passed the current visibility of the three frames, so their shown
            ' or hidden state is kept. The call is skipped while frmMain reports OpenAndPaying.
            If Not lobjMain.OpenAndPaying Then
                lobjMain.EnableControls(lobjMain.fraCalculations.Visible, lobjMain.fraResults.Visible, lobjMain.fraP45Check.Visible)
            End If

            EnableButtonsByUserCompany()

            With lobjMain
                .txtPayAtWM.Text = CStr(lintPayWeek)
                .txtTaxAtWM.Text = CStr(lintPayWeek)
                .txtPayWeeks.Text = CStr(lintPayWeek)

                'now calculate the pay date
                .mecPayslipDate.Text = FormatString(GetPayDate(lintPayWeek), DateFormat())

                'If the P45Check is selected then sets its 
                If cboCalcType.Text = "P45 Check" Then
                    With lobjMain
                        .txtP45CheckTaxWM.Text = ""
                        .chkP45CheckUsePreBudgetTaxRates.Visible = False
                        If cboPayFrequency.Text = "Monthly" Then
                            .lblP45CheckTaxWM.Text = "Tax at Month"
                        Else
                            .lblP45CheckTaxWM.Text = "Tax at Week"
                        End If
                    End With
                End If
            End With

            lobjMain.Dirty = True
        Else
            ' Before frmMain is populated, this only makes sure some frequency is selected; global
            ' data and frmMain are left alone.
            If cboPayFrequency.SelectedIndex < 0 Then
                cboPayFrequency.SelectedIndex = 0
            End If
        End If

        lobjMain = Nothing

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.cboPayFrequencyClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    ''' <summary>
    ''' Stores the selected item's ID as PKLUTaxYear and its Value as TaxYear. The old TaxYear is
    ''' captured first so YearChangedReset receives the year being replaced.
    ''' </summary>
    Private Sub cboTaxYearClick()
        Dim objTaxCode As DataItem
        Dim lstrOldTaxYear As String
        Dim lobjMain As frmMain

        On Error GoTo ErrHandler

        'get the main form
        With System.Windows.Forms.Application.OpenForms()
            lobjMain = CType(.Item("frmMain"), frmMain)
        End With

        If lobjMain.Populated Then
            With cboTaxYear
                If .SelectedIndex >= 0 Then

                    lstrOldTaxYear = gobjGlobalData.TaxYear
                    objTaxCode = CType(cboTaxYear.Items(cboTaxYear.SelectedIndex), DataItem)
                    gobjGlobalData.PKLUTaxYear = CInt(objTaxCode.ID)
                    gobjGlobalData.TaxYear = objTaxCode.Value

                    ' For a QPay-mode user, the reset and the NI code lookup refresh are skipped;
                    ' only the global tax year changes.
                    If Not gobjGlobalData.CurrentUser.QPayMode Then
                        lobjMain.YearChangedReset(lstrOldTaxYear)
                        lobjMain.PopulateLookupNICode()
                    End If
                End If
            End With
            ' Dirty is set whenever frmMain is populated, even when no tax year is selected.
            lobjMain.Dirty = True
        End If

        lobjMain = Nothing

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.cboTaxYearClick"
        End If
        DisplayErrorMessage(Err)
    End Sub

#End Region

#Region " Menu Events"

    Private Sub mnuAbsenceRecordingClick()
        On Error GoTo ErrHandler

        AbsenceMaintenance()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAbsenceRecording_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub


    ''' <summary>
    ''' GetIndex gives the clicked item's position in the mnuAdmin control array, so each Case
    ''' number must match that item's index. Indexes with no Case, and index 37, do nothing;
    ''' strMessage then stays Nothing and is passed to StopTimer as is.
    ''' </summary>
    Public Sub mnuAdmin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAdmin.Click
        Dim strMessage As String = Nothing
        Dim Index As Short = mnuAdmin.GetIndex(eventSender)

        On Error GoTo ErrHandler

        ' StartTimer and StopTimer bracket the chosen action, with strMessage as StopTimer's
        ' label. An error jumps past StopTimer to the handler.
        StartTimer()

        Select Case Index
            Case 1
                strMessage = "Admin - Registration"
                mnuAdminRegistration()
            Case 2
                strMessage = "Admin - License renewal"
                mnuAdminLicenseRenewal()
            Case 3
                strMessage = "Admin - System options"
                mnuAdminSystemOptionsClick()
            Case 4
                strMessage = "Admin - User management"
                mnuAdminUsermanagementClick()
            Case 5
                strMessage = "Admin - User management settings"
                mnuAdminDefaultUserManagementClick()
            Case 6
                strMessage = "Admin - Default company"
                mnuAdminDefaultCompanyClick()
            Case 7
                strMessage = "Admin - Unlock all"
                mnuAdminUnlockAllClick()
            Case 9
                strMessage = "Admin - Change password"
                mnuAdminChangepasswordClick()
            Case 11
                strMessage = "Admin - Payroll status"
                mnuAdminPayrollStatusClick()
            Case 12
                strMessage = "Admin - Company list"
                mnuAdminCompanyListClick()

            Case 14
                strMessage = "Admin - Post budget"
                mnuAdminPostBudgetClick()
            Case 16
                strMessage = "Admin - Archive"
                mnuAdminArchiveClick()
            Case 35
                strMessage = "Admin - Reindex and shrink database"
                mnuAdminCompactAndRepairClick()
            Case 25
                strMessage = "Admin - Bank maintenance"
                mnuAdminBankMaintenanceClick()
            Case 27
                strMessage = "Admin - Audit trail"
                mnuAdminAuditTrailClick()
            Case 28
                strMessage = "Admin - Clear brought forward"
                mnuAdminClearBFClick()
            Case 33
                strMessage = "Admin - Clear EOY validation"
                ClearEOYValidation()

            Case 37

            Case 39
                strMessage = "Admin - Update statistics"
                UpdateStatistics()
            Case 40
                strMessage = "Admin - Install latest update"
                InstallLatestUpdate()
        End Select

        StopTimer(strMessage)

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdmin_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub


    ''' <summary>
    ''' When the backup/restore dialog reports DatabaseRestored, the MDI form closes. That close
    ''' goes through FormClosing above, so CloseMDIForm can still cancel it.
    ''' </summary>
    Private Sub mnuAdminArchiveClick()
        On Error GoTo ErrHandler

        OpenBackupAndRestoreForm()

        If gobjGlobalData.DatabaseRestored Then
            Me.Close()
        End If

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminArchiveClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    ''' <summary>
    ''' The report is set up with only ReportId set and Nothing as InitReport's second argument.
    ''' </summary>
    Private Sub mnuAdminAuditTrailClick()
        On Error GoTo ErrHandler

        Dim lobjReport As clsReportValues

        lobjReport = New clsReportValues

        With lobjReport
            .ReportId = 59

            InitReport(lobjReport, Nothing)
        End With

        lobjReport = Nothing

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminAuditTrailClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuAdminBankMaintenanceClick()
        On Error GoTo ErrHandler

        Dim lobjBankMaintenance As New frmBankMaintenance

        With lobjBankMaintenance
            ' ShowDialog blocks until the maintenance form closes; after that the local reference
            ' is dropped.
            .ShowDialog()
        End With

        lobjBankMaintenance = Nothing

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminBankMaintenanceClick"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Private Sub mnuAdminEmailMessageMaintenanceClick()
        On Error GoTo ErrHandler

        Dim lobjEmailMessage As New frmEmailMessage

        With lobjEmailMessage
            ' The message form is opened with an empty starting message.
            .StartMessage = ""
            .ShowDialog()
        End With

        lobjEmailMessage = Nothing

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminEmailMessageMaintenanceClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuAdminChangepasswordClick()
        On Error GoTo ErrHandler

        ' Shown through the VB default form instance instead of a newly created object.
        frmPasswordChange.ShowDialog()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminChangepasswordClick"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Private Sub mnuAdminDefaultUserManagementClick()
        On Error GoTo ErrHandler

        frmDefaultUserManagement.ShowDialog()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuDefaultUserManagementClick"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Private Sub mnuAdminDefaultCompanyClick()
        On Error GoTo ErrHandler

        frmDefaultCompanyTemplate.ShowDialog()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminDefaultCompanyClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    ''' <summary>
    ''' Employee BF values are cleared only after a Yes answer, and the wait cursor is shown while
    ''' ClearEmpBFValues runs.
    ''' </summary>
    Private Sub mnuAdminClearBFClick()
        On Error GoTo ErrHandler

        Dim lintAnswer As Integer
        Dim lstrMessage As String

        lstrMessage = "Are you sure you want to delete all Employee BF's for this company?"
        lintAnswer = MsgBox(lstrMessage, CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo, MsgBoxStyle), gobjGlobalData.CurrentVariant.ApplicationTitle)

        If lintAnswer = MsgBoxResult.Yes Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ClearEmpBFValues()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        End If

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminClearBFClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuAdminCompactAndRepairClick()
        On Error GoTo ErrHandler

        ' The reindex and shrink work is entirely in ReindexAndShrinkDatabase; this only reports
        ' its errors.
        ReindexAndShrinkDatabase()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminCompactAndRepairClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuAdminDataconversionMigrationClick()
        Dim lstrCaption As String = ""
        Dim lstrMessage As String = ""
        Dim lstrCompanyIdentifier As String = ""

        On Error GoTo ErrHandler

        ' The migration itself is in DataConversionMigration; this wrapper only relabels and shows
        ' errors.
        DataConversionMigration()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminDataconversionMigrationClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuAdminDataconversionMYOBPayroll()
        On Error GoTo ErrHandler


        ' Runs the payroll migration helper and reports any error it raises.
        MigrateMYOBPayroll()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminDataconversionMYOBPayroll"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuAdminDataconversionMYOBAccountingPlus()
        On Error GoTo ErrHandler


        ' Runs the accounting migration helper and reports any error it raises.
        MigrateMYOBAccountingPlus()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminDataconversionMYOBAccountingPlus"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuAdminDataconversionYearClick()
        On Error GoTo ErrHandler


        ' Year-end conversion is done by DataConversionYearEnd; errors are shown rather than
        ' raised again.
        DataConversionYearEnd()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminDataconversionYearClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    ''' <summary>
    ''' Every call returns True; no check is made.
    ''' </summary>
    Private Function LastYearsPINOK() As Boolean
        On Error GoTo ErrHandler

        LastYearsPINOK = True

        Exit Function
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.LastYearsPINOK"
        End If
        DisplayErrorMessage(Err)
    End Function


    Private Sub mnuAdminDataconversionCompanyImport()
        On Error GoTo ErrHandler


        ' Runs the company import helper and reports any error it raises.
        DataConversionCompanyImport()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminDataconversionCompanyImport"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuAdminPayrollStatusClick()
        On Error GoTo ErrHandler

        Dim objReport As clsReportValues

        objReport = New clsReportValues

        With objReport
            ' Same pattern as the audit trail item, with a different report ID and no further
            ' report values set.
            .ReportId = 34

            InitReport(objReport, Nothing)
        End With

        objReport = Nothing

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminPayrollStatusClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuAdminCompanyListClick()
        On Error GoTo ErrHandler

        Dim objReport As clsReportValues

        objReport = New clsReportValues

        With objReport
            ' Opens the report with only ReportId set and no second InitReport argument.
            .ReportId = 106
            InitReport(objReport, Nothing)
        End With

        objReport = Nothing

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminCompanyListClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuAdminPersonnelmanagerExportalldataClick()
        On Error GoTo ErrHandler

        Dim lintEmployeeRecordNo As Integer
        ' lintEmployeeRecordNo is never assigned, so ExportVPData receives 0 together with True
        ' for new employees only.
        Dim blnNewEmployeesOnly As Boolean = True
        ExportVPData(lintEmployeeRecordNo, blnNewEmployeesOnly)
        ' The confirmation appears whenever ExportVPData returns without raising an error.
        DisplayInformationMessage("Data has been Exported.")

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminPersonnelmanagerExportalldataClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuAdminPersonnelmanagerLinkstatusClick()
        On Error GoTo ErrHandler

        ' Opened modally through the VB default instance of frmVPLink.
        frmVPLink.ShowDialog()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminPersonnelmanagerLinkstatusClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub mnuAdminPersonnelmanagerRefreshdataClick()
        On Error GoTo ErrHandler


        ' Wraps RefreshVBT with the usual relabel-and-display error handling.
        RefreshVBT()

        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuAdminPersonnelmanagerRefreshdataClick"
        End If
        DisplayErrorMessage(Err)
    End Sub


#End Region

End Class
