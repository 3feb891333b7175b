' Menu handlers for bureau reports and calculator actions on the MDI form. Each handler with a
' body uses On Error: it renames a GALNETEC error source to its own name and passes Err to
' DisplayErrorMessage. Most report handlers fill a new local clsReportValues with the current
' company's PKCompany and an ENUMReports id, then hand it to InitReport. The spreadsheet and P11
' handlers instead fill the shared gObjReportValues and open a modal form. Several handlers read
' the selected node name of tvwCompany on the open frmMain, and for names beginning with Level
' they let PopDeptDivLocForRptVal add scope; calculator handlers forward to the open frmMain
' instance.
#Region "Imports"
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports System.Drawing
#End Region

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    Private Sub mnuBureauEmployeeCostSpreadsheet()

        Dim objfrmPaySpreadsheet As frmPaySpreadsheet

        On Error GoTo SubError

        ' Replaces any earlier shared gObjReportValues with a fresh object. The dialog below is
        ' created with no arguments, so this global is where the handler leaves the report id and
        ' company while the dialog is open.
        gObjReportValues = New clsReportValues
        gObjReportValues.ReportId = ENUMreports.EmployeeCostSpreadsheet
        gObjReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

        objfrmPaySpreadsheet = New frmPaySpreadsheet
        With objfrmPaySpreadsheet
            ' The same form class is also opened by mnuBureauPaySpreadSheet without setting Text.
            ' This caption, together with the ReportId stored above, is what marks the
            ' employee-cost use.
            .Text = "Create Employee Costs by Department Spreadsheet"
            ' ShowDialog blocks until the user closes the form, so the reference is dropped only
            ' after the dialog's work has finished.
            .ShowDialog()
        End With
        objfrmPaySpreadsheet = Nothing

        Exit Sub

