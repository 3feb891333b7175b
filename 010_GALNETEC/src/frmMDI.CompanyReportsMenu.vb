' Runs the reports, exports and report dialogs behind the MDI form's Reports, Employee and Bureau
' menus. Most handlers fill a new clsReportValues with the current company's key and a numeric
' report id and pass it to InitReport. Some also narrow the report by department, division or
' location when the node selected in frmMain's company tree has a key starting "Level". A few
' instead open a modal dialog, fill the shared gObjReportValues, or call RunReportDll directly.
' The indexed menu arrays mnuProExports and mnuProReports dispatch by item index to the private
' routines, with StartTimer and StopTimer around each one. Routines with a body trap errors with
' On Error GoTo LocalError, rename a source that still reads "GALNETEC" to their own name, and
' pass the error to DisplayErrorMessage.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports WinForms = System.Windows.Forms
Imports Outlook = Microsoft.Office.Interop.Outlook
Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

#Region "Menu click event Scroller"

#End Region


#Region "Reports Menu"

    Private Sub mnuReportsAutomatedReportsMonthlyReports_Click()



        On Error GoTo LocalError

        GoTo EventExitSub
' LocalError is reached only through the On Error jump; the GoTo just above stops the normal path
' from falling into the handler.
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsAutomatedReportsMonthlyReports_Click"
            DisplayErrorMessage(Err)
        End With
' Both paths end here, so the error has already been shown to the user and is not raised to
' whatever invoked the menu item.
EventExitSub:
    End Sub
    Private Sub mnuReportsAutomatedReportsWeeklyReports_Click()
        On Error GoTo LocalError
        ' No form instance is created or released here, unlike the pension submission export,
        ' which builds and drops its own frmPaySpreadsheet.
        frmAutoWeeklyReports.ShowDialog()
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsAutomatedReportsWeeklyReports_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub

#End Region

#Region "Employee Menu"

    Public Sub mnuPopupEmployeeSubcontractorDetails_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPopupEmployeeSubcontractorDetails.Click


    End Sub

#End Region
#Region "Bureau Menu"


    Public Sub mnuProExports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProExports.Click
        Dim sReportName As String
        ' GetIndex returns the position of the clicked item within the mnuProExports menu array.
        ' The Select Case below keys on that number, so renumbering the array's items changes
        ' which export runs.
        Dim Index As Short = mnuProExports.GetIndex(eventSender)
        On Error GoTo LocalError
        ' The timer starts before the dispatch, so StopTimer measures the whole export, including
        ' any time spent in a dialog the export shows. When an error jumps to LocalError,
        ' StopTimer is never reached.
        StartTimer()
        Select Case Index
            Case 1
                sReportName = "Export pay spreadsheet"
                mnuBureauPaySpreadSheet()
            Case 2
                sReportName = "Export Pension YTD"
                mnuBureauPensionYTD()
            Case 3
                sReportName = "Export Pension YTD spreadsheet"
                PensionYTDSpreadsheet()
            Case 4
                sReportName = "Export employee cost spreadsheet"
                mnuBureauEmployeeCostSpreadsheet()
            Case 5
                sReportName = "Export Pension submissions"
                mnuBureauPensionSubExport()
        End Select

        ' For an index that matches no Case, nothing runs and StopTimer receives sReportName while
        ' it is still unassigned.
        StopTimer(sReportName)
        GoTo EventExitSub
