Option Strict Off
Option Explicit On
Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the payslip selection form for objSelection, which may be Nothing and is passed on
    ''' unchanged. When the company's RTIActionAfterPayslip is 1 or 2, filing credentials are
    ''' checked first. If either is missing, the company setup dialog opens instead of the payslip
    ''' form.
    ''' </summary>
    Public Sub OpenPayslipSelectionForm(Optional ByVal objSelection As GalneRen.Payroll.clsSelectionActivity = Nothing)
        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: A new frmPayslip form will be loaded and the parameter object will be passed through
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------
        On Error GoTo ErrorHandler

        Dim objForm As Form

        ' if RTI is working
        If (gobjGlobalData.CurrentUserCompany.RTIActionAfterPayslip = 1 _
         Or gobjGlobalData.CurrentUserCompany.RTIActionAfterPayslip = 2) Then

            ' if RTI has failed to sent the message with username and pass then show the company system set up details with credentials
            If gobjGlobalData.CurrentCompany.SenderId = "" Or gobjGlobalData.CurrentCompany.AuthenicationValue.Trim = "" Then
                DisplayWarningMessage(gobjGlobalData.CurrentCompany.CompanyName & " File by Internet (FBI) User ID and Password are missing.")

                ' CompanyTab is set before frmCompany is constructed and shown, so it already
                ' holds 10 when the form starts up.
                gobjGlobalData.CompanyTab = 10
                objForm = New frmCompany
                ' ShowDialog blocks until the company form is closed. The method then exits
                ' without opening frmPayslip, so the user has to choose the payslip menu again
                ' after entering credentials.
                objForm.ShowDialog(Me)

            Else
                objForm = New frmPayslip
                With CType(objForm, frmPayslip)
                    ' SelectionActivity and GlobalReport are assigned before Show, so they are
                    ' already set when the form's Load event fires on the first Show.
                    .SelectionActivity = objSelection
                    .GlobalReport = False
                    ' Show is modeless, so this method returns while the payslip form stays open.
                    .Show()
                End With
            End If

        Else
            ' Without the RTI check the payslip form opens directly, with the same settings as the
            ' credentials-present branch.
            objForm = New frmPayslip
            With CType(objForm, frmPayslip)
                .SelectionActivity = objSelection
                .GlobalReport = False
                .Show()
            End With
        End If


        Exit Sub
