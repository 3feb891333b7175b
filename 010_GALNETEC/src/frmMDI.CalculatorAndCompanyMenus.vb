' These are the handlers behind the MDI form's Calculator and Company menus. The calculator option
' items only write a fixed label into cboCalcType, cboNICalc or cboPayFrequency, and the Qpay and
' Cynetec items switch mode. The company menus are control arrays: mnuCompany_Click,
' mnuCompanyBulk_Click and mnuCompanyIR_Click dispatch on the clicked item's index, bracket the
' work with StartTimer and StopTimer, and usually open a modal dialog. After some dialogs, frmMain
' (looked up by name in Application.OpenForms) has its company combo and tree view refilled.
' gobjGlobalData carries shared state: CurrentCompany seeds each dialog's starting company, and
' PayAllCompanies is raised only while the pay-selection or RTI dialog is open.
Option Strict Off
Option Explicit On

Imports VALRAVAN
Imports IXVENOR
Imports VALDEVEL
Imports CYRITO


Imports GalneRen
Imports TelreNia
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms

Imports Microsoft.Reporting.WinForms
Imports BraneLia
Imports System.Data.OleDb

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler changes nothing but the text of cboCalcType. Any recalculation therefore
    ''' depends on whatever reacts to that combo changing, not on this menu item.
    ''' </summary>
    Public Sub mnuCalculatorOptionsCalculationTypeNettogross_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorOptionsCalculationTypeNettogross.Click

        On Error GoTo ErrHandler

        cboCalcType.Text = "Net to Gross"

        Exit Sub

