' Menu handlers for the main MDI form, covering company section maintenance, employee operations,
' FBI submission tasks and help screens. Three Click handlers (mnuCompanySections,
' mnuEmployeeMaintenance and mnuFBI) read the menu control-array index, name and time the chosen
' action with StartTimer and StopTimer, and pass work to private helpers. The employee helpers
' find the open frmMain by name in Application.OpenForms and act on its tree view selection or on
' gobjGlobalData.CurrentEmployee, so those helpers share that global state. Database work goes
' through gobjCYRITO calls and ADODB recordsets. Most routines use On Error GoTo, relabel
' GALNETEC-sourced errors with their own name, and report through DisplayErrorMessage.
Imports CYRITO
Imports ADODB

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Indexes 1 to 3 each open a modal form and close it once ShowDialog returns. Index 4 deletes
    ''' sections in two passes and reports the combined total. Any other index does nothing except
    ''' stop the timer with an unset action name.
    ''' </summary>
    Public Sub mnuCompanySections_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuCompanySections.Click
        Dim intIndex As Short = mnuCompanySections.GetIndex(eventSender)
        ' Despite its name, this holds a section key read from the grouped query below, not a
        ' count.
        Dim lngSectionCount As Long
        Dim lngCompanySectionCount As Long
        Dim lngCompanyCount As Long
        Dim lngPKSection As Long
        Dim intSectionCount As Integer
        Dim strAction As String
        Dim strSQL As String
        Dim blnOK As Boolean
        Dim objCompanys As clsCompanys
        Dim objSections As clsSections
        Dim objUsers As clsUsers
        Dim blnTest As Boolean
        Dim objfrmCompSection As frmCompSection
        Dim objfrmCurrentSection As frmCurrentSection
        Dim objSection As clsSection
        Dim objfrmSectionMaintenance As frmSectionMaintenance
        Dim rsUserTypes As New Recordset
        Dim rsSection1 As Recordset
        Dim rsSectionUse As Recordset

        rsSection1 = New Recordset
        rsSectionUse = New Recordset
        On Error GoTo Err_Handler

        StartTimer()

        objSections = New clsSections
        Select Case intIndex
            Case 1
                strAction = "Section Maintenance"
                objfrmSectionMaintenance = New frmSectionMaintenance
                objfrmSectionMaintenance.ShowDialog()
                objfrmSectionMaintenance.Close()
                objfrmSectionMaintenance = Nothing

            Case 2
                strAction = "Company Sections"
                objfrmCompSection = New frmCompSection
                objfrmCompSection.ShowDialog()
                objfrmCompSection.Close()
                objfrmCompSection = Nothing
            Case 3
                strAction = "Current Section"
                objfrmCurrentSection = New frmCurrentSection
                objfrmCurrentSection.ShowDialog()
                objfrmCurrentSection.Close()
                objfrmCurrentSection = Nothing
            Case 4
                strAction = "Delete unused section"
                objSections = New clsSections
                ' First pass: a section returned by TorteTecSelectUnusuedSections is deleted only
                ' if no User row points to it through CurrentSection. The result of the user
                ' lookup is not checked, so an empty collection is treated as meaning no users.
                If gobjCYRITO.TorteTecSelectUnusuedSections(objSections) Then

                    For Each objSection In objSections.CollectionObj
                        objUsers = New clsUsers
                        blnOK = gobjCYRITO.TorteTecSelectEntityByFK("User", "CurrentSection", CInt(objSection.PKSection), objUsers)

                        If objUsers.Count = 0 Then
                            blnOK = gobjCYRITO.TorteTecDeleteEntity("Section", objSection)
                            intSectionCount = intSectionCount + 1
                        End If
                    Next objSection
                End If

                rsUserTypes.LockType = LockTypeEnum.adLockReadOnly
                ' Second pass input: one row per lngfksection, giving how many of that section's
                ' companies have blnclosed = 1.
                strSQL = "select count(lngpkcompany) as DeletedCount, lngfksection from tblcompany where blnclosed = 1 group by lngfksection"
                blnTest = False
                blnOK = gobjCYRITO.TorteTecSelectRecordset(strSQL, rsUserTypes, LockTypeEnum.adLockReadOnly)

                ' Looks up the '(None)' placeholder section. Companies of a section deleted below
                ' are moved to it, so its key must be in lngPKSection before the loop starts.
                strSQL = "select lngPKSection from tblSection where strSection = '(None)'"
                rsSectionUse = New Recordset
                blnOK = gobjCYRITO.TorteTecSelectRecordset(strSQL, rsSectionUse, LockTypeEnum.adLockReadOnly)

                ' When BOF and EOF are both true the query returned no rows, so the placeholder is
                ' created and its new key is returned into lngPKSection.
                If rsSectionUse.BOF And rsSectionUse.EOF Then
                    objSection = New clsSection
                    With objSection
                        .Modifiable = False
                        .Description = "(None)"
                        .Section = "(None)"
                    End With
                    blnOK = gobjCYRITO.TorteTecInsertEntity("Section", objSection, lngPKSection)

                Else
                    lngPKSection = CLng(rsSectionUse.Fields("lngPKSection").Value)
                End If

                ' A section is deleted only when its closed-company count equals its total company
                ' count. For example, a section with 3 closed companies out of 3 is deleted and
                ' its companies moved; one with 3 closed out of 4 is kept.
                While Not rsUserTypes.EOF
                    lngSectionCount = CLng(rsUserTypes.Fields("lngfksection").Value)
                    lngCompanySectionCount = CLng(rsUserTypes.Fields("DeletedCount").Value)
                    strSQL = "select count(lngpkcompany) as companycount from tblcompany where lngfksection = " & lngSectionCount
                    rsSection1 = New Recordset
                    blnOK = gobjCYRITO.TorteTecSelectRecordset(strSQL, rsSection1, LockTypeEnum.adLockReadOnly)
                    ' Without this row check, reading companycount from an empty recordset would
                    ' raise an error and end the whole cleanup.
                    If Not (rsSection1.BOF And rsSection1.EOF) Then
                        lngCompanyCount = CLng(rsSection1.Fields("companycount").Value)
                        If lngCompanySectionCount = lngCompanyCount Then
                            objSections = New clsSections
                            ' The collection is indexed from 1, so objSections(1) is the section
                            ' loaded for this key. intSectionCount goes up whatever value the
                            ' delete returns into blnTest.
                            If gobjCYRITO.TorteTecSelectEntity("Section", CInt(lngSectionCount), objSections) Then
                                objSection = objSections(1)
                                blnTest = gobjCYRITO.TorteTecDeleteEntity("Section", objSection)
                                intSectionCount = intSectionCount + 1
                                objCompanys = New clsCompanys
                                ' Companies still carrying the deleted section key are moved to
                                ' the '(None)' section, so their FKSection points at an existing
                                ' row.
                                blnOK = gobjCYRITO.TorteTecSelectEntityByFK("Company", "Section", CInt(lngSectionCount), objCompanys)

                                If blnOK Then
                                    For Each objCompany As clsCompany In objCompanys.CollectionObj
                                        objCompany.FKSection = lngPKSection
                                        blnOK = gobjCYRITO.TorteTecUpdateEntity("Company", objCompany)
                                    Next objCompany

                                End If
                            End If
                        End If
                    End If
                    rsUserTypes.MoveNext()
                End While

                ' The count covers both passes. For example, 1 deletion in the first pass and 2 in
                ' the second gives "3 Sections Deleted."; exactly 1 gives the singular wording.
                If intSectionCount > 0 Then
                    If intSectionCount > 1 Then
                        DisplayInformationMessage(intSectionCount & " Sections Deleted.")
                    Else
                        DisplayInformationMessage(intSectionCount & " Section Deleted.")
                    End If
                Else
                    DisplayInformationMessage("All sections have a company related to them.")
                End If
        End Select

        StopTimer(strAction)

        Exit Sub

Err_Handler:
        If (UCase(Err.Source) = "GALNETEC") Then
            ' Error raised from any announcement MEssage classes
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' The selected node's name starting with "Com" marks a company node, which cannot be
    ''' back-processed.
    ''' </summary>
    Private Sub mnuEmployeeBackprocessClick()

        Dim objLUPayrollStatuses As New clsLUPayrollStatuss
        Dim intLeftStatus As Integer
        Dim intDueToLeaveStatus As Integer

        On Error GoTo Err_Handler

        ' frmMain is found by name among the open forms. If it is not open, var is Nothing and the
        ' next member access raises an error that Err_Handler reports.
        Dim forms As FormCollection = Application.OpenForms
        Dim var As frmMain = CType(forms("frmMain"), frmMain)

        'Check its an employee that has been selected
        If LeftString(var.tvwCompany.SelectedNode.Name, 3) = "Com" Then
            DisplayInformationMessage("An employee must be selected to back process.")
        Else
            'select the leaver status
            SelectLUPayrollStatusRecords(objLUPayrollStatuses)
            ' Both status keys are looked up by name, but only the Left key is compared below, so
            ' an employee whose status is Due to Leave can still be back-processed.
            IdentifyLUPayrollStatusRecord("Left", objLUPayrollStatuses, intLeftStatus)
            IdentifyLUPayrollStatusRecord("Due to Leave", objLUPayrollStatuses, intDueToLeaveStatus)

            If (gobjGlobalData.CurrentEmployee.FKLUPayrollStatus <> intLeftStatus) Then
                BackProcess(False)
            Else
                DisplayInformationMessage("Employee is set as leaver and can not be back processed.")
            End If
        End If

        ' Clearing var only drops this local reference; frmMain itself stays open.
        var = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            ' Error raised from any announcement MEssage classes
            Err.Source = "frmMDI.mnuEmployeeBackprocess_Click"
        End If
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Opens the CIS subcontractor details screen as a modal dialog and returns once the user
    ''' closes it.
    ''' </summary>
    Private Sub SubcontractorDetailsForm()

        Dim objFrmCISSubcontractorDetails As frmCISSubcontractorDetails

        On Error GoTo Err_Handler

        objFrmCISSubcontractorDetails = New frmCISSubcontractorDetails
        With objFrmCISSubcontractorDetails

            ' Display SubcontractorDetails screen
            .ShowDialog()
        End With
        objFrmCISSubcontractorDetails = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            ' Error raised from any announcement MEssage classes
            Err.Source = "frmMDI.SubcontractorDetailsForm"
        End If
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Brought-forward figures can be entered only when the current employee's company has at least
    ''' one worker in the user's pay mode.
    ''' </summary>
    Private Sub mnuEmployeeBFClick()

        Dim blnOK As Boolean
        Dim objEmployeesForCompany As New clsEmployeesForCompanys

        On Error GoTo Err_Handler

        ' The arguments request staff-name order, no search term or comparison, no display-level
        ' filters and all worker types, so Count covers every worker the call returns for that
        ' company.
        blnOK = gobjCYRITO.TorteTecSelectEmployeesForCompany(CInt(gobjGlobalData.CurrentEmployee.FKCompany), _
                                                              gobjGlobalData.CurrentUser.QPayMode, _
                                                              objEmployeesForCompany, 0, _
                                                              clsQTACBL.TorteTecSortEmployeeField.qgSortStaffName, True, _
                                                              clsQTACBL.TorteTecSearchField.qgSearchFieldNone, _
                                                              clsQTACBL.TorteTecSearchComparison.qgSearchComparisonNone, "", _
                                                              clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, -1, _
                                                              clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, -1, _
                                                              clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, -1, _
                                                              clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, 0, _
                                                              clsQTACBL.enmEmployeeTypeSelection.enmAllWorkers)

        If objEmployeesForCompany.Count > 0 Then
            EmployeeBF()
        Else
            DisplayInformationMessage("There must be at least 1 employee to add BF figures.")
        End If

        Exit Sub

Err_Handler:

        If (UCase(Err.Source) = "GALNETEC") Then
            Err.Source = "frmMDI.mnuEmployeeBF_Click"
        End If
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' The pay period is closed through frmMain.CloseEmployeePayPeriod(True), and only when frmMain
    ''' reports that an employee operation is allowed.
    ''' </summary>
    Private Sub mnuEmployeeCloseClick()

        On Error GoTo Err_Handler

        Dim forms As FormCollection = Application.OpenForms
        Dim var As frmMain = CType(forms("frmMain"), frmMain)

        ' Does an employee node have focus
        If (var.EmployeeOperationAllowed = True) Then
            ' Yes

            Call var.CloseEmployeePayPeriod(True)
        Else
            ' No

            DisplayInformationMessage("An employee must be selected from the list before the pay period can be closed")

        End If

        var = Nothing

        Exit Sub
Err_Handler:

        If (UCase(Err.Source) = "GALNETEC") Then
            Err.Source = "frmMDI.mnuEmployeeClose_Click"
        End If
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Wraps DeleteEmployee so that its errors are relabelled with this menu's name before they are
    ''' displayed.
    ''' </summary>
    Private Sub mnuEmployeeDeleteClick()

        On Error GoTo Err_Handler

        DeleteEmployee()

        Exit Sub

Err_Handler:

        If (UCase(Err.Source) = "GALNETEC") Then
            Err.Source = "frmMDI.mnuEmployeeDelete_Click"
        End If
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' If the tree node is an employee node, that employee is loaded into CurrentEmployee first;
    ''' otherwise the employee already in CurrentEmployee is duplicated. The tree is then rebuilt
    ''' for the current company so the copy appears in it.
    ''' </summary>
    Private Sub mnuEmployeeDuplicateClick()

        On Error GoTo Err_Handler

        Dim objEmployees As clsEmployees
        Dim blnOK As Boolean
        Dim lngPKEmployee As Long

        Dim forms As FormCollection = Application.OpenForms
        Dim var As frmMain = CType(forms("frmMain"), frmMain)

        blnOK = True

        'Checks the treeview a Selected Node and if the node of Called Employee is selected
        If var.SelectedTreeViewNode.Substring(0, 3) = "Emp" Then
            lngPKEmployee = CLng(var.SelectedTreeViewNode.Substring(3))
            objEmployees = New clsEmployees
            blnOK = gobjCYRITO.TorteTecSelectEntity("Employee", CInt(lngPKEmployee), objEmployees)

            ' CurrentEmployee is replaced only when the lookup found a row; otherwise the previous
            ' CurrentEmployee is the one duplicated.
            If (objEmployees.Count > 0) Then
                gobjGlobalData.CurrentEmployee = objEmployees(1)
            End If
        End If
        With gobjGlobalData.CurrentEmployee
            DuplicateEmployee(.PKEmployee)
        End With

        var.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)

        var = Nothing

        Exit Sub

