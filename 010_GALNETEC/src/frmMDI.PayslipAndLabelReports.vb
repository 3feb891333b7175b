' Menu handlers on the main MDI form that start payroll reports, label runs and payslip printing.
' Most of them read the name of the node selected in the tvwCompany tree on the open frmMain form
' and use its prefix to decide whether the run covers the current company, the current employee or
' a tree level. They fill a clsReportValues with that scope and a report id, then hand it to
' InitReport. The ids come from gobjGlobalData rather than from the node, so the node only picks
' the scope while the global state supplies the values. Errors are trapped with On Error and shown
' through DisplayErrorMessage; the payslip and automated reports entries open forms instead of
' calling InitReport.
#Region "Imports"

Imports GalneRen.General
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports ADODB
Imports System.Net.Mail
Imports System.Security.Permissions
Imports System.Security.Principal
Imports System.ServiceProcess
Imports GalneRen.Business
Imports GalneRen.Payroll
Imports GovGateway
Imports BackupAndRestore
Imports VALDEVEL
Imports IXVENOR
Imports VALRAVAN
Imports GarveRio

#End Region

Partial Friend Class frmMDI
	Inherits Form

#Region "Private Classes & Structures"

#End Region

	''' <summary>
	''' Builds a label run for the tree selection. CompanyId is preset before the prefix tests, so a
	''' node whose name matches no prefix still gives a company-wide run, and an employee node adds
	''' EmployeeId on top of that company.
	''' </summary>
	Private Sub mnuReportsEmployeePayrolllabels_Click()

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		' The tree is found by control name, from frmMain to fraTreeView to tvwCompany; if frmMain
		' is not open, a name does not match, or no node is selected, the following lines raise an
		' error that jumps to PRESENTATION_ERROR and no report runs.
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues
		With objValues
			.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			.ReportId = 16
			' Prefix tests run in order and the first match wins. For example, a key "Com" of
			' exactly three characters matches here, and "Emp42" matches the next test. A key that
			' matches neither and is shorter than five characters makes Substring(0, 5) raise an
			' error, which the handler below reports.
			If strKey.Substring(0, 3) = "Com" Then
				objValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			ElseIf strKey.Substring(0, 3) = "Emp" Then
				objValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
			ElseIf strKey.Substring(0, 5) = "Level" Then
				' PopDeptDivLocForRptVal receives the same clsReportValues instance, so whatever
				' it sets on it is what InitReport sees on the next call.
				PopDeptDivLocForRptVal(objValues)
			End If
		End With

		' The scope set above and ReportId are all that InitReport receives from this routine;
		' Nothing is passed as its second argument.
		InitReport(objValues, Nothing)

		objValues = Nothing

		' Exit Sub keeps the normal path from running into the error handler below it.
		Exit Sub
PRESENTATION_ERROR:
		With Err()
			' Only errors whose source is GALNETEC, compared case-insensitively, are relabelled
			' with a method name. Errors from other sources keep their own source in the message.
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsEmployeePayrolllabels_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' RunP45Starter has its own error handler, so an error raised inside it is reported there
	''' under its own source name and does not come back to this handler.
	''' </summary>
	Public Sub mnuReportsEmployeeP45Starter_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuReportsEmployeeP45Starter.Click
		On Error GoTo PRESENTATION_ERROR
		RunP45Starter()
		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsEmployeeP45Starter_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Runs for gobjGlobalData.CurrentEmployee only, without looking at the tree, so the node
	''' selected in tvwCompany has no effect. MultiCompany is set to False explicitly. If
	''' CurrentEmployee is Nothing, reading PKEmployee raises an error that the handler below
	''' reports.
	''' </summary>
	Private Sub RunP45Starter()
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR
		objValues = New clsReportValues
		With objValues
			.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
			.MultiCompany = False
			.ReportId = 116
		End With
		InitReport(objValues, Nothing)
		objValues = Nothing
		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.RunP45Starter"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Same scope rules as the payroll labels routine: the company is preset, an employee node adds
	''' EmployeeId, and a level node goes through PopDeptDivLocForRptVal. Only the ReportId differs.
	''' </summary>
	Public Sub mnuReportsEmployeePayrolllabels38mm_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuReportsEmployeePayrolllabels38mm.Click

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues
		With objValues
			.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			.ReportId = 77
			If strKey.Substring(0, 3) = "Com" Then
				objValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			ElseIf strKey.Substring(0, 3) = "Emp" Then
				objValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
			ElseIf strKey.Substring(0, 5) = "Level" Then
				PopDeptDivLocForRptVal(objValues)
			End If
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsEmployeePayrolllabels_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Follows the same steps as the payroll labels routine and passes the same ReportId, 16, so
	''' the two produce the same run for a given tree selection.
	''' </summary>
	Public Sub mnuReportsEmployeePayrolllabels46mm_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuReportsEmployeePayrolllabels46mm.Click

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues
		With objValues
			.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			.ReportId = 16
			If strKey.Substring(0, 3) = "Com" Then
				objValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			ElseIf strKey.Substring(0, 3) = "Emp" Then
				objValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
			ElseIf strKey.Substring(0, 5) = "Level" Then
				PopDeptDivLocForRptVal(objValues)
			End If
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodPayrolllabels_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Picks between two payslip paths. In QPayMode it opens the payslip form. Otherwise it works
	''' through frmMain, which must hold an employee that the operation is allowed on.
	''' </summary>
	Public Sub mnuReportsEmployeePayslips_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuReportsEmployeePayslips.Click
		Dim objOpenForms As FormCollection
		Dim objCurrentForm As frmMain
		Dim objPayslipForm As frmPayslip

		On Error GoTo PRESENTATION_ERROR

		objOpenForms = Application.OpenForms
		' The open form is typed as frmMain. If it is not open, objCurrentForm is Nothing: the
		' QPayMode path still works, but the else path raises an error that goes to the handler.
		objCurrentForm = objOpenForms.Item("frmMain")

		' Show rather than ShowDialog, so this handler returns at once and the payslip form stays
		' open next to the MDI window. GlobalReport is False for this entry.
		If gobjGlobalData.CurrentEmployee.QPayMode Then
			objPayslipForm = New frmPayslip
			With objPayslipForm
				.GlobalReport = False
				.Show()
			End With
		Else
			' The steps run in this order: the employee is loaded, then PrintAssistantReports is
			' called with True, and the tree is left enabled afterward whatever state the earlier
			' calls left it in.
			If objCurrentForm.EmployeeOperationAllowed Then
				objCurrentForm.LoadEmployee()
				objCurrentForm.PrintAssistantReports(True)
				objCurrentForm.tvwCompany.Enabled = True
			Else
				DisplayInformationMessage("An employee must be selected from the list before their details can be loaded")
			End If
		End If

		objCurrentForm = Nothing

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsEmployeePayslips_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Unlike the label routines, no CompanyId is preset here. A node matching none of the prefixes
	''' therefore leaves both CompanyId and EmployeeId unset, and InitReport gets only the ReportId.
	''' </summary>
	Private Sub mnuReportsEmployeePayslipsAddress_Click()

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues
		With objValues
			If strKey.Substring(0, 3) = "Com" Then
				objValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			ElseIf strKey.Substring(0, 3) = "Emp" Then
				objValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
			ElseIf strKey.Substring(0, 5) = "Level" Then
				PopDeptDivLocForRptVal(objValues)
			End If
			.ReportId = 38
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsEmployeePayslipsAddress_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Same scope rules as the address payslip routine: no preset company, and one of company,
	''' employee or level is set by prefix. Only the ReportId differs.
	''' </summary>
	Private Sub mnuReportsEmployeePayslipsPressureseal_Click()

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues
		With objValues
			If strKey.Substring(0, 3) = "Com" Then
				objValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			ElseIf strKey.Substring(0, 3) = "Emp" Then
				objValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
			ElseIf strKey.Substring(0, 5) = "Level" Then
				PopDeptDivLocForRptVal(objValues)
			End If
			.ReportId = 39
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsEmployeePayslipsPressureseal_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Same scope rules as the address payslip routine, differing only in the ReportId passed to
	''' InitReport.
	''' </summary>
	Private Sub mnuReportsEmployeePayslipsPressuresealOPHZ1_Click()

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues
		With objValues
			If strKey.Substring(0, 3) = "Com" Then
				objValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			ElseIf strKey.Substring(0, 3) = "Emp" Then
				objValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
			ElseIf strKey.Substring(0, 5) = "Level" Then
				PopDeptDivLocForRptVal(objValues)
			End If
			.ReportId = 83
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsEmployeePayslipsPressureseal_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Same scope rules as the other payslip routines, with no preset company.
	''' </summary>
	Private Sub mnuReportsEmployeePayslipsSecurity_Click()

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues
		With objValues
			If strKey.Substring(0, 3) = "Com" Then
				objValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			ElseIf strKey.Substring(0, 3) = "Emp" Then
				objValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
			ElseIf strKey.Substring(0, 5) = "Level" Then
				PopDeptDivLocForRptVal(objValues)
			End If
			' This routine is the only one in the file that sets SSRS, so it is the only one where
			' InitReport receives that flag as True.
			.ReportId = 177
			.SSRS = True
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsEmployeePayslipsSecurity_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Same scope rules as the payslip routines: without a matching prefix, neither CompanyId nor
	''' EmployeeId is set.
	''' </summary>
	Public Sub mnuReportsEmployeeRecordcard_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuReportsEmployeeRecordcard.Click

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues
		With objValues
			If strKey.Substring(0, 3) = "Com" Then
				objValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			ElseIf strKey.Substring(0, 3) = "Emp" Then
				objValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
			ElseIf strKey.Substring(0, 5) = "Level" Then
				PopDeptDivLocForRptVal(objValues)
			End If
			.ReportId = 7
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsEmployeeRecordcard_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	Private Sub mnuReportsEmployeeTaxCreditDetails_Click()

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues
		' CompanyId is preset before the With block, so a company node and a node with an
		' unmatched prefix both end with company scope. An employee node keeps the company and
		' adds EmployeeId.
		objValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
		With objValues
			If strKey.Substring(0, 3) = "Com" Then
				.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			ElseIf strKey.Substring(0, 3) = "Emp" Then
				.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
			ElseIf strKey.Substring(0, 5) = "Level" Then
				PopDeptDivLocForRptVal(objValues)
			End If
			.ReportId = 98
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing
		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsEmployeeTaxcredits_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Only level nodes narrow this run; company and employee nodes both leave the preset
	''' company-wide scope. For example, a key "Emp12" passes the length check, but its first five
	''' characters are not "Level", so the run stays company-wide.
	''' </summary>
	Private Sub mnuReportsEmployeeTaxcredits_Click()

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues
		objValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
		With objValues
			' Substring(0, 5) needs at least five characters, so this check lets a short key such
			' as "Com" skip the test and keep company scope instead of raising an error.
			If strKey.Length > 4 Then
				If strKey.Substring(0, 5) = "Level" Then
					PopDeptDivLocForRptVal(objValues)
				End If
			End If
			.ReportId = 14
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsEmployeeTaxcredits_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' ReportId is set before the scope. As in the payslip routines, no company is preset, so only
	''' a company, employee or level node adds an id.
	''' </summary>
	Public Sub mnuReportsPayHistory_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuReportsPayHistory.Click

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues

		With objValues
			.ReportId = 100
			If strKey.Substring(0, 3) = "Com" Then
				.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			ElseIf strKey.Substring(0, 3) = "Emp" Then
				.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
			ElseIf strKey.Substring(0, 5) = "Level" Then
				PopDeptDivLocForRptVal(objValues)
			End If
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayHistory_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	Public Sub mnuReportsPayperiodAbsence_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuReportsPayperiodAbsence.Click

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		' The values object is created before the tree lookup. If the lookup fails, the handler
		' runs and the object is never passed to InitReport.
		objValues = New clsReportValues

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		With objValues
			.ReportId = 85
			If strKey.Substring(0, 3) = "Com" Then
				.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			ElseIf strKey.Substring(0, 3) = "Emp" Then
				.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
			ElseIf strKey.Substring(0, 5) = "Level" Then
				PopDeptDivLocForRptVal(objValues)
			End If
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodAbsence_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Company-wide unless a level node is selected; employee nodes do not narrow it. The length
	''' check guards Substring(0, 5) the same way as in the tax credits routine.
	''' </summary>
	Public Sub mnuReportsPayperiodAddsanddeds_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuReportsPayperiodAddsanddeds.Click

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues
		With objValues
			.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			.ReportId = 28
			If strKey.Length > 4 Then
				If strKey.Substring(0, 5) = "Level" Then
					PopDeptDivLocForRptVal(objValues)
				End If
			End If
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing
		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodAddsanddeds_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	Public Sub mnuReportsPayperiodAutomatedReports_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuReportsPayperiodAutomatedReports.Click
		' The company's automated reports run in the automated reports process, which selects it.
		OpenAutomatedReportsProcessForm()
	End Sub

	''' <summary>
	''' Public, so code outside the menu can open automated reports with a selection activity; with
	''' no argument the form gets Nothing. ShowDialog blocks until the form closes. Dispose is then
	''' called because a form shown with ShowDialog is hidden, not disposed, when it closes.
	''' </summary>
	Public Sub OpenAutomatedReportsForm(Optional objSelection As clsSelectionActivity = Nothing)

		Dim objFrmAutomatedReports As frmAutomatedReports

		On Error GoTo PRESENTATION_ERROR

		objFrmAutomatedReports = New frmAutomatedReports
		With objFrmAutomatedReports
			.SelectionActivity = objSelection
			.ShowDialog()
			.Dispose()
		End With

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then
			End If
			' Unlike the other handlers, this one does not relabel the error source before showing
			' the message.
			DisplayErrorMessage(Err)
		End With
	End Sub

	Public Sub mnuReportsPayperiodCISDedStat_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuReportsPayperiodCISDedStat.Click

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objValues = New clsReportValues

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		With objValues
			.ReportId = 133
			' CompanyId is preset, so company and unmatched nodes both report for the current
			' company; the prefix tests only add detail for employee and level nodes.
			.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			If strKey.Substring(0, 3) = "Com" Then
				.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			ElseIf strKey.Substring(0, 3) = "Emp" Then
				.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
				' The subcontractor UTR travels with the employee id on employee nodes only.
				' Company and level runs leave SubcontractorUTR unset.
				.SubcontractorUTR = gobjGlobalData.CurrentEmployee.SubContractorUTR
			ElseIf strKey.Substring(0, 5) = "Level" Then
				PopDeptDivLocForRptVal(objValues)
			End If
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing

		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodCISDedStat_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Same pattern as the adds and deductions routine: the company is preset, a level node narrows
	''' the run, and employee nodes stay company-wide. Short keys are kept away from Substring(0, 5)
	''' by the length check.
	''' </summary>
	Public Sub mnuReportsPayperiodDeplocdiv_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuReportsPayperiodDeplocdiv.Click

		Dim objTree As New TreeView
		Dim objCtrls As FormCollection
		Dim strKey As String
		Dim objValues As clsReportValues

		On Error GoTo PRESENTATION_ERROR

		objCtrls = Application.OpenForms               'storage for the forms collection
		objTree = objCtrls.Item("frmMain").Controls.Item("fraTreeView").Controls.Item("tvwCompany")

		strKey = objTree.SelectedNode.Name

		objValues = New clsReportValues
		With objValues
			.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
			.ReportId = 87
			If strKey.Length > 4 Then
				If strKey.Substring(0, 5) = "Level" Then
					PopDeptDivLocForRptVal(objValues)
				End If
			End If
		End With

		InitReport(objValues, Nothing)

		objValues = Nothing
		Exit Sub
PRESENTATION_ERROR:
		With Err()
			If UCase$(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuReportsPayperiodDeplocdiv_Click"
			DisplayErrorMessage(Err)
		End With
	End Sub

End Class