ErrorHandler:
        With Err
            ' Only errors whose Source is this project name are relabelled with a procedure name.
            ' Errors raised by other components keep their own Source for DisplayErrorMessage.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsPayperiodPayslips_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    Private Sub mnuReportsPayperiodPayslipsAddress_Click()
        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: Address method is called
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        Dim frmMain As frmMain
        ' OpenForms is indexed by form Name. If no form named frmMain is open, frmMain is Nothing
        ' and the tvwCompany access below raises an error into the handler.
        Dim colForms As FormCollection = System.Windows.Forms.Application.OpenForms
        frmMain = colForms("frmMain")

        Dim objReportValues As New clsReportValues

        With objReportValues

            ' The prefix of the selected tree node's Name sets the report scope. "Com" sets the
            ' company, "Emp" sets the employee, and "Level" delegates to PopDeptDivLocForRptVal.
            ' Any other prefix leaves the scope unset. A selected node of Nothing raises an error
            ' into the handler.
            If LeftString(frmMain.tvwCompany.SelectedNode.Name, 3) = "Com" Then
                .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            Else
                If LeftString(frmMain.tvwCompany.SelectedNode.Name, 3) = "Emp" Then
                    ' An employee node sets only EmployeeId here. CompanyId is not assigned in
                    ' this method.
                    .EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
                Else
                    If LeftString(frmMain.tvwCompany.SelectedNode.Name, 5) = "Level" Then
                        ' ----------PLEASE NOTE-----------------
                        ' This sub routine 'POPULATES THE VALUES IN THE REPORT BASED ON WHICH NODE WAS SELECTED
                        PopDeptDivLocForRptVal(objReportValues)
                    End If
                End If
            End If
        End With

        ' This only clears the local reference; the main form stays open.
        frmMain = Nothing
        ' UPGRADE_NOTE: Object objReportValues may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsPayperiodPayslipsAddress_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub


    Private Sub mnuReportsPayperiodPayslipsPressureseal_Click()
        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: Pressureseal Method is called
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        Dim frmMain As frmMain
        Dim colForms As FormCollection
        Dim objReportValues As New clsReportValues

        colForms = System.Windows.Forms.Application.OpenForms

        frmMain = colForms("frmMain")

        With objReportValues

            ' ReportId is set before the node branch, so every scope uses report 39.
            .ReportId = 39
            If LeftString(frmMain.tvwCompany.SelectedNode.Name, 3) = "Com" Then
                .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            Else
                If LeftString(frmMain.tvwCompany.SelectedNode.Name, 3) = "Emp" Then
                    .EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
                Else
                    If LeftString(frmMain.tvwCompany.SelectedNode.Name, 5) = "Level" Then
                        ' ----------PLEASE NOTE-----------------
                        ' This sub routine 'POPULATES THE VALUES IN THE REPORT BASED ON WHICH NODE WAS SELECTED
                        PopDeptDivLocForRptVal(objReportValues)
                    End If
                End If
            End If
        End With

        frmMain = Nothing
        ' UPGRADE_NOTE: Object objReportValues may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsPayperiodPayslipsPressureseal_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub mnuReportsPayperiodPayslipsPressuresealOPHZ1_Click()
        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: Pressureseal Method is called
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        Dim frmMain As frmMain
        Dim colForms As FormCollection = System.Windows.Forms.Application.OpenForms
        frmMain = colForms("frmMain")

        Dim objReportValues As New clsReportValues

        With objReportValues

            ' ReportId is set before the node branch, so every scope uses report 83.
            .ReportId = 83
            If LeftString(frmMain.tvwCompany.SelectedNode.Name, 3) = "Com" Then
                .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            Else
                If LeftString(frmMain.tvwCompany.SelectedNode.Name, 3) = "Emp" Then
                    .EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
                Else
                    If LeftString(frmMain.tvwCompany.SelectedNode.Name, 5) = "Level" Then
                        ' ----------PLEASE NOTE-----------------
                        ' This sub routine 'POPULATES THE VALUES IN THE REPORT BASED ON WHICH NODE WAS SELECTED
                        PopDeptDivLocForRptVal(objReportValues)
                    End If
                End If
            End If
        End With

        frmMain = Nothing
        ' UPGRADE_NOTE: Object objReportValues may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsPayperiodPayslipsPressureseal_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub mnuReportsPayperiodPayslipsSecurity_Click()
        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: Security Method is called
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        Dim frmMain As frmMain
        Dim colForms As FormCollection = System.Windows.Forms.Application.OpenForms
        frmMain = colForms("frmMain")

        Dim objReportValues As New clsReportValues

        With objReportValues
            ' CompanyId is set before the node branch, so employee and level selections also carry
            ' the current company.
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            ' This report is flagged for SSRS rather than the Crystal path.
            .SSRS = True
            .ReportId = 177
            If LeftString(frmMain.tvwCompany.SelectedNode.Name, 3) = "Com" Then
                .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            Else
                If LeftString(frmMain.tvwCompany.SelectedNode.Name, 3) = "Emp" Then
                    .EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
                Else
                    If LeftString(frmMain.tvwCompany.SelectedNode.Name, 5) = "Level" Then
                        ' ----------PLEASE NOTE-----------------
                        ' This sub routine 'POPULATES THE VALUES IN THE REPORT BASED ON WHICH NODE WAS SELECTED
                        PopDeptDivLocForRptVal(objReportValues)
                    End If
                End If
            End If
        End With

        frmMain = Nothing
        ' UPGRADE_NOTE: Object objReportValues may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsPayperiodPayslipsSecurity_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    Public Sub mnuReportsPayperiodPensionDetails_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuReportsPayperiodPensionDetails.Click

        Dim objTreeView As New System.Windows.Forms.TreeView

        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: Pension Details Report Method is called
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler


        Dim openforms As FormCollection = System.Windows.Forms.Application.OpenForms
        ' The tree view is found by the control names fraTreeView and tvwCompany. The string
        ' indexer returns Nothing for an unknown name, so renaming either control raises an error
        ' into the handler.
        objTreeView = CType(openforms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), System.Windows.Forms.TreeView)


        Dim strNodeName As String = objTreeView.SelectedNode.Name

        'instantiate our values object
        Dim objReportValues As New clsReportValues

        With objReportValues

            ' CompanyId is set before the node branch, so every scope carries the current company.
            ' For level nodes, PopDeptDivLocForRptVal runs after this assignment.
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 60
            ' Substring throws when the name is shorter than the requested length. A name under
            ' three characters fails here. A name of three or four characters that is neither Com
            ' nor Emp fails at the five-character Level test. Both failures go to the handler, and
            ' no report is run.
            If strNodeName.Substring(0, 3) = "Com" Then
                .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            Else
                If strNodeName.Substring(0, 3) = "Emp" Then
                    .EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
                Else
                    If strNodeName.Substring(0, 5) = "Level" Then
                        PopDeptDivLocForRptVal(objReportValues)
                    End If
                End If
            End If
        End With

        ' The report is started only after the scope has been filled in. Any error from InitReport
        ' goes to the handler below.
        InitReport(objReportValues, Nothing)

        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsPayperiodPensionSummary_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub
    Public Sub mnuReportsPayperiodPensionSummary_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuReportsPayperiodPensionSummary.Click

        Dim objTreeView As New System.Windows.Forms.TreeView

        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: Pension Summary Report Method is called
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        Dim openforms As FormCollection = System.Windows.Forms.Application.OpenForms
        objTreeView = CType(openforms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), System.Windows.Forms.TreeView)

        Dim strNodeName As String = objTreeView.SelectedNode.Name

        'instantiate our values object
        Dim objReportValues As New clsReportValues

        With objReportValues

            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            ' The same scope rules as the pension details handler apply, with report 86.
            .ReportId = 86
            If strNodeName.Substring(0, 3) = "Com" Then
                .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            Else
                If strNodeName.Substring(0, 3) = "Emp" Then
                    .EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
                Else
                    If strNodeName.Substring(0, 5) = "Level" Then
                        PopDeptDivLocForRptVal(objReportValues)
                    End If
                End If
            End If
        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsPayperiodPensionSummary_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub
    Public Sub mnuReportsPayperiodRemittanceadviceEOYTotals_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuReportsPayperiodRemittanceadviceEOYTotals.Click

        Dim fc As Form

        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: EOY Totals Form - This form is displayed after the Remittance Advice Print button has been clicked
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        ' ShowDialog blocks until the EOY totals form is closed. Close and the Nothing assignment
        ' run only after that.
        fc = New frmEOYTotals


        fc.ShowDialog()

        fc.Close()
        fc.Dispose()

        fc = Nothing
        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsPayperiodRemittanceadviceEOYTotals_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub
    Public Sub mnuReportsPayperiodRemittanceadvicePAYIR_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuReportsPayperiodRemittanceadvicePAYIR.Click

        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: Call the RemittanceAdvice module to process Employment Income figure
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        ' All processing is in RemittanceAdvicePAYIR; this handler only attaches error reporting.
        RemittanceAdvicePAYIR()

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsPayperiodRemittanceadvicePAYIR_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' Builds and runs report 82 for the selected tree node. The RTI credential check is done by
    ''' mnuReportsPayperiodRemittanceadvicePrint_Click before this is called.
    ''' </summary>
    Public Sub mnuReportsPayperiodRemittanceadvicePrintSub()
        Dim objTreeView As New System.Windows.Forms.TreeView

        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: Remittance Advice Method is called
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        Dim openforms As FormCollection = System.Windows.Forms.Application.OpenForms
        objTreeView = CType(openforms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), System.Windows.Forms.TreeView)


        Dim strNodeName As String = objTreeView.SelectedNode.Name

        'instantiate our values object
        Dim objReportValues As New clsReportValues

        With objReportValues

            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 82
            If strNodeName.Substring(0, 3) = "Com" Then
                .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            Else
                If strNodeName.Substring(0, 3) = "Emp" Then
                    .EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
                Else
                    If strNodeName.Substring(0, 5) = "Level" Then
                        PopDeptDivLocForRptVal(objReportValues)
                    End If
                End If
            End If
            ' TaxYear comes from the tax year combo on this form, not from the tree selection. It
            ' is set last, after the scope branch has run.
            .TaxYear = LeftString(cboTaxYear.Text, 4)

        End With

        InitReport(objReportValues, Nothing)

        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsPayperiodRemittanceadvicePrintSub"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    Public Sub mnuReportsPayperiodRemittanceadvicePrint_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuReportsPayperiodRemittanceadvicePrint.Click
        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: Remittance Advice Method is called
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        ' if RTI is working
        If (gobjGlobalData.CurrentUserCompany.RTIActionAfterP32 = 1 _
        Or gobjGlobalData.CurrentUserCompany.RTIActionAfterP32 = 2) Then

            ' if RTI has failed to sent the message with username and pass then show the company system set up details with credentials
            If gobjGlobalData.CurrentCompany.SenderId = "" Or gobjGlobalData.CurrentCompany.AuthenicationValue.Trim = "" Then
                DisplayWarningMessage(gobjGlobalData.CurrentCompany.CompanyName & " File by Internet (FBI) User ID and Password are missing.")

                gobjGlobalData.CompanyTab = 10
                Dim frm As New frmCompany
                ' The dialog blocks. Printing is not resumed afterwards, so the user must choose
                ' Print again once credentials are saved.
                frm.ShowDialog(Me)
                frm = Nothing

            Else
                mnuReportsPayperiodRemittanceadvicePrintSub()
            End If
        Else
            mnuReportsPayperiodRemittanceadvicePrintSub()
        End If

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsPayperiodRemittanceadvicePrint_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    Public Sub mnuReportsPayperiodSummary_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuReportsPayperiodSummary.Click
        Dim objTreeView As New System.Windows.Forms.TreeView

        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: Monthly summary Method is called
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler
        Dim openforms As FormCollection = System.Windows.Forms.Application.OpenForms
        objTreeView = CType(openforms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), System.Windows.Forms.TreeView)


        Dim strNodeName As String = objTreeView.SelectedNode.Name

        'instantiate our values object
        Dim objReportValues As New clsReportValues

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany

            .ReportId = 27
            ' This summary has no employee branch. An "Emp" node still gets only the company scope
            ' set above.
            If strNodeName.Substring(0, 3) = "Com" Then
                .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            End If
            ' The length test keeps Substring(0, 5) from throwing on names of four characters or
            ' fewer. Such names fall through with company scope.
            If strNodeName.Length > 4 Then
                If strNodeName.Substring(0, 5) = "Level" Then
                    PopDeptDivLocForRptVal(objReportValues)
                End If
            End If

        End With

        InitReport(objReportValues, Nothing)

        ' UPGRADE_NOTE: Object objReportValues may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsPayperiodSummary_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    Public Sub mnuReportsTaxtables_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuReportsTaxtables.Click
        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: Calls the main Taxtables click method
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        mnuReportsTaxtablesClick()

        Exit Sub
ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsTaxtables_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub
    Public Sub mnuReportsTaxtablesClick()
        '-----------------------------------------------------------------------------------------------------
        ' Procedure:  frmMDI.mnuReportsTaxtables_Click
        ' Description: Instatiates the ReportValues class and calls the initReport method on the variable
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        ' Tax tables use no tree selection. Only the company, the tax year from cboTaxYear and
        ' NoFields define the run.
        Dim objReportValues As New clsReportValues

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .NoFields = True
            .TaxYear = LeftString(cboTaxYear.Text, 4)
            .ReportId = 43
        End With


        InitReport(objReportValues, Nothing)
        ' UPGRADE_NOTE: Object objReportValues may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsTaxtables_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    Public Sub mnuReportsYearendP14_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuReportsYearendP14.Click
        Dim objTreeView As New System.Windows.Forms.TreeView

        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: P14 Report Method is called
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler
        Dim openforms As FormCollection = System.Windows.Forms.Application.OpenForms
        objTreeView = CType(openforms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), System.Windows.Forms.TreeView)


        Dim strNodeName As String = objTreeView.SelectedNode.Name

        'instantiate our values object
        Dim objReportValues As New clsReportValues

        ' check we have selected a node with level in it, and if so fill the values need for scripting and writing for report that checks data
        If strNodeName.Length > 4 Then
            If strNodeName.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If

        'check if we have an employee node
        If strNodeName.Substring(0, 3) = "Emp" Then
            objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            objReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
        Else
            objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        End If

        objReportValues.ReportId = 31

        ' CrystalP60 chooses the engine. The SSRS flag is set only on the SSRS path.
        If gobjGlobalData.CrystalP60 Then
            InitReport(objReportValues, Nothing)
        Else
            objReportValues.SSRS = True
            InitReportSSRS(objReportValues, Nothing)
        End If

        ' UPGRADE_NOTE: Object objReportValues may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objReportValues = Nothing

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsYearendP14_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    Public Sub mnuReportsYearendP14Duplicate_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuReportsYearendP14Duplicate.Click
        Dim objTreeView As New System.Windows.Forms.TreeView

        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: P14 Duplicate Report 
        ' Amendments:
        ' Date      By      Description
        ' 04/07/2008            Added this separate sub in as for most clients a duplicate P14/P60 is never required
        '                       but on odd occasions it is. The Duplicate P14P60 property is set then reset after the report
        '                       has been run just in case the user doesn't exit TALMEVIK.
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        Dim openforms As FormCollection = System.Windows.Forms.Application.OpenForms
        objTreeView = CType(openforms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), System.Windows.Forms.TreeView)


        Dim strNodeName As String = objTreeView.SelectedNode.Name

        'instantiate our values object
        Dim objReportValues As New clsReportValues

        ' check we have selected a node with level in it
        If strNodeName.Length > 4 Then
            If strNodeName.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If

        'check if we have an employee node
        If strNodeName.Substring(0, 3) = "Emp" Then
            objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            objReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
        Else
            objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

        End If

        objReportValues.ReportId = 31

        ' The flag is set just for this run and cleared after the report call returns, so a later
        ' plain P14 run from the same session sees it False.
        gobjGlobalData.DuplicateP14P60 = True

        If gobjGlobalData.CrystalP60 Then
            InitReport(objReportValues, Nothing)
        Else
            objReportValues.SSRS = True
            InitReportSSRS(objReportValues, Nothing)
        End If

        gobjGlobalData.DuplicateP14P60 = False

        ' UPGRADE_NOTE: Object objReportValues may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        gobjGlobalData.DuplicateP14P60 = False
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsYearendP14_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Runs report 32 for the current company only, with no tree selection and no tax year set.
    ''' </summary>
    Public Sub mnuReportsYearendP35_Click(eventSender As Object, eventArgs As EventArgs)
        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: EOY P35 - Calls the main Yearend P35 report
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler

        Dim objReportValues As New clsReportValues

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 32
        End With

        InitReport(objReportValues, Nothing)
        ' UPGRADE_NOTE: Object objReportValues may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objReportValues = Nothing

        Exit Sub
ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsYearendP35_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub
    Public Sub mnuReportsYearendP35Summary_Click(eventSender As Object, eventArgs As EventArgs)
        ' objEOYTotals is filled by BuildColEOYTotals and then written by
        ' UpdateInsertStatutoryValues before report 78 is run.
        Dim objEOYTotals As New clsEOYTotals
        '-----------------------------------------------------------------------------------------------------
        ' Procedure:  mnuReportsYearendP35Summary_Click
        ' Description: No longer used from main menu although it is still required if any clients revert to
        '               the old P35 style report.
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler


        'dim variables

        Dim objReportValuesMain As New clsReportValues

        ' This sets the shared FBIType to qgFBINone and leaves it that way after the method
        ' returns.
        gobjGlobalData.FBIType = qgFBIType.qgFBINone

        With objReportValuesMain
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 18

            ' TaxYear comes from the tax year combo on this form.
            .TaxYear = LeftString(cboTaxYear.Text, 4)
            .TaxPeriodStart = 1 ' start from period 1
            ' Periods 1 to 12 with Monthly frequency cover a full monthly tax year.
            .TaxPeriodEnd = 12 '
            .PayFrequency = "Monthly"
        End With

        ' The connection is set up before any of the build and update calls that follow.
        Call SetUpConnection()

        ' Populate pertinent EOYTotals fields using SSRS
        ' reflecting the P4X/P32 or P14 figures.
        BuildStatPaymentsRS(objReportValuesMain, False, gobjGlobalData.CurrentCompany.PKCompany)

        ' populate the EOYTotals object. We need to capture a certain number of values, based on employer
        ' records in tblPayroll.
        BuildColEOYTotals(objEOYTotals, gobjGlobalData.CurrentCompany.PKCompany)

        ' Update/Insert new EOYTotals record
        UpdateInsertStatutoryValues(objEOYTotals, gobjGlobalData.CurrentCompany.PKCompany)

        ' objReportValuesMain only feeds BuildStatPaymentsRS and is never passed to InitReport.
        ' The report is run from a separate values object.
        objReportValuesMain = Nothing

        Dim objReportValues As New clsReportValues

        With objReportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = 78
        End With

        ' Report 78 is started only after UpdateInsertStatutoryValues has returned.
        InitReport(objReportValues, Nothing)
        ' UPGRADE_NOTE: Object objReportValues may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objReportValues = Nothing

        Exit Sub
ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsYearendP35Summary_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub
    Public Sub mnuReportsYearendP60_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuReportsYearendP60.Click

        '----------------------------------
        ' Description: P60
        '----------------------------------

        Dim ds As New DataSet
        ' This handler has no On Error handler, so an exception from RunReportDll leaves the Click
        ' event unhandled. The DataSet passed in is new and empty.
        RunReportDll(91, ds, False, Nothing)

    End Sub
    Public Sub mnuReportsYearendP60HandSeal_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuReportsYearendP60HandSeal.Click
        Dim objTreeView As New System.Windows.Forms.TreeView
        '-----------------------------------------------------------------------------------------------------
        ' Procedure:
        ' Description: handSeal method is called
        ' Amendments:
        ' Date      By      Description
        '-----------------------------------------------------------------------------------------------------

        On Error GoTo ErrorHandler


        Dim openforms As FormCollection = System.Windows.Forms.Application.OpenForms
        objTreeView = CType(openforms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), System.Windows.Forms.TreeView)


        Dim strNodeName As String = objTreeView.SelectedNode.Name

        'instantiate our values object
        Dim objReportValues As New clsReportValues

        ' check we have selected a node with level in it, and if so fill the values need for scripting and writing
        If strNodeName.Length > 4 Then
            If strNodeName.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(objReportValues)
            End If
        End If

        'check if we have an employee node
        If strNodeName.Substring(0, 3) = "Emp" Then
            objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            objReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
        Else
            objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        End If

        ' Hand-seal P60s always go through InitReport; this handler does not consult CrystalP60.
        objReportValues.ReportId = 161

        InitReport(objReportValues, Nothing)
        ' UPGRADE_NOTE: Object objReportValues may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objReportValues = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsYearendP60HandSeal_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

End Class
