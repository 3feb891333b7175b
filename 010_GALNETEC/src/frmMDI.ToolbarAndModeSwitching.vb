' Handles the main MDI window's report menu clicks, its toolbar buttons and the switch between
' payroll and calculator modes. Each handler reaches the open frmMain through
' Application.OpenForms and reads or updates the shared gobjGlobalData state. Report handlers fill
' a clsReportValues with company, employee or other scope taken from the selected tree node and
' hand it to InitReport. QPayMode and CyneTecMode set gobjGlobalData.CurrentUser.QPayMode, restyle
' the two mode buttons, refresh frmMain and call EnableMenu. EnableByUserCompany turns menu items
' on or off by combining the current user-company permissions with that mode flag. Errors go to a
' ProcError label that tags the source and either shows or re-raises the error.
Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the P60 request from the company tree's selected node. A node whose name starts with
    ''' "Level" passes the values object to PopDeptDivLocForRptVal. A node starting with "Emp" adds
    ''' the current employee. Any other node leaves the request scoped to the current company only.
    ''' </summary>
    Sub mnuReportsYearendP60PSeal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsYearendP60PSeal.Click

        Dim TVCompanyControl As TreeView
        Dim FC As FormCollection
        Dim strTreeName As String

        Dim objReportVals As clsReportValues
        TVCompanyControl = New TreeView

        On Error GoTo ProcError

        FC = System.Windows.Forms.Application.OpenForms
        ' Looks up the tree inside frmMain by control name. If the form or either named control is
        ' absent, or no node is selected, the next access raises an error that ProcError handles.
        TVCompanyControl = FC.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")

        strTreeName = TVCompanyControl.SelectedNode.Name

        objReportVals = New clsReportValues

        objReportVals.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

        If strTreeName.Length > 4 Then 'To avoid using Left with shorter strings
            ' For example, a node named "Level2" (six characters) passes the length guard and
            ' matches here, while a three-character name skips this test entirely.
            If strTreeName.Substring(0, 5) = "Level" Then
                Call PopDeptDivLocForRptVal(objReportVals)
            End If
        End If

        ' The company id is set in both branches, so an "Emp" node only adds the id of
        ' gobjGlobalData.CurrentEmployee. The employee id is not taken from the node name.
        If strTreeName.Substring(0, 3) = "Emp" Then
            objReportVals.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            objReportVals.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
        Else
            objReportVals.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        End If

        objReportVals.ReportId = eReports.eqP60PSeal

        ' InitReport receives the fully populated values object, with Nothing as its second
        ' argument.
        Call InitReport(objReportVals, Nothing)

        objReportVals = Nothing

        Exit Sub

ProcError:

        With Err
            ' Only an error whose Source equals this literal has it replaced with the qualified
            ' method name. Any other source is shown unchanged.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsYearendP60PSeal_Click"
            End If

        End With
        Call DisplayErrorMessage(Err)

    End Sub
    ''' <summary>
    ''' Left empty, so check-state changes on this menu have no effect of their own.
    ''' </summary>
    Private Sub mnuStatusReports_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuStatusReports.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Runs the status reports. GetIndex gives the position of the clicked item in the
    ''' mnuStatusReports menu array, and that position picks the report.
    ''' </summary>
    Sub mnuStatusReports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuStatusReports.Click
        Dim Index As Short = mnuStatusReports.GetIndex(eventSender)

        Dim TVCompanyControl As TreeView
        Dim FC As FormCollection
        Dim strTreeName As String

        Dim objReportVals As clsReportValues
        TVCompanyControl = New TreeView

        On Error GoTo ProcError

        FC = System.Windows.Forms.Application.OpenForms
        TVCompanyControl = FC.Item("frmMain").Controls("fraTreeView").Controls("tvwCompany")

        strTreeName = TVCompanyControl.SelectedNode.Name

        objReportVals = New clsReportValues

        objReportVals.FBIReport = True 'This needs to be set for status reports

        ' Indexes 1 and 2 set only the report id. Indexes 3 to 7 set MultiCompany. Index 8 adds
        ' the employee only for an "Emp" node. Indexes 9 and 10 set the current company. An index
        ' outside 1 to 10 reaches InitReport with ReportId never assigned.
        Select Case Index
            Case 1
                objReportVals.ReportId = eReports.eqPendingFBI
            Case 2
                objReportVals.ReportId = eReports.eqRejectedFBI
            Case 3
                objReportVals.MultiCompany = True
                objReportVals.ReportId = eReports.eqAcknowledgementsMulticompany
            Case 4
                objReportVals.MultiCompany = True
                objReportVals.ReportId = eReports.eqAcceptedFBIsMulticompany
            Case 5
                objReportVals.MultiCompany = True
                objReportVals.ReportId = eReports.eqTransmissionFailures

            Case 6
                objReportVals.MultiCompany = True
                ' Report 6 gets its ReportId only when this specific local directory exists.
                ' Otherwise the request goes to InitReport with MultiCompany set and no report id.
                If System.IO.Directory.Exists("C:\TALMEVIK Developer") Then
                    objReportVals.ReportId = eReports.eqP6sEnabled
                End If
            Case 7
                objReportVals.MultiCompany = True
                objReportVals.ReportId = eReports.eqP45sFailedDueToWrongData
            Case 8
                If strTreeName.Substring(0, 3) = "Emp" Then
                    objReportVals.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
                End If
                objReportVals.ReportId = eReports.eqImportedSL2SSP

            Case 9
                objReportVals.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

                objReportVals.ReportId = eReports.eqYTDUnpaid

            Case 10
                ' Overrides the True set before the Select. Among indexes 1 to 10, this is the
                ' only status report sent without the FBIReport flag.
                objReportVals.FBIReport = False
                objReportVals.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

                objReportVals.ReportId = eReports.eqYTDCD222Unpaid

        End Select
        Call InitReport(objReportVals, Nothing)

        objReportVals = Nothing

        Exit Sub

