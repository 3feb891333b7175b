Imports VB = Microsoft.VisualBasic
Imports CYRITO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Shows the pre-budget checkbox only for monthly pay. For tax year 2008 it appears at months 6
	''' and 2; from 2009 it is always hidden; for earlier years it appears only at month 2. The tax
	''' year's first four characters must parse as an integer.
	''' </summary>
	Public Sub txtP45CheckTaxWMLeave()

        On Error GoTo ErrHandler
        Dim colForms As FormCollection = Application.OpenForms
        Dim objForm As frmMDI

        objForm = colForms("frmMDI")

        Dim lngTaxWM As Integer
        Dim lngTaxYear As Integer
        Dim objPreBudgetOptionFor05 As CheckBox
        Dim objPreBudgetOptionfor06 As CheckBox
        Dim ptdefault As System.Drawing.Point

        'Before the P45 can be calculated, the pre budget control will need to be
        'shown if it is either the 6th September 2005 or the 18th May 2006

        If Trim(Me.txtP45CheckTaxWM.Text) <> "" Then

            ' Non-numeric text makes CInt raise, which is re-raised through ErrHandler.
            lngTaxWM = CInt(Me.txtP45CheckTaxWM.Text)
            lngTaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4))

            Select Case True

                Case gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly

                    'Code not current written for weekly calcs

                Case gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly

                    Select Case True

                        Case lngTaxYear = 2008

                            objPreBudgetOptionFor05 = Me.chkP45CheckUsePreBudgetTaxRates

                            If lngTaxWM = 6 Then

                                objPreBudgetOptionFor05.Text = "6th Sept"

                                ' The tick is cleared only when the box is first made visible, so
                                ' leaving this field again keeps the user's choice.
                                If objPreBudgetOptionFor05.Visible = False Then
                                    objPreBudgetOptionFor05.CheckState = System.Windows.Forms.CheckState.Unchecked
                                    objPreBudgetOptionFor05.Visible = True
                                    objPreBudgetOptionFor05.TabStop = True
                                End If
                                ' The position and width are forced only outside QPay mode. Focus
                                ' then moves to the box so it is answered before calculating.
                                If gobjGlobalData.CurrentEmployee.QPayMode = False Then
                                    ptdefault = objPreBudgetOptionFor05.Location
                                    ptdefault.X = 66
                                    objPreBudgetOptionFor05.Location = ptdefault
                                    objPreBudgetOptionFor05.Width = 100
                                End If
                                objPreBudgetOptionFor05.Focus()

                            ElseIf lngTaxWM = 2 Then

                                objPreBudgetOptionFor05.Text = "Pre 18th May"

                                If objPreBudgetOptionFor05.Visible = False Then
                                    objPreBudgetOptionFor05.CheckState = System.Windows.Forms.CheckState.Unchecked
                                    objPreBudgetOptionFor05.Visible = True
                                    objPreBudgetOptionFor05.TabStop = True
                                End If
                                If gobjGlobalData.CurrentEmployee.QPayMode = False Then
                                    ptdefault = objPreBudgetOptionFor05.Location
                                    ptdefault.X = 66
                                    objPreBudgetOptionFor05.Location = ptdefault
                                    objPreBudgetOptionFor05.Width = 100
                                End If
                                objPreBudgetOptionFor05.Focus()

                            Else

                                objPreBudgetOptionFor05.CheckState = System.Windows.Forms.CheckState.Unchecked
                                objPreBudgetOptionFor05.Visible = False

                            End If

                            'UPGRADE_NOTE: Object objPreBudgetOptionFor05 may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                            objPreBudgetOptionFor05 = Nothing

                        Case lngTaxYear >= 2009

                            chkP45CheckUsePreBudgetTaxRates.CheckState = System.Windows.Forms.CheckState.Unchecked
                            chkP45CheckUsePreBudgetTaxRates.Visible = False

                        Case Else

                            objPreBudgetOptionfor06 = Me.chkP45CheckUsePreBudgetTaxRates

                            If lngTaxWM = 2 Then

                                objPreBudgetOptionfor06.Text = "Pre 18th May"

                                If objPreBudgetOptionfor06.Visible = False Then
                                    objPreBudgetOptionfor06.CheckState = System.Windows.Forms.CheckState.Unchecked
                                    objPreBudgetOptionfor06.Visible = True
                                    objPreBudgetOptionfor06.TabStop = True
                                End If
                                If gobjGlobalData.CurrentEmployee.QPayMode = False Then
                                    ptdefault = objPreBudgetOptionfor06.Location
                                    ptdefault.X = 66
                                    objPreBudgetOptionfor06.Location = ptdefault
                                    objPreBudgetOptionfor06.Width = 100
                                End If
                                objPreBudgetOptionfor06.Focus()

                            Else

                                objPreBudgetOptionfor06.CheckState = System.Windows.Forms.CheckState.Unchecked
                                objPreBudgetOptionfor06.Visible = False

                            End If

                            'UPGRADE_NOTE: Object objPreBudgetOptionfor06 may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                            objPreBudgetOptionfor06 = Nothing

                    End Select

            End Select

        End If

        Exit Sub

' Unlike the other handlers, this one re-raises to the caller instead of showing the error, with
' an GALNETEC source renamed to this method.
ErrHandler:

        Dim objError As ErrObject
        'mp_objError gives more information about objects that are unique to TALMEVIK (i.e. not intrinsic to VB).
        'The source of any error generated in TALMEVIK starts with TALMEVIK.  This should be replaced with the lowest
        'level of TALMEVIK in generating the error.

        objError = VB.Err()
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.txtP45CheckTaxWMLeave"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description, Nothing, Nothing)

        'UPGRADE_NOTE: Object objError may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objError = Nothing
	End Sub
	Private Sub txtP45CheckTaxWM_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtP45CheckTaxWM.Validating
		' Starting from the incoming Cancel means an earlier cancellation is never cleared here.
		Dim Cancel As Boolean = eventArgs.Cancel
		If ValidateControl("txtP45CheckTaxWM") = False Then Cancel = True
		eventArgs.Cancel = Cancel
	End Sub
	
	Private Sub txtP45TaxableGross_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' Dirty is set only once the screen is populated, so loading the values does not mark the
		' employee as changed.
		If Populated = True Then
            Dirty = True
            If gobjGlobalData.CurrentEmployee.QPayMode = False Then
                'UPGRADE_WARNING: Couldn't resolve default property of object txtP45TaxableGross. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object ClearArithmeticText().Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                ClearArithmeticText(Me.txtP45TaxableGross)
            End If
        End If
	End Sub
	
	Private Sub txtP45TaxableGross_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'UPGRADE_WARNING: Couldn't resolve default property of object txtP45TaxableGross. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        SelectText(Me.txtP45TaxableGross, 0)
	End Sub
	
	Private Sub txtP45TaxableGross_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim strBreakdown As String = ""

        If gobjGlobalData.CurrentEmployee.QPayMode = False Then
            'You can only change arithmetic mode when the cursor is at the end of the text
            If ArithmeticCalcSetup(Me.txtP45TaxableGross, KeyAscii, strBreakdown) = False Then
                KeyAscii = ValidDigit(KeyAscii, False, True)
            End If
        Else
            KeyAscii = ValidDigit(KeyAscii, False, True)
        End If

        ToolTip1.SetToolTip(Me.txtP45TaxableGross, strBreakdown)

        ' ValidDigit returns 0 for a rejected key; Handled then stops Chr(0) reaching the box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub
	
	''' <summary>
	''' The arithmetic result is shown in the tooltip, and the box is always formatted to two
	''' decimals. Cancel is never set here, so leaving the field is always allowed.
	''' </summary>
	Private Sub txtP45TaxableGross_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs)
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim blnArithmeticFlag As Boolean
        Dim strBreakdown As String = ""

        If gobjGlobalData.CurrentEmployee.QPayMode = False Then
            'When tabbing into the control, if the arithmetic mode has not been disabled, the arithmetic
            'calculation is performed.  If the calculation is valid, the result is displayed, otherwise the original
            'value is displayed.
            blnArithmeticFlag = ArithmeticCalculation(Me.txtP45TaxableGross, strBreakdown)
            ToolTip1.SetToolTip(Me.txtP45TaxableGross, strBreakdown)
        End If

        FormatNumber_Renamed(Me.txtP45TaxableGross, 2)

        eventArgs.Cancel = Cancel
    End Sub
	
	Private Sub txtP45TaxPaid_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dirty = True
	End Sub
	
	Private Sub txtP45TaxPaid_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'UPGRADE_WARNING: Couldn't resolve default property of object txtP45TaxPaid. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        SelectText(Me.txtP45TaxPaid, 0)
	End Sub
	
	Private Sub txtP45TaxPaid_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = ValidDigit(KeyAscii, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub
	
	Private Sub txtP45TaxPaid_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs)
        Dim Cancel As Boolean = eventArgs.Cancel
        FormatNumber_Renamed(Me.txtP45TaxPaid, 2)
        eventArgs.Cancel = Cancel
    End Sub
	
	Private Sub txtPayAtWM_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPayAtWM.TextChanged
		Dirty = True
    End Sub
	
	Private Sub txtPayAtWM_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPayAtWM.Enter
        'UPGRADE_WARNING: Couldn't resolve default property of object txtPayAtWM. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        SelectText(Me.txtPayAtWM, 0)
	End Sub
	
	Private Sub txtPayAtWM_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPayAtWM.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = ValidDigit(KeyAscii, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
	Private Sub mecPayslipDate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecPayslipDate.Enter
		SelectMaskedEditText(mecPayslipDate, 0)
	End Sub
	
	Private Sub txtPayAtWM_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtPayAtWM.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		On Error GoTo PayAtWMError
		
		Dim lngButtonSelect As Integer
		Dim intStatUK As Double
		Dim colForms As FormCollection = Application.OpenForms
		Dim objForm As frmMDI = colForms("frmMDI")
		Dim strMessage As String
		Dim dblPayAdditions As Double
		Dim blnResult As Boolean
        Dim strPay As String

        ' When validation fails, the leave is cancelled and none of the period checks below run.
        If ValidateControl("txtPayAtWM") = False Then
			Cancel = True
			GoTo EventExitSub
		End If

		'New code - 22nd Feb 2005 - Change for RRS
		'===========================================
        Select Case My.Forms.frmMDI.cboPayFrequency.Text
            Case "Weekly", "2-weekly", "4-weekly"

                strPay = "Week"

            Case "Monthly", "Quarterly", "Half-Yearly", "Annual"

                strPay = "Month"

        End Select
		'===========================================
		
		With mObjPay
			' Runs only when the pay was already saved (PKPay is not -1), the period is not being
			' restarted and the screen is not loading. Otherwise the else branch only refreshes
			' the display.
			If (.PKPay <> - 1) And (mblnRestartExistingPayPeriod = False) And (CalculationMode <> qgCalculationModeEnum.qgCalculationModeLoad) Then
				If CDbl(txtPayAtWM.Text) <> .PayWM Then
					strMessage = "This employee has already been saved at Tax Week " & .TaxWM & vbNewLine & "Do you want to delete the information for that pay period ?" & vbNewLine & vbNewLine & "If the employee has already been paid for that pay period and" & vbNewLine & "you wish to retain that payment information, select NO, then Close the" & vbNewLine & "pay period for this employee and Open & Pay to start the next pay period." & vbNewLine & vbNewLine & "Select YES if the information at the original pay period was saved in error." & vbNewLine & "That information will then be deleted and subsequently saved at the new pay period" & vbNewLine & "you have selected."
					lngButtonSelect = MsgBox(strMessage, CShort(MsgBoxStyle.YesNo + MsgBoxStyle.Question), gobjGlobalData.CurrentVariant.ApplicationTitle)
					
					' Yes deletes the saved pay and, when the delete succeeds, sets PKPay to -1,
					' so the next save creates it at the newly entered period.
					If lngButtonSelect = MsgBoxResult.Yes Then
						blnResult = gobjCYRITO.TorteTecDeleteEntity("Pay", mObjPay)
						If blnResult Then mObjPay.PKPay = - 1

					Else
                        ' "Weekly", "2-weekly" and "4-weekly" all contain WEEKLY, and they restore
                        ' the pay and tax weeks separately. The monthly-type frequencies restore
                        ' the pay field from PayWM.
                        If InStr(1, UCase(My.Forms.frmMDI.cboPayFrequency.Text), "WEEKLY") > 0 Then
                            Me.txtPayAtWM.Text = CStr(.PayWM)
                            Me.txtTaxAtWM.Text = CStr(.TaxWM)
                        Else
                            Me.txtPayAtWM.Text = CStr(.PayWM)
                        End If
                        Me.mecPayslipDate.Text = FormatString(CStr(.PayDate), DateFormat)
					End If

					'Reset all the other day and number fields if the Pay WM has changed
					.PayDate = CDate(Me.mecPayslipDate.Text)
					SetStatutoryPayments()
					AdjustForStatPayments()

					'UPGRADE_WARNING: Couldn't resolve default property of object objForm.cboTaxYear.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'

                    dblPayAdditions = System.Math.Round(CalculateAdditionTotals(mcolPayAdditions), 2)

                    ' VB And does not short-circuit, so the tax year text is parsed even in QPay
                    ' mode; a non-numeric year raises into PayAtWMError. Before 2011, outside QPay
                    ' mode, SPP is summed; otherwise SPP is copied to OSPP and SharedPL is added.
                    ' For example, additions 100, SSP 20, SPP 30 shows 150.00; with SharedPL 10 in
                    ' 2011 it shows 160.00.
                    If gobjGlobalData.CurrentEmployee.QPayMode = False And CDbl(LeftString(objForm.cboTaxYear.Text, 4)) < 2011 Then

                        'UPGRADE_WARNING: Couldn't resolve default property of object lblAdditions.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/custups.htm#Properties_Collections_Defaults1906'
                        lblAdditions.Text = FormatString(dblPayAdditions + .SSP + .SMP + .SPP + .SAP, mstr_CURRENCY_FORMAT)

                    Else

                        .OSPP = .SPP

                        lblAdditions.Text = FormatString(dblPayAdditions + .SSP + .SMP + .OSPP + .SharedPL + .SAP, mstr_CURRENCY_FORMAT)

                    End If

				Else
					'When calling the payline for the first time and the developer sets payline.paywm 
					'to a value = gobjglobaldata.currentemployee.taxwm, then the dirty flag is never set to true.
					'So again we hit code that populates the pay history fields with the previous pay period information
					'Eventhough the user may change the contents of hours worked and bonus pay in this pay period.
					'There may be a valid case when a developer wants to do this, but we would imagine there are very few occasions.
					'For this reason, I will re-code the populate payhistory fields code. It will only be initiated when a change
					'is made. This change is not mandatory, it is a make the system work better code.

					If CDbl(txtPayAtWM.Text) <> .PayWM Then
						'If the tax wm has not changed, then it means that the pay wm was changed back to the same value current when
						'the employee was loaded i.e. there was no pay.  This the original information should just be redisplayed.			
						.PayDate = CDate(Me.mecPayslipDate.Text)
						SetStatutoryPayments()
						AdjustForStatPayments()

						'UPGRADE_WARNING: Couldn't resolve default property of object objForm.cboTaxYear.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        dblPayAdditions = System.Math.Round(CalculateAdditionTotals(mcolPayAdditions), 2)

                        ' Same rule as the saved-record branch: tax years before 2011 outside QPay
                        ' mode total SPP; otherwise OSPP (copied from SPP) plus SharedPL.
                        If gobjGlobalData.CurrentEmployee.QPayMode = False And CDbl(LeftString(objForm.cboTaxYear.Text, 4)) < 2011 Then

                            'UPGRADE_WARNING: Couldn't resolve default property of object lblAdditions.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/custups.htm#Properties_Collections_Defaults1906'
                            lblAdditions.Text = FormatString(dblPayAdditions + .SSP + .SMP + .SPP + .SAP, mstr_CURRENCY_FORMAT)

                        Else

                            .OSPP = .SPP

                            lblAdditions.Text = FormatString(dblPayAdditions + .SSP + .SMP + .OSPP + .SharedPL + .SAP, mstr_CURRENCY_FORMAT)

                        End If

                        PopulateFromPayHistory(CInt(txtPayAtWM.Text), CInt(gobjGlobalData.CurrentEmployee.PKEmployee), False)

                        If UCase(objForm.cboCalcType.Text) <> "NET TO GROSS" And gobjGlobalData.CurrentUser.QPayMode Then
                            PopulateGrossToNet()
                        End If

                    End If
				End If
			End If
		End With
		
		GoTo EventExitSub
		
' The error is shown, but Cancel keeps its earlier value, so focus may still leave the field.
PayAtWMError: 
		'UPGRADE_NOTE: Object objForm may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		objForm = Nothing

		Dim objError As ErrObject
		'mp_objError gives more information about objects that are unique to TALMEVIK (i.e. not intrinsic to VB).
		'The source of any error generated in TALMEVIK starts with TALMEVIK.  This should be replaced with the lowest
		'level of TALMEVIK in generating the error.
		
		objError = VB.Err
		If UCase(objError.Source) = "GALNETEC" Then
			objError.Source = "frmMain.txtPayAtWM_Validate"
		End If
		DisplayErrorMessage(VB.Err)
		
		'UPGRADE_NOTE: Object objError may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		objError = Nothing
		
' This is the single exit point, so eventArgs.Cancel is written back on every path, including
' after an error.
EventExitSub:
		eventArgs.Cancel = Cancel
	End Sub
	
	Private Sub txtPayWeeks_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPayWeeks.TextChanged
		Dirty = True
    End Sub
	
	Private Sub txtPayWeeks_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPayWeeks.Enter
        'UPGRADE_WARNING: Couldn't resolve default property of object txtPayWeeks. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        SelectText(Me.txtPayWeeks, 0)
	End Sub
	
	Private Sub txtPayWeeks_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPayWeeks.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = ValidDigit(KeyAscii, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
	Private Sub txtPayWeeks_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtPayWeeks.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		If ValidateControl("txtPayWeeks") = False Then Cancel = True
		eventArgs.Cancel = Cancel
	End Sub
	
	Private Sub txtSearchString_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearchString.Enter
        'UPGRADE_WARNING: Couldn't resolve default property of object txtSearchString. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        SelectText(Me.txtSearchString, 0)
	End Sub
	
	Private Sub cmdCalculate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalculate.Click
        On Error GoTo ErrHandler

        Dim blnValidPatWM As Boolean
        Dim intPayWM As Integer
        Dim shtVistaError As Integer
        Dim strDirectory As String
        Dim Err_Number As Integer
        Dim strErr_Description As String
        Dim strErr_Source As String
        Dim blnSkipPayWMValidation As Boolean
        Dim dtSystemDate As Date
        Dim strMsg As String
        Dim strOS As String
        Dim blnUseSystemDate As Boolean
        Dim ptButtonLocation As System.Drawing.Point
        Dim strBreakdown As String = ""

        dtSystemDate = Today
        'UPGRADE_WARNING: Couldn't resolve default property of object cmdCalculate.Select(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Me.cmdCalculate.Select()

        shtVistaError = 0

        gobjGlobalData.NMWFlag = False

        'If the tax week is prior to 18th May, then show that button control if not 
        'already visible

        'We need to test is a monthly, quarterly, half-yearly or annual employee is employed
        'for less than a month here, in this case the Tax Week will be less than the Wages Week

        If frmMDI.cboPayFrequency.Text <> "Monthly" And frmMDI.cboPayFrequency.Text <> "Quarterly" And frmMDI.cboPayFrequency.Text <> "Half-Yearly" And frmMDI.cboPayFrequency.Text <> "Annual" Then

            ' For weekly-type frequencies the pay week may not exceed the tax week; for example,
            ' pay week 10 with tax week 9 is refused. Blank text makes CInt raise, which goes to
            ' the handler.
            If CInt(Me.txtPayAtWM.Text) > CInt(Me.txtTaxAtWM.Text) Then

                Call DisplayInformationMessage("The Tax week must be greater than or equal to the pay week")
                Exit Sub

            End If

        End If

        ' Any arithmetic in basic pay is resolved before SetUserEnteredPayProperties copies the
        ' entered values into the pay.
        CheckForArithmeticCalc(txtBasicPay, strBreakdown)

        ToolTip1.SetToolTip(Me.txtBasicPay, strBreakdown)

        ' An expired licence, an ended trial or a screen that does not validate stops the pay here.
        If Not ValidateAll() Then Exit Sub

        SetUserEnteredPayProperties()

        'If the code reaches here, the control is okay
        If gobjGlobalData.CurrentUser.QPayMode = False And mcolPayNIs.Count = 0 Then
            'We add an empty element to the collection, this is so that the calculation
            'code knows that we want to go into the non national insurance
            'routines within the dll.  It will populate this item in the collection
            'with the contents of gobjGlobalData.CurrentEmployee.NINumber if it has
            'not been enterred and the employee has PAYE
            mcolPayNIs.Add("")

        End If

        ' The pay period from today's date is needed, so UseSystemDate is forced on for the lookup
        ' and the user's setting is put back straight after.
        If gobjGlobalData.CurrentUser.QPayMode Then
            'In an outsourcing environment, we need to check the pay wm calculated
            'from the system date with the pay wm entered by the user
            'We want the pay wm from the system date, so we must swtich off
            'the preserve date setting

            blnUseSystemDate = gobjGlobalData.CurrentConfiguration.UseSystemDate
            gobjGlobalData.CurrentConfiguration.UseSystemDate = True
            blnValidPatWM = GetPayWMFromPayslipDate(dtSystemDate, gobjGlobalData.PayFrequency, intPayWM)
            gobjGlobalData.CurrentConfiguration.UseSystemDate = blnUseSystemDate

            If blnValidPatWM Then
                ' Tolerance between the date-derived period and the entered one: weekly and
                ' 2-weekly allow 1, 4-weekly allows 3, monthly-type allow 0. For example, a
                ' 4-weekly entry of 8 flags only when the system period is 12 or more.
                Select Case gobjGlobalData.PayFrequency
                    Case qgPayFrequencyEnum.qgPayFrequencyWeekly

                        If intPayWM > (CInt(txtPayAtWM.Text) + 1) Then
                            blnSkipPayWMValidation = True
                        End If

                    Case qgPayFrequencyEnum.qgPayFrequencyTwoWeekly

                        If intPayWM > (CInt(txtPayAtWM.Text) + 1) Then
                            blnSkipPayWMValidation = True
                        End If

                    Case qgPayFrequencyEnum.qgPayFrequencyFourWeekly

                        If intPayWM > (CInt(txtPayAtWM.Text) + 3) Then
                            blnSkipPayWMValidation = True
                        End If

                    Case qgPayFrequencyEnum.qgPayFrequencyQuarterly, qgPayFrequencyEnum.qgPayFrequencyMonthly, qgPayFrequencyEnum.qgPayFrequencyAnnual, qgPayFrequencyEnum.qgPayFrequencyHalfYearly

                        If intPayWM > CInt(txtPayAtWM.Text) Then
                            blnSkipPayWMValidation = True
                        End If

                End Select

                If blnSkipPayWMValidation = True Then
                    If gobjGlobalData.SuppressPayPeriodWarning = False Then
                        If Not (System.IO.Directory.Exists("C:\TALMEVIK Developer")) Then
                        End If
                    End If
                End If
            End If

            gobjGlobalData.CurrentConfiguration.UseSystemDate = blnUseSystemDate

        End If
        'Set the application focus to all the default controls on the form if they are blank
        'before validating the form.
        'This prevents the user from losing an entry in the text box if the text box is the
        'current cell and the user clicks on a menu item to perform a function that doesn't
        'relate directly to that control.

        If ValidateControl("") Then
            ' Populated is off while the active box is padded or formatted. Dirty is cleared
            ' afterwards, so these edits do not count as user changes.
            Populated = False

            If TypeOf Me.ActiveControl Is TextBox Then
                If Me.ActiveControl.Name <> "txtTaxCode" Then
                    If Me.ActiveControl.Text = "" Then
                        ' The tax code box is never given a default. Any other blank active text
                        ' box becomes "0.00" before calculating.
                        Me.ActiveControl.Text = "0.00"
                    Else
                        If InStr(1, "txtPayAtWM|txtTaxAtWM|txtPayWeeks", Me.ActiveControl.Name) > 0 Then
                            FormatNumber_Renamed(Me.ActiveControl, 2)
                        Else
                            'UPGRADE_WARNING: Couldn't resolve default property of object Me.ActiveControl. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            FormatNumber_Renamed(Me.ActiveControl, 2)
                        End If
                    End If
                End If
            End If

            EnableCalculateControls(True)

            Populated = True
            Dirty = False
            ' The pay is copied to mObjPaySaved before Calculate, so the saved copy holds the
            ' values from before the calculation.
            CopyPAYObject(mObjPay, mObjPaySaved)

            Call Calculate()

            'Edit Tax
            Call SetEditTaxVisibility()

        End If

        ' The menu items switched off below are set after EnableMenu, so they override whatever it
        ' set for them.
        frmMDI.EnableMenu()

        If gobjGlobalData.Bureau = True Or gobjGlobalData.Specialist = True Then
            If frmMDI.mnuBureau.Enabled = True Then
                'The objects are read like this, were bureau is sub-set of the company menu, backups the next
                ' sub-set of the company menu, e.g. mnuCompany(0) then mnuCompany(1) are subsets
                ' of the overall company menu, and mnuBureau.FileMenuItem.Item(0), mnuBureau.FileMenuItem.Item(1) mnuBureau.FileMenuItem.Item(2) are sub-items of Bureau
                frmMDI.mnuBureau.Enabled = False
                frmMDI._mnuCompany_21.Visible = False
                frmMDI.mnuBureauSetup.Visible = False
                frmMDI._mnuCompany_23.Visible = False
                frmMDI.mnuCompany.Item(24).Visible = False
            End If
        End If

        If gobjGlobalData.CurrentUser.QPayMode = False Then
            frmMDI.mnuPopupEmployeePrint.Enabled = False
            frmMDI.mnuReportsEmployee.Enabled = False
            Me.cmdPayAfterLeave.Enabled = False
        Else
            frmMDI.tbrMain_Payslips.Enabled = False
            frmMDI.tbrMain_Section.Enabled = False
        End If

        Exit Sub

ErrHandler:

        'VBCoreWin.dll is an out of process com executable which handles frameworks that can leave zombie processes
        'Supresses the VBCoreWin dialogue box and kills the zombie process after 30 seconds.
        'In vista, the directory in which the thread resides must be fully qualified
        'in files prior to vista this is not necessary as the O/S automatically knows where the system32 folder is.

        'This is of particular need on Terminal Servers where TALMEVIK will not register on vista systems after upgrade.

        'VBCoreWin.dll is unique to Vista and greater O/S.  If -2147221484 error is trapped whilst running
        'microsoft cscript.exe (to generate the new VBCoreWin.dll file), the error will be unhandled
        'wherever it occurs.  It therefore needs to be handled here so as not to generate a typemismatch error 13
        'as the thread has timed out.

        'DLL access is forbidden
        Dim objError As ErrObject

        objError = VB.Err
        Select Case Err.Number

            ' Error 429 means the COM tax engine could not be created. Except on Vista/Server
            ' 2008, the handler silently unregisters and re-registers PAYE1819.DLL with regsvr32,
            ' then Resume re-runs the statement that failed.
            Case 429
                strOS = GetOSVersion()

                Select Case strOS

                    Case "Windows Vista/Server 2008"
                    Case Else

                        'OK
                        strDirectory = "c:\TALMEVIK DLLs\"

                        ' Dir on a folder path returns "" when the folder is missing or holds no
                        ' files. In that case the DLL is looked for in the application's own
                        ' folder.
                        If Dir(strDirectory) = "" Then
                            strDirectory = My.Application.Info.DirectoryPath & "\"
                        End If

                        shtVistaError += 1

                        ' shtVistaError is a local that is zeroed only at the start of the click,
                        ' and Resume does not go back there, so it counts retries within one
                        ' click. Errors 1 to 5 each trigger a re-registration; the sixth shows the
                        ' error and End closes the whole program.
                        If shtVistaError > 5 Then

                            'Root directory files do not register quite so easily
                            If UCase(objError.Source) = "GALNETEC" Then
                                objError.Source = "frmMain.cmdCalculate_Click"
                            End If
                            Call DisplayErrorMessage(Err)
                            End

                        Else
                            ' Shell waits for each regsvr32 call to finish, so the register call
                            ' runs after the unregister call has completed.
                            Shell(GetSystemDir() & "\regsvr32.exe " & "/u /s " & CStr(Chr(34)) & strDirectory & "PAYE1819.DLL" & CStr(Chr(34)), AppWinStyle.MinimizedFocus, True)
                            Shell(GetSystemDir() & "\regsvr32.exe " & "/s " & CStr(Chr(34)) & strDirectory & "PAYE1819.DLL" & CStr(Chr(34)), AppWinStyle.MinimizedFocus, True)

                            Resume

                        End If

                End Select

            Case Else

                If UCase(objError.Source) = "GALNETEC" Then
                    objError.Source = "frmMain.cmdCalculate_Click"
                End If
                Call DisplayErrorMessage(Err)

        End Select

        'UPGRADE_NOTE: Object objError may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objError = Nothing

    End Sub
	''' <summary>
	''' When edit tax is allowed only the button is shown, and the text box is left as it is. When
	''' it is not allowed both are hidden.
	''' </summary>
	Private Sub SetEditTaxVisibility()
		
		If AllowEditTaxForNegativeNetPay(mObjPay, gobjGlobalData.CurrentEmployee) = True Then
			btnEditTax.Visible = True
		Else
			btnEditTax.Visible = False
			txtEditTax.Visible = False
		End If
		
	End Sub
	
	Private Sub txtSearchString_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearchString.TextChanged
        ResetSearch()
	End Sub
	
	Private Sub chkNICHoliday_Click()
		
		If gobjGlobalData.CurrentUser.QPayMode Then
		End If
		
	End Sub
	
	Private Sub cmdChangeAddsDeds_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChangeAddsDeds.Click
        On Error GoTo ErrHandler

        Dim blnResult As Boolean

        mblnChangeButtonPressedInCalcMode = False

        blnResult = ChangeAdditionsandDeductions()

        ' Cancel is disabled only when a calculation exists and the additions and deductions
        ' change succeeded.
        If Calculated And blnResult Then
            Me.cmdCancel.Enabled = False
        Else
            Me.cmdCancel.Enabled = True
        End If

        Exit Sub

ErrHandler:

        Dim objError As ErrObject
        'mp_objError gives more information about objects that are unique to TALMEVIK (i.e. not intrinsic to VB).
        'The source of any error generated in TALMEVIK starts with TALMEVIK.  This should be replaced with the lowest
        'level of TALMEVIK in generating the error.

        objError = VB.Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.cmdChangeAddsDeds_Click"
        End If
        Call DisplayErrorMessage(VB.Err)

        'UPGRADE_NOTE: Object objError may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objError = Nothing

    End Sub
    Private Sub cmdMultiPeriod_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMultiPeriod.Click
        On Error GoTo ErrHandler

        Dim objPays As clsPays
        Dim objPay As CYRITO.clsPay
        Dim objFrmMultiPeriod As frmMultiPeriod
        Dim frmMultiPeriod As frmMultiPeriod

        ' And binds tighter than Or. The call is refused for a salaried employee with zero salary,
        ' or an hourly one with zero standard hours, or with zero rate in QPay mode. For example,
        ' hourly with 37.5 hours and rate 0 is allowed outside QPay mode.
        If ((gobjGlobalData.CurrentEmployee.Salaried = True And gobjGlobalData.CurrentEmployee.Salary = 0) Or _
                (gobjGlobalData.CurrentEmployee.Salaried = False And (gobjGlobalData.CurrentEmployee.StdHours = 0 Or _
                     gobjGlobalData.CurrentEmployee.PayRate = 0 And gobjGlobalData.CurrentEmployee.QPayMode = True))) Then
            Call DisplayWarningMessage("Standard pay rate or hours must be defined for this employee before a multi period calculation can be performed.")
            Exit Sub
        End If

        'Check to see if pay rates have changed in history, in which case the employee has to be manually calculated so return
        If PayRateChangeinPayHistory(Me.Pay.PayWM, Me.Pay.FKEmployee) Then
            Call DisplayWarningMessage("Employees pay rate changes - employee must be manually calculated")
            Exit Sub
        End If

        'Get the last/high pay WM for the current tax year and employee
        objPays = New clsPays
        ' The collection is 1-based. If the select fails, mlngPKPay keeps its earlier value.
        If gobjCYRITO.TorteTecSelectEntityLatest("Pay", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objPays) = True Then
            mlngPKPay = CInt(objPays(1).PKPay)
        End If

        mobjEmployee = gobjGlobalData.CurrentEmployee

        'Dtermine incoming pay values
        If gobjGlobalData.CurrentUser.QPayMode = False Then
            ' Outside QPay mode the on-screen basic figures are copied into Pay before the
            ' multi-period form reads them; blank text makes CDbl raise into the handler.
            With Me.Pay
                .BasicHrs = CDbl(txtBasicHours.Text)
                .BasicRate = CDbl(txtBasicRate.Text)
                .BasicPay = CDbl(txtBasicPay.Text)
            End With
        End If

        'Paypayweeks need to be adjusted to the pay frequency
        objFrmMultiPeriod = New frmMultiPeriod
        frmMultiPeriod = objFrmMultiPeriod
        frmMultiPeriod.ShowDialog()
        'UPGRADE_NOTE: Object frmMultiPeriod may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        frmMultiPeriod = Nothing
        objFrmMultiPeriod = Nothing
        ' ShowDialog blocks, so the flag is cleared only after the multi-period form closes.
        gobjGlobalData.MultiPeriodCalc = False

        Exit Sub

ErrHandler:

        Dim objError As ErrObject
        'mp_objError gives more information about objects that are unique to TALMEVIK (i.e. not intrinsic to VB).
        'The source of any error generated in TALMEVIK starts with TALMEVIK.  This should be replaced with the lowest
        'level of TALMEVIK in generating the error.

        objError = VB.Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.cmdMultiPeriod_Click"
        End If
        Call DisplayErrorMessage(VB.Err)

        'UPGRADE_NOTE: Object objError may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objError = Nothing

    End Sub

End Class
