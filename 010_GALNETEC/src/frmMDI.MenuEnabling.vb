' Sets the Enabled and Visible state of the MDI form's menu items, toolbar items and calculator
' controls from the shared gobjGlobalData: the user's rights and mode, registration PIN and
' licence details, variant and feature-set configuration, and the selected company and employee.
' EnableMenu runs as one long sequence of independent blocks, and many items are assigned in
' several of them, so the last assignment reached decides each item's final state. Some blocks
' read records through gobjCYRITO and the pension objects. One lookup writes
' gobjGlobalData.CurrentUserCompany back for code that runs later. Any runtime error jumps to one
' handler that re-raises it to the caller.
Option Strict Off
Option Explicit On

Imports GalneRen.Payroll
Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

#Region "Menu Enabling Functions"
    ''*************************************************************************************
    '' Procedure : EnableMenu
    '' Purpose   : Enables and shows the menus according to user, licence, company and employee
    ''*************************************************************************************
    Public Function EnableMenu()
        ' intVersionMajor is passed to EXEMajorMinorVersion in the downloaded-version block and
        ' compared straight after that call; nothing else reads it.
        Dim intVersionMajor As Integer
        Dim strHotfix As String
        ' blnEnableMenu starts True and is never reassigned, so "Case blnEnableMenu" in both
        ' Select Case blocks on QPayMode acts as "Case True". The first case handles QPayMode
        ' False and this one handles QPayMode True.
        Dim blnEnableMenu As Boolean = True
        Dim blnRTICompaniesExist As Boolean
        Dim objP38A As CYRITO.clsCompanyExtensions
        Dim objP35Details As CYRITO.clsP35Details
        Dim objUserCompanys As CYRITO.clsUserCompanys
        Dim udtPenFund As VALRAVAN.clsPensionFund
        Dim udtPenSync As TelvaLia.PensionSync.clsPensionSync
        ' Created up front so ReturnUserCompany has an object to fill. Later the first row of the
        ' user-company lookup replaces it and is also stored in gobjGlobalData.CurrentUserCompany.
        Dim udtUserCompany As New CYRITO.clsUserCompany
        Dim strVersionIP As String = ""
        Dim objTree As New TreeView
        Dim P14renewingdate As Date
        Dim P60passwordrenewdate As Date
        Dim P60passwordexpiredate As Date
        Dim appfrms As FormCollection
        Dim frm As frmMain
        Dim strLatestDownloadedVersion As String
        Dim intDexPos1, intDexPos2 As Integer
        Dim strLatestVersion As String
        Dim strLatestVersion1 As String = ""
        Dim strLatestVersion2 As Integer
        Dim retobj As VALRAVAN.clsAccount
        ' Used only in the portal block, to ask whether an account of the given account type and
        ' credential type already exists before the company synchronise item is shown.
        retobj = New VALRAVAN.clsAccount
        Dim strTaxYearEnd As String
        Dim strNodeName As String
        Dim blnSupervisor As Boolean

        ' Every runtime error below jumps to EnableMenu_Error. Examples are a failed CDbl or CInt,
        ' a Substring past the end of a string, or a member read on a Nothing object. Items
        ' already assigned keep their new state, and the rest keep whatever they had before the
        ' call.
        On Error GoTo EnableMenu_Error

        ' Application.OpenForms is indexed by form name. When no frmMain is open the lookup gives
        ' Nothing, so frm is Nothing, and the P45 and calculator checks below test for that before
        ' reading its members.
        appfrms = Application.OpenForms
        frm = CType(appfrms("frmMain"), frmMain)

        ' Bureau and Specialist installs get these items switched on. The block only enables, so
        ' on other installs the items keep their previous state unless a later block sets them.
        ' The PIN-group block further down can switch several of them off again.
        If gobjGlobalData.Specialist Or gobjGlobalData.Bureau Then
            mnuBureauSetup.Enabled = True
            mnuCompany(16).Enabled = True
            mnuEmployeePAYEDesktopViewer.Enabled = True
            mnuFBI(7).Enabled = True
            mnuFBI(11).Enabled = True
            mnuFBI(12).Enabled = True
            mnuAdmin(27).Enabled = True
            mnuAdmin(12).Enabled = True
            mnuAdmin(25).Enabled = True
            MamutDatabaseSetupToolStripMenuItem.Enabled = True
        End If

        ' These visibilities are provisional. The bureau block and the global reports block below
        ' assign mnuBureauReports, mnuReportsSeparator2, mnuGlobalReportsMenu and
        ' mnuReportsSeparator3 again from Bureau, Specialist and QPayMode, and only those later
        ' values stay.
        If gobjGlobalData.CurrentUser.QPayMode Then
            mnuBureauReports.Visible = True
            mnuReportsSeparator2.Visible = True
            mnuEmployeeMaintenance(2).Enabled = True
            mnuGlobalReportsMenu.Visible = True
            mnuReportsSeparator3.Visible = True
        Else
            mnuBureauReports.Visible = False
            mnuReportsSeparator2.Visible = True
            mnuEmployeeMaintenance(2).Enabled = False
            mnuGlobalReportsMenu.Visible = False
            mnuReportsSeparator3.Visible = True
        End If

        ' The P45 report item is judged here from the tree selection. It is enabled only when an
        ' employee node is selected and IsEmployeeLeft reports that employee as left. The
        ' subcontractor, leave-date and PIN-group blocks assign the same item again, and the last
        ' of them reached decides.
        If gobjGlobalData.CurrentEmployee Is Nothing Then
            mnuReportsEmployeeP45.Enabled = False
        ElseIf gobjGlobalData.CurrentEmployee.PKEmployee = -1 Then
            mnuReportsEmployeeP45.Enabled = False
        ElseIf Not gobjGlobalData.CurrentCompany.PKCompany = -1 Then
            If frm Is Nothing Then
                mnuReportsEmployeeP45.Enabled = False
            ElseIf Not frm.tvwCompany.SelectedNode Is Nothing Then
                strNodeName = frm.tvwCompany.SelectedNode.Name
                ' Only a selected node whose name starts with "Emp" changes the item, and any
                ' other node leaves it as it was. A node name shorter than three characters makes
                ' Substring throw, which goes to the error handler.
                If strNodeName.Substring(0, 3) = "Emp" Then
                    If IsEmployeeLeft(CInt(gobjGlobalData.CurrentEmployee.PKEmployee)) Then
                        mnuReportsEmployeeP45.Enabled = True
                    Else
                        mnuReportsEmployeeP45.Enabled = False
                    End If
                End If
            End If
        End If

        ' In calculator mode (QPayMode False) the calculator menus and combo boxes are opened and
        ' the payroll company, employee and report items are closed. QPay mode reverses this.
        ' Toolbar item 7 follows the same switch and is enabled only in QPay mode.
        Select Case gobjGlobalData.CurrentUser.QPayMode
            Case False
                mnuCalculatorCynetec.Enabled = True
                mnuCalculatorQpay.Enabled = True
                mnuCalculatorReset.Enabled = True
                mnuCalculatorLoad.Enabled = True
                mnuCalculatorAddsanddeds.Enabled = True
                ' frm can be Nothing here, as for the P45 item above.
                If frm IsNot Nothing AndAlso frm.Calculated Then
                    mnuCalculatorCarryforward.Enabled = True
                Else
                    mnuCalculatorCarryforward.Enabled = False
                End If
                tbrMain.Items(7).Enabled = False
                mnuCalculatorOptions.Enabled = True
                If frm IsNot Nothing AndAlso frm.Calculated Then
                    mnuCalculatorSave.Enabled = True
                Else
                    mnuCalculatorSave.Enabled = False
                End If
                ' Group 3 of the registration PIN goes through CDbl and is compared with a fixed
                ' list of values. A match, or the PayrollLiteDemo flag, locks the tax-year combo
                ' box and its menu item. A PIN group that is not numeric makes CDbl fail and sends
                ' control to the error handler.
                If CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 9010 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 9005 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8005 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8007 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 9050 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 9100 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 9250 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 9500 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 9599 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8010 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8050 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8100 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8250 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8500 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8599 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8012 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8052 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8102 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8252 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8502 Or
                    CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8599 Or
                    gobjGlobalData.CurrentConfiguration.PayrollLiteDemo Then
                    cboTaxYear.Enabled = False
                    mnuCalculatorOptionsTaxyear.Enabled = False
                Else
                    mnuCalculatorOptionsTaxyear.Enabled = True
                    cboTaxYear.Enabled = True
                End If
                cboPayFrequency.Enabled = True
                cboCalcType.Enabled = True
                cboNICalc.Enabled = True
                mnuCompany(9).Enabled = False
                mnuCompany(13).Enabled = False
                mnuEmployeeMaintenance(10).Enabled = False
                mnuEmployeeMaintenance(8).Enabled = False
                mnuEmployeeMaintenance(9).Enabled = False
                mnuEmployeeMaintenance(14).Enabled = False
                mnuEmployeeMaintenance(3).Enabled = False
                mnuReportsCompanyDecrementingBalanceSummary.Enabled = False
                mnuReportsCompanyPayrates.Enabled = False
                mnuReportsCompanyHolidayReport.Enabled = False
                mnuReportsPayperiod.Enabled = False
                mnuReportsYearend.Enabled = False
                ' The third character (index 2) of PIN group 3 is tested as text. When it is "1"
                ' and the install is neither Bureau nor Specialist, the six fixed tax-year items
                ' are disabled. Nothing re-enables them here, so in other cases they keep their
                ' earlier state.
                If gobjGlobalData.RegistrationDetails.RegistrationPINGroup3.ToString().Substring(2, 1) = "1" And Not gobjGlobalData.Bureau And Not gobjGlobalData.Specialist Then
                    mnuCalculatorOptionsTaxyear2009.Enabled = False
                    mnuCalculatorOptionsTaxyear2008.Enabled = False
                    mnuCalculatorOptionsTaxyear2007.Enabled = False
                    mnuCalculatorOptionsTaxyear2006.Enabled = False
                    mnuCalculatorOptionsTaxyear2005.Enabled = False
                    mnuCalculatorOptionsTaxyear2004.Enabled = False
                End If
            Case blnEnableMenu
                mnuCalculatorCynetec.Enabled = True
                mnuCalculatorQpay.Enabled = True
                mnuCalculatorReset.Enabled = False
                mnuCalculatorLoad.Enabled = False
                mnuCalculatorAddsanddeds.Enabled = False
                mnuCalculatorCarryforward.Enabled = False
                mnuCalculatorOptions.Enabled = False
                mnuCalculatorSave.Enabled = False
                tbrMain.Items(7).Enabled = True
                cboTaxYear.Enabled = False
                cboPayFrequency.Enabled = False
                cboCalcType.Enabled = False
                cboNICalc.Enabled = False
                mnuCompany(9).Enabled = True
                mnuCompany(13).Enabled = True
                mnuEmployeeMaintenance(8).Enabled = True
                mnuEmployeeMaintenance(9).Enabled = True
                mnuEmployeeMaintenance(10).Enabled = True
                mnuEmployeeMaintenance(14).Enabled = True
                mnuEmployeeMaintenance(5).Enabled = True
                mnuReportsCompanyDecrementingBalanceSummary.Enabled = True
                mnuReportsCompanyPayrates.Enabled = True
                mnuReportsCompanyHolidayReport.Enabled = True
                mnuReportsEmployee.Enabled = True
                mnuReportsPayperiod.Enabled = True
                mnuReportsYearend.Enabled = True
                mnuAdminFBI.Enabled = True
        End Select

        ' The supervisor flag is read once into blnSupervisor for this block, while later blocks
        ' read CurrentUser.Supervisor directly. The two personnel manager items also need
        ' EnableVPLink on the current variant. mnuAdmin(16) and mnuAdminFBI are decided again
        ' further down, so their values here do not last.
        blnSupervisor = gobjGlobalData.CurrentUser.Supervisor
        If blnSupervisor Then
            mnuAdmin(1).Enabled = True
            mnuAdmin(3).Enabled = True
            mnuAdmin(4).Enabled = True
            mnuAdmin(5).Enabled = True
            mnuAdmin(9).Enabled = True
            mnuAdmin(11).Enabled = True
            If gobjGlobalData.CurrentVariant.EnableVPLink Then
                mnuAdminPersonnelManager(2).Enabled = True
                mnuAdminPersonnelManager(3).Enabled = True
            Else
                mnuAdminPersonnelManager(2).Enabled = False
                mnuAdminPersonnelManager(3).Enabled = False
            End If
            mnuAdmin(16).Enabled = True
            mnuAdmin(20).Enabled = True
            mnuAdmin(22).Enabled = True
            mnuAdmin(23).Enabled = True
            mnuAdmin(28).Enabled = True
            mnuAdmin(7).Enabled = True
            mnuAdmin(6).Enabled = True
        Else
            mnuAdminFBI.Enabled = False
            mnuAdmin(1).Enabled = False
            mnuAdmin(3).Enabled = False
            mnuAdmin(4).Enabled = False
            mnuAdmin(5).Enabled = False
            mnuAdmin(9).Enabled = True
            mnuAdmin(11).Enabled = False
            mnuAdminPersonnelManager(2).Enabled = False
            mnuAdminPersonnelManager(3).Enabled = False
            mnuAdmin(16).Enabled = False
            mnuAdmin(20).Enabled = False
            mnuAdmin(22).Enabled = False
            mnuAdmin(23).Enabled = False
            mnuAdmin(28).Enabled = False
            mnuAdmin(7).Enabled = False
            mnuAdmin(6).Enabled = False
        End If

        ' BackupAllowed is checked after the supervisor block, so for mnuAdmin(16) it overrides
        ' that block. A supervisor without backup rights ends with the item disabled, and a
        ' non-supervisor with backup rights ends with it enabled.
        If gobjGlobalData.CurrentUser.BackupAllowed Then
            mnuAdmin(16).Enabled = True
        Else
            mnuAdmin(16).Enabled = False
        End If

        ' EnableByUserCompany lays the current user-company rights over what has been set so far,
        ' and is skipped when no user-company record is loaded. It is called again after the
        ' bureau blocks so that its settings also cover those.
        If Not gobjGlobalData.CurrentUserCompany Is Nothing Then
            EnableByUserCompany()
        End If

        ' Second switch on QPayMode. Calculator mode switches mnuAdminFBI off, and QPay mode
        ' switches two employee maintenance items on. The FBIAllowed check below assigns
        ' mnuAdminFBI again in both modes.
        Select Case gobjGlobalData.CurrentUser.QPayMode
            Case False
                mnuAdminFBI.Enabled = False
            Case blnEnableMenu
                mnuEmployeeMaintenance(1).Enabled = True
                mnuEmployeeMaintenance(5).Enabled = True
        End Select

        ' The QPay option is left untouched during a multi-period calculation. When QPay is not
        ' allowed, CyneTec is also selected so the option group is never left on a disabled choice.
        If Not gobjGlobalData.MultiPeriodCalc Then
            If gobjGlobalData.CurrentUser.QPayModeAllowed Then
                optQPay.Enabled = True
            Else
                optQPay.Enabled = False
                optCyneTec.Checked = True
            End If
        End If

        ' VariantType 2 shows data conversion item 5 and hides the two HR toolkit items, and every
        ' other variant does the opposite. The file check just below can still disable item 5.
        If Not gobjGlobalData.CurrentVariant.VariantType = 2 Then
            mnuAdminDataConversion(5).Visible = False
        Else
            mnuAdminDataConversion(5).Visible = True
        End If

        If gobjGlobalData.CurrentVariant.VariantType = 2 Then
            mnuAdminExportHRToolkit.Visible = False
            mnuEmployeeImportHRToolkit.Visible = False
        Else
            mnuAdminExportHRToolkit.Visible = True
            mnuEmployeeImportHRToolkit.Visible = True
        End If

        ' Dir returns an empty string when no file of that name is in the application folder, and
        ' then item 5 is disabled. When the file is there this block leaves Enabled untouched.
        If Dir(My.Application.Info.DirectoryPath & "\AccountingPlusYearEnd.exe", FileAttribute.Normal) = "" Then
            mnuAdminDataConversion(5).Enabled = False
        End If

        mnuAdminDataConversion(1).Enabled = True

        ' With Or, both Is Nothing tests always run. When either credential is missing, only
        ' FBIRegistered decides item 6.
        If gobjGlobalData.CurrentCompany.SenderId Is Nothing Or gobjGlobalData.CurrentCompany.AuthenicationValue Is Nothing Then
            If gobjGlobalData.FBIRegistered Then
                mnuFBI(6).Enabled = True
            Else
                mnuFBI(6).Enabled = False
            End If
        Else
            ' VB gives And priority over Or, so this reads FBIRegistered Or (both lengths greater
            ' than 0). For example, a registered install with an empty SenderId still enables item
            ' 6, and an unregistered one needs both values non-empty.
            If gobjGlobalData.FBIRegistered Or gobjGlobalData.CurrentCompany.SenderId.Length > 0 And gobjGlobalData.CurrentCompany.AuthenicationValue.Length > 0 Then
                mnuFBI(6).Enabled = True
            Else
                mnuFBI(6).Enabled = False
            End If
        End If

        ' Overrides the QPay-dependent assignments to mnuAdminFBI above. The QPay check and the
        ' licence check further down can still turn it off.
        If gobjGlobalData.CurrentUser.FBIAllowed Then
            mnuAdminFBI.Enabled = True
        Else
            mnuAdminFBI.Enabled = False
        End If

        ' The bureau menus are adjusted fully only when mnuBureau is already visible. The full
        ' bureau set needs Bureau or Specialist together with QPay mode, and every other case
        ' disables or hides the bureau items. _mnuCompany_21, mnuBureauSetup and _mnuCompany_23
        ' are made visible in all three branches.
        If mnuBureau.Visible Then
            If (gobjGlobalData.Bureau Or gobjGlobalData.Specialist) And gobjGlobalData.CurrentUser.QPayMode Then
                mnuBureau.Enabled = True
                mnuBureauReports.Visible = True
                mnuReportsSeparator2.Visible = True
                _mnuCompany_21.Visible = True
                mnuBureauSetup.Visible = True
                _mnuCompany_23.Visible = True
                mnuCompany(24).Visible = True
                mnuEmployeeMaintenance(11).Visible = True
                ToolStripMenuItem1.Visible = True
                SecondPaymentToolStripMenuItem.Visible = True
                ' CurrentEmployee may be Nothing. Pay status 3 is the only value that enables the
                ' second-payment items.
                If gobjGlobalData.CurrentEmployee IsNot Nothing AndAlso gobjGlobalData.CurrentEmployee.LastPayStatus = 3 Then
                    mnuEmployeeMaintenance(11).Enabled = True
                    SecondPaymentToolStripMenuItem.Enabled = True
                Else
                    mnuEmployeeMaintenance(11).Enabled = False
                    SecondPaymentToolStripMenuItem.Enabled = False
                End If
            Else
                mnuBureau.Enabled = False
                mnuBureauReports.Visible = False
                mnuReportsSeparator2.Visible = False
                mnuReportPayandBill.Visible = False
                mnuReportsSeparator1.Visible = False
                _mnuCompany_21.Visible = True
                mnuBureauSetup.Visible = True
                _mnuCompany_23.Visible = True
                mnuCompany(24).Visible = False
                mnuEmployeeMaintenance(11).Visible = False
                ToolStripMenuItem1.Visible = False
                SecondPaymentToolStripMenuItem.Visible = False
            End If
        Else
            mnuBureau.Enabled = False
            mnuBureauReports.Visible = False
            mnuReportsSeparator2.Visible = False
            _mnuCompany_21.Visible = True
            mnuBureauSetup.Visible = True
            _mnuCompany_23.Visible = True
            mnuCompany(24).Visible = False
            mnuEmployeeMaintenance(11).Visible = False
            ToolStripMenuItem1.Visible = False
            SecondPaymentToolStripMenuItem.Visible = False
        End If

        ' mnuCompany(25) is shown, and the set-RTI item enabled, under the same bureau-and-QPay
        ' test. The supervisor block below sets mnuCompany(25).Enabled, and the RTI configuration
        ' test later reassigns the set-RTI item.
        If (gobjGlobalData.Bureau Or gobjGlobalData.Specialist) And gobjGlobalData.CurrentUser.QPayMode Then
            mnuCompany(25).Visible = True
            SetCompaniesToRTIEnabledToolStripMenuItem.Enabled = True
        Else
            mnuCompany(25).Visible = False
            SetCompaniesToRTIEnabledToolStripMenuItem.Enabled = False
        End If

        If Not gobjGlobalData.CurrentUserCompany Is Nothing Then
            EnableByUserCompany()
            EnableButtonsByUserCompany()
        End If

        ' Toolbar item 7 is visible only for Bureau or Specialist. Its Enabled state came from the
        ' QPay switch above. Feature set 1 with UI style 1 can hide it again near the end.
        If gobjGlobalData.Bureau Or gobjGlobalData.Specialist Then
            tbrMain.Items(7).Visible = True
        Else
            tbrMain.Items(7).Visible = False
        End If

        ' Global reports are shown only for Bureau or Specialist in QPay mode. Otherwise they are
        ' hidden, and for VariantType 1, 2 or 3 separator 2 is hidden too, replacing the value the
        ' bureau block gave it.
        If (gobjGlobalData.Bureau Or gobjGlobalData.Specialist) And gobjGlobalData.CurrentUser.QPayMode Then
            mnuGlobalReportsMenu.Visible = True
            mnuReportsSeparator3.Visible = True
            mnuCompany(29).Enabled = True
        Else
            mnuCompany(29).Enabled = False
            mnuGlobalReportsMenu.Visible = False
            mnuReportsSeparator3.Visible = False
            If gobjGlobalData.CurrentVariant.VariantType = 1 Or gobjGlobalData.CurrentVariant.VariantType = 2 Or gobjGlobalData.CurrentVariant.VariantType = 3 Then
                mnuGlobalReportsMenu.Visible = False
                mnuReportsSeparator2.Visible = False
            End If
        End If

        ' With EOYStatus "S", item 5 follows P38ADue on the first P35 detail record for the
        ' company, read from index 1 of the collection. If no record is found it is disabled, and
        ' any other status enables it. The RTIEnabled block below assigns item 5 again, and that
        ' later value is the one that stays.
        If gobjGlobalData.CurrentCompany Is Nothing Then
            mnuFBI(5).Enabled = False
        Else
            If gobjGlobalData.CurrentCompany.EOYStatus = "S" Then
                objP35Details = New CYRITO.clsP35Details
                If gobjCYRITO.TorteTecSelectEntityByFK("P35Detail", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), objP35Details, "") Then
                    If objP35Details(1).P38ADue Then
                        mnuFBI(5).Enabled = True
                    Else
                        mnuFBI(5).Enabled = False
                    End If
                Else
                    mnuFBI(5).Enabled = False
                End If
            Else
                mnuFBI(5).Enabled = True
            End If
        End If

        ' ReturnUserCompany fills udtUserCompany for this company and user. When it returns False
        ' nothing in this block changes, so the items keep their earlier values. EmployeeEdit
        ' drives the five employee-edit items.
        If gobjGlobalData.CurrentCompany Is Nothing Then
            mnuCompany(13).Enabled = False
            mnuCompany(24).Enabled = False
            mnuEmployeeMaintenance(5).Enabled = False
            mnuEmployeeMaintenance(11).Enabled = False
            mnuEmployeeMaintenance(14).Enabled = False
        Else
            If ReturnUserCompany(udtUserCompany, CInt(gobjGlobalData.CurrentCompany.PKCompany), CInt(gobjGlobalData.CurrentUser.PKUser)) Then
                If udtUserCompany.EmployeeEdit Then
                    mnuCompany(13).Enabled = True
                    mnuCompany(24).Enabled = True
                    mnuEmployeeMaintenance(5).Enabled = True
                    mnuEmployeeMaintenance(11).Enabled = True
                    mnuEmployeeMaintenance(14).Enabled = True
                Else
                    mnuCompany(13).Enabled = False
                    mnuCompany(24).Enabled = False
                    mnuEmployeeMaintenance(5).Enabled = False
                    mnuEmployeeMaintenance(11).Enabled = False
                    mnuEmployeeMaintenance(14).Enabled = False
                End If
                ' mnuBureau follows the bureau-and-QPay test only when the user-company record was
                ' found. The lookup just below can still disable it. Batch maintenance item 9 also
                ' needs CompanyEdit.
                If (gobjGlobalData.Bureau Or gobjGlobalData.Specialist) And gobjGlobalData.CurrentUser.QPayMode Then
                    mnuBureau.Enabled = True
                Else
                    mnuBureau.Enabled = False
                End If
                If (gobjGlobalData.Bureau Or gobjGlobalData.Specialist) And gobjGlobalData.CurrentUser.QPayMode And udtUserCompany.CompanyEdit Then
                    mnuBatchMaintenance(9).Enabled = True
                Else
                    mnuBatchMaintenance(9).Enabled = False
                End If
            End If
        End If

        ' mnuCompanyIR(20) and mnuCompany(25) follow the supervisor flag. The next block turns
        ' mnuCompanyIR(20) off again in calculator mode, so it ends enabled only for a supervisor
        ' in QPay mode.
        If gobjGlobalData.CurrentUser.Supervisor Then
            mnuCompanyIR(20).Enabled = True
            mnuCompany(25).Enabled = True
        Else
            mnuCompanyIR(20).Enabled = False
            mnuCompany(25).Enabled = False
        End If

        ' Calculator mode closes these items whatever earlier blocks decided, including the
        ' EmployeeEdit result for mnuEmployeeMaintenance(5).
        If Not gobjGlobalData.CurrentUser.QPayMode Then
            mnuCompanyIR(20).Enabled = False
            mnuEmployeeMaintenance(1).Enabled = False
            mnuEmployeeMaintenance(5).Enabled = False
            mnuAdminFBI.Enabled = False
        End If

        If gobjGlobalData.CurrentVariant.VariantType = 1 Or gobjGlobalData.CurrentVariant.VariantType = 2 Or gobjGlobalData.CurrentVariant.VariantType = 3 Then
            mnuHelp(6).Visible = False
        End If

        ' The user-company record is fetched again, and its first row is stored in
        ' gobjGlobalData.CurrentUserCompany, so code run after EnableMenu sees it. Without
        ' EmployeeEdit, mnuBureau is disabled; with it, the earlier mnuBureau state stays. If the
        ' lookup fails, CurrentUserCompany is left as it was.
        objUserCompanys = New CYRITO.clsUserCompanys
        If gobjGlobalData.CurrentCompany Is Nothing Then
            mnuBureau.Enabled = False
        Else
            If gobjCYRITO.TorteTecSelectUserCompanysForUserandCompany(CInt(gobjGlobalData.CurrentUser.PKUser), CInt(gobjGlobalData.CurrentCompany.PKCompany), objUserCompanys) Then
                udtUserCompany = objUserCompanys(1)
                gobjGlobalData.CurrentUserCompany = udtUserCompany
                If Not udtUserCompany.EmployeeEdit Then
                    mnuBureau.Enabled = False
                End If
            End If
        End If

        ' Company item 30 is enabled only when the company's first CompanyExtension record has
        ' Costings equal to 1. No company, no record, or any other value disables it. The
        ' PIN-group block below can disable it again.
        objP38A = New CYRITO.clsCompanyExtensions
        If gobjGlobalData.CurrentCompany Is Nothing Then
            mnuCompany(30).Enabled = False
        Else
            If gobjCYRITO.TorteTecSelectEntityByFK("CompanyExtension", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), objP38A, "") Then
                If objP38A(1).Costings = 1 Then
                    mnuCompany(30).Enabled = True
                Else
                    mnuCompany(30).Enabled = False
                End If
            Else
                mnuCompany(30).Enabled = False
            End If
        End If

        ' The plain-paper P45 items are enabled here as a baseline. The leave-date block below
        ' reassigns both from the current employee.
        mnuEmployeeP45PlainPaper.Enabled = True
        P45PlainPaperToolStripMenuItem.Enabled = True

        ' An empty LatestDownloadedVersion disables admin item 40. Otherwise a marker chosen by
        ' VariantType is found with InStr, which is 1-based and gives 0 when absent. Mid then
        ' takes four characters starting 14 positions after the marker's start, and CInt parses
        ' the characters at index 2 and 3 of those. For example, four characters "ab12" give 12,
        ' enabling item 40 for a supervisor when 12 exceeds intVersionMajor. Non-digit characters
        ' make CInt fail into the handler.
        If Not gobjGlobalData.CurrentConfiguration.LatestDownloadedVersion = "" Then
            strLatestDownloadedVersion = gobjGlobalData.CurrentConfiguration.LatestDownloadedVersion
            If gobjGlobalData.CurrentVariant.VariantType = 2 Then
                intDexPos1 = InStr(strLatestDownloadedVersion.ToUpper(), "DOWNLOADS\MAMUT")
            Else
                intDexPos1 = InStr(strLatestDownloadedVersion.ToUpper(), "DOWNLOADS\TALMEVIK")
            End If
            intDexPos2 = InStr(strLatestDownloadedVersion, "Setup.exe")
            strLatestDownloadedVersion = Mid(strLatestDownloadedVersion, intDexPos1 + 14, 4)
            strLatestVersion2 = CInt(strLatestDownloadedVersion.Substring(2, 2))
            ' The major version compared below is whatever intVersionMajor holds after this call.
            strHotfix = EXEMajorMinorVersion(intVersionMajor, 0)
            If gobjGlobalData.CurrentUser.Supervisor And strLatestVersion2 > intVersionMajor And Len(strLatestDownloadedVersion) > 0 Then
                mnuAdmin(40).Enabled = True
            Else
                mnuAdmin(40).Enabled = False
            End If
        Else
            mnuAdmin(40).Enabled = False
        End If

        ' Help item 8 and admin item 2 are available only for VariantType 0, and admin item 2 also
        ' needs a supervisor.
        If gobjGlobalData.CurrentVariant.VariantType = 0 Then
            mnuHelp(8).Enabled = True
            If gobjGlobalData.CurrentUser.Supervisor Then
                mnuAdmin(2).Enabled = True
            Else
                mnuAdmin(2).Enabled = False
            End If
        Else
            mnuHelp(8).Enabled = False
            mnuAdmin(2).Enabled = False
        End If

        ' In QPay mode with an employee loaded, subcontractors get the subcontractor maintenance
        ' item and lose the P45, declaration, P14 and P60 items, and other employees get the
        ' reverse. With no employee, only the P14 and P60 items are disabled. Calculator mode
        ' leaves all of them as set before, and the next blocks assign several P45 items again.
        If gobjGlobalData.CurrentUser.QPayMode Then
            If gobjGlobalData.CurrentEmployee Is Nothing Then
                mnuReportsYearendP14.Enabled = False
                mnuReportsYearendP14Duplicate.Enabled = False
                mnuReportsYearendP60.Enabled = False
                mnuReportsYearendP60PSeal.Enabled = False
                mnuReportsYearendP60HandSeal.Enabled = False
            Else
                If gobjGlobalData.CurrentEmployee.Subcontractor Then
                    mnuEmployeeMaintenance(3).Enabled = True
                    mnuReportsEmployeeP45.Enabled = False
                    mnuReportsEmployeeP45Starter.Enabled = False
                    mnuReportsEmployeeDeclaration.Enabled = False
                    mnuReportsYearendP14.Enabled = False
                    mnuReportsYearendP14Duplicate.Enabled = False
                    mnuReportsYearendP60.Enabled = False
                    mnuReportsYearendP60PSeal.Enabled = False
                    mnuReportsYearendP60HandSeal.Enabled = False
                Else
                    mnuEmployeeMaintenance(3).Enabled = False
                    mnuReportsEmployeeP45Starter.Enabled = True
                    mnuReportsEmployeeDeclaration.Enabled = True
                    mnuReportsYearendP14.Enabled = True
                    mnuReportsYearendP14Duplicate.Enabled = True
                    mnuReportsYearendP60.Enabled = True
                    mnuReportsYearendP60PSeal.Enabled = True
                    mnuReportsYearendP60HandSeal.Enabled = True
                End If
            End If
        End If

        ' VariantType 1 hides the database setup item and ToolStripMenuItem8, and all other values
        ' show them.
        If Not gobjGlobalData.CurrentVariant.VariantType = 1 Then
            MamutDatabaseSetupToolStripMenuItem.Visible = True
            ToolStripMenuItem8.Visible = True
        Else
            MamutDatabaseSetupToolStripMenuItem.Visible = False
            ToolStripMenuItem8.Visible = False
        End If

        If gobjGlobalData.CurrentUser.Supervisor Then
            _mnuCompanyBulkPassword.Enabled = True
        Else
            _mnuCompanyBulkPassword.Enabled = False
        End If

        ' A positive MAMUTCompanyDatabaseID enables both journal export items. Otherwise only the
        ' remittance export item is disabled, and mnuReportsPayperiodExportJournals keeps its
        ' earlier state. With no company both are disabled.
        If gobjGlobalData.CurrentCompany Is Nothing Then
            mnuReportsPayperiodExportJournals.Enabled = False
            mnuReportsPayperiodRemittanceadviceExportMBSJournals.Enabled = False
        Else
            If gobjGlobalData.CurrentCompany.MAMUTCompanyDatabaseID > 0 Then
                mnuReportsPayperiodExportJournals.Enabled = True
                mnuReportsPayperiodRemittanceadviceExportMBSJournals.Enabled = True
            Else
                mnuReportsPayperiodRemittanceadviceExportMBSJournals.Enabled = False
            End If
        End If

        ' Subcontractor details are enabled only for a loaded employee marked as a subcontractor.
        ' In calculator mode the item is hidden below anyway.
        If gobjGlobalData.CurrentEmployee Is Nothing Then
            SubcontractorDetailsToolStripMenuItem.Enabled = False
        Else
            If gobjGlobalData.CurrentEmployee.Subcontractor Then
                SubcontractorDetailsToolStripMenuItem.Enabled = True
            Else
                SubcontractorDetailsToolStripMenuItem.Enabled = False
            End If
        End If

        ' A LeaveDate later than dtm_DEFAULT_VALUE_CHECKING counts as a leaver here: the P45 items
        ' are enabled and the second-payment item disabled. A non-leaver, or no employee at all,
        ' gets the reverse. These assignments replace the tree-based and subcontractor results for
        ' the same P45 items above.
        If gobjGlobalData.CurrentEmployee Is Nothing Then
            P451LeaversCertificateToolStripMenuItem.Enabled = False
            mnuEmployeeP45PlainPaper.Enabled = False
            P45PlainPaperToolStripMenuItem.Enabled = False
            P45PlainPaperToolStripMenuItem.Enabled = False
            P453StarterToolStripMenuItem.Enabled = False
            mnuReportsEmployeeP45.Enabled = False
            mnuReportsEmployeeP45Starter.Enabled = False
            SecondPaymentToolStripMenuItem.Enabled = True
        Else
            If gobjGlobalData.CurrentEmployee.LeaveDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                P451LeaversCertificateToolStripMenuItem.Enabled = True
                mnuEmployeeP45PlainPaper.Enabled = True
                P45PlainPaperToolStripMenuItem.Enabled = True
                P45PlainPaperToolStripMenuItem.Enabled = True
                P453StarterToolStripMenuItem.Enabled = True
                mnuReportsEmployeeP45.Enabled = True
                mnuReportsEmployeeP45Starter.Enabled = True
                SecondPaymentToolStripMenuItem.Enabled = False
            Else
                P451LeaversCertificateToolStripMenuItem.Enabled = False
                mnuEmployeeP45PlainPaper.Enabled = False
                P45PlainPaperToolStripMenuItem.Enabled = False
                P45PlainPaperToolStripMenuItem.Enabled = False
                P453StarterToolStripMenuItem.Enabled = False
                mnuReportsEmployeeP45.Enabled = False
                mnuReportsEmployeeP45Starter.Enabled = False
                SecondPaymentToolStripMenuItem.Enabled = True
            End If
        End If

        ' Checks the company and reads CurrentEmployee.P45GP only when an employee is set. Any
        ' non-zero P45GP enables the starter items, overriding the leaver rule
        ' above.
        If gobjGlobalData.CurrentCompany Is Nothing Then
            P453StarterToolStripMenuItem.Enabled = False
            mnuReportsEmployeeP45Starter.Enabled = False
        Else
            If gobjGlobalData.CurrentEmployee IsNot Nothing AndAlso Not gobjGlobalData.CurrentEmployee.P45GP = 0 Then
                P453StarterToolStripMenuItem.Enabled = True
                mnuReportsEmployeeP45Starter.Enabled = True
            Else
                P453StarterToolStripMenuItem.Enabled = False
                mnuReportsEmployeeP45Starter.Enabled = False
            End If
        End If

        ' Calculator mode hides the whole employee pop-up and P-form item set, and QPay mode shows
        ' it. Visibility is separate from Enabled, so an item enabled earlier stays enabled while
        ' hidden.
        If Not gobjGlobalData.CurrentUser.QPayMode Then
            EmployeeMaintenanceToolStripMenuItem.Visible = False
            OpenAndPayEmployeeToolStripMenuItem.Visible = False
            ClosePayPeriodToolStripMenuItem.Visible = False
            EmployeeMaintenanceToolStripMenuItem.Visible = False
            EmployeeRecordCardToolStripMenuItem.Visible = False
            EmployeeNotesToolStripMenuItem.Visible = False
            SubcontractorDetailsToolStripMenuItem.Visible = False
            PayrollLabels635X381mmX21ToolStripMenuItem.Visible = False
            PayrollLabels635X466mmX18ToolStripMenuItem.Visible = False
            P11DeductionSheetNICToolStripMenuItem.Visible = False
            P45PlainPaperToolStripMenuItem.Visible = False
            P451LeaversCertificateToolStripMenuItem.Visible = False
            P453StarterToolStripMenuItem.Visible = False
            P46DeclarationToolStripMenuItem.Visible = False
            P60CertificatesToolStripMenuItem.Visible = False
            P60HandsealToolStripMenuItem.Visible = False
            P60PressureSealToolStripMenuItem.Visible = False
            ElectronicP60ToolStripMenuItem1.Visible = False
            ToolStripMenuItem2.Visible = False
            ToolStripMenuItem3.Visible = False
            ToolStripMenuItem4.Visible = False
            P11DeductionSheetNICToolStripMenuItem.Visible = False
            P11DeductionSheetTaxToolStripMenuItem.Visible = False
            P11DeductionSheetComboToolStripMenuItem.Visible = False
            ToolStripMenuItem5.Visible = False
            ToolStripMenuItem6.Visible = False
            ToolStripMenuItem7.Visible = False
        Else
            EmployeeMaintenanceToolStripMenuItem.Visible = True
            OpenAndPayEmployeeToolStripMenuItem.Visible = True
            ClosePayPeriodToolStripMenuItem.Visible = True
            EmployeeMaintenanceToolStripMenuItem.Visible = True
            EmployeeRecordCardToolStripMenuItem.Visible = True
            EmployeeNotesToolStripMenuItem.Visible = True
            SubcontractorDetailsToolStripMenuItem.Visible = True
            PayrollLabels635X381mmX21ToolStripMenuItem.Visible = True
            PayrollLabels635X466mmX18ToolStripMenuItem.Visible = True
            P11DeductionSheetNICToolStripMenuItem.Visible = True
            P45PlainPaperToolStripMenuItem.Visible = True
            P451LeaversCertificateToolStripMenuItem.Visible = True
            P453StarterToolStripMenuItem.Visible = True
            P46DeclarationToolStripMenuItem.Visible = True
            P60CertificatesToolStripMenuItem.Visible = True
            P60HandsealToolStripMenuItem.Visible = True
            P60PressureSealToolStripMenuItem.Visible = True
            ElectronicP60ToolStripMenuItem1.Visible = True
            ToolStripMenuItem2.Visible = True
            ToolStripMenuItem3.Visible = True
            ToolStripMenuItem4.Visible = True
            P11DeductionSheetNICToolStripMenuItem.Visible = True
            P11DeductionSheetTaxToolStripMenuItem.Visible = True
            P11DeductionSheetComboToolStripMenuItem.Visible = True
            ToolStripMenuItem5.Visible = True
            ToolStripMenuItem6.Visible = True
            ToolStripMenuItem7.Visible = True
        End If

        ' The company tree is reached through frmMain's control collections by control name, not
        ' through frm. With no selected node, the reports menu, several admin and FBI items and
        ' the auto-enrolment main menu are disabled. mnuAdmin(11) and mnuAdmin(12) are only ever
        ' disabled by this block.
        objTree = CType(appfrms("frmMain").Controls("fraTreeView").Controls("tvwCompany"), TreeView)
        If objTree.SelectedNode Is Nothing Then
            mnuReports.Enabled = False
            mnuFBI(9).Enabled = False
            mnuAdminEPSPayrollStatusReport.Enabled = False
            mnuAdmin(11).Enabled = False
            mnuAdmin(12).Enabled = False
            mnuAutoEnrolmentMain.Enabled = False
        Else
            mnuReports.Enabled = True
            mnuFBI(9).Enabled = True
            mnuAdminEPSPayrollStatusReport.Enabled = True
            mnuAutoEnrolmentMain.Enabled = True
        End If

        mnuAdminDataConversion(1).Text = "&Convert 1718 to 1819..."

        ' Replaces the bureau-and-QPay decision for the set-RTI item made above. Here RTI
        ' configuration plus Bureau or Specialist decides, and QPay mode is not needed.
        If gobjGlobalData.CurrentConfiguration.RTIEnabled And (gobjGlobalData.Bureau Or gobjGlobalData.Specialist) Then
            SetCompaniesToRTIEnabledToolStripMenuItem.Enabled = True
        Else
            SetCompaniesToRTIEnabledToolStripMenuItem.Enabled = False
        End If

        If gobjGlobalData.CurrentCompany Is Nothing Then
            _mnuCompany_31.Visible = False
        Else
            ' VB "And" evaluates every operand, so AndAlso guards the CurrentEmployee reads, which
            ' happen only when CurrentEmployee is set.
            If gobjGlobalData.CurrentConfiguration.RTIEnabled And gobjGlobalData.CurrentUser.FBIAllowed And gobjGlobalData.CurrentCompany.RTIEnabled AndAlso gobjGlobalData.CurrentEmployee IsNot Nothing AndAlso Not gobjGlobalData.CurrentEmployee.FPSSubmitted AndAlso gobjGlobalData.CurrentEmployee.LastPayStatus = 3 Then
                ' _mnuCompany_31 is shown only when _mnuCompany_30 is already visible. The two
                ' submit-RTI items are enabled whenever the full test passes.
                If Not _mnuCompany_30.Visible Then
                    _mnuCompany_31.Visible = False
                Else
                    _mnuCompany_31.Visible = True
                End If
                mnuEmployeeSubmitRTI.Enabled = True
                mnuPopupSubmitRTI.Enabled = True
            Else
                _mnuCompany_31.Visible = False
                mnuEmployeeSubmitRTI.Enabled = False
                mnuPopupSubmitRTI.Enabled = False
            End If
        End If

        ' The company FPS submission needs an RTI-enabled company, a user with FBIAllowed, and a
        ' True result from RTIAllEmployeesAreClosedorUnpaid after CBool. The tax-year date check
        ' and the licence check below can still disable it.
        If gobjGlobalData.CurrentCompany Is Nothing Then
            mnuCompanySubmitRTIFPS.Enabled = False
        Else
            If gobjGlobalData.CurrentCompany.RTIEnabled And gobjGlobalData.CurrentUser.FBIAllowed Then
                blnRTICompaniesExist = CBool(RTIAllEmployeesAreClosedorUnpaid(gobjGlobalData.CurrentCompany.PKCompany))
                If blnRTICompaniesExist Then
                    mnuCompanySubmitRTIFPS.Enabled = True
                Else
                    mnuCompanySubmitRTIFPS.Enabled = False
                End If
            Else
                mnuCompanySubmitRTIFPS.Enabled = False
            End If
        End If

        ' RTI-enabled companies get these items disabled and all other companies get them enabled.
        ' This replaces the EOY-status decision for mnuFBI(5) made above.
        If gobjGlobalData.CurrentCompany.RTIEnabled Then
            mnuFBI(5).Enabled = False
            mnuStatusReports(4).Enabled = False
            NotifyNullReturnToolStripMenuItem.Enabled = False
            _mnuStatusReports_1.Enabled = False
            _mnuFBI_12.Enabled = False
        Else
            mnuFBI(5).Enabled = True
            mnuStatusReports(4).Enabled = True
            NotifyNullReturnToolStripMenuItem.Enabled = True
            _mnuStatusReports_1.Enabled = True
            _mnuFBI_12.Enabled = True
        End If

        ' Substring(5) keeps TaxYear from index 5 onwards; for two four-digit years joined by one
        ' character, that is the second year. It is joined with "20" and "04" through
        ' mstrDateSeparator and read by Date.Parse under the current culture. When RTI is
        ' configured and today is later than that date, all three RTI submission items are
        ' disabled. A TaxYear shorter than five characters makes Substring throw into the handler.
        strTaxYearEnd = gobjGlobalData.TaxYear.Substring(5)
        If gobjGlobalData.CurrentConfiguration.RTIEnabled Then
            strLatestVersion = "20" & mstrDateSeparator & "04" & mstrDateSeparator & strTaxYearEnd
            P60passwordrenewdate = Date.Parse(strLatestVersion)
            If Today > P60passwordrenewdate Then
                mnuEmployeeSubmitRTI.Enabled = False
                mnuPopupSubmitRTI.Enabled = False
                mnuCompanySubmitRTIFPS.Enabled = False
            End If
        End If

        ' The global pay spreadsheet and global RTI items follow Bureau or Specialist. The
        ' PIN-group and Bureau blocks below can disable the RTI items again.
        If gobjGlobalData.Bureau Or gobjGlobalData.Specialist Then
            mnuPopupPaySpreadsheet.Enabled = True
            mnuFBIGlobalRTI.Enabled = True
            mnuFBIGlobalRTIFPS.Enabled = True
            mnuFBIGlobalRTIEPS.Enabled = True
        Else
            mnuPopupPaySpreadsheet.Enabled = False
            mnuFBIGlobalRTI.Enabled = False
            mnuFBIGlobalRTIFPS.Enabled = False
            mnuFBIGlobalRTIEPS.Enabled = False
        End If

        ' A second, shorter list of PIN group 3 values, or the PayrollLiteDemo flag, disables a
        ' long set of company, report, FBI, calculator and admin items. The block only disables,
        ' so for other PINs the items keep what earlier blocks gave them. It runs after most
        ' enabling blocks, so its result stands unless a later block assigns the same item.
        If CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3.ToString()) = 9005 Or
            CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8005 Or
            CDbl(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3) = 8007 Or
            gobjGlobalData.CurrentConfiguration.PayrollLiteDemo Then
            mnuCompany(3).Enabled = False
            mnuCompany(9).Enabled = False
            mnuCompany(5).Enabled = False
            mnuCompany(13).Enabled = False
            mnuCompany(14).Enabled = False
            mnuCompany(16).Enabled = False
            mnuBureauSetup.Enabled = False
            mnuCompany(24).Enabled = False
            mnuCompany(25).Enabled = False
            mnuCompany(29).Enabled = False
            mnuCompany(30).Enabled = False
            mnuEmployeeMaintenance(11).Enabled = False
            mnuEmployeePAYEDesktopViewer.Enabled = False
            mnuEmployeeImportHRToolkit.Enabled = False
            mnuReportsCompany.Enabled = False
            mnuReportsCompanyCompany.Enabled = False
            mnuReportsCompanyDepartment.Enabled = False
            mnuReportsCompanyLocation.Enabled = False
            mnuReportsCompanyDivision.Enabled = False
            mnuReportsCompanyGLCode.Enabled = False
            mnuReportsCompanyEmployeeStatus.Enabled = False
            mnuReportsCompanyEmployeeList.Enabled = False
            mnuReportsCompanySubcontratorDetails.Enabled = False
            mnuReportsCompanyAddsanddeds.Enabled = False
            mnuReportsCompanyPension.Enabled = False
            mnuReportsCompanyAEOSummary.Enabled = False
            mnuReportsCompanyDecrementingBalanceSummary.Enabled = False
            mnuReportsCompanyPayrates.Enabled = False
            mnuReportsCompanyHolidayReport.Enabled = False
            mnuReportsCompanyGLExport.Enabled = False
            mnuReportsCompanyTaxNIYearToDate.Enabled = False
            mnuReportsCompanyStatutoryYearToDate.Enabled = False
            mnuReportsCompanyP45YearToDate.Enabled = False
            mnuReportsCompanyTaxYearToDate.Enabled = False
            mnuReportsCompanyNIYearToDate.Enabled = False
            mnuReportsCompanyNIYearToDate.Enabled = False
            mnuReportsCompanyNIYearToDate.Enabled = False
            mnuReportsEmployeeNewrecordcard.Enabled = False
            mnuReportsEmployeeRecordcard.Enabled = False
            mnuReportsEmployeeEmployeNotes.Enabled = False
            mnuReportsEmployeeEmployeEmail.Enabled = False
            mnuReportsPayHistory.Enabled = False
            mnuReportsEmployeeCalculationaudit.Enabled = False
            mnuReportsEmployeePayrolllabels38mm.Enabled = False
            mnuReportsEmployeePayrolllabels46mm.Enabled = False
            mnuReportsEmployeeP45.Enabled = False
            mnuEmployeeP45PlainPaper.Enabled = False
            mnuReportsEmployeeP45Starter.Enabled = False
            mnuReportsEmployeeDeclaration.Enabled = False
            mnuReportsEmployeeAddDedAnalysis.Enabled = False
            mnuReportsEmployeeDetailedDecBalance.Enabled = False
            mnuReportsEmployeeAbsenceByType.Enabled = False
            PDVChangesToolStripMenuItem1.Enabled = False
            mnuReportsPayperiodPayrolllabels38mm.Enabled = False
            mnuReportsPayperiodPayrolllabels.Enabled = False
            mnuReportsPayperiodPaymethod.Enabled = False
            mnuReportsPayperiodAddsanddeds.Enabled = False
            mnuReportsPayperiodDeplocdiv.Enabled = False
            mnuReportsPayperiodGLReport.Enabled = False
            mnuReportsPayperiodPensionDetails.Enabled = False
            mnuReportsPayperiodPaymentSummary.Enabled = False
            mnuReportsPayperiodPaymentList.Enabled = False
            mnuReportsPayperiodAbsence.Enabled = False
            mnuReportsPayperiodAutomatedReports.Enabled = False
            mnuReportsPayperiodExportJournals.Enabled = False
            CMECReportToolStripMenuItem.Enabled = False
            mnuReportsPayperiodRemittanceadvicePAYIR.Enabled = False
            mnuReportsPayperiodExportJournals.Enabled = False
            ExportPayrollJournalsToMBSToolStripMenuItem.Enabled = False
            ExportJournalsToSage50AccountsToolStripMenuItem.Enabled = False
            mnuFBI(7).Enabled = False
            mnuFBI(11).Enabled = False
            mnuFBI(12).Enabled = False
            mnuFBIGlobalRTI.Enabled = False
            mnuFBIGlobalRTIFPS.Enabled = False
            mnuFBIGlobalRTIEPS.Enabled = False
            mnuCalculator.Enabled = False
            mnuAdmin(5).Enabled = False
            mnuAdmin(6).Enabled = False
            mnuAdmin(9).Enabled = False
            mnuAdmin(11).Enabled = False
            mnuAdmin(12).Enabled = False
            mnuAdmin(14).Enabled = False
            mnuAdmin(20).Enabled = False
            mnuAdmin(23).Enabled = False
            mnuAdmin(25).Enabled = False
            mnuAdmin(27).Enabled = False
            mnuAdmin(28).Enabled = False
            mnuAdmin(40).Enabled = False
            mnuAdmin(37).Enabled = False
            MamutDatabaseSetupToolStripMenuItem.Enabled = False
            mnuAdminDataConversion(2).Enabled = False
            mnuAdminDataConversion(3).Enabled = False
            mnuAdminDataConversion(5).Enabled = False
        End If

        ' Bureau installs, but not Specialist-only ones, have the global report, global RTI and
        ' automated-report items disabled, overriding the Bureau-or-Specialist enabling above. The
        ' Specialist block just below enables mnuAutomatedReports again.
        If gobjGlobalData.Bureau Then
            mnuGlobalReportsMenu.Enabled = False
            _mnuGlobaReports_4.Enabled = False
            _mnuGlobaReports_1.Enabled = False
            _mnuGlobaReports_14.Enabled = False
            mnuGlobaReportsCompanyList.Enabled = False
            _mnuGlobaReports_29.Enabled = False
            mnuFBIGlobalRTI.Enabled = False
            mnuFBIGlobalRTIFPS.Enabled = False
            mnuFBIGlobalRTIEPS.Enabled = False
            _mnuCompany_24.Enabled = False
            mnuAutomatedReports.Enabled = False
        End If

        ' frm is released here, and nothing after this point reads it.
        frm = Nothing

        ' When the first character of PIN group 3 is not 9, the FBI and RTI submission items are
        ' disabled once today's year is at or past the licence expiry year and today's month is
        ' later than the expiry month. For an expiry in month 6 of a year Y, a day in month 7 of Y
        ' disables them. A day in month 3 of Y+1 does not, since 3 is not greater than 6.
        P14renewingdate = Today
        If Not CDbl(LeftString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 1)) = 9 Then
            If Year(P14renewingdate) >= Year(gobjGlobalData.RegistrationDetails.LicenseExpiryDate) And Month(Today) > Month(gobjGlobalData.RegistrationDetails.LicenseExpiryDate) Then
                mnuAdminFBI.Enabled = False
                mnuCompanySubmitRTIFPS.Enabled = False
                mnuPopupSubmitRTI.Enabled = False
            End If
        End If

        ' Specialist installs get email maintenance and automated reports enabled. Other installs
        ' have only the email item disabled, and automated reports keep their earlier value.
        If gobjGlobalData.Specialist Then
            mnuAdminEmailMessageMaintenance.Enabled = True
            mnuAutomatedReports.Enabled = True
        Else
            mnuAdminEmailMessageMaintenance.Enabled = False
        End If

        ' These developer-only items appear only when a fixed folder exists on drive C. The check
        ' reads the file system each time EnableMenu runs.
        If System.IO.Directory.Exists("C:\TALMEVIK Developer") Then
            CreateNILFPSToolStripMenuItem1.Visible = True
        Else
            CreateNILFPSToolStripMenuItem1.Visible = False
        End If

        ' CurrentEmployee may be Nothing. Resubmission needs an FPS already
        ' submitted for the employee.
        If gobjGlobalData.CurrentEmployee IsNot Nothing AndAlso gobjGlobalData.CurrentEmployee.FPSSubmitted Then
            ResubmitFPSToolStripMenuItem.Enabled = True
        Else
            ResubmitFPSToolStripMenuItem.Enabled = False
        End If

        ' The auto-enrolment PIN flag gates the assessment item and the auto-enrolment tools. The
        ' main auto-enrolment menu also needs a selected tree node, matching the tree check above.
        ' The company assessment setting near the end reassigns several of these items.
        If gobjGlobalData.AutoEnrolmentPIN Then
            mnuEmployeeAssessment.Enabled = True
        Else
            mnuEmployeeAssessment.Enabled = False
        End If

        If gobjGlobalData.AutoEnrolmentPIN Then
            mnuAutoEnrolmentReports.Enabled = True
            ExportsToolStripMenuItem.Enabled = True
            mnuNESTSchemeSetup.Enabled = True
            GlobalToolStripMenuItem.Enabled = True
            mnuRetrievePendingSubmissions.Enabled = True
            mnuAECreatePensonSyncAccount.Enabled = True
            If objTree.SelectedNode Is Nothing Then
                mnuAutoEnrolmentMain.Enabled = False
            Else
                mnuAutoEnrolmentMain.Enabled = True
            End If
        Else
            mnuAutoEnrolmentReports.Enabled = False
            mnuAutoEnrolmentMain.Enabled = False
            ExportsToolStripMenuItem.Enabled = False
            mnuNESTSchemeSetup.Enabled = False
            GlobalToolStripMenuItem.Enabled = False
            mnuRetrievePendingSubmissions.Enabled = False
            mnuAECreatePensonSyncAccount.Enabled = False
        End If

        If gobjGlobalData.AutoEnrolmentPIN Then
            mnuAutoEnrolmentReports.Enabled = True
        Else
            mnuAutoEnrolmentReports.Enabled = False
        End If

        If System.IO.Directory.Exists("C:\TALMEVIK Developer") Then
            SetTALMEVIKSystemDateToolStripMenuItem.Visible = True
        Else
            SetTALMEVIKSystemDateToolStripMenuItem.Visible = False
        End If

        ' The global automated report items follow Specialist here. The reset block just below
        ' then disables and hides Setup and Process in every case, so only
        ' mnuGlobalAutomatedReports keeps this result.
        If gobjGlobalData.Specialist Then
            mnuGlobalAutomatedReports.Enabled = True
            mnuGlobalAutomatedReportsSetup.Enabled = True
            mnuGlobalAutomatedReportsProcess.Enabled = True
        Else
            mnuGlobalAutomatedReports.Enabled = False
            mnuGlobalAutomatedReportsSetup.Enabled = False
            mnuGlobalAutomatedReportsProcess.Enabled = False
        End If

        ' The invoicing wizard is enabled only while the company does not yet have invoicing
        ' enabled.
        If gobjGlobalData.CurrentCompany.EnableInvoicing Then
            mnuCompanyInvoicingWizard.Enabled = False
        Else
            mnuCompanyInvoicingWizard.Enabled = True
        End If

        ' Reset block. Every portal, synchronisation and portal pop-up item, and several feature
        ' items, are hidden and disabled here in all cases. The feature-set and portal blocks
        ' below then switch on the ones that apply, so those blocks must stay after this one or
        ' the items would end hidden.
        mnuGlobalAutomatedReportsSetup.Visible = False
        mnuGlobalAutomatedReportsSetup.Enabled = False
        mnuGlobalAutomatedReportsProcess.Enabled = False
        mnuGlobalAutomatedReportsProcess.Visible = False
        mnuPortalSettings.Visible = False
        mnuPortalSettings.Enabled = False
        DownloadNewRecordsFromPortalToolStripMenuItem.Visible = False
        DownloadNewRecordsFromPortalToolStripMenuItem.Enabled = False
        ProcessUpdatesFromPortalToolStripMenuItem.Visible = False
        ProcessUpdatesFromPortalToolStripMenuItem.Enabled = False
        UploadRecordsPendingSynchronisationToolStripMenuItem.Visible = False
        UploadRecordsPendingSynchronisationToolStripMenuItem.Enabled = False
        ClearPortalLockToolStripMenuItem.Visible = False
        SynchroniseAllToolStripMenuItem.Visible = False
        SynchroniseAllToolStripMenuItem.Enabled = False
        mnuPayPeriodSynchronise.Visible = False
        mnuPayPeriodSynchronise.Enabled = False
        mnuPayPeriodSynchroniseP45s.Visible = False
        mnuPayPeriodSynchroniseP45s.Enabled = False
        mnuPayPeriodSynchronisePayslips.Visible = False
        mnuPayPeriodSynchronisePayslips.Enabled = False
        mnuYearEndSynchronise.Enabled = False
        mnuYearEndSynchronise.Visible = False
        mnuYearEndSynchroniseP60s.Enabled = False
        mnuYearEndSynchroniseP60s.Visible = False
        mnuSyncGlobal.Enabled = False
        mnuSyncGlobal.Visible = False
        SynchroniseCompanyToolStripMenuItem.Enabled = False
        SynchroniseCompanyToolStripMenuItem.Visible = False
        mnuSyncTalmevikInternalFeatures.Visible = False
        mnuSyncTalmevikInternalFeatures.Enabled = False
        mnuDocumentUpload.Visible = False
        mnuDocumentUpload.Enabled = False
        mnuPopUpPortal.Visible = False
        mnuPopUpPortal.Enabled = False
        mnuPopUpPortal_P45.Visible = False
        mnuPopUpPortal_P45.Enabled = False
        mnuPopUpPortal_P60.Visible = False
        mnuPopUpPortal_P60.Enabled = False
        mnuPopUpPortal_PayPeriodSync.Visible = False
        mnuPopUpPortal_PayPeriodSync.Enabled = False
        mnuPopUpPortal_Payslips.Visible = False
        mnuPopUpPortal_Payslips.Enabled = False
        mnuPopUpPortal_YearEndSync.Visible = False
        mnuPopUpPortal_YearEndSync.Enabled = False
        mnuPopUpPortalSeparator.Visible = False
        mnuAutoEnrolment_ElectronicSubmissions.Enabled = False
        mnuAutoEnrolment_ElectronicSubmissions_GenLife.Enabled = False
        mnuAutoEnrolment_ElectronicSubmissions.Visible = False
        mnuAutoEnrolment_ElectronicSubmissions_GenLife.Visible = False
        mnuInvoicing.Visible = False
        MyActivitiesToolStripMenuItem.Visible = False
        mnuReportsAESelectReEnrolment.Visible = False
        ToolStripSeparatorAEReenrolment.Visible = False
        mnuAEHealthCheckToolStripMenuItem.Visible = False
        BackProcessCompanyToolStripMenuItem.Visible = False
        mnuManageContacts.Visible = False
        mnuEmployeeAbsence.Visible = False
        ImportFromFPSToolStripMenuItem.Visible = False

        ' The pension provider items need GetIntermediaryId("") to return True. Each of five
        ' provider names is then checked against the current company with
        ' IsPensionProviderInThisCompany, with one item per name. When no intermediary id is
        ' found, all six items are disabled.
        udtPenFund = New VALRAVAN.clsPensionFund
        udtPenSync = New TelvaLia.PensionSync.clsPensionSync
        If udtPenSync.GetIntermediaryId("") Then
            mnuPensionSyncAdministration.Enabled = True
            If udtPenFund.IsPensionProviderInThisCompany("Legal & General", CInt(gobjGlobalData.CurrentCompany.PKCompany)) Then
                mnuAELegalAndGeneral.Enabled = True
            Else
                mnuAELegalAndGeneral.Enabled = False
            End If
            If udtPenFund.IsPensionProviderInThisCompany("People's Pension", CInt(gobjGlobalData.CurrentCompany.PKCompany)) Then
                mnuAEPeoplesPension.Enabled = True
            Else
                mnuAEPeoplesPension.Enabled = False
            End If
            If udtPenFund.IsPensionProviderInThisCompany("Smart Pension", CInt(gobjGlobalData.CurrentCompany.PKCompany)) Then
                mnuAESmartPension.Enabled = True
            Else
                mnuAESmartPension.Enabled = False
            End If
            If udtPenFund.IsPensionProviderInThisCompany("NOW:Pensions", CInt(gobjGlobalData.CurrentCompany.PKCompany)) Then
                mnuNOWPensions.Enabled = True
            Else
                mnuNOWPensions.Enabled = False
            End If
            If udtPenFund.IsPensionProviderInThisCompany("Aviva", CInt(gobjGlobalData.CurrentCompany.PKCompany)) Then
                mnuAviva.Enabled = True
            Else
                mnuAviva.Enabled = False
            End If
        Else
            mnuPensionSyncAdministration.Enabled = False
            mnuAELegalAndGeneral.Enabled = False
            mnuAEPeoplesPension.Enabled = False
            mnuAESmartPension.Enabled = False
            mnuNOWPensions.Enabled = False
            mnuAviva.Enabled = False
        End If

        ' Feature set 1 on any variant other than 2 brings back invoicing, electronic submissions,
        ' activities and contacts. Feature sets 1, 2 and 4 on those variants show the further
        ' items in the next block.
        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 And Not gobjGlobalData.CurrentVariant.VariantType = 2 Then
            mnuInvoicing.Visible = True
            mnuAutoEnrolment_ElectronicSubmissions.Enabled = True
            mnuAutoEnrolment_ElectronicSubmissions_GenLife.Enabled = True
            mnuAutoEnrolment_ElectronicSubmissions.Visible = True
            mnuAutoEnrolment_ElectronicSubmissions_GenLife.Visible = True
            MyActivitiesToolStripMenuItem.Visible = True
            mnuManageContacts.Visible = True
        End If

        If (gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 4) And Not gobjGlobalData.CurrentVariant.VariantType = 2 Then
            MyActivitiesToolStripMenuItem.Visible = True
            MyActivitiesToolStripMenuItem.Enabled = True
            mnuAEHealthCheckToolStripMenuItem.Visible = True
            BackProcessCompanyToolStripMenuItem.Visible = True
            mnuManageContacts.Visible = True
            mnuInvoicing.Visible = True
        End If

        ' Feature sets 1, 2 and 4 show the FPS import item on any variant. The portal items also
        ' need ProcessPortalUpdates on the user. The download, upload, synchronise and pop-up
        ' items further need portal activation status 2. The company synchronise item also needs a
        ' matching account to be present already.
        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 4 Then
            ImportFromFPSToolStripMenuItem.Visible = True
            If gobjGlobalData.CurrentUser.ProcessPortalUpdates Then
                mnuPortalSettings.Visible = True
                mnuPortalSettings.Enabled = True
                If gobjGlobalData.CurrentConfiguration.enmPortalActivationStatus = 2 Then
                    DownloadNewRecordsFromPortalToolStripMenuItem.Visible = True
                    DownloadNewRecordsFromPortalToolStripMenuItem.Enabled = True
                    ProcessUpdatesFromPortalToolStripMenuItem.Visible = True
                    ProcessUpdatesFromPortalToolStripMenuItem.Enabled = True
                    UploadRecordsPendingSynchronisationToolStripMenuItem.Visible = True
                    UploadRecordsPendingSynchronisationToolStripMenuItem.Enabled = True
                    ClearPortalLockToolStripMenuItem.Visible = True
                    SynchroniseAllToolStripMenuItem.Enabled = True
                    SynchroniseAllToolStripMenuItem.Visible = True
                    mnuPayPeriodSynchronise.Visible = True
                    mnuPayPeriodSynchronise.Enabled = True
                    mnuPayPeriodSynchroniseP45s.Visible = True
                    mnuPayPeriodSynchroniseP45s.Enabled = True
                    mnuPayPeriodSynchronisePayslips.Visible = True
                    mnuPayPeriodSynchronisePayslips.Enabled = True
                    mnuYearEndSynchronise.Enabled = True
                    mnuYearEndSynchronise.Visible = True
                    mnuYearEndSynchroniseP60s.Enabled = True
                    mnuYearEndSynchroniseP60s.Visible = True
                    mnuSyncGlobal.Enabled = True
                    mnuSyncGlobal.Visible = True
                    If retobj.IsAccountTypeAlreadyPresent(CType(1, GalneRen.Payroll.Enums.AccountType), CType(3, GalneRen.Payroll.Enums.CredentialType), 0, 0) Then
                        SynchroniseCompanyToolStripMenuItem.Enabled = True
                        SynchroniseCompanyToolStripMenuItem.Visible = True
                    End If
                    mnuSyncTalmevikInternalFeatures.Visible = True
                    mnuSyncTalmevikInternalFeatures.Enabled = True
                    mnuDocumentUpload.Visible = True
                    mnuDocumentUpload.Enabled = True
                    mnuPopUpPortal.Visible = True
                    mnuPopUpPortal.Enabled = True
                    mnuPopUpPortal_P45.Visible = True
                    mnuPopUpPortal_P45.Enabled = True
                    mnuPopUpPortal_P60.Visible = True
                    mnuPopUpPortal_P60.Enabled = True
                    mnuPopUpPortal_PayPeriodSync.Visible = True
                    mnuPopUpPortal_PayPeriodSync.Enabled = True
                    mnuPopUpPortal_Payslips.Visible = True
                    mnuPopUpPortal_Payslips.Enabled = True
                    mnuPopUpPortal_YearEndSync.Visible = True
                    mnuPopUpPortal_YearEndSync.Enabled = True
                    mnuPopUpPortalSeparator.Visible = True
                End If
            End If
        End If

        ' The re-enrolment report is shown when ThreeYearAnniversary is later than
        ' dtm_DEFAULT_VALUE_CHECKING, the re-enrolment type is 0, and today falls after the date
        ' six months before the anniversary. The dates are compared as Julian day numbers from
        ' CDate2Julian. For an anniversary on day 15 of month 9, the item appears from day 16 of
        ' month 3 of that year. The block only shows the items and never hides them.
        If gobjGlobalData.CurrentCompany.ThreeYearAnniversary > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And gobjGlobalData.CurrentCompany.enmTriAnnualReEnrolmentType = 0 Then
            P60passwordexpiredate = Today
            If CDate2Julian(DateAdd(DateInterval.Month, -6, gobjGlobalData.CurrentCompany.ThreeYearAnniversary)) < CDate2Julian(P60passwordexpiredate) Then
                mnuReportsAESelectReEnrolment.Visible = True
                ToolStripSeparatorAEReenrolment.Visible = True
            End If
        End If

        ' Contacts are shown for feature sets 1 to 4, in addition to the earlier feature-set
        ' blocks that already show them.
        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 3 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 4 Then
            mnuManageContacts.Visible = True
        End If

        ' MyActivities is made visible here in all cases, overriding the earlier feature-set
        ' choices. It is hidden again only for feature set 1 with UI style 1, and in that case a
        ' PLView of 0 also hides invoicing and toolbar item 7.
        MyActivitiesToolStripMenuItem.Visible = True
        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Then
            If gobjGlobalData.CurrentConfiguration.enmUIStyle = 1 Then
                MyActivitiesToolStripMenuItem.Visible = False
                If gobjGlobalData.PLView = CType(0, GalneRen.PL.UserInterface.Enums.PLView) Then
                    mnuInvoicing.Visible = False
                    tbrMain.Items(7).Visible = False
                End If
            End If
        End If

        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Then
            mnuEmployeeAbsence.Visible = True
        End If

        ' For the items it names, this company setting replaces the auto-enrolment PIN decisions
        ' made above. A company that does not allow worker assessment has them all disabled;
        ' otherwise they are all enabled, even without the PIN.
        If Not gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers Then
            mnuAutoEnrolmentReports.Enabled = False
            ExportsToolStripMenuItem.Enabled = False
            mnuReportsAESelectReEnrolment.Enabled = False
            AutoEnrolmentLettersToolStripMenuItem.Enabled = False
            PensionExportsToolStripMenuItem.Enabled = False
            mnuAutoEnrolment_ElectronicSubmissions.Enabled = False
            GlobalToolStripMenuItem.Enabled = False
            mnuAEHealthCheckToolStripMenuItem.Enabled = False
            mnuRetrievePendingSubmissions.Enabled = False
        Else
            mnuAutoEnrolmentReports.Enabled = True
            ExportsToolStripMenuItem.Enabled = True
            mnuReportsAESelectReEnrolment.Enabled = True
            AutoEnrolmentLettersToolStripMenuItem.Enabled = True
            PensionExportsToolStripMenuItem.Enabled = True
            mnuAutoEnrolment_ElectronicSubmissions.Enabled = True
            GlobalToolStripMenuItem.Enabled = True
            mnuAEHealthCheckToolStripMenuItem.Enabled = True
            mnuRetrievePendingSubmissions.Enabled = True
        End If

        ' Brought-forward is enabled when EmploymentAllowance is 1 or 2, or when the apprentice
        ' levy claim status is 1 or 2.
        If gobjGlobalData.CurrentCompany.EmploymentAllowance = 1 Or gobjGlobalData.CurrentCompany.EmploymentAllowance = 2 Or gobjGlobalData.CurrentCompany.enmApprenticeLevyClaimStatus = 1 Or gobjGlobalData.CurrentCompany.enmApprenticeLevyClaimStatus = 2 Then
            mnuCompanyBroughtForward.Enabled = True
        Else
            mnuCompanyBroughtForward.Enabled = False
        End If

        ' These three items start hidden and are shown only for the listed feature sets: gender
        ' pay gap and pension submission for set 1, and the new remittance report for sets 1 and
        ' 2.
        GenderPayGapToolStripMenuItem.Visible = False
        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Then
            GenderPayGapToolStripMenuItem.Visible = True
        End If

        mnuReportPayPeriodNewHMRCRemittanceToolStripMenuItem.Visible = False
        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Then
            mnuReportPayPeriodNewHMRCRemittanceToolStripMenuItem.Visible = True
        End If

        mnuPensionSubmission.Visible = False
        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Then
            mnuPensionSubmission.Visible = True
        End If

        ' NESTMenuEnabling runs after all the assignments above, so any item it sets keeps the
        ' value from that call rather than one given earlier in this method.
        NESTMenuEnabling()

        ' The timer button is shown only for feature set 2. The portal menu below is shown only
        ' when APIVersion is the text "2".
        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Then
            btnTimer.Visible = True
        Else
            btnTimer.Visible = False
        End If

        If gobjGlobalData.APIVersion = "2" Then
            mnuPortal.Visible = True
        Else
            mnuPortal.Visible = False
        End If

        ' The function declares no return type, so under Option Strict Off it returns Object. It
        ' returns True only after every block has run, because errors are raised to the caller
        ' rather than returned.
        EnableMenu = True
        Exit Function

EnableMenu_Error:

        ' Rewrites the error source only when it is "GALNETEC", compared case-insensitively. Errors
        ' from other sources keep their own source. The number and description are always passed
        ' on unchanged.
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.EnableMenu"
            End If
            ' Raise passes the error on to the caller of EnableMenu. The menu items keep whatever
            ' state they had reached when the error occurred.
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

#End Region
End Class