ProcError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuStatusReports_Click"
            End If

        End With
        Call DisplayErrorMessage(Err)

    End Sub
    ''' <summary>
    ''' Delegates to QPayMode, which catches and displays its own errors. Only failures that escape
    ''' that call reach ProcError here.
    ''' </summary>
    Private Sub optQPay_Click()

        On Error GoTo ProcError


        QPayMode()

        Exit Sub

ProcError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.optQPay_Click"
            End If

        End With
        Call DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Delegates to CyneTecMode, which also displays its own errors. This handler's ProcError is a
    ''' second line of defence.
    ''' </summary>
    Private Sub optCyneTec_Click()

        On Error GoTo ProcError


        CyneTecMode()

        Exit Sub

ProcError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.optCyneTec_Click"
            End If

        End With
        Call DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' One handler serves all eight toolbar buttons and dispatches on the clicked item's Name. Each
    ''' Case string must match the designer name exactly, or the click silently does nothing.
    ''' </summary>
    Private Sub tbrMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbrMain_Exit.Click, tbrMain_LoadEmployee.Click, tbrMain_OpenandPayEmployee.Click, tbrMain_CloseEmployee.Click, tbrMain_EmployeeMaintenance.Click, tbrMain_AbsenceRecording.Click, tbrMain_Payslips.Click, tbrMain_Section.Click
        Dim ToolBarItem As System.Windows.Forms.ToolStripItem = CType(eventSender, System.Windows.Forms.ToolStripItem)
        Dim strDefaultPayslipFormat As Boolean
        Dim blnAuditResult As Boolean
        Dim objCurrentSection As frmCurrentSection
        Dim objcompany As frmCompany
        Dim FC As FormCollection
        Dim objfrmMain As frmMain

        FC = System.Windows.Forms.Application.OpenForms
        objfrmMain = FC.Item("frmMain")

        On Error GoTo ProcError

        Select Case ToolBarItem.Name
            Case "tbrMain_Exit"
                Me.Close()

            Case "tbrMain_LoadEmployee"
                ' Every employee action is gated by frmMain.EmployeeOperationAllowed. When it is
                ' false, the user gets a message naming the missing selection and no action runs.
                If objfrmMain.EmployeeOperationAllowed Then
                    Call objfrmMain.LoadEmployee()
                Else
                    Call DisplayInformationMessage("An employee must be selected from the list before their details can be loaded.")
                End If

            Case "tbrMain_OpenandPayEmployee"
                If objfrmMain.EmployeeOperationAllowed Then
                    Call objfrmMain.OpenandPayEmployee()
                Else
                    Call DisplayInformationMessage("An employee must be selected from the list before they can be openend and paid.")
                End If

            Case "tbrMain_EmployeeMaintenance"
                ' Maintenance is also allowed when no employee is loaded (PKEmployee of -1), so
                ' the form can still open in update mode without a tree selection.
                If objfrmMain.EmployeeOperationAllowed Or gobjGlobalData.CurrentEmployee.PKEmployee = -1 Then
                    Call EmployeeMaintenance(qgModificationModeEnum.qgModificationModeUpdate)
                Else
                    Call DisplayInformationMessage("An employee must be selected from the list before their details can be changed.")
                End If

            Case "tbrMain_CloseEmployee"
                If objfrmMain.EmployeeOperationAllowed Then
                    Call objfrmMain.CloseEmployeePayPeriod(True)
                Else
                    Call DisplayInformationMessage("An employee must be selected from the list before their pay period can be closed.")
                End If

            Case "tbrMain_AbsenceRecording"
                If objfrmMain.EmployeeOperationAllowed Then
                    Call AbsenceMaintenance()
                Else
                    Call DisplayInformationMessage("An employee must be selected from the list before Absence Recording can be performed.")
                End If

            Case "tbrMain_Payslips"

                ' Payslips need a user-company record. When RTIActionAfterPayslip is either
                ' file-by-internet option, the current company also needs a SenderId and a
                ' non-blank AuthenicationValue. If either is missing, the company form opens with
                ' CompanyTab set to 10 instead of the payslip report running.
                If gobjGlobalData.CurrentUserCompany Is Nothing Then
                    DisplayInformationMessage("No companies have been defined")
                Else
                    If (gobjGlobalData.CurrentUserCompany.RTIActionAfterPayslip = qgPayslipActionEnum.qgPayslipActionFileByInternet) Or (gobjGlobalData.CurrentUserCompany.RTIActionAfterPayslip = qgPayslipActionEnum.qgPayslipActionPrintAndFileByInternet) Then
                        If (gobjGlobalData.CurrentCompany.SenderId = vbNullString) Or (gobjGlobalData.CurrentCompany.AuthenicationValue.Trim = vbNullString) Then
                            Call DisplayWarningMessage(gobjGlobalData.CurrentCompany.CompanyName & " File by Internet (FBI) User ID and Password are missing.")
                            gobjGlobalData.CompanyTab = 10
                            objcompany = New frmCompany()
                            Call objcompany.ShowDialog(Me)
                            objcompany = Nothing
                        Else
                            ' DefaultPayslipReport gets False on both paths that reach it,
                            ' whichever RTI action is configured.
                            strDefaultPayslipFormat = False
                            Call DefaultPayslipReport(strDefaultPayslipFormat)

                        End If
                    Else
                        strDefaultPayslipFormat = False
                        Call DefaultPayslipReport(strDefaultPayslipFormat)

                    End If
                End If

            Case "tbrMain_Section"
                ' The section dialog is offered only when Bureau or Specialist is set; for anyone
                ' else the button does nothing. The dialog is disposed explicitly because
                ' ShowDialog does not dispose a form when it closes.
                If (gobjGlobalData.Bureau = True) Or (gobjGlobalData.Specialist = True) Then
                    objCurrentSection = New frmCurrentSection
                    objCurrentSection.ShowDialog()
                    objCurrentSection.Dispose()
                    objCurrentSection = Nothing
                End If

        End Select
        ' This step runs after every button, including Exit, but only when this specific local
        ' directory exists. It writes an audit record with the current employee, company and user
        ' names.
        If System.IO.Directory.Exists("C:\TALMEVIK Developer") Then
            blnAuditResult = InsertAuditRecord(gobjGlobalData.CurrentEmployee.FKCompany, gobjGlobalData.CurrentEmployee.PKEmployee, "Timer***? tbrMain_ButtonClick - After calling Open and Pay ***", "", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentUser.UserName, False)
        End If
        objfrmMain = Nothing
        Exit Sub