SubError:                                               'This sub could throw any error

        ' UCase makes the test case-insensitive, so GALNETEC, Galnetec or galnetec are all
        ' replaced by this handler's name. A source set by any other component is kept, so the
        ' message still names where the error came from.
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauEmployeeCostSpreadsheet_Click"

        ' DisplayErrorMessage gets the Err object after the source rename. The handler then ends
        ' without retrying or opening anything further.
        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauJobCosting()

        'Job Costing Checking

        Dim objReportValues As clsReportValues

        On Error GoTo SubError

        ' Unlike the form-opening handlers, this one keeps its parameters in a local object and
        ' passes it to InitReport with Nothing as the second argument. The shared gObjReportValues
        ' is left untouched.
        objReportValues = New clsReportValues
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = ENUMReports.JobCostingChecking

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauJobCosting_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuGlobalP11ComboExportClick()

        Dim objfrmP11Export As frmP11Export

        On Error GoTo SubError

        ' Same pattern as the cost spreadsheet: the global is replaced before frmP11Export is
        ' created. Anything that reads it while the modal export form is open gets P11ComboExport
        ' and the current company, not values left from an earlier report.
        gObjReportValues = New clsReportValues
        gObjReportValues.ReportId = ENUMReports.P11ComboExport
        gObjReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

        objfrmP11Export = New frmP11Export
        With objfrmP11Export
            .ShowDialog()
        End With
        objfrmP11Export = Nothing

        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuGlobalP11ComboExportClick"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauPaySpreadSheet()

        Dim objfrmPaySpreadsheet As frmPaySpreadsheet
        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim strSelectedNode As String
        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        ' Finds the company tree by walking from the open form named frmMain, through its
        ' fraTreeView container, to tvwCompany. If any of these names no longer matches, a lookup
        ' yields Nothing and the next member access raises an error that goes to SubError.
        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        ' If no node is selected, SelectedNode is Nothing and reading Name raises an error. The
        ' handler then jumps to SubError before any report values are built.
        strSelectedNode = objtvwCompany.SelectedNode.Name

        ' The global is replaced only after the node name has been read, so a failed tree lookup
        ' leaves the previous gObjReportValues in place.
        gObjReportValues = New clsReportValues
        gObjReportValues.ReportId = ENUMreports.PaySpreadSheet
        gObjReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

        ' The Length > 4 guard stops Substring(0, 5) from raising an error on shorter names. A
        ' four-character name such as Emp1 skips the test, while a name such as Level2 is checked
        ' and matches because its first five characters are Level.
        If strSelectedNode.Length > 4 Then
            If strSelectedNode.Substring(0, 5) = "Level" Then
                ' PopDeptDivLocForRptVal gets the same global instance that the spreadsheet form
                ' will see. Whatever it sets on that object is in place before the dialog is
                ' created.
                Call PopDeptDivLocForRptVal(gObjReportValues)
            End If
        End If

        objfrmPaySpreadsheet = New frmPaySpreadsheet
        With objfrmPaySpreadsheet
            .ShowDialog()
        End With
        objfrmPaySpreadsheet = Nothing

        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauPaySpreadSheet_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauPensionYTD()

        'Bureau Pension Contribution Summary YTD

        Dim strIdString As String
        Dim objReportValues As clsReportValues

        strIdString = ""

        On Error GoTo SubError

        objReportValues = New clsReportValues
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        ' No tree node is read here, so PopDeptDivLocForRptVal is never called. Only CompanyId and
        ' ReportId reach InitReport.
        objReportValues.ReportId = ENUMReports.PensionContributions
        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauPensionYTD_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauRecordBatchInput()

        Dim objfrmBatchRecordMaintenance As frmBatchRecordMaintenance

        On Error GoTo SubError

        objfrmBatchRecordMaintenance = New frmBatchRecordMaintenance
        With objfrmBatchRecordMaintenance
            ' BatchCode on the shared global data is set to -1 before the dialog opens.
            ' ShowDialog(Me) makes this MDI form the owner of the modal dialog.
            gobjGlobalData.BatchCode = -1
            .ShowDialog(Me)
        End With
        objfrmBatchRecordMaintenance = Nothing

        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauBatchInput"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsAutomatedReports_Click()

    End Sub

    Private Sub mnuBureauReportsBacsAuthorisation()

        Dim objReportValues As clsReportValues
        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim strSelectedNode As String
        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        ' The parameter object is created before the tree lookup. If the lookup or the
        ' SelectedNode read fails, control jumps to SubError and the half-built object is never
        ' passed to InitReport.
        objReportValues = New clsReportValues
        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strSelectedNode = objtvwCompany.SelectedNode.Name

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = ENUMReports.ReportBacsAuthorisation

            'Modification 28/08/2012
            If strSelectedNode.Length > 4 Then
                If strSelectedNode.Substring(0, 5) = "Level" Then
                    Call PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
        End With

        ' Only after the optional Level scoping has run does the object go to InitReport. For Com
        ' or Emp nodes it carries just the company id and report id.
        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsBacsAuthorisation_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsDeptCostingDetail()

        'Departmental Costings Detailed

        Dim objReportValues As clsReportValues
        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim strSelectedNode As String

        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        ' The object is built with the company id first. Any department, division or location
        ' values added for a Level node go on top of it, and CompanyId is never cleared.
        objReportValues = New clsReportValues
        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strSelectedNode = objtvwCompany.SelectedNode.Name

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = ENUMReports.DepartmentalCostings

            'Modification 22/08/2012
            If strSelectedNode.Length > 4 Then
                If strSelectedNode.Substring(0, 5) = "Level" Then
                    Call PopDeptDivLocForRptVal(objReportValues)
                End If
            End If
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsDeptCostingDetail_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsDeptCostingTotal()

        'Departmental Costing Totals

        Dim objReportValues As clsReportValues
        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim strSelectedNode As String
        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        objReportValues = New clsReportValues
        ' Here the report id is set before the tree is read. Because the object is local, a failed
        ' lookup simply discards it without touching any shared state.
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = ENUMReports.DepartmentalCostings

        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strSelectedNode = objtvwCompany.SelectedNode.Name

        'Modification 10/09/2012
        If strSelectedNode.Length > 4 Then
            If strSelectedNode.Substring(0, 5) = "Level" Then
                Call PopDeptDivLocForRptVal(objReportValues)
            End If
        End If

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsDeptCostingTotals_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsDeptCostingSummary()

        'Departmental Costing Summary

        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim objReportValues As clsReportValues
        Dim strSelectedNode As String
        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strSelectedNode = objtvwCompany.SelectedNode.Name

        ' The node name is read before the object exists. With no selection, the error occurs
        ' before any clsReportValues is created.
        objReportValues = New clsReportValues
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = ENUMReports.DepartmentalCostingSummary

        'Modification 22/08/2012
        If strSelectedNode.Length > 4 Then
            If strSelectedNode.Substring(0, 5) = "Level" Then
                Call PopDeptDivLocForRptVal(objReportValues)
            End If
        End If

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsDeptCostingSummary_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsDeptCostingTotals()

        'Departmental Costing Totals

        Dim objReportValues As clsReportValues
        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim strSelectedNode As String
        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        ' Same order as the other departmental costing handlers: parameters first, then the tree
        ' read, then optional Level scoping, then InitReport.
        objReportValues = New clsReportValues
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = ENUMReports.DepartmentalCostingTotals

        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strSelectedNode = objtvwCompany.SelectedNode.Name

        'Modification 10/09/2012
        If strSelectedNode.Length > 4 Then
            If strSelectedNode.Substring(0, 5) = "Level" Then
                Call PopDeptDivLocForRptVal(objReportValues)
            End If
        End If

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsDeptCostingSummary_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsDetailedHolidayCredits()

        'Detailed Holiday Credits Used/Due

        Dim objReportValues As clsReportValues
        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim strSelectedNode As String

        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        objReportValues = New clsReportValues
        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strSelectedNode = objtvwCompany.SelectedNode.Name

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = ENUMReports.DetailedHolidayCredits

            ' Node names are matched by prefix in order: Com, then Emp, then Level. A company node
            ' keeps the CompanyId set just above, an employee node also adds the current employee,
            ' and a Level node goes to PopDeptDivLocForRptVal. There is no Length guard, so a name
            ' shorter than three characters, or a non-matching name shorter than five, makes
            ' Substring raise an error into SubError.
            If strSelectedNode.Substring(0, 3) = "Com" Then
                objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            ElseIf strSelectedNode.Substring(0, 3) = "Emp" Then
                ' The employee id comes from gobjGlobalData.CurrentEmployee, not from the node
                ' itself. The report follows whichever employee the global data holds as current,
                ' and CompanyId stays set alongside it.
                objReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
            ElseIf strSelectedNode.Substring(0, 5) = "Level" Then
                Call PopDeptDivLocForRptVal(objReportValues)
            End If
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsDetailedHolidayCredits_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsEmployeeAddressList()

        Dim objReportValues As clsReportValues
        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim strSelectedNode As String
        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        objReportValues = New clsReportValues
        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strSelectedNode = objtvwCompany.SelectedNode.Name

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = ENUMReports.EmployeeAddressList

            'Modification 23/08/2012
            If strSelectedNode.Substring(0, 3) = "Com" Then
                objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            ElseIf strSelectedNode.Substring(0, 3) = "Emp" Then
                objReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
            ElseIf strSelectedNode.Substring(0, 5) = "Level" Then
                Call PopDeptDivLocForRptVal(objReportValues)
            End If
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsEmployeeAddressList_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsEmployeeCostReport()

        'Employee Cost Report

        Dim objReportValues As clsReportValues
        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim strSelectedNode As String
        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        objReportValues = New clsReportValues
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = ENUMReports.EmployeeCostReport

        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strSelectedNode = objtvwCompany.SelectedNode.Name

        'Modification 05/09/2012
        If strSelectedNode.Length > 4 Then
            If strSelectedNode.Substring(0, 5) = "Level" Then
                Call PopDeptDivLocForRptVal(objReportValues)
            End If
        End If

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsEmployeeCostReport_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsEmployeeDetailList()

        'Employee Detail List

        Dim objReportValues As clsReportValues

        On Error GoTo SubError

        objReportValues = New clsReportValues
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = ENUMReports.EmployeeDetailList

        ' No tree lookup is made, so this report is always requested at company scope. It cannot
        ' fail on an empty selection.
        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuReportsCompanyEmployeeList_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsHolidayCreditsSummary()

        'Holiday Credits Summary

        Dim objReportValues As clsReportValues
        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim strSelectedNode As String
        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        objReportValues = New clsReportValues
        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strSelectedNode = objtvwCompany.SelectedNode.Name

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = ENUMReports.HolidayCreditsSummary

            'Modification 28/08/2012
            If strSelectedNode.Length > 4 Then
                ' This Length-guarded Level test is the only node check. Company and employee
                ' nodes both leave the object exactly as built from the current company.
                If strSelectedNode.Substring(0, 5) = "Level" Then
                    Call PopDeptDivLocForRptVal(objReportValues)
                End If
            End If

        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsHolidayCreditsSummary_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsNewEmployees()

        'New Employees

        Dim objReportValues As clsReportValues

        On Error GoTo SubError

        objReportValues = New clsReportValues
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            ' Company and report id are the only values set, with no tree lookup, so the report
            ' does not depend on what is selected.
            .ReportId = ENUMReports.NewEmployees
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsNewEmployees_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsPayslipsSummary()

        'Payslips Summary

        Dim objReportValues As clsReportValues
        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim strSelectedNode As String
        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strSelectedNode = objtvwCompany.SelectedNode.Name

        objReportValues = New clsReportValues
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = ENUMReports.PayslipsSummary

            ' VB's Or evaluates both Substring calls, which is harmless here because both take
            ' three characters. For a company or an employee node, only the company id is kept, so
            ' an employee selection does not narrow this report to that employee.
            If strSelectedNode.Substring(0, 3) = "Com" Or strSelectedNode.Substring(0, 3) = "Emp" Then
                'Comment: company level therefore no select statement required

                objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

                'department reports
            ElseIf strSelectedNode.Substring(0, 5) = "Level" Then
                ' A Level node, reached only when the name does not begin with Com or Emp, adds
                ' department, division or location scope through PopDeptDivLocForRptVal.
                Call PopDeptDivLocForRptVal(objReportValues)
            End If
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsPayslipsSummary_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsPayslipsSummaryDivDeptLoc()

        'Payslips Summary

        Dim objReportValues As clsReportValues
        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim strSelectedNode As String

        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        objReportValues = New clsReportValues
        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strSelectedNode = objtvwCompany.SelectedNode.Name

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = ENUMReports.PayslipsSummary0

            ' For a Com node this single-line If only repeats the CompanyId assignment. Level
            ' nodes are handled by the separate guarded test below, and a name shorter than three
            ' characters raises an error into SubError before that test is reached.
            If strSelectedNode.Substring(0, 3) = "Com" Then objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            'Modification 22/08/2012
            If strSelectedNode.Length > 4 Then
                If strSelectedNode.Substring(0, 5) = "Level" Then
                    Call PopDeptDivLocForRptVal(objReportValues)
                End If
            End If

        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsPayslipsSummaryDivDeptLoc_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauReportsPensionSummaryYTD()

        'Pension Summary (YTD)

        Dim objReportValues As clsReportValues
        Dim objtvwCompany As System.Windows.Forms.TreeView
        Dim objfrmCollection As System.Windows.Forms.FormCollection
        Dim strSelectedNode As String
        objtvwCompany = New System.Windows.Forms.TreeView

        On Error GoTo SubError

        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objtvwCompany = objfrmCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

        strSelectedNode = objtvwCompany.SelectedNode.Name

        objReportValues = New clsReportValues
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = ENUMReports.PensionSummary

            ' Same three-way dispatch as the holiday and address handlers. An employee node sets
            ' EmployeeId from the current employee, and a Level node delegates to
            ' PopDeptDivLocForRptVal.
            If strSelectedNode.Substring(0, 3) = "Com" Then
                .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            ElseIf strSelectedNode.Substring(0, 3) = "Emp" Then
                .EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee

            ElseIf strSelectedNode.Substring(0, 5) = "Level" Then
                Call PopDeptDivLocForRptVal(objReportValues)
            End If

        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauReportsPensionSummaryYTD_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Private Sub mnuBureauUserDefined()

        Dim objReportValues As clsReportValues

        On Error GoTo SubError

        objReportValues = New clsReportValues
        ' Only ReportId is set: CompanyId keeps whatever a new clsReportValues holds. Unlike the
        ' other InitReport handlers, this one does not tie the request to the current company.
        objReportValues.ReportId = ENUMReports.UserDefined

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuBureauUserDefined_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Public Sub mnuCalculatorAddsanddeds_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorAddsanddeds.Click

        'Cannot use frmMain.ChangeAdditionsandDeductions this loads a new child instance

        Dim objfrmMain As frmMain
        Dim objfrmCollection As System.Windows.Forms.FormCollection

        On Error GoTo SubError

        ' Gets the running frmMain from Application.OpenForms by its name and calls the method on
        ' that instance. If frmMain is not open, the lookup yields Nothing and the call raises an
        ' error that is handled below.
        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objfrmMain = objfrmCollection.Item("frmMain")
        objfrmMain.ChangeAdditionsandDeductions()
        objfrmMain = Nothing

        Exit Sub

