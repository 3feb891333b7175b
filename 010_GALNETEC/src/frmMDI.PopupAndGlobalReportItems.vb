' Menu, popup and combo-box event handlers for the MDI parent form. Each one switches pay mode,
' opens a dialog or starts a report through a shared helper. Employee-level items do one of three
' things: pass a numeric report id to OutputEmployeeReport, fill a clsReportValues and call
' InitReport, or call RunReportDll. Several handlers find frmMain through Application.OpenForms
' and read its company tree to decide whether the report is for a company, an employee or a Level
' node. Shared state lives in gobjGlobalData and gObjReportValues, so flags such as SSRS,
' DuplicateP14P60, the printer name and duplex must be set before the report call, and they still
' apply to later calls. Nearly every handler uses On Error GoTo with the same handler, which
' relabels GALNETEC-sourced errors with a form-and-method name before DisplayErrorMessage shows
' them.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports CYRITO
Imports GalneRen
Imports GALNETEC.clsWorkingDayDetails
Imports GALNETEC.modGeneric
Imports GALNETEC.modTaxYear
Imports Microsoft.Office.Interop
Imports System.Web
Imports System.Net.Mail
Imports VALRAVAN

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The mode switch itself is done by QPayMode; the option button's click only triggers it.
    ''' </summary>
    Private Sub optQPay_Click1(sender As Object, e As EventArgs) Handles optQPay.Click


        On Error GoTo ErrorHandler

        QPayMode()

        Exit Sub

' An error whose Source reads GALNETEC, in any letter case, is relabelled with a form-and-method
' name so DisplayErrorMessage can show where it arose. An error raised from another component
' keeps its own Source. The other handlers in this class end with the same pattern.
ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.optQPay_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    ''' <summary>
    ''' Counterpart of the QPay option: switches to CyneTec mode through CyneTecMode.
    ''' </summary>
    Private Sub optCyneTec_Click1(sender As Object, e As EventArgs) Handles optCyneTec.Click

        On Error GoTo ErrorHandler

        CyneTecMode()

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.optCyneTec_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
   
    ''' <summary>
    ''' One handler serves all seven tax-year menu items, and tells them apart only by the text of
    ''' the item clicked.
    ''' </summary>
    Private Sub mnuCalculatorOptionsTaxyear2010_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCalculatorOptionsTaxyear2010.Click, mnuCalculatorOptionsTaxyear2009.Click, mnuCalculatorOptionsTaxyear2008.Click, mnuCalculatorOptionsTaxyear2007.Click, mnuCalculatorOptionsTaxyear2006.Click, mnuCalculatorOptionsTaxyear2005.Click, mnuCalculatorOptionsTaxyear2004.Click

        On Error GoTo ErrorHandler

        Dim strTaxYear As String

        ' For a ToolStripMenuItem, ToString returns the item's Text, so the year comes straight
        ' from the menu caption.
        strTaxYear = sender.ToString

        ' Slashes in the caption become hyphens before the text is put in the combo, so a caption
        ' of 2009/10 becomes 2009-10.
        strTaxYear = strTaxYear.Replace("/", "-")

        cboTaxYear.Text = strTaxYear

        ' Setting Text in code does not raise SelectionChangeCommitted, so the combo's change
        ' logic is called directly to apply the new year.
        cboTaxYearClick()

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuCalculatorOptionsTaxyear2006_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub


    ''' <summary>
    ''' Opens user management only when the current user can view at least one company; with none, a
    ''' message explains why it cannot open.
    ''' </summary>
    Private Sub mnuAdminUsermanagementClick()


        On Error GoTo ErrorHandler

        Dim blnReturn As Boolean
        Dim objCompanys As New clsCompanys

        ' ReturnCompaniesUserCanView fills objCompanys, and only its Count decides the branch
        ' below.
        blnReturn = ReturnCompaniesUserCanView(objCompanys)

        If objCompanys.Count > 0 Then
            With New frmUserManagement
                .ShowDialog()
            End With
        Else
            DisplayInformationMessage("No Companies have been defined" & vbCrLf & vbCrLf & "User Management can only be entered once a Company has been defined")
        End If

        objCompanys = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuAdminUsermanagement_lick"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub


    ''' <summary>
    ''' Runs a second payment on the main form. frmMain is found by name among the open forms; if it
    ''' is not open the lookup gives Nothing, and the call below fails into the error handler.
    ''' </summary>
    Private Sub SecondPaymentToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondPaymentToolStripMenuItem.Click


        On Error GoTo ErrorHandler

        Dim forms As FormCollection = Application.OpenForms

        Dim fmsMain As frmMain = CType(forms("frmMain"), frmMain)

        fmsMain.PerformSecondPayment()

        fmsMain = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuPopupEmployeeOpenandPay_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    ''' <summary>
    ''' In QPay mode a non-global payslip form opens modelessly. Otherwise the employee selected on
    ''' frmMain is loaded and printed through PrintAssistantReports(True).
    ''' </summary>
    Private Sub PayslipsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PayslipsToolStripMenuItem.Click


        On Error GoTo ErrorHandler

        Dim MainForm As frmMain

        If gobjGlobalData.CurrentEmployee.QPayMode Then
            With New frmPayslip
                .GlobalReport = False
                .Show()
            End With
        Else
            Dim forms As FormCollection = Application.OpenForms

            MainForm = CType(forms("frmMain"), frmMain)

            ' EmployeeOperationAllowed gates both calls, so nothing is loaded or printed until an
            ' employee is selected on frmMain.
            If MainForm.EmployeeOperationAllowed = True Then
                MainForm.LoadEmployee()
                ' The only difference from the calculation audit handler below is this argument:
                ' True here, False there.
                MainForm.PrintAssistantReports(True)
            Else
                DisplayInformationMessage("An employee must be selected from the list before their details can be loaded")
            End If

        End If

        MainForm = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuPopupEmployeePrintPayslips_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    ''' <summary>
    ''' Same split as the payslip handler. QPay mode goes straight to OutputEmployeeReport with id
    ''' 13; otherwise frmMain loads the selected employee and prints with
    ''' PrintAssistantReports(False).
    ''' </summary>
    Private Sub CalculationAuditReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CalculationAuditReportToolStripMenuItem.Click

        On Error GoTo ErrorHandler

        Dim blnReturn As Boolean
        Dim MainForm As frmMain

        If gobjGlobalData.CurrentEmployee.QPayMode Then
            blnReturn = OutputEmployeeReport(13)
        Else
            Dim forms As FormCollection = Application.OpenForms

            MainForm = CType(forms("frmMain"), frmMain)

            If MainForm.EmployeeOperationAllowed = True Then
                MainForm.LoadEmployee()
                MainForm.PrintAssistantReports(False)
            Else
                DisplayInformationMessage("An employee must be selected from the list before their details can be loaded")
            End If
        End If

        MainForm = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuPopupEmployeePrintCalculationAuditReport_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Passes the fixed report id 7 to OutputEmployeeReport, which produces the report for the
    ''' current employee.
    ''' </summary>
    Private Sub EmployeeRecordCardToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmployeeRecordCardToolStripMenuItem.Click

        On Error GoTo ErrorHandler

        Dim blnreturn As Boolean

        blnreturn = OutputEmployeeReport(7)

        Exit Sub


ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuPopupEmployeePrintEmployeeRecordCard_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Builds report 76 for whatever is selected in frmMain's company tree: a company node, an
    ''' employee node or a Level node.
    ''' </summary>
    Private Sub EmployeeNotesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmployeeNotesToolStripMenuItem.Click


        Dim tvwCompany As New System.Windows.Forms.TreeView

        On Error GoTo ErrorHandler

        Dim forms As FormCollection = Application.OpenForms

        ' The tree is reached by control name through frmMain's fraTreeView group box. If frmMain
        ' is closed, a control is renamed or no node is selected, this line or the next raises an
        ' error that lands in the handler.
        tvwCompany = CType(CType(CType(forms("frmMain").Controls("fraTreeView"), System.Windows.Forms.GroupBox).Controls("tvwCompany"), TreeView), TreeView)

        Dim ObjReportValues As clsReportValues

        Dim strType As String

        strType = tvwCompany.SelectedNode.Name

        ObjReportValues = New clsReportValues

        With ObjReportValues
            ' Node names carry their kind as a prefix. Com and Emp are tested on three characters
            ' first; any other name is then tested on five. A name shorter than five characters
            ' that reaches the Level test raises an error, and a longer unmatched name leaves only
            ' ReportId set.
            If strType.Substring(0, 3) = "Com" Then
                ObjReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            ElseIf strType.Substring(0, 3) = "Emp" Then
                ObjReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
            ElseIf strType.Substring(0, 5) = "Level" Then
                ' For a Level node, PopDeptDivLocForRptVal fills ObjReportValues instead of a
                ' single company or employee id.
                PopDeptDivLocForRptVal(ObjReportValues)
            End If
            .ReportId = 76
        End With

        InitReport(ObjReportValues, Nothing)

        ObjReportValues = Nothing

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsEmployeeEmployeNotes_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub


    ''' <summary>
    ''' Opens the subcontractor details form through SubcontractorDetailsForm.
    ''' </summary>
    Private Sub SubcontractorDetailsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubcontractorDetailsToolStripMenuItem.Click


        On Error GoTo ErrorHandler

        SubcontractorDetailsForm()

        Exit Sub
ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuPopupEmployeeSubcontractorDetails_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    ''' <summary>
    ''' The two payroll label items differ only in the report id given to OutputEmployeeReport: 16
    ''' here and 77 in the next handler.
    ''' </summary>
    Private Sub PayrollLabels635X381mmX21ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PayrollLabels635X381mmX21ToolStripMenuItem.Click

        On Error GoTo ErrorHandler

        Dim blnreturn As Boolean

        blnreturn = OutputEmployeeReport(16)

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuPopupEmployeePrintPayrollLabels_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    Private Sub PayrollLabels635X466mmX18ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PayrollLabels635X466mmX18ToolStripMenuItem.Click


        On Error GoTo ErrorHandler

        Dim blnreturn As Boolean

        blnreturn = OutputEmployeeReport(77)

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuPopupEmployeePrintPayrollLabels_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' The three P11 deduction sheet items pass ids 10, 11 and 12 to OutputEmployeeReport, in the
    ''' order NIC, tax and combo.
    ''' </summary>
    Private Sub P11DeductionSheetNICToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles P11DeductionSheetNICToolStripMenuItem.Click

        On Error GoTo ErrorHandler

        Dim blnreturn As Boolean

        blnreturn = OutputEmployeeReport(10)

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuPopupEmployeePrintP11NIC_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    Private Sub P11DeductionSheetTaxToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles P11DeductionSheetTaxToolStripMenuItem.Click


        On Error GoTo ErrorHandler

        Dim blnreturn As Boolean

        blnreturn = OutputEmployeeReport(11)

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuPopupEmployeePrintP11Tax_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    Private Sub P11DeductionSheetComboToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles P11DeductionSheetComboToolStripMenuItem.Click


        On Error GoTo ErrorHandler

        Dim blnreturn As Boolean

        blnreturn = OutputEmployeeReport(12)

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuPopupEmployeePrintP11Combo_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    ''' <summary>
    ''' Runs report 163 through RunReportDll with a new, empty DataSet and no report values object.
    ''' </summary>
    Private Sub P45PlainPaperToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles P45PlainPaperToolStripMenuItem.Click

        Dim objDataSet As New DataSet

        On Error GoTo ErrorHandler

        RunReportDll(163, objDataSet, False, Nothing)

        Exit Sub
ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuPopupEmployeePrintP45PlainPaper"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    ''' <summary>
    ''' Report 33 is produced one of two ways. With CrystalP45 set, it goes through InitReport as a
    ''' global, non-SSRS report; otherwise it goes through RunReportDll with an empty DataSet.
    ''' </summary>
    Private Sub P451LeaversCertificateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles P451LeaversCertificateToolStripMenuItem.Click


        Dim objDataSet As New DataSet
        Dim objReportValues As clsReportValues


        On Error GoTo ErrorHandler

        objReportValues = New clsReportValues

        objReportValues.ReportId = 33
        objReportValues.GlobalReport = True

        If gobjGlobalData.CrystalP45 Then
            objReportValues.SSRS = False
            InitReport(objReportValues, Nothing)
        Else
            RunReportDll(33, objDataSet, False, Nothing)
        End If

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.P451LeaversCertificateToolStripMenuItem_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    ''' <summary>
    ''' Delegates to RunP45Starter, which does the work; errors from it are relabelled here.
    ''' </summary>
    Private Sub P453StarterToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles P453StarterToolStripMenuItem.Click

        On Error GoTo ErrorHandler

        RunP45Starter()

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.P453StarterToolStripMenuItem_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub


    ''' <summary>
    ''' Delegates to RunP46Report; errors from it are relabelled here.
    ''' </summary>
    Private Sub P46DeclarationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles P46DeclarationToolStripMenuItem.Click


        On Error GoTo ErrorHandler

        RunP46Report()

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.P46DeclarationToolStripMenuItem_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub


    ''' <summary>
    ''' CrystalP60 picks the renderer by writing SSRS on the shared gObjReportValues before report
    ''' 31 is output. The flag must be written first, and it stays set for whatever report runs
    ''' next.
    ''' </summary>
    Private Sub P14P60CertificatesToolStripMenuItem_Click(sender As Object, e As EventArgs)

        On Error GoTo ErrorHandler

        If gobjGlobalData.CrystalP60 = True Then
            gObjReportValues.SSRS = False
        Else
            gObjReportValues.SSRS = True
        End If


        OutputEmployeeReport(31)

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.P14P60CertificatesToolStripMenuItem_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub


    ''' <summary>
    ''' DuplicateP14P60 is raised only around the report 31 call. The reset runs only if
    ''' OutputEmployeeReport returns normally, because an error jumps past it to the handler and
    ''' leaves the flag True.
    ''' </summary>
    Private Sub DuplicateP14P60CertificatesToolStripMenuItem_Click(sender As Object, e As EventArgs)

        On Error GoTo ErrorHandler

        gobjGlobalData.DuplicateP14P60 = True

        If gobjGlobalData.CrystalP60 = True Then
            gObjReportValues.SSRS = False
        Else
            gObjReportValues.SSRS = True
        End If


        OutputEmployeeReport(31)

        gobjGlobalData.DuplicateP14P60 = False

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.DuplicateP14P60CertificatesToolStripMenuItem_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub


    ''' <summary>
    ''' Same renderer choice as the P14/P60 handlers, applied to report 91.
    ''' </summary>
    Private Sub P60CertificatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles P60CertificatesToolStripMenuItem.Click

        On Error GoTo ErrorHandler

        If gobjGlobalData.CrystalP60 = True Then
            gObjReportValues.SSRS = False
        Else
            gObjReportValues.SSRS = True
        End If

        OutputEmployeeReport(91)

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.P60CertificatesToolStripMenuItem_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Report 162 is output without touching gObjReportValues.SSRS, so it runs with whatever value
    ''' an earlier handler left there.
    ''' </summary>
    Private Sub P60PressureSealToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles P60PressureSealToolStripMenuItem.Click

        On Error GoTo ErrorHandler

        OutputEmployeeReport(162)

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.P60PressureSealToolStripMenuItem_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub
    ''' <summary>
    ''' Builds a CYRITO.clsEmployee from fixed field values and sends it to UpdateMAMUTEmployee,
    ''' with fixed keys, company id 2, employee id 1 and a payroll number.
    ''' </summary>
    Private Sub MAMUTTestToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim objEmp As CYRITO.clsEmployee
        Dim strMachineKey As String
        Dim strAPIKey As String
        ' Declared Long, so under Option Strict Off the string assigned below is converted to the
        ' number 12 before it is passed on.
        Dim strPayrollNo As Long

        Dim lngEmployeeId As Long
        Dim CompanyId As Long

        strMachineKey = "<MACHINE_KEY>"
        strAPIKey = "<API_KEY>"

        CompanyId = 2
        lngEmployeeId = 1
        strPayrollNo = "12"

        objEmp = New CYRITO.clsEmployee

        With objEmp
            .StaffNo = "1"
            .Forenames = "Alex 12"
            .Surname = "SAMPLE 2"
            .JoinDate = Now
            .LeaveDate = Now
            .Gender = 0
            .PhoneNumber = "0100 000 0000"
            .EmailAddress = "alex@mail.example"
        End With

        UpdateMAMUTEmployee(objEmp, strMachineKey, strAPIKey, CompanyId, lngEmployeeId, strPayrollNo)
    End Sub
    ''' <summary>
    ''' Shows the MAMUT database setup form modally, through its default instance.
    ''' </summary>
    Private Sub MamutDatabaseSetupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MamutDatabaseSetupToolStripMenuItem.Click

        frmMAMUTDatabaseSetup.ShowDialog()
    End Sub
    ''' <summary>
    ''' Builds global report 161 for the node selected in frmMain's company tree, reached by control
    ''' name as in the employee notes handler.
    ''' </summary>
    Private Sub mnuGlobalPS60_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tvwCompany As New System.Windows.Forms.TreeView

        On Error GoTo ErrorHandler

        Dim forms As FormCollection = Application.OpenForms

        tvwCompany = CType(CType(CType(forms("frmMain").Controls("fraTreeView"), System.Windows.Forms.GroupBox).Controls("tvwCompany"), TreeView), TreeView)

        Dim ObjReportValues As clsReportValues

        Dim strType As String

        strType = tvwCompany.SelectedNode.Name

        ObjReportValues = New clsReportValues

        ' The length check lets names of four characters or fewer skip the Level test. A Level
        ' node gets its values from PopDeptDivLocForRptVal and still receives the company id
        ' below.
        If strType.Length > 4 Then
            If strType.Substring(0, 5) = "Level" Then
                PopDeptDivLocForRptVal(ObjReportValues)
            End If
        End If
        ' Emp nodes carry both the current company and employee ids; every other node, Level
        ' included, gets only the current company id. A name shorter than three characters raises
        ' an error here.
        If strType.Substring(0, 3) = "Emp" Then
            ObjReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            ObjReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee
        Else
            ObjReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        End If


        ObjReportValues.ReportId = 161
        ObjReportValues.GlobalReport = True

        InitReport(ObjReportValues, Nothing)

        ObjReportValues = Nothing

        Exit Sub

ErrorHandler:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuReportsYearendP60HandSeal_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Forwards to mnuGlobalDuplicateP14P60Click.
    ''' </summary>
    Private Sub mnuGlobalDuplicateP14P60_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        mnuGlobalDuplicateP14P60Click()

    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user picks an entry, so code that sets the
    ''' combo text must call cboTaxYearClick itself, as the tax-year menu handler does.
    ''' </summary>
    Private Sub cboTaxYear_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTaxYear.SelectionChangeCommitted

        cboTaxYearClick()

    End Sub

    ''' <summary>
    ''' Printer setup either shows the program's own printer form or a PrintDialog that is seeded
    ''' from, and saves back to, the printer name and duplex stored in gobjGlobalData.
    ''' </summary>
    Private Sub mnuFilePrinterSetup_Click(sender As Object, e As EventArgs) Handles mnuFilePrinterSetup.Click


        On Error GoTo ErrorHandler

        ' A new PrintDocument supplies the default printer's settings as the dialog's starting
        ' point.
        Dim objDocument As New Printing.PrintDocument
        Dim Form As New frmPrinter

        On Error GoTo ErrorHandler

        ' UseTalmevikPrinterForm chooses the program's own printer form over the standard
        ' PrintDialog.
        If gobjGlobalData.UseTalmevikPrinterForm = True Then
            Form.ShowDialog()
            Form = Nothing
        Else

            PrintDialog1.PrinterSettings = objDocument.PrinterSettings
            ' A saved printer name and a saved duplex value, each used only when non-empty,
            ' override those defaults so the dialog opens on the previous choice.
            If Not gobjGlobalData.CrystalPrinter Is Nothing Then
                If gobjGlobalData.CrystalPrinter.Length > 0 Then
                    PrintDialog1.PrinterSettings.PrinterName = gobjGlobalData.CrystalPrinter
                End If
            End If
            If Not gobjGlobalData.Duplex Is Nothing Then
                If gobjGlobalData.Duplex.Length > 0 Then
                    ' The stored duplex value is converted with CInt before it is assigned; a
                    ' value that cannot convert raises an error.
                    PrintDialog1.PrinterSettings.Duplex = CInt((gobjGlobalData.Duplex))
                End If
            End If
            PrintDialog1.ShowNetwork = True
            ' Whatever the dialog returns, its printer name and duplex are written back to
            ' gobjGlobalData, where the next opening reads them.
            PrintDialog1.ShowDialog()
            gobjGlobalData.Duplex = PrintDialog1.PrinterSettings.Duplex
            gobjGlobalData.CrystalPrinter = PrintDialog1.PrinterSettings.PrinterName
        End If

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuFilePrinterSetup_Click"
            End If
            ' Error 5 is "invalid procedure call or argument". It gets fresh printer settings and
            ' then Resume Next carries on after the failing statement. Every other error is shown.
            If Err.Number = 5 Then
                ' A new PrinterSettings points at the system default printer and replaces the
                ' settings in use when the error arose.
                PrintDialog1.PrinterSettings = New Printing.PrinterSettings
                PrintDialog1.ShowNetwork = True
                Resume Next
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub mnuFileExit_Click(sender As Object, e As EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires on changes made in code, so Populated keeps these handlers
    ''' from acting while the combos are still being filled.
    ''' </summary>
    Private Sub cboCalcType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCalcType.SelectedIndexChanged
        If Populated = True Then
            cboCalcTypeClick()
        End If
    End Sub

    Private Sub cboNICalc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboNICalc.SelectedIndexChanged
        If Populated = True Then
            cboNICalcClick()
        End If
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPayFrequency.SelectedIndexChanged

        If Populated = True Then
            cboPayFrequencyClick()
        End If

    End Sub

    Private Sub VersionResponderProxySettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VersionResponderProxySettingsToolStripMenuItem.Click
        frmProxySettings.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the MAMUT journal export with ExportStatutory set before the modal dialog is shown.
    ''' </summary>
    Private Sub mnuReportsPayperiodRemittanceadviceExportMBSJournals_Click(sender As Object, e As EventArgs) Handles mnuReportsPayperiodRemittanceadviceExportMBSJournals.Click
        With New frmMAMUTJournalExport
            .ExportStatutory = True
            .ShowDialog()
        End With


    End Sub

    ''' <summary>
    ''' Global report 170 for the year chosen in cboTaxYear. LeftString keeps the first four
    ''' characters, so 2009-10 gives 2009.
    ''' </summary>
    Private Sub EmployerLiabilityToolStripMenuItem_Click(sender As Object, e As EventArgs)

        On Error GoTo ErrorHandler

        Dim objReportsValues As New clsReportValues

        With objReportsValues
            .GlobalReport = True
            .ReportId = 170
            .TaxYear = LeftString(cboTaxYear.Text, 4)
        End With

        InitReport(objReportsValues, Nothing)

        objReportsValues = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.EmployerLiabilityToolStripMenuItem_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
    ''' <summary>
    ''' Each of the global-menu items from here on forwards to a mnuGlobal routine that holds its
    ''' report logic.
    ''' </summary>
    Private Sub P11DeductionSheetComboToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles P11DeductionSheetComboToolStripMenuItem1.Click

        mnuGlobalP11ComboClick()

    End Sub

    Private Sub P11DeductionSheetNIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles P11DeductionSheetNIToolStripMenuItem.Click

        mnuGlobalP11NIClick()

    End Sub

    Private Sub P11DeductionSheetTaxToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles P11DeductionSheetTaxToolStripMenuItem1.Click

        mnuGlobalP11TaxClick()

    End Sub

    Private Sub P11ComboExportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles P11ComboExportToolStripMenuItem.Click

        mnuGlobalP11ComboExportClick()

    End Sub

    Private Sub HmrcRemittanceAdviceToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub EmployeeListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmployeeListToolStripMenuItem.Click

        mnuGlobalEmployeeListClick()

    End Sub

    Private Sub EmployeeDetailsSpreadsheetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmployeeDetailsSpreadsheetToolStripMenuItem.Click

        mnuGlobalEmployeeDetailsSpreadsheetClick()
    End Sub

    Private Sub EmployeeYTDExportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmployeeYTDExportToolStripMenuItem.Click

        mnuGlobalEmpYTDExportClick()

    End Sub
    Private Sub NewEmployeesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewEmployeesToolStripMenuItem.Click


        mnuGlobalNewEmployees()

    End Sub

    ''' <summary>
    ''' Public, so other code can start the same payslip run; the menu path passes Nothing to
    ''' mnuGlobalPayslipsClick.
    ''' </summary>
    Public Sub PayslipsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PayslipsToolStripMenuItem1.Click

        mnuGlobalPayslipsClick(Nothing)

    End Sub

    Private Sub PayslipsNotYetEmailedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PayslipsNotYetEmailedToolStripMenuItem.Click

        mnuGlobalPayslipsNoEmailClick()

    End Sub
    Private Sub PayrollSummaryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PayrollSummaryToolStripMenuItem.Click

        mnuGlobalPayrollsummary()

    End Sub

    Private Sub CompanyDivDepLocTotalsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompanyDivDepLocTotalsToolStripMenuItem.Click


        mnuGlobalCompDeptDivLocTotals()

    End Sub

    Private Sub PayslipSummaryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PayslipSummaryToolStripMenuItem.Click

        mnuGlobalPayslipSummary()

    End Sub
    ''' <summary>
    ''' Public, like the payslip handler; the menu path passes Nothing to mnuGlobalBacsList.
    ''' </summary>
    Public Sub BACSListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BACSListToolStripMenuItem.Click

        mnuGlobalBacsList(Nothing)

    End Sub
    ''' <summary>
    ''' Same as the single-company employer liability report, except that MultiCompany is set on the
    ''' report values before InitReport.
    ''' </summary>
    Private Sub EmployerLiabilityToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EmployerLiabilityToolStripMenuItem1.Click


        On Error GoTo ErrorHandler

        Dim objReportsValues As New clsReportValues

        With objReportsValues
            .GlobalReport = True
            .ReportId = 170
            .MultiCompany = True
            .TaxYear = LeftString(cboTaxYear.Text, 4)
        End With

        InitReport(objReportsValues, Nothing)

        objReportsValues = Nothing

        Exit Sub

ErrorHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.EmployerLiabilityToolStripMenuItem1_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub PaySpreadsheetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PaySpreadsheetToolStripMenuItem.Click


        mnuGlobalPaySpreadsheetClick()

    End Sub

    ''' <summary>
    ''' Forwards to mnuGlobalP60.
    ''' </summary>
    Private Sub P60CertificatesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles P60CertificatesToolStripMenuItem1.Click

        mnuGlobalP60()

    End Sub

End Class
