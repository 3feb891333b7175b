' Sets which controls on this form and on the open frmMDI parent are visible, enabled and
' editable, and returns True once it has done so. It picks one of two layouts from
' gobjGlobalData.CurrentUser.QPayMode: the False branch sets up calculator mode and the other
' branch sets up payroll mode. Each layout also depends on the current employee, on the
' calculation type chosen on the MDI form and on the three frame flags passed in. Both modes then
' share the button, label-highlight and frame-helper steps at the end. The method reads form state
' (Saving, Populated, Calculated, FinalPayment, mblnCarryForwardClicked) and writes Populated, so
' callers should set those before calling.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports VALRAVAN
Imports IXVENOR

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    '=========================================================
    '   Method: EnableControls
    '  Purpose - Sets if controls are visible in the Form
    '=========================================================
    Public Function EnableControls(ByVal vblnDisplayCalculationFrame As Boolean, ByVal vblnDisplayResultsFrame As Boolean, Optional ByRef vblnDisplayP45CheckFrame As Boolean = False) As Boolean

        ' cblnOK is never changed, so it stays True; below it is only compared against QPayMode.
        Dim cblnOK As Boolean = True
        Dim cobjUserCompanies As CYRITO.clsUserCompanys
        Dim cstrDisplayName As String
        Dim cobjUserCompany As CYRITO.clsUserCompany
        Dim lngPayPeriod As Long
        Dim cobjPay As VALRAVAN.clsPay
        Dim lngNICalc As Long
        Dim cobjEmployee As CYRITO.clsEmployee
        Dim cobjFormCollection As System.Windows.Forms.FormCollection
        Dim cobjFormMDI As frmMDI
        Dim objPays As CYRITO.clsPays
        Dim objPay As CYRITO.clsPay
        Dim intIndex As Integer
        Dim intCount As Integer
        Dim objDataItem As DataItem
        Dim lngTaxMode As Long
        Dim cobjForm As System.Windows.Forms.Form
        Dim tvwDummy As TreeView

        ' These three objects are created before On Error is set up, so a failure while building
        ' them does not reach ErrHandler.
        cobjUserCompany = New CYRITO.clsUserCompany
        tvwDummy = New TreeView
        cobjPay = New VALRAVAN.clsPay
        ' From here on, any runtime error jumps to ErrHandler, which passes it on to the caller.
        On Error GoTo ErrHandler


        ' The MDI parent is looked up among the open forms by its form name, so frmMDI must be
        ' open before this method is called.
        cobjFormCollection = System.Windows.Forms.Application.OpenForms
        'Need to work out whether this is the MDI Child or MDI Parent.
        cobjFormMDI = CType(cobjFormCollection.Item("frmMDI"), frmMDI)

        ' While a save is in progress the method ends here and returns False, the default value,
        ' without changing any control.
        If Saving Then Exit Function

        Call cobjFormMDI.EnableMenu()

        lblWarning.Visible = False
        cmdRTI.Visible = False

        If gobjGlobalData.CurrentUser.QPayMode = False Then

            cmdBFNIC.Visible = True

            ' When a folder with this name exists beside the executable, this message box appears
            ' on every call in calculator mode.
            If IO.Directory.Exists(My.Application.Info.DirectoryPath & "\" & "TALMEVIK DEV MSG") Then
                MsgBox("Assistant mode")
            End If


            ' In calculator mode outside multi-period calculation, the new-calculation setup runs
            ' at most once while Populated stays True.
            If gobjGlobalData.MultiPeriodCalc = False Then
                If gobjGlobalData.CurrentEmployee Is Nothing Then

                Else
                    '28594
                    If (Populated = False) And (mblnCarryForwardClicked = False) And (gobjGlobalData.MultiPeriodInprogress = False) And (mblnChangeButtonPressedInCalcMode = False) And (gobjGlobalData.CurrentEmployee.CalculationType <> enumModeToCalc.CyneTecModeED) Then ' Changed to previous logic
                        ' Populated is set before CyneTecModeNew runs, so any call made while that
                        ' setup is running skips this block.
                        Populated = True
                        CyneTecModeNew()
                    End If
                End If
            End If
            ' Calculator mode: the labels explain the mode and the view-note button is hidden.
            lblMode.Text = "Calculator Mode"
            lblModeDescription.Text = "You are in Calculator Mode where only saved calculations can be accessed. To process employee information select Payroll Mode."
            cmdViewNote.Visible = False

            ' 13135
            Select Case gobjGlobalData.CurrentVariant.VariantType
                ' For other variant types the mode toggle captions and colours are left as they
                ' were.
                Case enumVariantType.VARIANT_CORE, enumVariantType.VARIANT_CONTRACTOR, enumVariantType.VARIANT_EXPERT, enumVariantType.VARIANT_CONTRACTOR_LITE
                    cobjFormMDI.optCyneTec.Text = "CALCULATOR"
                    cobjFormMDI.optCyneTec.BackColor = Color.LimeGreen
                    cobjFormMDI.optQPay.Text = "Payroll"
                    cobjFormMDI.optQPay.BackColor = Color.LightGray
            End Select

            ' The frame caption names the employee only when an employee with a key other than -1
            ' is current and the selected tree node's name starts with "Emp". A selected node
            ' whose name is shorter than three characters makes Substring raise an error, which
            ' goes to ErrHandler.
            If gobjGlobalData.CurrentEmployee Is Nothing Then
                Me.fraCalculations.Text = "Calculations"
            Else
                If gobjGlobalData.CurrentEmployee.PKEmployee <> -1 Then
                    If Me.tvwCompany.SelectedNode IsNot Nothing AndAlso tvwCompany.SelectedNode.Name.Substring(0, 3) = "Emp" Then
                        'Need to get display name.
                        With gobjGlobalData.CurrentEmployee
                            If .Forenames <> "" Then
                                If gobjGlobalData.CurrentCompany.DisplayForenames Then
                                    ' With DisplayForenames on, Surname "Smith" and Forenames
                                    ' "John Paul" give "Smith, John Paul"; with it off, the
                                    ' forenames are replaced by the result of GetInitialsFromName.
                                    cstrDisplayName = .Surname & ", " & .Forenames
                                Else
                                    cstrDisplayName = .Surname & ", " & GetInitialsFromName(.Forenames)
                                End If
                            Else
                                cstrDisplayName = .Surname
                            End If

                            ' cstrDisplayName can only be empty when both Surname and Forenames
                            ' are empty, because a non-empty forename always adds ", ".
                            If cstrDisplayName = "" Then
                                fraCalculations.Text = "Calculations"
                            Else
                                fraCalculations.Text = "Calculation for " & cstrDisplayName
                            End If
                        End With
                    Else
                        fraCalculations.Text = "Calculations"
                    End If
                Else
                    fraCalculations.Text = "Calculations"
                End If
            End If


            ' All three basic fields start as editable. Net to Gross then makes basic pay
            ' display-only, and P45 Check shows the print button in a disabled state.
            ShowControlColourTextBox(txtBasicHours, qgControlTypeEnum.qgControlTypeEdit)
            ShowControlColourTextBox(txtBasicRate, qgControlTypeEnum.qgControlTypeEdit)
            ShowControlColourTextBox(txtBasicPay, qgControlTypeEnum.qgControlTypeEdit)

            If cobjFormMDI.cboCalcType.Text = "Net to Gross" Then
                ShowControlColourTextBox(txtBasicPay, qgControlTypeEnum.qgControlTypedisplay)
            ElseIf cobjFormMDI.cboCalcType.Text = "P45 Check" Then
                cmdPrintP45.Visible = True
                cmdPrintP45.Enabled = False
            End If

            ShowControlColourControl(lblAdditions, qgControlTypeEnum.qgControlTypedisplay)
            ShowControlColourControl(lblDeductions, qgControlTypeEnum.qgControlTypedisplay)

            ' Calculator mode hides the employee-related buttons and shows Reset and Multi Period;
            ' the payroll branch does the reverse.
            cmdNewEmployee.Visible = False
            cmdDisplayOptions.Visible = False
            cmdCancel.Visible = False
            cmdReset.Visible = True
            cmdMultiPeriod.Visible = True

            ' In multi-period calculation the results frame is always hidden, whatever
            ' vblnDisplayResultsFrame says.
            fraCalculations.Visible = vblnDisplayCalculationFrame

            ' 26897
            If gobjGlobalData.MultiPeriodCalc Then
                fraResults.Visible = False
            Else
                fraResults.Visible = vblnDisplayResultsFrame
            End If

            fraP45Check.Visible = vblnDisplayP45CheckFrame

            ' The reports frame is shown only in calculator mode; the payroll branch hides it.
            fraReports.Visible = True

            With cobjFormMDI
                ' After a carry forward, all four calculation combos on the MDI form are locked
                ' until the flag is cleared.
                If mblnCarryForwardClicked = True Then
                    .cboNICalc.Enabled = False
                    .cboTaxYear.Enabled = False
                    .cboPayFrequency.Enabled = False
                    .cboCalcType.Enabled = False
                Else
                    'Allow feature for casual user
                    If gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 9010 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 9005 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8005 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8007 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 9050 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 9100 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 9250 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 9500 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 9599 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 9599 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8010 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8050 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8100 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8250 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8500 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8599 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8012 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8052 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8102 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8252 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8502 Or
                        gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8599 Or
                        gobjGlobalData.CurrentConfiguration.PayrollLiteDemo Then

                        ' The listed registration PIN group codes, or a Payroll Lite demo
                        ' configuration, lock both the tax year combo and its menu item.
                        .cboTaxYear.Enabled = False
                        .mnuCalculatorOptionsTaxyear.Enabled = False
                    Else
                        .mnuCalculatorOptionsTaxyear.Enabled = True
                        .cboTaxYear.Enabled = True
                    End If

                    .cboPayFrequency.Enabled = True 'Something is leaving pay frequency dimmed!

                    ' This reads fraP45Check.Visible, which was set a few lines above in this same
                    ' call, so the NI calculation combo is locked whenever the P45 check frame is
                    ' shown.
                    If fraP45Check.Visible = True Then
                        .cboNICalc.Enabled = False
                    Else
                        .cboNICalc.Enabled = True
                    End If
                    .cboCalcType.Enabled = True
                End If
            End With


        Else

            ' Because cblnOK is True, this test is the same as QPayMode = True.
            If gobjGlobalData.CurrentUser.QPayMode = cblnOK Then

                cmdBFNIC.Visible = False
                cmdPayAfterLeave.Visible = False


                ' The payroll toggle, mode labels and toggle captions are updated only outside
                ' multi-period calculation.
                If gobjGlobalData.MultiPeriodCalc = False Then
                    cobjFormMDI.optQPay.Checked = True
                    lblMode.Text = "Payroll Mode"
                    lblModeDescription.Text = "You are in Payroll mode where Employee information can be processed. To perform one off Tax and NI calculations select Calculator Mode."

                    Select Case gobjGlobalData.CurrentVariant.VariantType
                        Case enumVariantType.VARIANT_CORE, enumVariantType.VARIANT_CONTRACTOR, enumVariantType.VARIANT_EXPERT, enumVariantType.VARIANT_CONTRACTOR_LITE
                            cobjFormMDI.optQPay.Text = "PAYROLL"
                            cobjFormMDI.optQPay.BackColor = Color.LimeGreen
                            cobjFormMDI.optCyneTec.Text = "Calculator"
                            cobjFormMDI.optCyneTec.BackColor = Color.LightGray
                    End Select
                End If

                ' In payroll mode this block reads CurrentEmployee without checking for Nothing,
                ' so an employee must be current before the call.
                With gobjGlobalData.CurrentEmployee
                    If .Forenames <> "" Then
                        If gobjGlobalData.CurrentCompany.DisplayForenames Then
                            cstrDisplayName = .Surname & ", " & .Forenames
                        Else
                            cstrDisplayName = .Surname & ", " & GetInitialsFromName(.Forenames)
                        End If
                    Else
                        cstrDisplayName = .Surname
                    End If

                    If gobjGlobalData.CurrentCompany.TreeViewDisplayOrder = gobjGlobalData.CurrentCompany.enumTreeviewDisplayOrder.Staff_Sur_Fore Then
                        ' With Staff_Sur_Fore order, staff number 42 gives "Smith, John Paul
                        ' (42)"; any other order gives "(42) Smith, John Paul".
                        cstrDisplayName = cstrDisplayName & " (" & .StaffNo & ")"
                    Else
                        cstrDisplayName = "(" & .StaffNo & ") " & cstrDisplayName
                    End If

                    ' The check is on Surname and not on cstrDisplayName, because the staff number
                    ' brackets mean the display name is never empty. Clearing
                    ' vblnDisplayCalculationFrame changes only this local copy, and that hides the
                    ' frame and picks the unlocked layout below.
                    If .Surname = "" Then
                        fraCalculations.Text = "Calculations"
                        vblnDisplayCalculationFrame = False
                    Else
                        fraCalculations.Text = "Calculation for " & cstrDisplayName
                    End If
                End With


                ' A salaried employee edits basic pay and sees the rate as display-only; an hourly
                ' employee edits the rate and pay is derived.
                If gobjGlobalData.CurrentEmployee.Salaried = True Then
                    ShowControlColourTextBox(txtBasicRate, qgControlTypeEnum.qgControlTypedisplay)
                    ShowControlColourTextBox(txtBasicPay, qgControlTypeEnum.qgControlTypeEdit)
                Else
                    ShowControlColourTextBox(txtBasicRate, qgControlTypeEnum.qgControlTypeEdit)
                    ShowControlColourTextBox(txtBasicPay, qgControlTypeEnum.qgControlTypedisplay)
                End If


                ' Net to Gross makes all three basic fields display-only. Otherwise hours are
                ' editable only for an employee who is not salaried.
                If cobjFormMDI.cboCalcType.Text = "Net to Gross" Then
                    ShowControlColourTextBox(txtBasicPay, qgControlTypeEnum.qgControlTypedisplay)
                    ShowControlColourTextBox(txtBasicRate, qgControlTypeEnum.qgControlTypedisplay)
                    ShowControlColourTextBox(txtBasicHours, qgControlTypeEnum.qgControlTypedisplay)
                Else
                    If gobjGlobalData.CurrentEmployee.Salaried = True Then
                        ShowControlColourTextBox(txtBasicHours, qgControlTypeEnum.qgControlTypedisplay)
                    Else
                        ShowControlColourTextBox(txtBasicHours, qgControlTypeEnum.qgControlTypeEdit)
                    End If
                End If

                ShowControlColourControl(lblAdditions, qgControlTypeEnum.qgControlTypedisplay)
                ShowControlColourControl(lblDeductions, qgControlTypeEnum.qgControlTypedisplay)

                ' If ReturnUserCompany returns False, cmdNewEmployee keeps whatever enabled state
                ' it already had.
                If ReturnUserCompany(cobjUserCompany, gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.PKUser) Then
                    If cobjUserCompany.EmployeeEdit = True Then
                        cmdNewEmployee.Enabled = True
                    Else
                        cmdNewEmployee.Enabled = False
                    End If
                End If

                ' While the calculation frame is shown, navigation is locked: the tree, the
                ' selection frame, the MDI toolbar, the menus and the mode toggles. Only the
                ' calculation type stays enabled. Enter runs cmdCalculate and Esc runs cmdSearch;
                ' the Else branch swaps these two buttons and locks all four combos instead.
                If vblnDisplayCalculationFrame Then
                    tvwCompany.Enabled = False
                    EnableContainerControls(False, Me, fraSelection)
                    EnableContainerControls(False, cobjFormMDI, cobjFormMDI.tbrMain)
                    ' Fault 5423
                    EnableAllMDIMenus(False)
                    With cobjFormMDI
                        .optQPay.Enabled = False
                        .optCyneTec.Enabled = False
                        .cboCalcType.Enabled = True
                    End With
                    Me.AcceptButton = cmdCalculate
                    Me.CancelButton = cmdSearch
                Else
                    tvwCompany.Enabled = True
                    EnableContainerControls(True, Me, fraSelection)
                    EnableContainerControls(True, cobjFormMDI, cobjFormMDI.tbrMain)
                    With cobjFormMDI
                        .optQPay.Enabled = True
                        .optCyneTec.Enabled = True
                        .cboTaxYear.Enabled = False
                        .cboPayFrequency.Enabled = False
                        .cboNICalc.Enabled = False
                        .cboCalcType.Enabled = False
                    End With
                    EnableAllMDIMenus(True)
                    Me.CancelButton = cmdCalculate
                    Me.AcceptButton = cmdSearch
                End If

                ' In both branches the toolbar and its item at index 1 are enabled again after the
                ' container locking above.
                cobjFormMDI.tbrMain.Enabled = True
                cobjFormMDI.tbrMain.Items(1).Enabled = True

                cmdNewEmployee.Visible = True
                cmdDisplayOptions.Visible = True
                cmdCancel.Visible = True
                cmdReset.Visible = False
                'Fault 6082
                If FinalPayment = True Or gobjGlobalData.CurrentConfiguration.UseSystemDate = True Then
                    ' Multi Period is hidden for a final payment or when the configuration uses
                    ' the system date.
                    cmdMultiPeriod.Visible = False
                Else
                    cmdMultiPeriod.Visible = True
                End If

                fraCalculations.Visible = vblnDisplayCalculationFrame


                ' With no selection (SelectedIndex -1), the first pay frequency item is used. An
                ' empty list makes Items.Item(0) raise an error.
                If cobjFormMDI.cboPayFrequency.SelectedIndex >= 0 Then
                    objDataItem = cobjFormMDI.cboPayFrequency.Items.Item(cobjFormMDI.cboPayFrequency.SelectedIndex)
                Else
                    objDataItem = cobjFormMDI.cboPayFrequency.Items.Item(0)
                End If

                '31148
                '29297
                '11987
                If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = enumFeatureSet.Expert_Configuration Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = enumFeatureSet.Standard_Configuration Then
                    ' fraReprocess is decided only for the Expert and Standard feature sets; under
                    ' other sets it keeps its previous visibility.
                    If vblnDisplayCalculationFrame And gobjGlobalData.CurrentCompany.EnableInvoicing Then
                        ' Text in txtPayAtWM that is not a whole number makes Convert.ToInt32
                        ' raise an error, which goes to ErrHandler.
                        If (cobjPay.IsPaySuperseededForEmployeeAndPayWM(gobjGlobalData.CurrentEmployee.PKEmployee, objDataItem.ID, Convert.ToInt32(txtPayAtWM.Text))) Then
                            fraReprocess.Visible = True
                        Else
                            fraReprocess.Visible = False
                        End If
                    Else
                        fraReprocess.Visible = False
                    End If
                End If


                ' 26897
                If gobjGlobalData.MultiPeriodCalc Then
                    fraResults.Visible = False
                Else
                    fraResults.Visible = vblnDisplayResultsFrame
                End If

                fraP45Check.Visible = vblnDisplayP45CheckFrame

                fraReports.Visible = False

                'QTS 25935
                If gobjGlobalData.CurrentEmployee Is Nothing Then
                    ' cmdNIRefund is decided in three passes, and only the first can enable it.
                    ' For example, LastPayStatus 2 with LastPayWM 3 enables it at the first pass;
                    ' a leaver or new starter with both LastPayWM and LastTaxWM at 1 is disabled
                    ' at the second pass; any stored pay with PayStatus 4 disables it in the loop.
                    cmdNIRefund.Enabled = False
                Else
                    'TALMEVIK-43
                    If gobjGlobalData.CurrentEmployee.LastPayStatus = 0 Or (gobjGlobalData.CurrentEmployee.LastPayWM = 0 And gobjGlobalData.CurrentEmployee.LastTaxWM = 0) Then
                        cmdNIRefund.Enabled = False
                    Else
                        cmdNIRefund.Enabled = True
                    End If
                End If

                'QTS 25935
                If gobjGlobalData.CurrentEmployee Is Nothing Then
                    cmdNIRefund.Enabled = False
                Else
                    If (gobjGlobalData.CurrentEmployee.LastPayStatus = enuPayPayrollStatus.enuLeaver Or gobjGlobalData.CurrentEmployee.LastPayStatus = enuPayPayrollStatus.enuNewStarter) And gobjGlobalData.CurrentEmployee.LastPayWM = 1 And gobjGlobalData.CurrentEmployee.LastTaxWM = 1 Then
                        'QST 32639
                        cmdNIRefund.Enabled = False
                    End If
                End If

                'Pay after Leaver Button - to make disabled in case of P32 processed for leaver pay.
                'TALMEVIK-2213 and TALMEVIK-2276 and QTS 31190
                objPays = New CYRITO.clsPays()

                ' If TorteTecSelectPayForEmployee returns False, the refund button keeps the state
                ' set by the two earlier passes.
                If gobjGlobalData.CurrentEmployee Is Nothing Then
                    cmdNIRefund.Enabled = False
                Else
                    If gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, objPays) Then

                        ' Any pay from item 1 to Count with PayStatus 4 disables NI refund.
                        For intIndex = 1 To objPays.Count
                            ' The pays collection is read from index 1 up to Count.
                            objPay = objPays.Item(intIndex)

                            If objPay.PayStatus = 4 Then
                                cmdNIRefund.Enabled = False
                            End If
                            objPay = Nothing
                        Next

                    End If
                End If

            End If
        End If

        'QTA-532
        If gobjGlobalData.MultiPeriodCalc = False Then
            ' Outside multi-period, once results are shown after a calculation, focus moves to
            ' Save and recalculation is blocked until the results frame is hidden or Calculated is
            ' cleared.
            If fraResults.Visible = True And Calculated = True Then
                Me.ActiveControl = cmdSave
                cmdCalculate.Enabled = False
                cmdMultiPeriod.Enabled = False
            Else
                cmdCalculate.Enabled = True
                cmdMultiPeriod.Enabled = True
            End If

            'QTS 26529
            If Pay.TaxWM > 51 Then
                ' A tax week or month above 51, such as 52, disables Multi Period even if it was
                ' just enabled above.
                cmdMultiPeriod.Enabled = False
            End If
        End If
        '8299
        If gobjGlobalData.CompanyClientCode = True Then

            ' The company text box is shown only when the client code setting is on.
            txtCompany.Visible = True
        Else
            txtCompany.Visible = False
        End If

        If gobjGlobalData.CurrentUser.QPayMode = True Then
            ' Payroll mode highlights only the basic pay label and sets the two tax-gross labels
            ' back to plain; calculator mode highlights all three labels in the same colour and in
            ' bold.
            lblBasicPay.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC000)
            lblBasicPay.Font = VB6.FontChangeBold(lblBasicPay.Font, True)
            lblThisEmpTaxGrs.ForeColor = System.Drawing.ColorTranslator.FromOle(&H0)
            lblThisEmpTaxGrs.Font = VB6.FontChangeBold(lblThisEmpTaxGrs.Font, False)
            lblP45TaxGrs.ForeColor = System.Drawing.ColorTranslator.FromOle(&H0)
            lblP45TaxGrs.Font = VB6.FontChangeBold(lblP45TaxGrs.Font, False)
        Else
            'Highlight important information.
            lblBasicPay.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC000)
            lblBasicPay.Font = VB6.FontChangeBold(lblBasicPay.Font, True)
            lblThisEmpTaxGrs.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC000)
            lblThisEmpTaxGrs.Font = VB6.FontChangeBold(lblThisEmpTaxGrs.Font, True)
            lblP45TaxGrs.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC000)
            lblP45TaxGrs.Font = VB6.FontChangeBold(lblP45TaxGrs.Font, True)
        End If

        ' Fault 5886
        EnableTaxFrame()
        ' The frame helpers run in both modes, after the mode-specific settings above.
        EnableNICFrame()
        EnableBFPayandTaxFrame()
        EnableResultsFrame()

        ' Fault 6691 - Check mode before calling.
        If gobjGlobalData.CurrentUser.QPayMode = True Then
            ' Fault 6691 - Enable/disable the RunP32 Report
            If gobjGlobalData.MultiPeriodCalc = False Then ' QTA-72
                ' The P32/EPS enabling runs only in payroll mode and outside multi-period
                ' calculation.
                EnableRunP32ReportOrSubmitEPSorPeriodOfInactivity()
            End If
        End If
        '18431
        If clsConfiguration.IsTestModeSet() Then
            ' The test mode label is only ever shown here, never hidden.
            lblTestMode.Visible = True
        End If

        '21198
        Me.btnEditTax.Visible = False
        ' The edit-tax button and text box are hidden on every call that reaches this point.
        Me.txtEditTax.Visible = False

        cobjFormMDI = Nothing
        ' True is returned only when every step has run without error.
        Return True

ErrHandler:

        'error occured;show detail
        With Err()
            ' A source of "GALNETEC", in any letter case, is replaced with this method's name.
            ' Raise then passes the original number and description on to the caller, so Exit
            ' Function is not normally reached.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.EnableControls"
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Exit Function

    End Function

End Class