SubError:

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuCalculatorAddsanddeds_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Public Sub mnuCalculatorCarryforward_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorCarryforward.Click

        Dim objfrmMain As frmMain
        Dim objfrmCollection As System.Windows.Forms.FormCollection

        On Error GoTo SubError

        objfrmCollection = System.Windows.Forms.Application.OpenForms
        objfrmMain = objfrmCollection.Item("frmMain")
        ' CarryForward runs on the open frmMain found above, so it acts on whatever that form
        ' currently has loaded.
        objfrmMain.CarryForward()
        objfrmMain = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuCalculatorCarryforward_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Public Sub mnuCalculatorLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorLoad.Click

        Dim objfrmMain As frmMain
        Dim objfrmCollection As System.Windows.Forms.FormCollection

        On Error GoTo SubError

        objfrmCollection = System.Windows.Forms.Application.OpenForms

        ' Same lookup as the other calculator handlers. LoadEmployee is called on the existing
        ' frmMain rather than on a newly created form.
        objfrmMain = objfrmCollection.Item("frmMain")
        objfrmMain.LoadEmployee()
        objfrmMain = Nothing
        Exit Sub

SubError:                                               'This sub could throw any error

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuCalculatorLoad_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

    Public Sub mnuCalculatorOptionsCalculationTypeGrosstonet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorOptionsCalculationTypeGrosstonet.Click

        On Error GoTo SubError

        ' Chooses the calculation type by writing its display text into cboCalcType on this MDI
        ' form. The literal has to stay in step with the wording the combo box uses elsewhere.
        cboCalcType.Text = "Gross to Net"

        Exit Sub

SubError:

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuCalculatorOptionsCalculationTypeGrosstonet_Click"

        Call DisplayErrorMessage(Err)
        Exit Sub

    End Sub

End Class