ProcError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.tbrMain_ButtonClick"
            End If

        End With
        Call DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Checks whether a year-specific migration executable exists in the application folder.
    ''' strYear joins TaxYear characters 3 and 4 with its last two characters, so for a
    ''' seven-character TaxYear it holds characters 3, 4, 6 and 7. The file sought is AppVariant,
    ''' then "DataMigration", then strYear, then ".exe". Dir returns an empty string when nothing
    ''' matches.
    ''' </summary>
    Private Function MigrationInstalled() As Boolean

        On Error GoTo ProcError

        Dim strYear As String

        strYear = Mid(gobjGlobalData.TaxYear, 3, 2) & RightString(gobjGlobalData.TaxYear, 2)

        MigrationInstalled = False

        If Dir(My.Application.Info.DirectoryPath & "\" & gobjGlobalData.AppVariant & "DataMigration" & strYear & ".exe", FileAttribute.Normal) <> vbNullString Then MigrationInstalled = True

        Exit Function

ProcError:

        With Err
            ' Unlike the click handlers, these check functions re-raise the error with this method
            ' named as source. The caller decides how to report it.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.MigrationInstalled"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function
    ''' <summary>
    ''' Checks for a fixed-name executable in the application folder. Errors are tagged and
    ''' re-raised to the caller rather than displayed.
    ''' </summary>
    Private Function YearEndInstalled() As Boolean

        On Error GoTo ProcError

        Dim strYear As String

        strYear = Mid(gobjGlobalData.TaxYear, 3, 2) & RightString(gobjGlobalData.TaxYear, 2)

        YearEndInstalled = False

        If Dir(My.Application.Info.DirectoryPath & "\" & "ZaldeZa.exe", FileAttribute.Normal) <> vbNullString Then YearEndInstalled = True

        Exit Function

ProcError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.YearEndInstalled"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

    ''' <summary>
    ''' Same pattern as MigrationInstalled, but the file sought is AppVariant, then "Export", then
    ''' the four-character year, then ".exe". The result is built in blnTemp and assigned once at
    ''' the end.
    ''' </summary>
    Private Function CompanyExportInstalled() As Boolean

        On Error GoTo ProcError

        Dim strYear As String
        Dim blnTemp As Boolean

        strYear = Mid(gobjGlobalData.TaxYear, 3, 2) & RightString(gobjGlobalData.TaxYear, 2)

        blnTemp = False
        If Dir(My.Application.Info.DirectoryPath & "\" & gobjGlobalData.AppVariant & "Export" & strYear & ".exe", FileAttribute.Normal) <> vbNullString Then blnTemp = True

        CompanyExportInstalled = blnTemp

        Exit Function

ProcError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.CompanyExportInstalled"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

    ''' <summary>
    ''' Switches the interface into payroll mode. It sets the global mode flag, relabels frmMain,
    ''' resets the tax year, rebuilds the calculation methods and tree, and calls EnableMenu. It
    ''' returns True only when frmMain is open and every step completes. With no frmMain, nothing
    ''' changes and the default False is returned. On an error, the message is shown and False is
    ''' returned.
    ''' </summary>
    Function QPayMode() As Boolean

        On Error GoTo ProcError

        Dim blnSuccess As Boolean
        Dim objEmployee As CYRITO.clsEmployees
        Dim objtaxyear As DataItem
        Dim FC As FormCollection
        Dim objfrmMain As frmMain
        Dim lngEmployeeID As Long

        FC = System.Windows.Forms.Application.OpenForms
        objfrmMain = FC.Item("frmMain")


        If Not objfrmMain Is Nothing Then
            gobjGlobalData.CurrentUser.QPayMode = True

            objfrmMain.Calculated = False

            objfrmMain.lblMode.Text = "Payroll Mode"
            objfrmMain.lblModeDescription.Text = "You are in Payroll mode where Employee information can be processed. To perform one off Tax and NI calculations select Calculator Mode."

            ' Button captions and colours are set only for variant types 0 to 3. Other variants
            ' keep whatever styling they already have.
            Select Case gobjGlobalData.CurrentVariant.VariantType
                Case 0, 1, 2, 3

                    optQPay.Text = "PAYROLL"
                    optQPay.BackColor = System.Drawing.Color.LimeGreen
                    optCyneTec.Text = "Calculator"
                    optCyneTec.BackColor = System.Drawing.Color.LightGray
            End Select
            ' Payroll mode always starts on the first tax year in the combo. TaxYear text and
            ' PKLUTaxYear are both read from that one entry so they stay in step. An empty combo
            ' raises here and the switch stops at ProcError.
            cboTaxYear.SelectedIndex = 0
            With gobjGlobalData
                .TaxYear = cboTaxYear.Text
                objtaxyear = cboTaxYear.Items(cboTaxYear.SelectedIndex)
                .PKLUTaxYear = objtaxyear.ID()
            End With
            ' Rebuilt only after TaxYear and PKLUTaxYear are updated, so any use it makes of those
            ' globals sees the newly chosen year.
            Call PopulateCalculationMethodCombo()

            ' With a current company, the tree is refreshed only if frmMain was already populated.
            ' With no company, the records-remaining display is refreshed instead.
            If Not gobjGlobalData.CurrentCompany Is Nothing Then
                If objfrmMain.Populated = True Then
                    objfrmMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
                End If
            Else
                objfrmMain.PopulateRecordsRemaining()
            End If

            objfrmMain.EnableControls(False, False, False)

            ' Populated is set after the tree step. So the first switch into payroll mode skips
            ' PopulateTreeView, and later switches refresh the tree.
            objfrmMain.Populated = True

            Call EnableMenu()

            ' When no employee is loaded but the tree selection is an employee node, the id is
            ' parsed from the text after "Emp"; for example, "Emp123" gives 123. The first fetched
            ' record becomes CurrentEmployee. An empty fetch leaves CurrentEmployee as it was.
            If gobjGlobalData.CurrentEmployee.PKEmployee = -1 Then

                If objfrmMain.SelectedTreeViewNode.Substring(0, 3) = "Emp" Then
                    lngEmployeeID = CLng(objfrmMain.SelectedTreeViewNode.Substring(3))
                    objEmployee = New CYRITO.clsEmployees
                    blnSuccess = gobjCYRITO.TorteTecSelectEntity("Employee", lngEmployeeID, objEmployee)
                    If objEmployee.Count > 0 Then
                        gobjGlobalData.CurrentEmployee = objEmployee.Item(1)
                    End If

                End If

            End If

            QPayMode = True

        End If
        objfrmMain = Nothing
        Exit Function

ProcError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.QPayMode"
            End If

        End With
        Call DisplayErrorMessage(Err)

    End Function

    ''' <summary>
    ''' Switches to calculator mode. It relabels frmMain, asks for a company if none exist, restyles
    ''' the buttons, clears the payroll and assistant flags, and resets frmMain if it is already
    ''' populated. Unlike QPayMode, it does not check that frmMain is open. A missing form raises at
    ''' the first label access, the error is displayed and False is returned.
    ''' </summary>
    Function CyneTecMode() As Boolean

        On Error GoTo ProcError

        Dim FC As FormCollection

        Dim objcompany As frmCompany
        Dim objfrmMain As frmMain

        FC = System.Windows.Forms.Application.OpenForms
        objfrmMain = FC.Item("frmMain")

        objfrmMain.lblMode.Text = "Calculator Mode"
        objfrmMain.lblModeDescription.Text = "You are in Calculator Mode where only saved calculations can be accessed. To process employee information select Payroll Mode."
        objfrmMain.cmdViewNote.Visible = False

        ' With no company defined, the company form is shown modally. The method then carries on
        ' whether or not a company was actually created.
        If DoesCompanyExist() = False Then
            DisplayInformationMessage("No Companies have been defined" & vbCrLf & vbCrLf & "Please create a company before proceeding")
            objcompany = New frmCompany()
            objcompany.ShowDialog()
            objcompany = Nothing
        End If

        Select Case gobjGlobalData.CurrentVariant.VariantType
            Case 0, 1, 2, 3
                optCyneTec.Text = "CALCULATOR"
                optCyneTec.BackColor = System.Drawing.Color.LimeGreen
                optQPay.Text = "Payroll"
                optQPay.BackColor = System.Drawing.Color.LightGray
        End Select

        ' Cleared before EnableMenu and PopulateCalculationMethodCombo run at the end of this
        ' method, so both run with calculator mode already set.
        gobjGlobalData.CurrentUser.QPayMode = False

        gobjGlobalData.LoadedAssistant = False

        gobjGlobalData.AssistantRecordDirty = False

        If objfrmMain.Populated Then
            ' The tax code comes from the current global TaxYear. Calculator mode keeps the
            ' existing year instead of resetting the combo as payroll mode does.
            objfrmMain.txtTaxCode.Text = GetTaxCode(gobjGlobalData.TaxYear)
            objfrmMain.Reset_Renamed()

            If Not gobjGlobalData.CurrentCompany Is Nothing Then
                objfrmMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
            Else
                objfrmMain.PopulateRecordsRemaining()
            End If

            objfrmMain.SetCyneTecDefaultEmployee()

        End If
        'populate the calculation method combo
        Call EnableMenu()
        ' Here the combo is rebuilt after EnableMenu, the reverse of the order QPayMode uses.
        Call PopulateCalculationMethodCombo()

        CyneTecMode = True
        objfrmMain = Nothing

        Exit Function

ProcError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.CyneTecMode"
            End If

        End With
        Call DisplayErrorMessage(Err)

    End Function

    ''' <summary>
    ''' Applies the current user-company permission flags to the menus, combining most of them with
    ''' the mode flag. Items are addressed by fixed indexes in designer menu arrays, so changing the
    ''' menu layout means changing these numbers. CurrentUserCompany must be set; if it is Nothing,
    ''' the first flag read raises, the error is displayed and False is returned.
    ''' </summary>
    Function EnableByUserCompany() As Boolean

        On Error GoTo ProcError

        Dim objUserCompany As CYRITO.clsUserCompany

        Dim FC As FormCollection
        Dim objfrmMain As frmMain

        FC = System.Windows.Forms.Application.OpenForms
        objfrmMain = FC.Item("frmMain")

        objUserCompany = gobjGlobalData.CurrentUserCompany

        ' CompanyView governs company items 1, 3, 5, 6, 7 and 11. In calculator mode, only the
        ' employee reports submenu stays visible and company item 9 is disabled.
        If objUserCompany.CompanyView = True Then
            mnuCompany.Item(1).Enabled = True
            mnuCompany.Item(3).Enabled = True
            mnuCompany.Item(5).Enabled = True
            mnuCompany.Item(6).Enabled = True
            mnuCompany.Item(7).Enabled = True
            mnuCompany.Item(11).Enabled = True

            If gobjGlobalData.CurrentUser.QPayMode = True Then
                Me.mnuReportsCompany.Visible = True
                Me.mnuReportsEmployee.Visible = True
                Me.mnuReportsPayperiod.Visible = True
                Me.mnuReportsYearend.Visible = True
                mnuCompany.Item(9).Enabled = True
            Else
                Me.mnuReportsCompany.Visible = False
                Me.mnuReportsEmployee.Visible = True 'pop employee maint menu option
                Me.mnuReportsPayperiod.Visible = False
                Me.mnuReportsYearend.Visible = False
                mnuCompany.Item(9).Enabled = False
            End If

        Else
            mnuCompany.Item(1).Enabled = False
            mnuCompany.Item(3).Enabled = False
            mnuCompany.Item(5).Enabled = False
            mnuCompany.Item(6).Enabled = False
            mnuCompany.Item(7).Enabled = False
            mnuCompany.Item(11).Enabled = False
            Me.mnuReportsCompany.Visible = False
            Me.mnuReportsEmployee.Visible = False
            Me.mnuReportsPayperiod.Visible = False
            Me.mnuReportsYearend.Visible = False
            mnuCompany.Item(9).Enabled = False

        End If
        ' CompanyEdit alone decides company maintenance item 14 and bulk item 4, whatever the
        ' mode.
        If objUserCompany.CompanyEdit = True Then
            mnuCompany.Item(14).Enabled = True  'Company maint
            mnuCompanyBulk.Item(4).Enabled = True
        Else
            mnuCompany.Item(14).Enabled = False  'Company maint
            mnuCompanyBulk.Item(4).Enabled = False
        End If

        ' With EmployeeView in payroll mode, every employee report item is enabled. In calculator
        ' mode they are all disabled, and the employee report menu itself is enabled only while
        ' frmMain's Save button is hidden.
        If objUserCompany.EmployeeView = True Then
            If gobjGlobalData.CurrentUser.QPayMode = True Then
                mnuEmployeeMaintenance.Item(1).Enabled = True      'udpate employee
                mnuEmployeeMaintenance.Item(5).Enabled = True      'udpate employee
                Me.mnuReportsPayperiod.Enabled = True
                Me.mnuReportsYearend.Enabled = True
                Me.mnuReportsEmployee.Enabled = True
                Me.mnuReportsEmployeeNewrecordcard.Enabled = True
                Me.mnuReportsEmployeeRecordcard.Enabled = True
                Me.mnuReportsEmployeeEmployeNotes.Enabled = True
                Me.mnuReportsEmployeeEmployeEmail.Enabled = True
                Me.mnuReportsPayHistory.Enabled = True '31.10.06
                Me.mnuReportsEmployeePayrolllabels38mm.Enabled = True
                Me.mnuReportsEmployeePayrolllabels46mm.Enabled = True
                Me.mnuReportsEmployeeP45.Enabled = True
                Me.mnuReportsEmployeeP45Starter.Enabled = True
                Me.mnuReportsEmployeeDeclaration.Enabled = True
                Me.mnuReportsEmployeeAddDedAnalysis.Enabled = True
                Me.mnuReportsEmployeeDetailedAEO.Enabled = True
                Me.mnuReportsEmployeeDetailedDecBalance.Enabled = True
                Me.mnuReportsEmployeeP11NIC.Enabled = True
                Me.mnuReportsEmployeeP11Tax.Enabled = True
                Me.mnuReportsEmployeeP11Combo.Enabled = True
                Me.mnuReportsEmployeeAbsenceByDate.Enabled = True
                Me.mnuReportsEmployeeAbsenceByType.Enabled = True

            Else

                mnuEmployeeMaintenance.Item(1).Enabled = False      'udpate employee
                mnuEmployeeMaintenance.Item(5).Enabled = False    'udpate employee
                Me.mnuReportsPayperiod.Visible = False
                Me.mnuReportsYearend.Visible = False

                If objfrmMain.cmdSave.Visible = True Then
                    Me.mnuReportsEmployee.Enabled = False
                Else
                    Me.mnuReportsEmployee.Enabled = True
                End If

                Me.mnuReportsEmployeeNewrecordcard.Enabled = False
                Me.mnuReportsEmployeeRecordcard.Enabled = False
                Me.mnuReportsEmployeeEmployeNotes.Enabled = False
                Me.mnuReportsEmployeeEmployeEmail.Enabled = False
                Me.mnuReportsPayHistory.Enabled = False '31.10.06
                Me.mnuReportsEmployeePayrolllabels38mm.Enabled = False
                Me.mnuReportsEmployeePayrolllabels46mm.Enabled = False
                Me.mnuReportsEmployeeP45.Enabled = False
                Me.mnuReportsEmployeeP45Starter.Enabled = False
                Me.mnuReportsEmployeeDeclaration.Enabled = False
                Me.mnuReportsEmployeeAddDedAnalysis.Enabled = False
                Me.mnuReportsEmployeeDetailedAEO.Enabled = False
                Me.mnuReportsEmployeeDetailedDecBalance.Enabled = False
                Me.mnuReportsEmployeeP11NIC.Enabled = False
                Me.mnuReportsEmployeeP11Tax.Enabled = False
                Me.mnuReportsEmployeeP11Combo.Enabled = False
                Me.mnuReportsEmployeeAbsenceByDate.Enabled = False
                Me.mnuReportsEmployeeAbsenceByType.Enabled = False

            End If
        Else
            mnuEmployeeMaintenance.Item(1).Enabled = False      'udpate employee
            mnuEmployeeMaintenance.Item(5).Enabled = False    'udpate employee
            Me.mnuReportsEmployee.Visible = False
            Me.mnuReportsPayperiod.Visible = False
            Me.mnuReportsYearend.Visible = False

        End If
        ' mnuCompany item 9 is set again below, so EmployeeEdit and the mode decide its final
        ' state over the CompanyView branch. For example, with CompanyView True, EmployeeEdit
        ' False and payroll mode, the item is enabled first and then disabled. mnuBureau is
        ' disabled without EmployeeEdit and is not re-enabled anywhere in this method.
        If objUserCompany.EmployeeEdit = True Then
            If gobjGlobalData.CurrentUser.QPayMode = True Then
                mnuEmployeeMaintenance.Item(7).Enabled = True      'create employee
            Else

                mnuEmployeeMaintenance.Item(7).Enabled = True      'create employee
            End If
            If gobjGlobalData.CurrentUser.QPayMode = True Then
                mnuEmployeeMaintenance.Item(8).Enabled = True     'update company tax and ni
                mnuEmployeeMaintenance.Item(9).Enabled = True    'update employee paydetails
                mnuCompanyBulk.Item(2).Enabled = True  'EMPLOYEE PENSIONS
                mnuCompanyBulk.Item(1).Enabled = True
                mnuCompany.Item(9).Enabled = True
            Else
                mnuEmployeeMaintenance.Item(8).Enabled = False     'update company tax and ni
                mnuEmployeeMaintenance.Item(9).Enabled = False    'update employee paydetails
                mnuCompanyBulk.Item(2).Enabled = False  'EMPLOYEE PENSIONS
                mnuCompanyBulk.Item(1).Enabled = False
                mnuCompany.Item(9).Enabled = False
            End If
        Else

            mnuEmployeeMaintenance.Item(7).Enabled = False      'create employee
            mnuEmployeeMaintenance.Item(8).Enabled = False     'update company tax and ni
            mnuEmployeeMaintenance.Item(9).Enabled = False  'update employee paydetails
            mnuCompanyBulk.Item(2).Enabled = False  'EMPLOYEE PENSIONS
            mnuCompanyBulk.Item(1).Enabled = False
            mnuCompany.Item(9).Enabled = False
            mnuBureau.Enabled = False

        End If

        ' The delete permission is applied together to the maintenance item, the popup item and
        ' the tool strip item, with no mode check.
        If objUserCompany.EmployeeDelete = True Then
            mnuEmployeeMaintenance.Item(13).Enabled = True    'DELETE EMPLOYEE
            Me.mnuPopupEmployeeDelete.Enabled = True
            Me.DeleteEmployeeToolStripMenuItem.Enabled = True
        Else
            mnuEmployeeMaintenance.Item(13).Enabled = False    'DELETE EMPLOYEE
            Me.mnuPopupEmployeeDelete.Enabled = False
            Me.DeleteEmployeeToolStripMenuItem.Enabled = False

        End If
        ' Back processing needs both the permission and payroll mode. Every other combination
        ' disables item 10.
        If objUserCompany.EmployeeBackProcess = True Then
            If gobjGlobalData.CurrentUser.QPayMode = True Then
                mnuEmployeeMaintenance.Item(10).Enabled = True    'back processing
            Else
                mnuEmployeeMaintenance.Item(10).Enabled = False    'back processing
            End If
        Else
            mnuEmployeeMaintenance.Item(10).Enabled = False    'back processing
        End If
        objUserCompany = Nothing

        ' Runs last, so it overrides the P45 enable above. In payroll mode, a subcontractor
        ' employee never gets the P45 report item.
        If gobjGlobalData.CurrentUser.QPayMode Then
            If gobjGlobalData.CurrentEmployee.Subcontractor = True Then
                mnuReportsEmployeeP45.Enabled = False
            End If
        End If
        objfrmMain = Nothing

        EnableByUserCompany = True

        Exit Function

ProcError:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.EnableByUserCompany"
            End If

        End With
        Call DisplayErrorMessage(Err)

    End Function

End Class
