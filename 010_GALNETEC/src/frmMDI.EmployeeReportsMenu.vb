' Menu click handlers on the MDI form that start reports. Each one builds a clsReportValues, sets
' a report id and a scope taken from gobjGlobalData's current company or employee, and passes it
' to InitReport with Nothing as the second argument. Handlers whose scope follows the user's
' selection first find the tvwCompany tree. They look it up by name through frmMain and
' fraTreeView in Application.OpenForms, then branch on the selected node name's prefix: "Com",
' "Emp" or "Level". Level nodes hand the values to PopDeptDivLocForRptVal. Every handler uses On
' Error GoTo, relabels errors whose source is GALNETEC with a method label, and shows them through
' DisplayErrorMessage.
#Region "IMPORTS"

Imports CYRITO.clsGenericBL
Imports CYRITO.clsTaxBandBL
Imports CYRITO.clsTaxCodeUpliftBL
Imports CYRITO.clsVariableBL
Imports VALDEVEL
Imports VALDEVEL.clsVariablePL
Imports TelreNia.clsCommonBL
Imports CYRITO.clsTaxCodeBL
Imports IXVENOR.clsVariableDAL
Imports GalneRen
Imports Microsoft.Office.Interop
Imports System.Diagnostics.Process
Imports System.Reflection.Missing
Imports QPAYE1819.clsFormsP9
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports CYRITO.clsDepartmentBL
Imports CYRITO.clsCompanySchemeBL
Imports CYRITO.clsEmployeeBL
Imports CYRITO.clsBankBL
Imports TelvaLia
Imports VALDEVEL.clsEmployeeBankPL
Imports CYRITO.clsEmployeePayApportionmentBL
Imports CYRITO.clsBankBranchBL
Imports CYRITO.clsEmployeePayments
Imports CYRITO.clsEmployeeVariableBL
Imports VALDEVEL.clsEmployeeVariablePL
Imports CYRITO.clsTaxBasisBL
Imports CYRITO.clsEmployeeStartEndBL
Imports VALDEVEL.clsEmployeeStartEndPL
Imports CYRITO.clsEmployeePickListsBL
Imports CYRITO.clsEmployeePickListDescBL
Imports VALDEVEL.clsEmployeeBankPL.clsEmployeeBankTranRateCustomisedPL
Imports VALDEVEL.clsEmployeeJobPL
Imports VALDEVEL.clsEmployeeJobPayratePL
Imports CYRITO.clsDetailsBL
Imports VALDEVEL.clsEmployeeDetailsPL
Imports CYRITO.clsEmployeeDetailsBL
Imports CYRITO.clsPensionBL
Imports CYRITO.clsEmployeeBankBL
Imports CYRITO.clsEmployeePickListDescBL.clsEmployeePickListDescIDs
Imports CYRITO.clsCompanyBL
Imports VALRAVAN.clsAddressBLL
Imports VALDEVEL.clsEmployeeDirectorshipPL
Imports CYRITO.clsEmployeeDirectorshipBL
Imports VALDEVEL.clsEmployeeHMRCLeavePL
Imports CYRITO.clsEmployeeHMRCLeaveBL
Imports VALDEVEL.clsEmployeeHMRCFinalDatesPL
Imports CYRITO.clsEmployeeHMRCFinalDatesBL
Imports VALDEVEL.clsEmployeeBandingPL
Imports VALDEVEL.clsEmployeeOtherIncomePL
Imports CYRITO.clsEmployeeOtherIncomeBL
Imports CYRITO.clsEmployeeBandingBL
Imports VALDEVEL.clsEmployeeHMRCThresholdPL
Imports CYRITO.clsEmployeeHMRCThresholdBL
Imports VALDEVEL.clsEmployeeNINumberPL
Imports CYRITO.clsEmployeeNINumberBL
Imports CYRITO.clsGovField15BL
Imports VALDEVEL.clsEmployeePayrollInPL
Imports CYRITO.clsEmployeePayrollInBL
Imports CYRITO.clsPaySplitBL
Imports VALDEVEL.clsEmployeePaySplitPL
Imports CYRITO.clsTaxCodeExclusionBL
Imports VALDEVEL.clsPayrollPL.clsPayrollHolidayBankPL
Imports CYRITO.clsPayRunStatusBL
Imports VALDEVEL.clsEmployeeTaxCodeSavePL
Imports VALDEVEL.clsEmployeeTaxCodeBreathingSpacePL
Imports CYRITO.clsFrequencyBL
Imports VALDEVEL.clsLogFrequencyPL
Imports CYRITO.clsLogFrequencyBL
Imports VALDEVEL.clsEmployeeTaxCodeBreathingSpacePL.clsEmployeeTaxCodeBreathingSpaceRelatedPayPeriodsPL
Imports IXVENOR.clsEmployeeTaxCodeBreathingSpaceDAL
Imports CYRITO.clsPayFreqBL
Imports CYRITO.clsEmployeeChangeHistoryBL
Imports VALDEVEL.clsEmployeeChangeHistoryPL
Imports VALDEVEL.clsEmployeeChangeHistoryPL.clsEmployeeChangeHistoryTypePL
Imports VALDEVEL.clsEmployeeChangeHistoryPL.clsEmployeeChangeHistoryColumnPL
Imports VALDEVEL.clsEmployeePayHistoryPL
Imports CYRITO.clsEmployeePayHistoryBL
Imports VALDEVEL.clsEmployeeTaxCodeBreathingSpacePL.clsEmployeeTaxCodeBreathingSpaceTypePL
Imports VALDEVEL.clsPayrollPL
Imports CYRITO.clsPayrollBL
Imports CYRITO.clsEmployeeChangeHistoryBL.clsEmployeeChangeHistoryTypeBL
Imports CYRITO.clsPickListTypeBL
Imports CYRITO.clsPickListTypeBL.PickListTypeIDs
Imports CYRITO.clsPickListValueBL
Imports CYRITO.clsPickListValueBL.clsPickListValueSearchCriteriaBL
Imports CYRITO.clsCurrencyBL
Imports VALDEVEL.clsLogPL
Imports CYRITO.clsLogBL
Imports CYRITO.clsPensionFundTypeBL
Imports CYRITO.clsEnrolmentFlagBL
Imports CYRITO.clsChangeReasonBL
Imports VALDEVEL.clsDefPensionBalanceAmountsPL
Imports CYRITO.clsPensionTypeBL
Imports CYRITO.clsPayFlagBL
Imports CYRITO.clsTaxWeekMonthBL
Imports CYRITO.clsPickListTypeSchemeBL
Imports VALDEVEL.clsPickListTypeSchemePL
Imports VALDEVEL.clsEmployeePaySplitPL.clsEmployeePaySplitDefAmountsCustomisedPL
Imports CYRITO.clsTaxYearBL
Imports GalneRen.clsUtilityShared
Imports CYRITO.clsValuationRuleBL
Imports CYRITO.clsValuationRuleDefPensionBalancesBL
Imports CYRITO.clsEmployeeDefPensionBalanceBL
Imports CYRITO.clsPickListValueBL.clsPickListValueSearchCriteriaBL.clsPickListValueTerminationReasonSearchCriteriaBL
Imports CYRITO.clsEmployeeDefPensionBalanceBL.clsEmployeeDefPensionBalanceSearchCriteriaBL
Imports VALDEVEL.clsNCCSDFAssignmentPL
Imports CYRITO.clsNCCSDFAssignmentBL
Imports CYRITO.clsMaidenNameBL
Imports CYRITO.clsClassGradeBL
Imports VALDEVEL.clsEmployeeClassGradePL
Imports CYRITO.clsEmployeeClassGradeBL
Imports CYRITO.clsRegion1819BL
Imports CYRITO.clsNCCSDFBL
Imports VALDEVEL.clsNCCSDFPL
Imports CYRITO.clsEmployeeApprenticeshipsBL
Imports VALDEVEL.clsEmployeeApprenticeshipsPL
Imports VALDEVEL.clsEmployeeFiledChangeLogPL
Imports CYRITO.clsEmployeeFiledChangeLogBL
Imports VALDEVEL.clsEmployeeChangeHistoryTypeGroupPL
Imports CYRITO.clsEmployeeFiledChangeLogBL.clsEmployeeFiledChangeLogDataTypeBL
Imports VALDEVEL.clsEmployeeFiledChangeLogPL.clsEmployeeFiledChangeLogDataTypePL
Imports VALDEVEL.clsEmployeeDefPensionBalancePL
Imports TelreNia.clsAddressBLL
Imports VALDEVEL.clsEmployeePayrollInPL.clsEmployeePayrollInOverrideItemsPL
Imports VALRAVAN
Imports VALDEVEL.clsEmployeeChangeHistoryPL.clsEmployeeChangeHistoryTypePL.clsEmployeeChangeHistoryColumnConstructencyMappingPL
Imports VALDEVEL.clsEmployeeChangeHistoryPL.clsEmployeeChangeHistoryRecordsPL
Imports CYRITO.clsAgencyBL
Imports VALDEVEL.clsEmployeeDefPensionBalancePL.ClsEmployeeDefPensionBalanceAmountsPL
Imports CYRITO.clsEmployeeDefPensionBalanceBL.ClsEmployeeDefPensionBalanceAmountsBL
Imports TelreNia.clsEmployeeVariableBLL
Imports VALDEVEL.clsGovTalkErrorsPL
Imports CYRITO.clsGovTalkErrorsBL
Imports CYRITO.clsFPSSubmissionBL
Imports VALDEVEL.clsPayRunStatusPL
Imports VALDEVEL.clsGovFlexiDatesPL
Imports CYRITO.clsGovFlexiDatesBL
Imports CYRITO.clsEmployeeVariableBL.clsEmployeeCovidBL
Imports VALDEVEL.clsEmployeeVariablePL.clsEmployeeCovidPL
Imports VALDEVEL.clsTaxCodeUpliftPL
Imports VALDEVEL.clsDefaultSSPPeriodsPL
Imports VALDEVEL.clsDefaultSSPPeriodsPL.clsDefaultSSPPeriodTypePL
Imports VALDEVEL.clsDefaultSPPPeriodsPL
Imports CYRITO.clsDefaultSPPPeriodsBL
Imports VALDEVEL.clsDefaultSPPPeriodsPL.clsDefaultSPPPeriodTypePL
Imports CYRITO.clsDefaultSSPPeriodsBL
Imports VALDEVEL.clsEmployeeDefSMPBalancePL
Imports CYRITO.clsEmployeeDefSMPBalanceBL
Imports CYRITO.clsEmployeeDefSSPBalanceBL
Imports VALDEVEL.clsEmployeeDefSSPBalancePL
Imports VALDEVEL.clsEmployeeDefSPPBalancePL
Imports CYRITO.clsEmployeeDefSPPBalanceBL
Imports VALDEVEL.clsEmployeeTaxCodePayPeriodStatusPL
Imports CYRITO.clsEmployeeTaxCodePayPeriodStatusBL
Imports VALDEVEL.clsEmployeeStatePensionPL
Imports CYRITO.clsEmployeeStatePensionBL
Imports TelreNia.clsEmployeeSMPVariablesBLL
Imports CYRITO.clsEmployeeVariableBL.clsEmployeeSMPVariablesBL
Imports TelreNia.clsEmployeeSPPVariablesBLL
Imports CYRITO.clsEmployeeVariableBL.clsEmployeeSPPVariablesBL
Imports CYRITO.clsEmployeePaySplitBL.clsEmployeePaySplitDefaultAmountsCustomisedBL
Imports VALDEVEL.clsEmployeeSavingsPlansPL
Imports CYRITO.clsEmployeeSavingsPlansBL
Imports TelreNia.clsEmployeeSSPVariablesBLL
Imports CYRITO.clsEmployeeVariableBL.clsEmployeeSSPVariablesBL
Imports CYRITO.clsDefaultSSPPeriodsBL.clsSSPPeriodsBL
Imports CYRITO.clsDefaultSPPPeriodsBL.clsSPPPeriodsBL
Imports CYRITO.clsDefaultSSPPeriodsBL.clsSSPRelationshipsBL
Imports CYRITO.clsDefaultSSPPeriodsBL.clsSSPWarningsBL
Imports VALDEVEL.clsCurrencyPL