Err_Handler:

        If (UCase(Err.Source) = "GALNETEC") Then
            Err.Source = "frmMDI.mnuEmployeeDuplicateClick"
        End If
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' The employee is loaded only when an employee operation is allowed and PKEmployee is
    ''' positive. Both failure cases show the same message.
    ''' </summary>
    Private Sub mnuEmployeeLoadClick()

        On Error GoTo Err_Handler

        Dim forms As FormCollection = Application.OpenForms
        Dim var As frmMain = CType(forms("frmMain"), frmMain)

        ' Check if an employee node has focus
        If (var.EmployeeOperationAllowed = True) Then

            If gobjGlobalData.CurrentEmployee.PKEmployee > 0 Then
                var.LoadEmployee()
            Else
                DisplayInformationMessage("An employee must be selected from the list before their details can be loaded")

            End If
        Else
            DisplayInformationMessage("An employee must be selected from the list before their details can be loaded")
        End If

        var = Nothing

        Exit Sub

Err_Handler:

        If (UCase(Err.Source) = "GALNETEC") Then
            Err.Source = "frmMDI.mnuEmployeeLoad_Click"
        End If
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' This routine has no error handler of its own, so its errors go to
    ''' mnuEmployeeMaintenance_Click's handler. Maintenance is also allowed when PKEmployee is -1,
    ''' even if no employee operation is allowed.
    ''' </summary>
    Private Sub mnuEmployeeMaintenanceClick()
        Dim forms As FormCollection = Application.OpenForms
        Dim var As frmMain = CType(forms("frmMain"), frmMain)

        ' Does na employee node have focus
        ' Yes.
        ' Call employee maintenance
        If (var.EmployeeOperationAllowed Or gobjGlobalData.CurrentEmployee.PKEmployee = -1) Then
            EmployeeMaintenance(qgModificationModeEnum.qgModificationModeUpdate)
        Else

            ' No. Inform user
            DisplayInformationMessage("An employee must be selected from the list before their details can be changed.")

        End If
        var = Nothing

    End Sub

    ''' <summary>
    ''' Starts its own timer as well as the one started by mnuEmployeeMaintenance_Click. On the
    ''' error path StopTimer is skipped.
    ''' </summary>
    Private Sub mnuEmployeeOpenandpayClick()

        On Error GoTo Err_Handler
        StartTimer()
        Dim strAction As String = "Open and Pay employee"

        Dim forms As FormCollection = Application.OpenForms
        Dim var As frmMain = CType(forms("frmMain"), frmMain)

        ' Does an employee node have focus
        If (var.EmployeeOperationAllowed = True) Then
            ' Yes
            Call var.OpenandPayEmployee()
        Else
            ' No
            DisplayInformationMessage("An employee must be selected from the list before they can be Opened and Paid")
        End If

        var = Nothing
        StopTimer(strAction)
        Exit Sub

Err_Handler:

        If (UCase(Err.Source) = "GALNETEC") Then
            Err.Source = "frmMDI.mnuEmployeeOpenandpay_Click"
        End If
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' frmMain.PerformSecondPayment is called without any employee-selection check here; any check
    ''' happens inside that method.
    ''' </summary>
    Private Sub mnuEmployeeSecondaryPaymentClick()
        On Error GoTo Err_Handler

        Dim forms As FormCollection = Application.OpenForms
        Dim var As frmMain = CType(forms("frmMain"), frmMain)

        var.PerformSecondPayment()
        var = Nothing

        Exit Sub

Err_Handler:

        If (UCase(Err.Source) = "GALNETEC") Then
            Err.Source = "frmMDI.mnuEmployeeSecondaryPayment_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Indexes 4, 6 and 12 are separators, which leave strAction unset. Index 5 runs absence
    ''' recording but logs the action as "Employee maintenance".
    ''' </summary>
    Public Sub mnuEmployeeMaintenance_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuEmployeeMaintenance.Click

        Dim intIndex As Short = mnuEmployeeMaintenance.GetIndex(eventSender)

        Dim strAction As String

        On Error GoTo Err_Handler

        StartTimer()

        ' Most helpers trap and display their own errors, so this handler mainly receives errors
        ' from helpers without a handler, such as mnuEmployeeMaintenanceClick.
        Select Case intIndex
            Case 1
                strAction = "Employee maintenance"

                Call mnuEmployeeMaintenanceClick()

            Case 2
                strAction = "Employee brought forward"
                mnuEmployeeBFClick()

            Case 3
                strAction = "Employee subcontractor details"
                SubcontractorDetailsForm()

            Case 4

                ' Do nothing, Separator line

            Case 5
                strAction = "Employee maintenance"
                mnuAbsenceRecordingClick()

            Case 6

                ' Do nothing, Separator line

            Case 7
                strAction = "Load employee maintenance"
                mnuEmployeeLoadClick()

            Case 8
                strAction = "Open and pay employee"
                mnuEmployeeOpenandpayClick()

            Case 9
                strAction = "Close pay period"
                mnuEmployeeCloseClick()

            Case 10
                strAction = "Employee back process"
                mnuEmployeeBackprocessClick()

            Case 11
                strAction = "Employee second payment"
                mnuEmployeeSecondaryPaymentClick()

            Case 12
                ' Do nothing, Separator line

            Case 13
                strAction = "Employee delete"

                Call mnuEmployeeDeleteClick()

            Case 14
                strAction = "Duplicate employee"

                Call mnuEmployeeDuplicateClick()
        End Select

        StopTimer(strAction)
        Exit Sub

Err_Handler:

        If (UCase(Err.Source) = "GALNETEC") Then
            Err.Source = "frmMDI.mnuEmployeeMaintenance_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Switches the wait cursor on while the validation report runs and restores the saved cursor
    ''' afterwards.
    ''' </summary>
    Private Sub mnuFBIEOYValidationClick()
        On Error GoTo Err_Handler
        Dim _orgCursor As Cursor = Cursor.Current
        Dim lngpksubmission As Long = 0
        Cursor.Current = Cursors.WaitCursor

        ' FBIType is set to full-and-complete in the shared global data before the report runs, so
        ' later readers of gobjGlobalData see this value.
        gobjGlobalData.FBIType = qgFBIType.qgFBIFullandComplete
        EOYValidationReport(CInt(gobjGlobalData.CurrentCompany.PKCompany), True, 0, qgDisplayLevelsEnum.qgDisplayLevelNone, 0, qgDisplayLevelsEnum.qgDisplayLevelNone, 0, qgDisplayLevelsEnum.qgDisplayLevelNone, 0, lngpksubmission, False)

        Cursor.Current = _orgCursor
        Exit Sub
Err_Handler:
        If UCase(Err.Source) = "GALNETEC" Then
            ' Error raised from any announcement MEssage classes
            Err.Source = "frmMDI.mnuFBIEOYValidation_Click"

        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Submission needs a SenderId and a non-blank AuthenicationValue. A Nothing SenderId is
    ''' reported as no companies defined.
    ''' </summary>
    Private Sub mnuFBIProcessEOYClick()

        On Error GoTo Err_Handler

        Dim objFBILogon As frmFBILogon

        ' FBI Setup
        Dim objfrmCompany As frmCompany

        If (gobjGlobalData.CurrentCompany.SenderId Is Nothing) Then
            DisplayWarningMessage("No companies have been defined.")
            Exit Sub
        Else
            ' VB's Or evaluates both sides, so AuthenicationValue.Trim runs even when SenderId is
            ' blank, and a Nothing AuthenicationValue raises an error into Err_Handler.
            If ((gobjGlobalData.CurrentCompany.SenderId = "") Or (gobjGlobalData.CurrentCompany.AuthenicationValue.Trim = "")) Then
                ' Inform user
                DisplayWarningMessage(gobjGlobalData.CurrentCompany.CompanyName & " File by Internet (FBI) User ID and Password are missing.")

                ' Bring up Company Mant
                gobjGlobalData.CompanyTab = 10
                ' The company form opens on the tab set through CompanyTab (10) so the missing
                ' credentials can be entered. The submission then stops without reaching the logon
                ' form.
                objfrmCompany = New frmCompany
                objfrmCompany.ShowDialog(Me)
                objfrmCompany = Nothing
                Exit Sub
            Else
                ' My.Forms returns the default frmFBILogon instance, so its QuerySubmissionStatus
                ' flag is cleared before each modal show. BringToFront runs only after the dialog
                ' has closed.
                objFBILogon = My.Forms.frmFBILogon

                With objFBILogon
                    .QuerySubmissionStatus = False
                    .ShowDialog()
                    .BringToFront()
                End With
                objFBILogon = Nothing
            End If
        End If

        Exit Sub

Err_Handler:

        If (UCase(Err.Source) = "GALNETEC") Then
            Err.Source = "frmMDI.mnuFBIProcessEOY_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    Private Sub mnuFBISetupClick()

        On Error GoTo Err_Handler

        Dim objFBI As frmFBI

        ' FBI Setup
        objFBI = New frmFBI
        With objFBI
            .ShowDialog()
        End With
        objFBI = Nothing

        Exit Sub

Err_Handler:

        If (UCase(Err.Source) = "GALNETEC") Then
            Err.Source = "frmMDI.mnuFBISetup_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' The plain-paper P45 report runs only when AnyLeaversInSel returns True. It passes report 163
    ''' and an empty DataSet to RunReportDll.
    ''' </summary>
    Public Sub mnuEmployeeP45PlainPaper_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuEmployeeP45PlainPaper.Click

        Dim dsEmployeeP45 As New DataSet
        Dim strMessage As String

        On Error GoTo Err_Handler

        If AnyLeaversInSel() Then
            RunReportDll(163, dsEmployeeP45, False, Nothing)
        Else
            strMessage = "Report could not be run because there are no Leavers in your selection"
            DisplayInformationMessage(strMessage)
            Exit Sub
        End If

        Exit Sub

Err_Handler:

        If (UCase(Err.Source) = "GALNETEC") Then
            Err.Source = "frmMDI.mnuEmployeeP45PlainPaper_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Indexes 2, 8 and 9 leave the Select without any action or action name.
    ''' </summary>
    Public Sub mnuFBI_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuFBI.Click

        Dim intIndex As Short = mnuFBI.GetIndex(eventSender)

        Dim strAction As String
        Dim blnLimitToSingleCompany As Boolean

        On Error GoTo Err_Handler

        StartTimer()

        Select Case intIndex
            Case 1
                strAction = "FBI Setup"
                mnuFBISetupClick()
            Case 2
                Exit Select

            Case 3
                strAction = "FBI EOY Totals"
                mnuFBIEOYTotals()

            Case 4
                strAction = "FBI EOY validation"
                mnuFBIEOYValidationClick()

            Case 5
                strAction = "FBI Enter P38A"
                mnuP38A()

            Case 6
                strAction = "Submit to HMRC"
                mnuFBIProcessEOYClick()

            Case 7
                strAction = "Schedule submission"
                mnuScheduleSubmission()
            Case 8
                Exit Select
            Case 9
                Exit Select
            Case 10
                strAction = "Query submission status"
                QuerySubmissionStatus()
            Case 11
                strAction = "View FBI responses"
                ViewFBIResponses()
            Case 12
                ' Index 12 passes the current company key with blnLimitToSingleCompany set to
                ' False, so the single-company limit is turned off for the declarations print.
                blnLimitToSingleCompany = False
                strAction = "FBI declarations print"
                PrintP35Report(CInt(gobjGlobalData.CurrentCompany.PKCompany), blnLimitToSingleCompany)
        End Select

        StopTimer(strAction)
        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuBatchMaintenance_Click"

        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Shows the About dialog modally. Errors are displayed without changing their source.
    ''' </summary>
    Private Sub mnuHelpAbout()
        On Error GoTo Err_Handler

        Dim objfrmAbout As frmAbout
        objfrmAbout = New frmAbout
        With objfrmAbout
            .ShowDialog()
        End With

        objfrmAbout = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            ' Error raised from any announcement MEssage classes

        End If
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Opens the tax rates screen for the year taken from the global tax year setting.
    ''' </summary>
    Private Sub mnuHelpRates()

        On Error GoTo Err_Handler
        Dim objfrmRates As frmTaxRates
        objfrmRates = New frmTaxRates
        With objfrmRates
            ' The year is the first four characters of gobjGlobalData.TaxYear, so a value starting
            ' "2018" gives 2018. Non-numeric leading characters make CInt fail, and the error is
            ' sent to Err_Handler.
            .TaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4))
            .ShowDialog()
        End With

        objfrmRates = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            ' Error raised from any announcement MEssage classes

        End If
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Starts an external responder program with a BULLETIN request, but only if
    ''' VersionResponder1819.exe is present in the application folder; otherwise it returns quietly.
    ''' </summary>
    Private Sub ViewBulletin()
        Dim strCommand As String
        Dim strEXE As String
        Dim strVariant As String = ""
        Dim intMajorVersion As Integer
        On Error GoTo Err_Handler
        Dim intBuildNo As Long = 0

        ' EXEMajorMinorVersion's return value becomes the first field of the argument string built
        ' below.
        strCommand = EXEMajorMinorVersion(intMajorVersion, intBuildNo)

        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\VersionResponder1819.exe") Then
            ' Variant types 0, 1 and 2 map to TALMEVIK, DIAMOND and GALRALIA. Any other type
            ' leaves strVariant empty, so the launched name becomes VersionResponder1819.exe.
            Select Case gobjGlobalData.CurrentVariant.VariantType
                Case 0
                    strVariant = "TALMEVIK"

                Case 1
                    strVariant = "DIAMOND"

                Case 2
                    strVariant = "GALRALIA"

            End Select

            ' The arguments form one comma-separated token: the version string, 1819, the variant
            ' name, BULLETIN, and the current user's key.
            strEXE = strCommand & ",1819," & strVariant & ",BULLETIN," & gobjGlobalData.CurrentUser.PKUser

            ' The existence check uses the name without the variant, while the program launched
            ' includes it, for example VersionResponderDIAMOND1819.exe for variant type 1. With
            ' Wait set to False, Shell returns as soon as the program starts.
            Shell(My.Application.Info.DirectoryPath & "\VersionResponder" & strVariant & "1819.exe " & strEXE, AppWinStyle.NormalFocus, False, -1)

        Else
            Exit Sub
        End If

        Exit Sub

Err_Handler:
        If (UCase(Err.Source) = "GALNETEC") Then
            Err.Source = "frmMDI.ViewBulletin"
        End If
        DisplayErrorMessage(Err)

    End Sub

End Class