ErrHandler:
        ' UCase makes the test case-insensitive. Only an error whose source is still the generic
        ' project name is relabelled with this handler's name, so a more specific source set
        ' deeper down reaches DisplayErrorMessage unchanged.
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorOptionsCalculationTypeNettogross_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorOptionsCalculationTypeP45check_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorOptionsCalculationTypeP45check.Click

        On Error GoTo ErrHandler

        ' The literal is the only link between this menu item and the combo's entry, so renaming
        ' the entry in the combo means changing this string too.
        cboCalcType.Text = "P45 Check"

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorOptionsCalculationTypeP45check_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorOptionsNicmethodExact_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorOptionsNicmethodExact.Click

        On Error GoTo ErrHandler

        ' The two NIC-method items differ only in the word written into cboNICalc: "Exact" here,
        ' "Table" in the next handler.
        cboNICalc.Text = "Exact"

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorOptionsNicmethodExact_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorOptionsNicmethodTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorOptionsNicmethodTable.Click

        On Error GoTo ErrHandler

        cboNICalc.Text = "Table"

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorOptionsNicmethodTable_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorOptionsPayfrequency2weekly_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorOptionsPayfrequency2weekly.Click

        On Error GoTo ErrHandler

        ' Each of the seven pay-frequency handlers writes one fixed label, including hyphenated
        ' forms such as "2-weekly" and "Half-Yearly". Nothing here normalises case or spelling, so
        ' the text must be kept identical to the combo's list.
        cboPayFrequency.Text = "2-weekly"

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorOptionsPayfrequency2weekly_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorOptionsPayfrequency4weekly_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorOptionsPayfrequency4weekly.Click

        On Error GoTo ErrHandler

        cboPayFrequency.Text = "4-weekly"

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorOptionsPayfrequency4weekly_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorOptionsPayfrequencyAnnual_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorOptionsPayfrequencyAnnual.Click

        On Error GoTo ErrHandler

        cboPayFrequency.Text = "Annual"

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorOptionsPayfrequencyAnnual_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorOptionsPayfrequencyHalfYearly_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorOptionsPayfrequencyHalfYearly.Click

        On Error GoTo ErrHandler

        cboPayFrequency.Text = "Half-Yearly"

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorOptionsPayfrequencyHalfYearly_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorOptionsPayfrequencyMonthly_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorOptionsPayfrequencyMonthly.Click

        On Error GoTo ErrHandler

        cboPayFrequency.Text = "Monthly"

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorOptionsPayfrequencyMonthly_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorOptionsPayfrequencyQuarterly_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorOptionsPayfrequencyQuarterly.Click

        On Error GoTo ErrHandler

        cboPayFrequency.Text = "Quarterly"

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorOptionsPayfrequencyQuarterly_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorOptionsPayfrequencyWeekly_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorOptionsPayfrequencyWeekly.Click

        On Error GoTo ErrHandler

        cboPayFrequency.Text = "Weekly"

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorOptionsPayfrequencyWeekly_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorQpay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorQpay.Click

        ' The option button is checked before QPayMode runs, so the radio state already shows the
        ' new mode. This handler has no error trap, so an error from QPayMode goes back to the
        ' caller.
        optQPay.Checked = True
        QPayMode()

    End Sub

    Public Sub mnuCalculatorCynetec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorCynetec.Click

        On Error GoTo ErrHandler

        On Error GoTo ErrHandler

        ' Same ordering as the Qpay handler: optCyneTec is checked first, then CyneTecMode is
        ' called.
        optCyneTec.Checked = True
        CyneTecMode()

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorCynetec_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorReset.Click

        On Error GoTo ErrHandler

        Dim formMain As frmMain
        ' OpenForms.Item returns Nothing when no open form has that name. The following member
        ' call then raises an error, which is routed to ErrHandler and shown to the user.
        formMain = CType(Application.OpenForms.Item("frmMain"), frmMain)
        ' Resetting is delegated entirely to frmMain. This menu holds no calculator state of its
        ' own.
        formMain.Reset_Renamed()
        ' Only the local reference is cleared; frmMain itself stays open.
        formMain = Nothing

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorReset_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCalculatorSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculatorSave.Click

        On Error GoTo ErrHandler

        Dim formMain As frmMain
        formMain = CType(Application.OpenForms.Item("frmMain"), frmMain)
        ' Saving is likewise delegated to frmMain.SaveCalculation on the form found by name.
        formMain.SaveCalculation()
        formMain = Nothing

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCalculatorSave_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Private Sub mnuCompanyAdditionsandDeductions()
        On Error GoTo ErrHandler

        Dim formAdditionsDeductions As frmAdditionsDeductions
        Dim rsCompanies As ADODB.Recordset = New ADODB.Recordset
        ' The recordset filled here is used only as a gate. When RecordCount is zero, no dialog is
        ' created and the information message below is shown instead.
        Call ReturnCompaniesUserCanViewFaster(rsCompanies, False)
        If rsCompanies.RecordCount > 0 Then
            formAdditionsDeductions = New frmAdditionsDeductions
            With formAdditionsDeductions
                ' StartPKCompany gives the dialog its starting company key. -1 is passed when
                ' gobjGlobalData has no current company, so the dialog still opens.
                If Not gobjGlobalData.CurrentCompany Is Nothing Then
                    .StartPKCompany = gobjGlobalData.CurrentCompany.PKCompany
                Else
                    .StartPKCompany = -1
                End If
                Call .ShowDialog()
            End With
            formAdditionsDeductions = Nothing
        Else
            Call DisplayInformationMessage("No Companies have been defined" & vbNewLine & vbNewLine & "Additions and Deductions can only be entered once a Company has been defined")
        End If
        rsCompanies = Nothing

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCompanyAdditionsandDeductions"
        End If
        DisplayErrorMessage(Err)
    End Sub


    Private Sub MnuCompanyBulkHolidayMaintenance_Click()


    End Sub

    Private Sub mnuCompanyBulkPayAmendments_Click()

        On Error GoTo ErrHandler

        ' With New builds an unnamed instance. ShowDialog blocks until the user dismisses it, and
        ' then Close is called on that same instance.
        With New frmBulkPay
            Call .ShowDialog()
            Call .Close()
        End With

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCompanyBulkPayAmendments_Click"
        End If
        DisplayErrorMessage(Err)

    End Sub

    Private Sub mnuCompanyDivDepLoc()
        Dim formDivDepLoc As frmDivDepLoc
        Dim formMain As frmMain
        Dim rsCompanies As ADODB.Recordset = New ADODB.Recordset

        On Error GoTo ErrHandler

        ' The companies are fetched before frmMain is looked up, so the same recordset can be
        ' reused to refill the combo after the dialog closes.
        Call ReturnCompaniesUserCanViewFaster(rsCompanies, False)
        formMain = CType(Application.OpenForms.Item("frmMain"), frmMain)

        If rsCompanies.RecordCount > 0 Then
            formDivDepLoc = New frmDivDepLoc
            With formDivDepLoc
                If Not gobjGlobalData.CurrentCompany Is Nothing Then
                    .StartPKCompany = gobjGlobalData.CurrentCompany.PKCompany
                Else
                    .StartPKCompany = -1
                End If
                Call .ShowDialog()
                ' UpdateTreeView is read after the modal dialog has returned. When it is True, the
                ' company combo is refilled from the recordset fetched before the dialog opened,
                ' and the tree is rebuilt around the current company's name.
                If .UpdateTreeView = True Then
                    With formMain
                        Call PopulateCompanyComboFaster(.cboCompany, rsCompanies)
                    End With
                    Call formMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
                End If
            End With
            formDivDepLoc = Nothing
        Else
            Call DisplayInformationMessage("No Companies have been defined" & vbNewLine & vbNewLine & "Division, Department, Location and GL Codes can only be entered once a Company has been defined")
        End If

        formMain = Nothing

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCompanyDivDepLoc"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuPaySelectedCompanies()

        On Error GoTo ErrHandler

        Dim formMain As frmMain
        Dim formPaySelection As frmPaySelection
        formMain = CType(Application.OpenForms.Item("frmMain"), frmMain)

        formPaySelection = New frmPaySelection
        With formPaySelection
            ' The global flag is raised before the dialog opens, so code running while it is shown
            ' sees the all-companies setting. It is cleared again once ShowDialog returns.
            gobjGlobalData.PayAllCompanies = True
            ' The caption is the only per-use setting given to frmPaySelection here.
            .FormCaption = "Pay Selected Companies"
            .ShowDialog()
        End With
        formPaySelection = Nothing

        gobjGlobalData.PayAllCompanies = False

        ' After paying, the tree view is rebuilt for the current company. EnableControls is called
        ' with three False arguments, which returns frmMain's controls to one fixed state whatever
        ' the dialog did.
        Call formMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
        With formMain
            Call .EnableControls(False, False, False)
        End With

        formMain = Nothing

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuPaySelectedCompanies"
        End If
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' The GlobalRTI routine configures one frmGlobalRTI dialog for the requested submission type,
    ''' shows it modally with PayAllCompanies raised, and then refreshes frmMain as the
    ''' pay-selection routine does.
    ''' </summary>
    Public Sub GlobalRTI(ByVal vintGlobalRTIOption As modEnums.qgGlobalRTIOptions, Optional ByVal objSelection As GalneRen.Payroll.clsSelectionActivity = Nothing)

        Dim formGlobalRTI As frmGlobalRTI
        Dim formMain As frmMain
        Dim strTitle As String = ""

        On Error GoTo ErrHandler

        formMain = CType(Application.OpenForms.Item("frmMain"), frmMain)

        formGlobalRTI = New frmGlobalRTI
        With formGlobalRTI
            ' Only the FPS branch passes objSelection through, and it sets AddAllSection False.
            ' EPS ignores objSelection and sets AddAllSection True. Any other option value leaves
            ' strTitle empty and AddAllSection at the form's own default.
            If vintGlobalRTIOption = modEnums.qgGlobalRTIOptions.FPS Then
                strTitle = "Selection Criteria for Global RTI FPS creation"
                .AddAllSection = False
                .SelectionActivity = objSelection
            ElseIf vintGlobalRTIOption = modEnums.qgGlobalRTIOptions.EPS Then
                strTitle = "Selection Criteria for Global RTI EPS creation"
                .AddAllSection = True
            End If
            ' The flag is set here and cleared once the dialog closes.
            gobjGlobalData.PayAllCompanies = True

            .FormCaption = strTitle
            ' The option value itself is also handed to the dialog, so the dialog can tell FPS
            ' from EPS as well as the caption does.
            .GlobalRTIOption = vintGlobalRTIOption

            Call .ShowDialog()

        End With

        formGlobalRTI = Nothing

        gobjGlobalData.PayAllCompanies = False

        ' Same post-dialog refresh as the pay-selection routine: the tree view is rebuilt for the
        ' current company, then controls are reset with three False arguments.
        Call formMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
        With formMain
            Call .EnableControls(False, False, False)
        End With

        formMain = Nothing

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.GlobalRTI"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Private Sub mnuCompanyGlcodes()

        Dim formStandardGLCodes As frmStandardGLCodes
        Dim rsCompanies As ADODB.Recordset = New ADODB.Recordset

        On Error GoTo ErrHandler

        ' Same gate as the other company dialogs: with no rows returned, frmStandardGLCodes is
        ' never created.
        Call ReturnCompaniesUserCanViewFaster(rsCompanies, False)

        If rsCompanies.RecordCount > 0 Then
            formStandardGLCodes = New frmStandardGLCodes
            With formStandardGLCodes
                ' A missing current company becomes -1 rather than an error, so the GL code dialog
                ' can open without one.
                If Not gobjGlobalData.CurrentCompany Is Nothing Then
                    .StartPKCompany = gobjGlobalData.CurrentCompany.PKCompany
                Else
                    .StartPKCompany = -1
                End If
                Call .ShowDialog()
            End With
            formStandardGLCodes = Nothing
        Else
            Call DisplayInformationMessage("No Companies have been defined" & vbNewLine & vbNewLine & "Standard GL Codes can only be entered once a Company has been defined")
        End If

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCompanyGlcodes"
        End If
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' vlngTabNumber reaches frmCompany through the global gobjGlobalData.CompanyTab, not through a
    ''' form property. It is therefore assigned before ShowDialog.
    ''' </summary>
    Public Sub mnuCompanyMaintenance(ByVal vlngTabNumber As qgCompanyTabNumberEnum)

        On Error GoTo ErrHandler

        Dim formCompany As frmCompany
        Dim formMain As frmMain
        formMain = CType(Application.OpenForms.Item("frmMain"), frmMain)

        formCompany = New frmCompany
        With formCompany
            gobjGlobalData.CompanyTab = vlngTabNumber
            Call .ShowDialog()
            ' The company combo and tree view are refreshed only when the dialog reports that the
            ' company name was both changed and saved. This path uses PopulateCompanyCombo, which
            ' takes no recordset.
            If .CompanyNameChangedandSaved Then
                With formMain
                    Call PopulateCompanyCombo(.cboCompany)
                    Call .PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
                End With
            End If
        End With

        formCompany = Nothing

        ' PopulateCalculationMethodCombo runs on every normal exit, whether or not anything was
        ' saved in the dialog.
        PopulateCalculationMethodCombo()

        formMain = Nothing

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCompanyMaintenance"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Private Sub mnuCompanyPensions()
        Dim formPensionMaintenance As frmPensionMaintenance
        Dim rsCompanies As ADODB.Recordset = New ADODB.Recordset

        On Error GoTo ErrHandler

        ' Pensions use the same zero-company gate and -1 starting key as the other company
        ' dialogs.
        Call ReturnCompaniesUserCanViewFaster(rsCompanies, False)
        If rsCompanies.RecordCount > 0 Then
            formPensionMaintenance = New frmPensionMaintenance
            With formPensionMaintenance
                If Not gobjGlobalData.CurrentCompany Is Nothing Then
                    .StartPKCompany = gobjGlobalData.CurrentCompany.PKCompany
                Else
                    .StartPKCompany = -1
                End If
                Call .ShowDialog()
            End With
            formPensionMaintenance = Nothing
        Else
            Call DisplayInformationMessage("No Companies have been defined" & vbNewLine & vbNewLine & "Company Pensions can only be entered once a Company has been defined")
        End If

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCompanyPensions"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCompany_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCompany.Click
        Dim strName As String
        Dim intRecCount As Integer
        Dim formMain As frmMain
        ' GetIndex maps the clicked item of the mnuCompany control array to its index. An index
        ' with no matching Case falls through the Select, and only the timer calls run.
        Dim Index As Short = mnuCompany.GetIndex(eventSender)
        Dim rsCompanies As ADODB.Recordset

        On Error GoTo ErrHandler

        ' StartTimer is paired with StopTimer(strName) after the Select, so each branch's label
        ' names the timed action.
        StartTimer()

        formMain = CType(Application.OpenForms.Item("frmMain"), frmMain)

        Select Case Index

            Case 1 'Company Maintenance
                strName = "Company Maintenance"
                ' The general tab is requested here. EnableMenu runs afterwards so the menu state
                ' reflects any company change made in the dialog.
                Call mnuCompanyMaintenance(qgCompanyTabNumberEnum.qgTabGeneral)
                EnableMenu()

            Case 3 ' Dep/Div/Loc/GL codes
                strName = "Div/Dep/Loc/GL code maintenance"
                Call mnuCompanyDivDepLoc()

            Case 5 'Standard GL Codes
                strName = "Standard GL code maintenance"
                Call mnuCompanyGlcodes()

            Case 6 'Additions, Deductions
                strName = "Addition and Deduction maintenance"
                Call mnuCompanyAdditionsandDeductions()

            Case 7 ' pensions
                strName = "Pension maintenance"
                Call mnuCompanyPensions()

            Case 9

            Case 11 'Display preferences
                strName = "Display Preferences"
                DisplayPreferences()

            Case 13
                strName = "Transfer employees"
                rsCompanies = New ADODB.Recordset
                ' The transfer branch only counts companies when ReturnCompaniesUserCanViewFaster
                ' returns True; otherwise the second message is shown.
                If ReturnCompaniesUserCanViewFaster(rsCompanies, False) Then
                    With rsCompanies
                        ' Testing BOF And EOF guards MoveFirst on an empty recordset. With no
                        ' rows, the count stays at zero.
                        If Not (.BOF And .EOF) Then
                            .MoveFirst()
                            Do While Not .EOF
                                ' Only rows whose blnClosed field is False are counted. For
                                ' example, three companies with one closed give a count of 2,
                                ' which allows the transfer; two companies with one closed give 1,
                                ' which shows the message.
                                If .Fields("blnClosed").Value = False Then
                                    intRecCount = intRecCount + 1
                                End If
                                .MoveNext()
                            Loop
                        End If
                    End With
                    If intRecCount >= 2 Then
                        ' frmEmployeeTransfer is shown through its default instance rather than a
                        ' new object.
                        Call frmEmployeeTransfer.ShowDialog()
                        'We may have created a new company
                        With formMain
                            ' The company combo is refilled from the same recordset the counting
                            ' loop just walked.
                            Call PopulateCompanyComboFaster(.cboCompany, rsCompanies)
                        End With
                    Else
                        Call DisplayInformationMessage("You must have at least two live companies to do an employee transfer.")
                    End If
                Else
                    Call DisplayInformationMessage("You must have at least one two companies to do an employee transfer.")
                End If

            Case 14 'Duplicate company
                strName = "Duplicate company"
                With gobjGlobalData.CurrentCompany
                    ' The duplicate is made from the current company's key, so this branch relies
                    ' on gobjGlobalData.CurrentCompany being set.
                    Call DuplicateCompany(.PKCompany)
                End With
                ' A new, unfilled recordset is passed to PopulateCompanyComboFaster here, whereas
                ' case 13 passes the one it has already read.
                rsCompanies = New ADODB.Recordset
                With formMain
                    Call PopulateCompanyComboFaster(.cboCompany, rsCompanies)
                End With

            Case 22 'Bureau Details
                strName = "Bureau details"
                Call mnuBureauDetails()

            Case 24 'Pay Selected Companies
                strName = "Pay selected companies"
                Call mnuPaySelectedCompanies()

            Case 27 ' EOY Totals Report
                strName = "EOY Totals"
                mnuFBIEOYTotals()

            Case 30 ' Manual Invoice
                strName = "Manual invoice"
                mnuManualInvoice()

        End Select

        ' StopTimer receives whatever label the chosen branch assigned to strName.
        Call StopTimer(strName)

        formMain = Nothing

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCompany_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCompanyBulk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCompanyBulk.Click
        ' The bulk submenu is a separate control array, indexed 1 to 6. Every case follows the
        ' same create, ShowDialog, Close pattern with its own form.
        Dim Index As Short = mnuCompanyBulk.GetIndex(eventSender)
        Dim strName As String
        On Error GoTo ErrHandler

        StartTimer()

        Select Case Index

            Case 1 ' Company holiday maintenance
                strName = "Holiday maintenance"
                ' Holiday maintenance is opened here by index 1 of the bulk menu.
                With New frmHolidayMaintenance
                    Call .ShowDialog()
                    .Close()
                End With

            Case 2
                strName = "Bulk Pay amendments"
                With New frmBulkPay
                    Call .ShowDialog()
                    .Close()
                End With

            Case 3 ' Bulk employee password maintenance
                strName = "Bulk employee passwords"
                With New frmEmpEmailPassword
                    Call .ShowDialog()
                    .Close()
                End With

            Case 4
                strName = "Bulk employee additions and deductions"
                With New frmCreateEmpAddDed
                    Call .ShowDialog()
                    .Close()
                End With

            Case 5
                strName = "Bulk additions and deductions"
                With New frmBulkAddDed
                    Call .ShowDialog()
                    .Close()
                End With

            Case 6 ' Bulk reset holiday credit/accrual
                strName = "Bulk reset holiday"
                ' The last bulk item opens frmResetHolidayCreditAccrual with the same modal
                ' pattern.
                With New frmResetHolidayCreditAccrual
                    Call .ShowDialog()
                    .Close()
                End With
        End Select

        ' As in mnuCompany_Click, StopTimer closes the timing started before the Select.
        Call StopTimer(strName)

        Exit Sub

ErrHandler:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMDI.mnuCompanyBulk_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub

    Public Sub mnuCompanyIR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCompanyIR.Click
        Dim strName As String
        ' In this array the handled indexes start at 17. Cases 17 to 19 only open a web page, and
        ' case 20 runs a routine.
        Dim Index As Short = mnuCompanyIR.GetIndex(eventSender)
        On Error GoTo ErrHandler

        StartTimer()

        Select Case Index

            Case 17 ' Link to PAYE link to IR
                strName = "IR Information on making payments"
                ' ShellExecute takes the form's window handle, narrowed to Int32, with the "open"
                ' verb. The final 0 is the show-window value passed through to the shell.
                Call ShellExecute(Me.Handle.ToInt32, "open", "http://www.inlandrevenue.gov.uk/employers/making_payments.htm", vbNullString, "", 0)

            Case 18 ' Link to PAYE link to IR
                strName = "IR Information on making payments"
                Call ShellExecute(Me.Handle.ToInt32, "open", "http://www.inlandrevenue.gov.uk/howtopay/paye.htm", vbNullString, "", 0)

            Case 19 ' Link to PAYE link to IR
                strName = "IR Paying by debit card"
                Call ShellExecute(Me.Handle.ToInt32, "open", "http://www.inlandrevenue.gov.uk/howtopay/debitcard_int.htm", vbNullString, "", 0)

            Case 20
                strName = "IR BACS"
                ' Case 20 opens no page; it calls RemittanceAdvicePAYIR and is timed under the
                ' label "IR BACS".
                Call RemittanceAdvicePAYIR()
        End Select

        Call StopTimer(strName)

        Exit Sub

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then
            ' Errors from this handler are labelled with the same source text as mnuCompany_Click.
            Err.Source = "frmMDI.mnuCompany_Click"
        End If
        DisplayErrorMessage(Err)
    End Sub


End Class