#End Region

Partial Friend Class frmMDI
    Inherits Form

    ''' <summary>
    ''' Runs report 44 for the current company and narrows it through PopDeptDivLocForRptVal only
    ''' when a Level node is selected. Com and Emp nodes get no separate branch here, so an employee
    ''' selection still produces the company-scoped report.
    ''' </summary>
    Public Sub mnuReportsCompanyPayrates_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsCompanyPayrates.Click
        Dim tvwCompany As New TreeView
        Dim forms As FormCollection
        Dim strTreeNode As String
        Dim rptValues As clsReportValues
        ' The handler is armed before the tree walk, so a failure anywhere below lands in
        ' Err_Handler instead of escaping the click event.
        On Error GoTo Err_Handler

        'Get selected node - this will specify if report to be run for company or payment level
        forms = Application.OpenForms
        ' The control chain is looked up by name. If frmMain is not open or any of the names does
        ' not match, the lookup yields Nothing, and the next member access raises an error that
        ' goes to Err_Handler.
        tvwCompany = CType(forms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)
        ' SelectedNode is Nothing when no tree node is selected; reading Name then raises, and the
        ' user sees an error message rather than a report.
        strTreeNode = tvwCompany.SelectedNode.Name

        rptValues = New clsReportValues

        ' CInt converts the company key; a value outside the Int32 range raises an overflow error,
        ' which Err_Handler reports.
        rptValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
        rptValues.ReportId = 44

        ' The length test guards the five-character Substring. A name such as "Com1" (4
        ' characters) skips the check, while "Level3" (6 characters) passes and then matches
        ' "Level". Only names of five or more characters ever reach Substring(0, 5).
        If strTreeNode.Length > 4 Then
            If strTreeNode.Substring(0, 5) = "Level" Then
                ' PopDeptDivLocForRptVal is handed the same rptValues object before InitReport, so
                ' whatever it sets on it is in place when the report starts.
                PopDeptDivLocForRptVal(rptValues)
            End If
        End If

        InitReport(rptValues, Nothing)

        ' Setting the variable to Nothing only drops this method's reference to the object.
        rptValues = Nothing

        ' Exit Sub keeps the success path from falling into Err_Handler, which would otherwise
        ' call DisplayErrorMessage with no error raised.
        Exit Sub

Err_Handler:

        ' UCase makes the source comparison case-insensitive. Errors raised with source GALNETEC
        ' are relabelled with this handler's name, while errors from other sources keep their own
        ' source when shown.
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsCompanyPayrates_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Company-only report 40. There is no tree lookup, so the selected node never affects scope;
    ''' only CompanyId and ReportId are set.
    ''' </summary>
    Public Sub mnuReportsCompanyPension_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsCompanyPension.Click
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        rptValues = New clsReportValues

        rptValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
        rptValues.ReportId = 40

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsCompanyPension_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Same company-only pattern as the pension handler, with report id 81.
    ''' </summary>
    Public Sub mnuReportsCompanyStatutoryYearToDate_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsCompanyStatutoryYearToDate.Click
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        rptValues = New clsReportValues

        rptValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
        rptValues.ReportId = 81

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsCompanyStatutoryYearToDate_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Company-only report 128. The With block sets the same two properties the other company-only
    ''' handlers set one by one.
    ''' </summary>
    Public Sub mnuReportsCompanySubcontratorDetails_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsCompanySubcontratorDetails.Click
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        rptValues = New clsReportValues

        With rptValues
            .CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            .ReportId = 128
        End With

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsCompanySubcontratorDetails_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Company-only report 80; the current tree selection is ignored.
    ''' </summary>
    Public Sub mnuReportsCompanyTaxNIYearToDate_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsCompanyTaxNIYearToDate.Click
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        rptValues = New clsReportValues

        rptValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
        rptValues.ReportId = 80

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsCompanyTaxNIYearToDate_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Company-only report 101; no node lookup, so a missing selection cannot raise here.
    ''' </summary>
    Public Sub mnuReportsCompanyTaxYearToDate_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsCompanyTaxYearToDate.Click
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        rptValues = New clsReportValues

        rptValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
        rptValues.ReportId = 101

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsCompanyTaxYearToDate_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Company-only report 104, built the same way as the other year-to-date handlers.
    ''' </summary>
    Public Sub mnuReportsCompanyWFTCSLoanYearToDate_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsCompanyWFTCSLoanYearToDate.Click
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        rptValues = New clsReportValues

        rptValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
        rptValues.ReportId = 104

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsCompanyWFTCSLoanYearToDate_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Scope follows the selected node. "Com" sets CompanyId, "Emp" sets EmployeeId from the
    ''' current employee, and "Level" hands rptValues to PopDeptDivLocForRptVal. Any other prefix
    ''' leaves both ids unset and still calls InitReport with only report 79.
    ''' </summary>
    Public Sub mnuReportsEmployeeAbsenceByDate_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeAbsenceByDate.Click
        Dim tvwCompany As New TreeView
        Dim forms As FormCollection
        Dim strTreeNode As String
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        rptValues = New clsReportValues

        'Get selected node - this will specify if report is to be run for a company or single employee
        forms = Application.OpenForms
        tvwCompany = CType(forms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)
        strTreeNode = tvwCompany.SelectedNode.Name

        With rptValues
            .ReportId = 79

            ' The tests run in the order Com, Emp, Level. For "Level4", Substring(0, 3) gives
            ' "Lev", which fails both three-character tests, and Substring(0, 5) then matches
            ' "Level". A name shorter than five characters that is neither Com nor Emp raises at
            ' the Level test and ends in Err_Handler.
            If strTreeNode.Substring(0, 3) = "Com" Then
                .CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            Else
                If strTreeNode.Substring(0, 3) = "Emp" Then
                    .EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                Else
                    If strTreeNode.Substring(0, 5) = "Level" Then
                        PopDeptDivLocForRptVal(rptValues)
                    End If
                End If
            End If
        End With

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeAbsenceByDate_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Same node-driven scope as the absence-by-date handler, with report 84; here the tree is read
    ''' before rptValues is created.
    ''' </summary>
    Public Sub mnuReportsEmployeeAbsenceByType_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeAbsenceByType.Click
        Dim tvwCompany As New TreeView
        Dim forms As FormCollection
        Dim strTreeNode As String
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        'Get selected node - this will specify if report is to be run for a company or single employee 
        forms = Application.OpenForms
        tvwCompany = CType(forms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)
        strTreeNode = tvwCompany.SelectedNode.Name

        rptValues = New clsReportValues

        With rptValues
            .ReportId = 84

            If strTreeNode.Substring(0, 3) = "Com" Then
                .CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            Else
                If strTreeNode.Substring(0, 3) = "Emp" Then
                    .EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                Else
                    If strTreeNode.Substring(0, 5) = "Level" Then
                        PopDeptDivLocForRptVal(rptValues)
                    End If
                End If
            End If
        End With

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeAbsenceByType_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Scopes report 28 by Com or Emp only. Level and other nodes leave both ids unset. The handler
    ''' also raises the shared flag gobjGlobalData.EmpAddDedAnalysis around the InitReport call.
    ''' </summary>
    Public Sub mnuReportsEmployeeAddDedAnalysis_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeAddDedAnalysis.Click
        Dim tvwCompany As New TreeView
        Dim forms As FormCollection
        Dim strTreeNode As String
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        forms = Application.OpenForms
        tvwCompany = CType(forms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)
        strTreeNode = tvwCompany.SelectedNode.Name

        rptValues = New clsReportValues

        ' The flag is set before the scope is chosen and before InitReport, so it is True for the
        ' whole report launch. Because it lives in global state, both exit paths below clear it.
        gobjGlobalData.EmpAddDedAnalysis = True

        With rptValues

            If strTreeNode.Substring(0, 3) = "Com" Then
                ' Inside the With block the code still names rptValues explicitly; both forms
                ' address the same object.
                rptValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)

            Else
                If strTreeNode.Substring(0, 3) = "Emp" Then
                    rptValues.EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                End If
            End If

            ' ReportId is assigned after the scope branches, so it is set whichever branch ran,
            ' including when neither id was set.
            .ReportId = 28

        End With

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        ' This reset runs on the success path. Err_Handler clears EmpAddDedAnalysis
        ' when an error occurs.
        gobjGlobalData.EmpAddDedAnalysis = False

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            ' Errors from this handler carry the label
            ' "frmMDI.mnuReportsPayperiodAddsanddeds_Click" as written here.
            Err.Source = "frmMDI.mnuReportsPayperiodAddsanddeds_Click"
        End If

        ' The flag is cleared before DisplayErrorMessage, so it is already False while the error
        ' message is on screen.
        gobjGlobalData.EmpAddDedAnalysis = False

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Takes one of two routes depending on the current employee's QPayMode. When it is True, a
    ''' scoped report 13 goes through InitReport. When it is False, frmMain loads the employee and
    ''' prints through PrintAssistantReports, but only if EmployeeOperationAllowed returns True.
    ''' </summary>
    Public Sub mnuReportsEmployeeCalculationaudit_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeCalculationaudit.Click

        Dim tvwCompany As New TreeView
        Dim forms As FormCollection
        Dim strTreeNode As String
        Dim rptValues As clsReportValues
        Dim mnuReports As frmMain
        On Error GoTo Err_Handler

        'Get selected node - this will specify if report is to be run for a company or single employee 
        forms = Application.OpenForms
        tvwCompany = CType(forms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)
        strTreeNode = tvwCompany.SelectedNode.Name

        ' The open frmMain is cast to its class so its public methods can be called. If the form
        ' under that name is not a frmMain, CType raises and Err_Handler takes over.
        mnuReports = CType(forms("frmMain"), frmMain)

        ' QPayMode is read from gobjGlobalData.CurrentEmployee even when a company or level node
        ' is selected, so the current employee decides the route for every selection.
        If gobjGlobalData.CurrentEmployee.QPayMode Then
            rptValues = New clsReportValues

            If strTreeNode.Substring(0, 3) = "Com" Then
                rptValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            Else
                If strTreeNode.Substring(0, 3) = "Emp" Then
                    rptValues.EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                Else
                    If strTreeNode.Substring(0, 5) = "Level" Then
                        PopDeptDivLocForRptVal(rptValues)
                    End If
                End If
            End If

            ' ReportId is set after the scope branches and applies whichever of them ran.
            rptValues.ReportId = 13

            InitReport(rptValues, Nothing)

            rptValues = Nothing

        Else
            ' When EmployeeOperationAllowed returns False, nothing is loaded or printed and the
            ' user is told to pick an employee first.
            If mnuReports.EmployeeOperationAllowed() Then
                mnuReports.LoadEmployee()

                ' In this branch LoadEmployee always runs before PrintAssistantReports, which is
                ' called with False.
                mnuReports.PrintAssistantReports(False)
            Else
                DisplayInformationMessage("An employee must be selected from the list before their details can be loaded")
            End If
        End If

        ' Only the local reference is dropped; the frmMain form itself stays open.
        mnuReports = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeCalculationaudit_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Delegates to RunP46Report. Because RunP46Report has its own On Error handler, errors inside
    ''' it are shown there and it returns normally, so this Err_Handler only sees errors raised by
    ''' the call itself.
    ''' </summary>
    Public Sub mnuReportsEmployeeDeclaration_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeDeclaration.Click

        On Error GoTo Err_Handler

        'Checklists
        RunP46Report()

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeDeclaration_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Always scopes report 117 to the current employee with MultiCompany set to False, whatever
    ''' node is selected. If CurrentEmployee is Nothing, reading PKEmployee raises and the error is
    ''' shown under the label frmMDI.RunP46Report.
    ''' </summary>
    Private Sub RunP46Report()
        Dim rptValues As clsReportValues

        On Error GoTo Err_Handler

        rptValues = New clsReportValues

        With rptValues
            .MultiCompany = False
            .EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)

            .ReportId = 117
        End With

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.RunP46Report"
        End If

        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' CompanyId is always set to the current company, and EmployeeId is added only for "Emp"
    ''' nodes. An employee selection therefore sends both ids for report 57, and Level nodes get no
    ''' separate scoping here.
    ''' </summary>
    Public Sub mnuReportsEmployeeDetailedAEO_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeDetailedAEO.Click
        Dim tvwCompany As New TreeView
        Dim forms As FormCollection
        Dim strTreeNode As String
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        rptValues = New clsReportValues

        forms = Application.OpenForms
        tvwCompany = CType(forms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)

        strTreeNode = tvwCompany.SelectedNode.Name

        rptValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)

        ' Only a three-character prefix is compared; this handler has no Level branch.
        If strTreeNode.Substring(0, 3) = "Emp" Then
            rptValues.EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
        End If

        rptValues.ReportId = 57

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeDetailedAEO_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Same company-plus-optional-employee scoping as the detailed AEO handler, with report 46.
    ''' </summary>
    Public Sub mnuReportsEmployeeDetailedDecBalance_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeDetailedDecBalance.Click
        Dim tvwCompany As New TreeView
        Dim forms As FormCollection
        Dim strTreeNode As String
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        forms = Application.OpenForms
        tvwCompany = CType(forms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)
        strTreeNode = tvwCompany.SelectedNode.Name

        rptValues = New clsReportValues

        rptValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)

        If strTreeNode.Substring(0, 3) = "Emp" Then
            rptValues.EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
        End If

        rptValues.ReportId = 46

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeDetailedDecBalance_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Company-only report 113; there is no tree lookup, so the selected node does not matter.
    ''' </summary>
    Public Sub mnuReportsEmployeeEmployeEmail_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeEmployeEmail.Click
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        rptValues = New clsReportValues

        With rptValues
            .CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            .ReportId = 113
        End With

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeEmployeEmail_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Node-driven scope for report 76, using the same Com, Emp, Level branching as the absence
    ''' reports. An unmatched prefix leaves both ids unset.
    ''' </summary>
    Public Sub mnuReportsEmployeeEmployeNotes_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeEmployeNotes.Click
        Dim tvwCompany As New TreeView
        Dim forms As FormCollection
        Dim strTreeNode As String
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        'Get selected node - this will specify if report is to be run for a company or single employee 
        forms = Application.OpenForms
        tvwCompany = CType(forms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)
        strTreeNode = tvwCompany.SelectedNode.Name

        rptValues = New clsReportValues

        With rptValues
            If strTreeNode.Substring(0, 3) = "Com" Then
                .CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            Else
                If strTreeNode.Substring(0, 3) = "Emp" Then
                    .EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                Else
                    If strTreeNode.Substring(0, 5) = "Level" Then
                        PopDeptDivLocForRptVal(rptValues)
                    End If
                End If
            End If

            .ReportId = 76

        End With

        InitReport(rptValues, Nothing)
        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeEmployeNotes_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Company-only report 6; the current employee and tree selection are not read.
    ''' </summary>
    Public Sub mnuReportsEmployeeNewrecordcard_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeNewrecordcard.Click
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        rptValues = New clsReportValues

        rptValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
        rptValues.ReportId = 6

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeNewrecordcard_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Node-driven scope for report 12. Com gives company scope, Emp gives the current employee,
    ''' and Level delegates to PopDeptDivLocForRptVal.
    ''' </summary>
    Public Sub mnuReportsEmployeeP11Combo_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeP11Combo.Click
        Dim tvwCompany As New TreeView
        Dim forms As FormCollection
        Dim strTreeNode As String
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        'Get selected node - this will specify if report is to be run for a company or single employee 
        forms = Application.OpenForms
        tvwCompany = CType(forms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)
        strTreeNode = tvwCompany.SelectedNode.Name

        rptValues = New clsReportValues

        With rptValues
            .ReportId = 12

            If strTreeNode.Substring(0, 3) = "Com" Then
                .CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            Else
                If strTreeNode.Substring(0, 3) = "Emp" Then
                    .EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                Else
                    If strTreeNode.Substring(0, 5) = "Level" Then
                        PopDeptDivLocForRptVal(rptValues)
                    End If
                End If
            End If
        End With

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeP11Combo_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Like the P11 combo handler but for report 10. An Emp selection also sets DisablePayFreq to
    ''' True, which the Com and Level branches never set.
    ''' </summary>
    Public Sub mnuReportsEmployeeP11NIC_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeP11NIC.Click
        Dim tvwCompany As New TreeView
        Dim forms As FormCollection
        Dim strTreeNode As String
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        'Get selected node - this will specify if report is to be run for a company or single employee 
        forms = Application.OpenForms
        tvwCompany = CType(forms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)
        strTreeNode = tvwCompany.SelectedNode.Name

        rptValues = New clsReportValues

        With rptValues

            .ReportId = 10

            If strTreeNode.Substring(0, 3) = "Com" Then
                .CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            Else
                If strTreeNode.Substring(0, 3) = "Emp" Then
                    .EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                    ' DisablePayFreq is set only for a single employee; company and level runs
                    ' leave it at whatever a new clsReportValues starts with.
                    .DisablePayFreq = True
                Else
                    If strTreeNode.Substring(0, 5) = "Level" Then
                        PopDeptDivLocForRptVal(rptValues)
                    End If
                End If
            End If

        End With

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeP11NIC_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Same branching as the P11 NIC handler, with report 11; the Emp branch again sets
    ''' DisablePayFreq to True.
    ''' </summary>
    Public Sub mnuReportsEmployeeP11Tax_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeP11Tax.Click
        Dim tvwCompany As New TreeView
        Dim forms As FormCollection
        Dim strTreeNode As String
        Dim rptValues As clsReportValues
        On Error GoTo Err_Handler

        'Get selected node - this will specify if report is to be run for a company or single employee 
        forms = Application.OpenForms
        tvwCompany = CType(forms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)
        strTreeNode = tvwCompany.SelectedNode.Name

        rptValues = New clsReportValues

        With rptValues

            .ReportId = 11

            If strTreeNode.Substring(0, 3) = "Com" Then
                .CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            Else
                If strTreeNode.Substring(0, 3) = "Emp" Then
                    .EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                    .DisablePayFreq = True
                Else
                    If strTreeNode.Substring(0, 5) = "Level" Then
                        PopDeptDivLocForRptVal(rptValues)
                    End If
                End If
            End If

        End With

        InitReport(rptValues, Nothing)

        rptValues = Nothing

        Exit Sub

Err_Handler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeP11Tax_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Report 33 runs only when AnyLeaversInSel returns True. Otherwise the user gets an
    ''' information message and nothing else happens, not even the tree lookup.
    ''' </summary>
    Public Sub mnuReportsEmployeeP45_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuReportsEmployeeP45.Click

        Dim tvwCompany As New TreeView
        Dim forms As FormCollection
        Dim strTreeNode As String
        Dim rptValues As clsReportValues
        Dim sMessage As String
        Dim bRunReport As Boolean
        Dim dsReport As New DataSet
        On Error GoTo Err_Handler

        ' The leaver check comes first, so a missing tree selection can only raise an error once
        ' at least one leaver has been found.
        bRunReport = AnyLeaversInSel()

        If bRunReport Then
            'Get selected node - this will specify if p45 report is to be run for 
            'a company or single employee 
            forms = Application.OpenForms
            tvwCompany = CType(forms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)
            strTreeNode = tvwCompany.SelectedNode.Name

            rptValues = New clsReportValues

            With rptValues
                If strTreeNode.Substring(0, 3) = "Com" Then
                    .CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
                Else
                    If strTreeNode.Substring(0, 3) = "Emp" Then
                        .EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                    Else
                        If strTreeNode.Substring(0, 5) = "Level" Then
                            PopDeptDivLocForRptVal(rptValues)
                        End If
                    End If
                End If

                .ReportId = 33
            End With

            ' CrystalP45 picks the route. When it is True, SSRS is switched off on rptValues
            ' before InitReport. When it is False, RunReportDll is called with id 33, the empty
            ' DataSet created at the top, False and Nothing, and the scoped rptValues is not
            ' passed to it.
            If gobjGlobalData.CrystalP45 Then
                rptValues.SSRS = False
                InitReport(rptValues, Nothing)
            Else
                RunReportDll(33, dsReport, False, Nothing)
            End If

            ' Reached on both routes, after whichever report call ran.
            rptValues = Nothing
        Else
            sMessage = "Report could not be run because there are no Leavers in your selection"
            DisplayInformationMessage(sMessage)
        End If

        Exit Sub

Err_Handler:

        ' Errors raised with source GALNETEC here, including any from AnyLeaversInSel or
        ' RunReportDll, are relabelled with this handler's name.
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuReportsEmployeeP45_Click"
        End If

        DisplayErrorMessage(Err)

    End Sub

End Class