LocalError:
        With Err
            ' The error source is renamed only when it still reads "GALNETEC", compared
            ' case-insensitively through UCase. An error that already names a deeper routine keeps
            ' that routine's name.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuProReports"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub

    Private Sub mnuBureauPensionSubExport()
        Dim frmTemp As frmPaySpreadsheet
        On Error GoTo LocalError
        ' The settings go into the shared gObjReportValues, replacing whatever an earlier report
        ' left there, and they are written before frmPaySpreadsheet is created and shown. Only
        ' ReportId and CompanyId are set on the new object.
        gObjReportValues = New clsReportValues
        gObjReportValues.ReportId = 4
        gObjReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        frmTemp = New frmPaySpreadsheet
        With frmTemp
            .Text = "Create Pension Submission Export"
            .ShowDialog()
        End With
        ' Only the local reference is dropped once the modal dialog has returned; gObjReportValues
        ' keeps the values set above after this routine ends.
        frmTemp = Nothing

        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauPensionSubExport"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub


    Public Sub mnuProReports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProReports.Click
        Dim sReportName As String
        ' Indexes 4, 8, 12, 17, 22 and 26 are separator items. Their empty Case bodies run no
        ' report and leave sReportName unassigned when StopTimer is called.
        Dim Index As Short = mnuProReports.GetIndex(eventSender)
        On Error GoTo LocalError
        StartTimer()
        Select Case Index
            Case 1
                sReportName = "Pro reports - Holiday credits"
                mnuBureauReportsHolidayCredits()
            Case 2
                sReportName = "Pro reports - Detailed oliday credits"
                mnuBureauReportsDetailedHolidayCredits()
            Case 3
                sReportName = "Pro reports - Holiday credits summary"
                mnuBureauReportsHolidayCreditsSummary()
            Case 4
                '--Separator
            Case 5
                sReportName = "Pro reports - Retention"
                mnuBureauReportsRetention()
            Case 6
                sReportName = "Pro reports - Retention detail"
                mnuBureauReportsDetailedRetention()
            Case 7
                sReportName = "Pro reports - Retention summary"
                mnuBureauReportsRetentionSummary()
            Case 8
                '--Separator
            Case 9
                sReportName = "Pro reports - Pension summary YTD"
                mnuBureauReportsPensionSummaryYTD()
            Case 10
                sReportName = "Pro reports - Reconcilliation report"
                mnuBureauReportsPayslipsSummaryDivDeptLoc()
            Case 11
                sReportName = "Pro reports - Payslips summary"
                mnuBureauReportsPayslipsSummary()
            Case 12
                '--Separator
            Case 13
                sReportName = "Pro reports - Department costing summary"
                mnuBureauReportsDeptCostingSummary()
            Case 14
                sReportName = "Pro reports - Department costing total"
                mnuBureauReportsDeptCostingDetail()
            Case 15
                sReportName = "Pro reports - Department costing detail"
                mnuBureauReportsDeptCostingTotals()
            Case 16
                sReportName = "Pro reports - Employee cost report"
                mnuBureauReportsEmployeeCostReport()
            Case 17
                '--Separator
            Case 18
                sReportName = "Pro reports - Employee detail list"
                mnuBureauReportsEmployeeDetailList()
            Case 19
                sReportName = "Pro reports - New employees"
                mnuBureauReportsNewEmployees()
            Case 20
                sReportName = "Pro reports - New employee record cards"
                mnuBureauReportsNewEmployeeRecordCard()
            Case 21
                sReportName = "Pro reports - Employee record cards"
                mnuBureauReportsLeftEmployees()
            Case 22
                '--Separator
            Case 23
                sReportName = "Pro reports - Average hours"
                mnuBureauReportsAverageHours()
            Case 24
                sReportName = "Pro reports - BACS authorisation"
                mnuBureauReportsBacsAuthorisation()
            Case 25
                sReportName = "Pro reports - Address list"
                mnuBureauReportsEmployeeAddressList()
            Case 26
                '--Separator
            Case 27
                sReportName = "Pro reports - User defined"
                mnuBureauUserDefined()
            Case 28
                sReportName = "Pro reports - Job costing"
                mnuBureauJobCosting()
        End Select

        ' StopTimer receives the label chosen in the matching Case. For example, index 23 passes
        ' "Pro reports - Average hours" after mnuBureauReportsAverageHours returns.
        StopTimer(sReportName)
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuProReports"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub
    ''' <summary>
    ''' Opens frmCSVEmployeeImport in its pension year-to-date spreadsheet mode and passes it the
    ''' department, division and location keys held in objReportValues.
    ''' </summary>
    Private Sub PensionYTDSpreadsheet()
        Dim oTree As WinForms.TreeView
        Dim objCSVEmployeeImport As frmCSVEmployeeImport

        Dim oFormCollection As WinForms.FormCollection
        Dim objReportValues As New clsReportValues
        Dim strKey As String = ""

        ' The TreeView built here is replaced by the lookup below; only the control found on
        ' frmMain is ever read.
        oTree = New WinForms.TreeView

        On Error GoTo LocalError

        ' The company tree is found by name through the open-forms collection: frmMain, then its
        ' fraTreeView container, then tvwCompany. If frmMain is not open or a name does not match,
        ' that lookup returns Nothing and the next member access raises an error, which is handled
        ' at LocalError.
        oFormCollection = WinForms.Application.OpenForms
        oTree = DirectCast((oFormCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")), WinForms.TreeView)
        ' SelectedNode is Nothing when no node is selected, and reading its Name then raises an
        ' error, so a selection in the tree is a precondition of this export.
        strKey = oTree.SelectedNode.Name
        ' The length test guards Substring(0, 5), which raises an error on a key shorter than five
        ' characters. A four-character key is skipped, and a longer key is compared on its first
        ' five characters, case-sensitively.
        If strKey.Length > 4 Then
            If strKey.Substring(0, 5) = "Level" Then
                ' Only level nodes pass objReportValues to PopDeptDivLocForRptVal. For any other
                ' node, the three keys copied below are those of a freshly constructed
                ' clsReportValues.
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If

        objCSVEmployeeImport = New frmCSVEmployeeImport

        With objCSVEmployeeImport
            ' The three flags select the shared form's mode: the ordinary employee import and the
            ' Mamut variant are off, and PenYTDSS is on.
            .EmployeeImport = False
            .Mamut = False
            .PenYTDSS = True
            .PKDepartment = objReportValues.PKDepartment
            .PKDivision = objReportValues.PKDivision
            .PKLocation = objReportValues.PKLocation

            .ShowDialog()
        End With
        ' Close runs after the modal dialog has already returned, and the reference is then
        ' dropped.
        objCSVEmployeeImport.Close()
        objCSVEmployeeImport = Nothing

        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.PensionYTDSpreadsheet"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub
    Private Sub mnuBureauReportsLeftEmployees()
        Dim DsReportData As DataSet = New DataSet
        On Error GoTo LocalError

        ' Report id 151 is started for the current company alone; the tree selection is not read,
        ' so no level filter is applied.
        Dim ObjReportValues As New clsReportValues

        With ObjReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 151
        End With
        InitReport(ObjReportValues)
        ' Clearing the local after InitReport releases only this routine's reference to the values
        ' object.
        ObjReportValues = Nothing

        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauReportsLeftEmployees"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub
    Private Sub mnuBureauReportsLeftEmployeesList()
        Dim DsReportData As DataSet = New DataSet

        On Error GoTo LocalError

        ' Unlike the InitReport handlers, no clsReportValues is built here: RunReportDll gets
        ' report id 179 and a new, empty DataSet.
        RunReportDll(179, DsReportData)
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauReportsLeftEmployeesList"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub


    Private Sub mnuHMRCPayments()
        Dim DsReportData As DataSet = New DataSet

        On Error GoTo LocalError
        ' Both branches end with GlobalReport set to True. The Else branch keeps an existing
        ' gObjReportValues, along with any values an earlier report set on it, and changes only
        ' that flag.
        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
            gObjReportValues.GlobalReport = True
        Else
            gObjReportValues.GlobalReport = True
        End If

        ' The shared object is prepared before this call, which passes report id 180 and an empty
        ' DataSet.
        RunReportDll(180, DsReportData)


        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuHMRCPayments"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub

    Private Sub mnuBureauReportsNewEmployeeRecordCard()
        On Error GoTo LocalError

        Dim ObjReportValues As New clsReportValues

        ' Report id 150 runs with the current company as its only selection value.
        With ObjReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 150
        End With
        InitReport(ObjReportValues)
        ObjReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauReportsNewEmployeeRecordCard"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub


    Public Sub mnuReportPayandBillReports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportPayandBillReports.Click

    End Sub


    ' Other companies (If Customer Ref = "") > "Addition and deduction list"
    Public Sub mnuReportsCompanyAddsanddeds_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyAddsanddeds.Click
        On Error GoTo LocalError

        Dim ObjReportValues As New clsReportValues

        ' Report id 5 is started company-wide; this handler never reads the tree, so a selected
        ' level node does not narrow it.
        With ObjReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 5
        End With
        InitReport(ObjReportValues)
        ObjReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyAddsanddeds_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub

    ' Other companies > "AEO Summary Report"
    Public Sub mnuReportsCompanyAEOSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyAEOSummary.Click
        On Error GoTo LocalError

        Dim objReportValues As New clsReportValues

        ' Report id 58 gets only the company key, even when a department, division or location is
        ' selected in the tree.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 58
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyAEOSummary_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub


    ''' <summary>
    ''' Scopes report id 72 by the node selected in the company tree: a company, an employee, or a
    ''' department, division or location level.
    ''' </summary>
    Private Sub mnuBureauReportsAverageHours()
        Dim oTree As New WinForms.TreeView
        On Error GoTo LocalError

        Dim objReportValues As New clsReportValues
        Dim oFormCollection As WinForms.FormCollection
        ' The report id is set before the key is read, so it is already in place whichever branch
        ' below runs.
        objReportValues.ReportId = 72
        oFormCollection = WinForms.Application.OpenForms
        oTree = DirectCast((oFormCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")), WinForms.TreeView)
        Dim strKey As String = oTree.SelectedNode.Name

        ' Prefixes are tested in order, first "Com" and "Emp" on the first three characters, then
        ' "Level" on the first five. Substring raises an error for a key too short for the test it
        ' reaches; for example, a two-character key fails at the first test and goes to
        ' LocalError.
        If strKey.Substring(0, 3) = "Com" Then
            objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        ElseIf strKey.Substring(0, 3) = "Emp" Then
            ' For an employee node only EmployeeId is set; CompanyId keeps whatever a new
            ' clsReportValues holds.
            objReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
        ElseIf strKey.Substring(0, 5) = "Level" Then
            PopDeptDivLocForRptVal(objReportValues)
        End If

        InitReport(objReportValues)
        objReportValues = Nothing

        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauReportsAverageHours_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub
    ' Other companies > "Company details"
    Public Sub mnuReportsCompanyCompany_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyCompany.Click
        On Error GoTo LocalError

        Dim objReportValues As New clsReportValues

        ' Report id 1 is built from the company key alone, with no tree lookup.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 1
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyCompany_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub

    ' Other companies > "Decrementing balance summary"
    Public Sub mnuReportsCompanyDecrementingBalanceSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyDecrementingBalanceSummary.Click
        On Error GoTo LocalError

        Dim objReportValues As New clsReportValues

        ' Report id 47 covers the whole company; no employee or level filter is set.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 47
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyDecrementingBalanceSummary_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub

    ' Other companies > "Department list"
    Public Sub mnuReportsCompanyDepartment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyDepartment.Click
        On Error GoTo LocalError

        Dim objReportValues As New clsReportValues

        ' Report id 4 is started with the company only, so the department selected in the tree has
        ' no effect on it.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 4
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyDepartment_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub


    ' Other companies > "Detailed AEO Report"
    Private Sub mnuReportsCompanyDetailedAEO_Click()
        On Error GoTo LocalError

        Dim objReportValues As New clsReportValues

        ' EmployeeId is set explicitly to 0 here, which no sibling handler does, so report 57
        ' starts with a zero employee key alongside the company.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .EmployeeId = 0
            .ReportId = 57
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyDetailedAEO_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub

    ' Other companies > "Detailed decrementing balance"
    Private Sub mnuReportsCompanyDetailedDecrementingBalance_Click()
        On Error GoTo LocalError

        Dim objReportValues As New clsReportValues

        ' Report id 46 carries only the company key, the same as its summary counterpart, report
        ' 47.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 46
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyDetailedDecrementingBalance_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub

    ' Other companies > "Division list"
    Public Sub mnuReportsCompanyDivision_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyDivision.Click

        On Error GoTo LocalError

        Dim objReportValues As New clsReportValues

        ' This handler also fills ReportName, with "Division List", which no other handler here
        ' does; the others pass only ids.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportName = "Division List"
            .ReportId = 2
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyDivision_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:

    End Sub

    ' Other companies > "Employee List"
    Public Sub mnuReportsCompanyEmployeeList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyEmployeeList.Click
        On Error GoTo LocalError

        Dim objReportValues As New clsReportValues

        ' Report id 69 lists for the whole company; the tree selection is not consulted.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 69
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyEmployeeList_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub

    ' Other companies > "Employee status report"
    Public Sub mnuReportsCompanyEmployeeStatus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyEmployeeStatus.Click
        On Error GoTo LocalError

        Dim objReportValues As New clsReportValues

        ' Report id 8 runs with only the company key.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 8
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyEmployeeStatus_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub
    Public Sub mnuReportsCompanyGLCode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyGLCode.Click

        On Error GoTo LocalError

        Dim objReportValues As New clsReportValues


        ' Report id 147 is set with the company key only; no tree node narrows it.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 147
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyGLCode_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub
    ' Other companies > "GL Export"
    Public Sub mnuReportsCompanyGLExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyGLExport.Click
        Dim oTree As New WinForms.TreeView

        On Error GoTo LocalError

        Dim objReportValues As New clsReportValues

        Dim oFormCollection As WinForms.FormCollection
        oFormCollection = WinForms.Application.OpenForms
        ' The tree lookup runs before the report values are filled, so a closed frmMain or an
        ' empty selection raises its error before CompanyId is set.
        oTree = DirectCast((oFormCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")), WinForms.TreeView)
        Dim strKey As String = oTree.SelectedNode.Name
        ' CompanyId and report id 66 are set first, so they are already on the object when a level
        ' node hands it to PopDeptDivLocForRptVal.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 66
        End With

        ' This uses the same five-character guard as the pension spreadsheet: only a key of at
        ' least five characters that begins "Level" adds a department, division or location
        ' filter.
        If strKey.Length > 4 Then
            If strKey.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If

        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsGLExport_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub


    Private Sub mnuBureauReportsHolidayCredits()
        Dim oTree As New WinForms.TreeView
        On Error GoTo LocalError
        Dim oFormCollection As WinForms.FormCollection
        oFormCollection = WinForms.Application.OpenForms
        ' This uses the same tree lookup as the GL export; if no node is selected, the error is
        ' raised before report 71's values are built.
        oTree = DirectCast((oFormCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")), WinForms.TreeView)
        Dim strKey As String = oTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 71
        End With

        ' For report 71, a non-level node such as the company itself leaves the report
        ' company-wide.
        If strKey.Length > 4 Then
            If strKey.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauReportsHolidayCredits_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub

    ' Other companies > "HMRC Expenses and benefits report"
    Public Sub mnuReportsCompanyHMRC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyHMRC.Click
        On Error GoTo LocalError
        ' A new frmHMRC is created on each click and shown modally; no clsReportValues is built,
        ' so the dialog gets nothing from this handler.
        Dim objfrmHMRC As New frmHMRC
        With objfrmHMRC
            .ShowDialog()
        End With
        objfrmHMRC = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyHMRC_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub

    ' Other companies > "Holiday report"
    Public Sub mnuReportsCompanyHolidayReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyHolidayReport.Click

        Dim oTree As New WinForms.TreeView
        On Error GoTo LocalError
        Dim oFormCollection As WinForms.FormCollection
        oFormCollection = WinForms.Application.OpenForms
        ' Reading the selected node first makes a tree selection a precondition of report 51, even
        ' though only level nodes change its values.
        oTree = DirectCast((oFormCollection.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")), WinForms.TreeView)
        Dim strKey As String = oTree.SelectedNode.Name
        Dim objReportValues As New clsReportValues
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 51
        End With

        ' A level node adds a department, division or location filter to report 51; any other key
        ' leaves it at company scope.
        If strKey.Length > 4 Then
            If strKey.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyHolidayReport_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:

    End Sub

    ' Other companies > "Location list"
    Public Sub mnuReportsCompanyLocation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyLocation.Click
        On Error GoTo LocalError
        Dim objReportValues As New clsReportValues

        ' Report id 3 is built from the company key alone.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 3
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyLocation_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub


    ' Other companies > "NI Year to date report"
    Public Sub mnuReportsCompanyNIYearToDate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyNIYearToDate.Click
        On Error GoTo LocalError
        Dim objReportValues As New clsReportValues

        ' Report id 102 runs company-wide, with no employee or level filter set.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 102
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyNIYearToDate_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub

    ' Other companies > "P45 Year to date report"
    Public Sub mnuReportsCompanyP45YearToDate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsCompanyP45YearToDate.Click
        On Error GoTo LocalError
        Dim objReportValues As New clsReportValues

        ' Report id 95 gets only the company key; like the NI report above, it ignores the tree
        ' selection.
        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 95
        End With
        InitReport(objReportValues)
        objReportValues = Nothing
        GoTo EventExitSub
LocalError:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsCompanyP45YearToDate_Click"
            DisplayErrorMessage(Err)
        End With
EventExitSub:
    End Sub
#End Region



End Class
