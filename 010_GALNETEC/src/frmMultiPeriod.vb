' Runs a payroll calculation over a range of pay periods for the current employee, driven from a
' small dialog on top of the open main and MDI forms. On load it builds the list of end periods
' from the MDI form's pay frequency, starting at the main form's current pay period. When
' Calculate is clicked, each intermediate period is calculated on the main form's Pay object,
' saved on hold in QPay mode, and carried forward. The target period is then prepared and
' calculated on screen. Progress is shared through gobjGlobalData flags (MultiPeriodCalc,
' MultiPeriodInprogress, MultiPeriodCalcCompleted, NMWFlag), which other code can read while the
' run is in progress.
Option Strict Off
Option Explicit On
Imports CYRITO

Friend Class frmMultiPeriod
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Every handler below stamps this name onto Err.Source when the source is still the bare
	''' "GALNETEC", so an error re-raised to a caller names the module and procedure where it
	''' happened.
	''' </summary>
	Private Const mstr_MODULE_NAME As String = "frmMultiPeriod"
	
	''' <summary>
	''' Called only from Load. It fills the period list and then, in demo mode, ends the trial once
	''' the demo end date has passed or is at or below the default checking value.
	''' </summary>
	Private Function Initialise() As Boolean
		
		Const mstr_PROCEDURE_NAME As String = "Initialise"
		
		Dim mdtmSystemDate As Date
		Dim mlngUpdateFields As Integer
		
		On Error GoTo Err_Handler
		
		mdtmSystemDate = Today
		DisplayFormIcon(Me)
		
		Call PopulateForm()
		
		If gobjGlobalData.DemoMode = True Then
			With gobjGlobalData.CurrentConfiguration
				' Comparing Julian day numbers compares calendar days only: an end date of
				' yesterday counts as expired, an end date of today does not.
				If CDate2Julian(.DemoEndDate) < CDate2Julian(mdtmSystemDate) Or _
				gobjGlobalData.CurrentConfiguration.DemoEndDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
					DisplayInformationMessage("Your trial period has now ended. " & vbCrLf & vbCrLf & _
					"In order to continue to use this software you " & vbCrLf & _
					"will need to purchase and enter a registration PIN.")
					
					' The configuration is re-read through the data layer before its end date is
					' overwritten and written back with only the system-options fields flagged for
					' update.
					Call gobjCYRITO.TorteTecSelectConfiguration(gobjGlobalData.CurrentConfiguration)
					gobjGlobalData.CurrentConfiguration.DemoEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
					Call gobjCYRITO.TorteTecUpdateConfiguration(gobjGlobalData.CurrentConfiguration, CYRITO.clsQTACBL.enmConfigurationUpdateFields.SystemOptions, mlngUpdateFields)
					DisplayInformationMessage("The demonstration mode trial has come to an end." & vbCrLf & vbCrLf & _
					"Please register this product.")
					' Only Calculate is disabled, so the user can still cancel the expired dialog.
					cmdCalculate.Enabled = False
				End If
			End With
		End If
		
		Exit Function
		
Err_Handler: 
		
		' If the source is already more specific it is kept, so the innermost procedure that
		' tagged the error stays named when it passes up through outer handlers.
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = mstr_MODULE_NAME & "." & mstr_PROCEDURE_NAME
			End If
			.Raise(.Number, .Source, .Description)
		End With
		Exit Function
		
	End Function
	
	''' <summary>
	''' Adds its own error-tagging layer around the combo fill, so a failure there is reported as
	''' coming from PopulateForm.
	''' </summary>
	Private Sub PopulateForm()
		
		Const mstr_PROCEDURE_NAME As String = "PopulateForm"
		
		On Error GoTo Err_Handler
		
		Call PopulatePayPeriodCombo()
		Exit Sub
		
Err_Handler: 
		
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = mstr_MODULE_NAME & "." & mstr_PROCEDURE_NAME
			End If
			.Raise(.Number, .Source, .Description)
		End With
		Exit Sub
		
	End Sub
	
	''' <summary>
	''' Looks up frmMain by name in OpenForms, so the main form must be open. If it is not, reading
	''' its text box raises and the error is re-raised to Load.
	''' </summary>
	Private Function PopulatePayPeriodCombo() As Boolean
		
		Const mstr_PROCEDURE_NAME As String = "PopulatePayPeriodCombo"
		
		Dim objfrmMain As frmMain
		Dim mintCounter As Integer
		Dim mintMaxWeeks As Integer
		Dim mintMinWeeks As Integer
		Dim mintDefaultWkPay As Integer
		
		Dim mintDefaultWeekofMonth As Integer
		
		On Error GoTo Err_Handler
		
		With System.Windows.Forms.Application.OpenForms
			objfrmMain = .Item("frmMain")
		End With
		
		' Each frequency sets a first period, a last period and a step. Month-based frequencies
		' stop at 12 and week-based ones stop at 52.
		Select Case UCase(frmMDI.cboPayFrequency.Text)
			Case "MONTHLY"
				mintMinWeeks = 1
				mintMaxWeeks = 12
				mintDefaultWkPay = 1
				mintDefaultWeekofMonth = 3
			Case "WEEKLY"
				mintMinWeeks = 1
				mintMaxWeeks = 52
				mintDefaultWkPay = 1
				mintDefaultWeekofMonth = 3
			Case "2-WEEKLY"
				mintMinWeeks = 2
				mintMaxWeeks = 52
				mintDefaultWkPay = 2
				mintDefaultWeekofMonth = 6
			Case "4-WEEKLY"
				mintMinWeeks = 4
				mintMaxWeeks = 52
				mintDefaultWkPay = 4
				mintDefaultWeekofMonth = 12
			Case "QUARTERLY"
				mintMinWeeks = 3
				mintMaxWeeks = 12
				mintDefaultWkPay = 3
				mintDefaultWeekofMonth = 3
			Case "HALF-YEARLY"
				mintMinWeeks = 6
				mintMaxWeeks = 12
				mintDefaultWkPay = 6
				mintDefaultWeekofMonth = 6
			Case "ANNUAL"
				mintMinWeeks = 12
				mintMaxWeeks = 12
				mintDefaultWkPay = 12
				mintDefaultWeekofMonth = 12
			Case Else
		End Select
		
		' The main form's current pay period replaces the frequency's first period. With 4-WEEKLY
		' and a current period of 5, the list becomes 5, 9, ..., 49, which is 12 entries, because
		' 53 would pass 52. Text that is not numeric raises a conversion error here.
		If objfrmMain.txtPayAtWM.Text <> "" Then
			mintMinWeeks = objfrmMain.txtPayAtWM.Text
		End If
		
		txtFromPayPeriod.Text = CStr(mintMinWeeks)
		cboToPayPeriod.Items.Clear()
		
		For mintCounter = mintMinWeeks To mintMaxWeeks Step mintDefaultWkPay
			cboToPayPeriod.Items.Add((CStr(mintCounter)))
		Next mintCounter
		
		' The start box always shows the main form's current period and is locked, so a run can
		' only begin where the main form already is.
		txtFromPayPeriod.Text = objfrmMain.txtPayAtWM.Text
		txtFromPayPeriod.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFFF)
		txtFromPayPeriod.Enabled = False
		' The end period defaults to the start period, so an unchanged dialog asks for a
		' single-period run.
		cboToPayPeriod.Text = objfrmMain.txtPayAtWM.Text
		
		objfrmMain = Nothing
		PopulatePayPeriodCombo = True
		
		Exit Function
		
Err_Handler: 
		
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = mstr_MODULE_NAME & "." & mstr_PROCEDURE_NAME
			End If
			.Raise(.Number, .Source, .Description)
		End With
		Exit Function
		
	End Function
	
	''' <summary>
	''' Returns False only when it leaves early because of a pay-frequency change.
	''' cmdCalculate_Click then closes the dialog. Every other path, including a failed validation,
	''' returns True.
	''' </summary>
	Private Function Calculate() As Boolean
		
		Const mstr_PROCEDURE_NAME As String = "Calculate"
		
		Dim lblnNICodeChanged As Boolean = False
		Dim lblnIsDirector As Boolean
		Dim lblnContinueCalc As Boolean
		Dim lblnRetiree As Boolean
		Dim lintCount As Integer
		Dim lintCurrentInstalment As Integer
		Dim lsngTargetNet As Double
		Dim lvarLookupDataItem As DataItem
		Dim objfrmMain As frmMain
		Dim objfrmMDI As frmMDI
		Dim lvarCalcTypeDataItem As DataItem
		Dim lobjEmployees As clsEmployees
		Dim llngCalcType As Long
		Dim lstrNIcode As String = ""
		Dim lintAgeProgNICodeChgVal As Integer
		Dim lblnSuccess As Boolean
		Dim lstrChangeDescription As String = ""
		Dim lstrMsg As String = ""
		Dim lstrAddMsg As String = ""
		Dim lstrPrompt As String
		Dim objfrmMainOrig As frmMain
		
		Dim lobjPayHoliday As clsPayHoliday
		
		On Error GoTo Err_Handler
		
		With System.Windows.Forms.Application.OpenForms
			objfrmMain = .Item("frmMain")
			objfrmMDI = .Item("frmMDI")
		End With
		
		lobjPayHoliday = New clsPayHoliday
		
		gobjGlobalData.MultiPeriodCalcCompleted = False
		
		gobjGlobalData.NMWFlag = False
		gobjGlobalData.MultiPeriodInprogress = True
		
		' The main form's pay date, pay and tax periods, and weeks in pay are copied into its Pay
		' object before any period is calculated.
		objfrmMain.Pay.PayDate = CDate(objfrmMain.mecPayslipDate.Text)
		
		objfrmMain.Pay.PayWM = CLng(objfrmMain.txtPayAtWM.Text)
		objfrmMain.Pay.TaxWM = CLng(objfrmMain.txtTaxAtWM.Text)
		
		objfrmMain.Pay.NoWksPay = CLng(objfrmMain.txtPayWeeks.Text)
		
		' An employee start period later than the current pay period is pulled back to it.
		If gobjGlobalData.CurrentEmployee.StartPayWM > CDbl(objfrmMain.txtPayAtWM.Text) Then
			gobjGlobalData.CurrentEmployee.StartPayWM = CLng(objfrmMain.txtPayAtWM.Text)
		End If
		
		' When the end is before the start, only a message is shown and the dialog stays open.
		' Text that is not numeric raises instead.
		If CInt(cboToPayPeriod.Text) < CInt(txtFromPayPeriod.Text) Then
			Call DisplayValidationMessage("The End Pay period must be greater than or equal to the Start Pay Period.")
		Else
			gobjGlobalData.MultiPeriodCalc = True
			With prgPayPeriodsProcessed
				.Minimum = 0
				' The bar's maximum is the number of loop passes. It is forced to 1 when the first
				' entry is chosen, so the bar never has zero range.
				If cboToPayPeriod.SelectedIndex = 0 Then
					.Maximum = 1
				Else
					.Maximum = cboToPayPeriod.SelectedIndex
				End If
				.Visible = True
				.Value = .Minimum
			End With
			' This sets lintCurrentInstalment only when the end period equals the start period.
			' Otherwise it stays 0, so the loop below starts at the first list entry.
			For lintCount = 0 To (cboToPayPeriod.SelectedIndex - 1)
				If cboToPayPeriod.Text = txtFromPayPeriod.Text Then
					lintCurrentInstalment = cboToPayPeriod.SelectedIndex
					Exit For
				End If
			Next lintCount
			
			' Outside QPay mode the NI lines collection is reset to a single empty entry before
			' the run.
			If Not gobjGlobalData.CurrentUser.QPayMode Then
				objfrmMain.PayNIs.Clear()
				objfrmMain.PayNIs.Add("")
			End If
			
			lintCount = lintCurrentInstalment
			' Example for 2-weekly starting at 10 and ending at 16: SelectedIndex is 3, so passes
			' 0, 1 and 2 calculate periods 10, 12 and 14, and the block after the loop handles 16.
			If txtFromPayPeriod.Text <> cboToPayPeriod.Text Then
				lblnNICodeChanged = False
				For lintCount = lintCurrentInstalment To (cboToPayPeriod.SelectedIndex - 1)
					' DoEvents lets the window repaint the progress bar between periods. It also
					' processes clicks, which is why cmdCalculate_Click disables the button first.
					System.Windows.Forms.Application.DoEvents()
					' The first pass uses the target net already on the main form. Later passes
					' write back the value captured on the previous pass before the records are
					' cleared and the box is read again.
					If lsngTargetNet > 0 Then
						objfrmMain.txtTargetNetPay.Text = CStr(lsngTargetNet)
					End If
					objfrmMain.ClearPayRecords()
					lsngTargetNet = CDbl(objfrmMain.txtTargetNetPay.Text)
					prgPayPeriodsProcessed.Value = lintCount
					
					' This is the same form instance, not a copy, so everything done through
					' objfrmMainOrig changes objfrmMain.
					objfrmMainOrig = objfrmMain
					
					' A different pay frequency in the employee's history from this period onward
					' stops the whole run, including the final period, and returns False.
					If PayFrequencyChangeinPayHistory(CInt(objfrmMain.Pay.PayWM), CInt(objfrmMain.Pay.FKEmployee)) Then
						lblnContinueCalc = False
						Call DisplayValidationMessage("Pay frequency change in pay period " & objfrmMain.Pay.PayWM & vbCrLf & "Employee must be calculated manually.")
						Exit Function
					End If
					
					CalculateAbsences()
					
					' Long-term sickness is added only when its end date is neither the default
					' value nor an empty date. SSP is then added into the additions label,
					' formatted to two decimals.
					If gobjGlobalData.CurrentEmployee.LongTermSicknessenddate <> CDate("01/01/1800") And gobjGlobalData.CurrentEmployee.LongTermSicknessenddate <> CDate("#12:00:00 AM#") Then
						objfrmMain.AddLongTermSicknesss(True)
						objfrmMain.lblAdditions.Text = FormatString(CDbl(objfrmMain.lblAdditions.Text) + objfrmMain.Pay.SSP, "################0.00")
					End If
					
					objfrmMain.PopulateCalculationControls()
					Dim lobjLNICode As New clsLUNICodes
					' The selected NI combo entry's ID is looked up in the NI code table, and only
					' the first letter of the code is kept for the age and retirement checks.
					lvarLookupDataItem = CType(objfrmMain.cboNICCode.Items(objfrmMain.cboNICCode.SelectedIndex), DataItem)
					lblnSuccess = gobjCYRITO.TorteTecSelectEntity("LUNICODE", CInt(lvarLookupDataItem.ID), lobjLNICode)
					
					lstrNIcode = LeftString(lobjLNICode.Item(1).NICode, 1)
					' When the age rules change the code, SetNICodeMessage applies the change and
					' adds a line to lstrAddMsg. lstrAddMsg is shown once, after the run.
					If ChangeAgeRelatedNICodes(lstrNIcode, lintAgeProgNICodeChgVal, gobjGlobalData.CurrentEmployee.DOB, qgNICodeAgeCheckOperation.qgOpenAndPay, lstrChangeDescription, lstrAddMsg, objfrmMain.Pay.PayDate, gobjGlobalData.CurrentEmployee.Apprentice, gobjGlobalData.CurrentEmployee.ApprenticeshipEndDate) Then
						SetNICodeMessage(lintAgeProgNICodeChgVal, lstrChangeDescription, lstrNIcode, lblnNICodeChanged, objfrmMain, lstrAddMsg)
					End If
					
					lvarCalcTypeDataItem = CType(objfrmMDI.cboCalcType.Items(objfrmMDI.cboCalcType.SelectedIndex), DataItem)
					llngCalcType = CLng(lvarCalcTypeDataItem.ID)
					
					' Calculation type ID 1 gets the captured target net put back on the main form
					' before calculating.
					If llngCalcType = 1 Then
						objfrmMain.txtTargetNetPay.Text = CStr(lsngTargetNet)
					End If
					
					
					If objfrmMain.PayHolidays.Count > 0 Then
						lobjPayHoliday = objfrmMain.PayHolidays.Item(1)
					End If
					
					' In QPay mode, failing to obtain a holiday object ends the loop.
					' lblnContinueCalc is left False, so the final-period block is skipped.
					If gobjGlobalData.CurrentUser.QPayMode Then
						If Not ReturnPayHolidayObject(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), lobjPayHoliday, frmMain.qgPayPeriodEnum.qgPayPeriodFirst) Then
							lblnContinueCalc = False
							gobjGlobalData.MultiPeriodCalcCompleted = True
							Exit For
						End If
					End If
					
					' The retirement prompt appears at most once per run. Once lblnRetiree is True
					' this block is skipped, so a No answer keeps lblnContinueCalc False and every
					' later pass does nothing.
					If lblnRetiree = False Then
						Dim lobjLNICode2 As New clsLUNICodes
						lvarLookupDataItem = CType(objfrmMain.cboNICCode.Items(objfrmMain.cboNICCode.SelectedIndex), DataItem)
						lblnSuccess = gobjCYRITO.TorteTecSelectEntity("LUNICODE", CInt(lvarLookupDataItem.ID), lobjLNICode2)
						
						lstrNIcode = LeftString(lobjLNICode2.Item(1).NICode, 1)
						' InStr returns 0 when the code letter is not one of c, C, S or X. Only
						' those other letters can trigger the prompt.
						lblnRetiree = IsEmployeeARetiree(gobjGlobalData.CurrentEmployee, objfrmMainOrig.Pay.PayDate) And InStr(1, "cCSX", lstrNIcode) = 0
						If lblnRetiree Then
							lstrPrompt = "Employee has reached retirement age." & vbCrLf & vbCrLf & _
							"NI Code may need to be changed.Do you wish to continue?"
							
							If MsgBox(lstrPrompt, CInt(MsgBoxStyle.Question + MsgBoxStyle.YesNo), gobjGlobalData.CurrentVariant.ApplicationTitle) = MsgBoxResult.Yes Then
								lblnContinueCalc = True
							Else
								lblnContinueCalc = False
							End If
						Else
							lblnContinueCalc = True
						End If
					End If
					If lblnContinueCalc = True Then
						With objfrmMainOrig
							' Pay is copied into PaySaved before Calculate runs on it.
							.CopyPAYObject(.Pay, .PaySaved)
							objfrmMain.PopulateAEOs()
							If .Calculate() Then
								If gobjGlobalData.CurrentUser.QPayMode Then
									' -1 in PKPay marks a pay with no existing record, matching
									' what AssignPKPay returns when it finds none.
									If gobjGlobalData.CurrentEmployee.LastPayStatus = 3 Then
										objfrmMain.Pay.PKPay = -1
									End If
									
									' After a successful hold save, the brought-forward holiday
									' credits take the carried-forward values and the employee is
									' written back, so the next period starts from this period's
									' closing balances.
									If .SavePay(qgPayStatus.qgPayStatusHold, GalneRen.Payroll.Enums.SaveError.None) Then
										
										gobjGlobalData.CurrentEmployee.BFHolidayCreditsAccrued = gobjGlobalData.CurrentEmployee.CFHolidayCreditsAccrued
										gobjGlobalData.CurrentEmployee.BFHolidayCreditsTaken = gobjGlobalData.CurrentEmployee.CFHolidayCreditsTaken
										gobjGlobalData.CurrentEmployee.BFHolidayCreditsAdjustment = gobjGlobalData.CurrentEmployee.CFHolidayCreditsAdjustment
										
										lblnSuccess = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
										
										' On the last loop pass the key is cleared, so the saved
										' record is not reused for the final period.
										If lintCount = (cboToPayPeriod.SelectedIndex - 1) Then
											.Pay.PKPay = -1
										End If
									Else
										lblnContinueCalc = False
										gobjGlobalData.MultiPeriodCalcCompleted = True
										Exit For
									End If
								End If
								' These steps run for every successful period, in both QPay and
								' normal modes, and prepare the main form for the next pass.
								.CarryForward()
								objfrmMain.ClearID(objfrmMain.Pay)
							Else
								lblnContinueCalc = False
								gobjGlobalData.MultiPeriodCalcCompleted = True
								Exit For
							End If
						End With
					End If
					objfrmMainOrig = Nothing
				Next lintCount
			Else
				lblnContinueCalc = True
			End If
			
			' Any captured target net is written back with two decimals, whether or not the run
			' succeeded.
			If lsngTargetNet > 0 Then
				objfrmMain.txtTargetNetPay.Text = FormatString(CStr(lsngTargetNet), "################0.00")
			End If
			
			' When start equals end the loop is skipped and lblnContinueCalc is set True, so the
			' start period is calculated here. Any failed period lands here with it False.
			If lblnContinueCalc Then
				gobjGlobalData.MultiPeriodCalc = False
				gobjGlobalData.MultiPeriodCalcCompleted = True
				
				lobjEmployees = New clsEmployees
				If gobjCYRITO.TorteTecSelectEntity("Employee", CInt(gobjGlobalData.CurrentEmployee.PKEmployee), lobjEmployees) Then
					lblnIsDirector = lobjEmployees(1).Director
				End If
				
				' The director box is ticked only when the chosen end period is the last entry in
				' the list. For the 4-weekly example that is period 49.
				If lblnIsDirector And cboToPayPeriod.SelectedIndex = cboToPayPeriod.Items.Count - 1 Then
					objfrmMain.chkDirector.Checked = True
				End If
				objfrmMain.ClearPayRecords()
				CalculateAbsences()
				If gobjGlobalData.CurrentEmployee.LongTermSicknessenddate <> CDate("01/01/1800") And gobjGlobalData.CurrentEmployee.LongTermSicknessenddate <> CDate("#12:00:00 AM#") Then
					objfrmMain.AddLongTermSicknesss(True)
					objfrmMain.lblAdditions.Text = FormatString(CDbl(objfrmMain.lblAdditions.Text) + objfrmMain.Pay.SSP, "################0.00")
				End If
				' lintCount equals lintCurrentInstalment only when the loop did not run, that is,
				' a single-period run. Then the existing saved pay for the start period keeps its
				' key. A completed loop leaves lintCount at SelectedIndex, giving -1.
				If lintCount = lintCurrentInstalment Then
					objfrmMain.Pay.PKPay = CLng(AssignPKPay())
				Else
					objfrmMain.Pay.PKPay = -1
				End If
				
				If gobjGlobalData.CurrentUser.QPayMode Then
					If objfrmMain.PayHolidays.Count > 0 Then
						lobjPayHoliday = objfrmMain.PayHolidays.Item(1)
					End If
					Call ReturnPayHolidayObject(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), lobjPayHoliday, frmMain.qgPayPeriodEnum.qgPayPeriodFirst)
				End If
				
				objfrmMain.CopyPAYObject(objfrmMain.Pay, objfrmMain.PaySaved)
				objfrmMain.PopulateCalculationControls()
				objfrmMain.fraResults.Visible = True
				'the below is necessary as the process of saving a pay clears this value
				
				If ChangeAgeRelatedNICodes(lstrNIcode, lintAgeProgNICodeChgVal, gobjGlobalData.CurrentEmployee.DOB, qgNICodeAgeCheckOperation.qgOpenAndPay, lstrChangeDescription, lstrAddMsg, objfrmMain.Pay.PayDate, gobjGlobalData.CurrentEmployee.Apprentice, gobjGlobalData.CurrentEmployee.ApprenticeshipEndDate) Then
					SetNICodeMessage(lintAgeProgNICodeChgVal, lstrChangeDescription, lstrNIcode, lblnNICodeChanged, objfrmMain, lstrAddMsg)
				End If
				
				objfrmMain.Calculate()
				
				If lblnRetiree = False Then
					Dim lobjLNICode As New clsLUNICodes
					lvarLookupDataItem = CType(objfrmMain.cboNICCode.Items(objfrmMain.cboNICCode.SelectedIndex), DataItem)
					lblnSuccess = gobjCYRITO.TorteTecSelectEntity("LUNICODE", CInt(lvarLookupDataItem.ID), lobjLNICode)
					
					lstrNIcode = LeftString(lobjLNICode.Item(1).NICode, 1)
					lblnRetiree = IsEmployeeARetiree(gobjGlobalData.CurrentEmployee, objfrmMain.Pay.PayDate) And InStr(1, "cCSX", lstrNIcode) = 0
					If lblnRetiree Then
						lstrPrompt = "Employee has reached retirement age." & vbCrLf & vbCrLf & _
						"NI Code may need to be changed.Do you wish to continue?"
						
						If MsgBox(lstrPrompt, CInt(MsgBoxStyle.Question + MsgBoxStyle.YesNo), gobjGlobalData.CurrentVariant.ApplicationTitle) = MsgBoxResult.Yes Then
							lblnContinueCalc = True
						Else
							lblnContinueCalc = False
						End If
					Else
						lblnContinueCalc = True
					End If
				End If
				
				' The progress bar is hidden and reset, and the main form is marked populated and
				' unchanged, so the calculated period is shown without prompting to save.
				prgPayPeriodsProcessed.Visible = False
				prgPayPeriodsProcessed.Value = prgPayPeriodsProcessed.Minimum
				objfrmMain.Populated = True
				objfrmMain.Dirty = False
				
				If lblnNICodeChanged Then
					Call DisplayWarningMessage(lstrAddMsg)
				End If
			End If
			' The dialog closes after any run that got past validation, including one stopped
			' early by a failed period or a No answer.
			Call Me.Close()
		End If
		' Reached on validation failure and after a run, but not when the pay-frequency check
		' exits early.
		gobjGlobalData.NMWFlag = False
		Calculate = True
		
		gobjGlobalData.MultiPeriodInprogress = False
		
		objfrmMain = Nothing
		objfrmMDI = Nothing
		
		Exit Function
		
Err_Handler: 
		
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = mstr_MODULE_NAME & "." & mstr_PROCEDURE_NAME
			End If
			.Raise(.Number, .Source, .Description)
		End With
		Exit Function
		
	End Function
	
	''' <summary>
	''' The first argument is an NI code ID and is written to the pay, the employee, the NI refund
	''' code and the combo. The second is what callers pass as the change description, and it
	''' becomes both the combo text and the new code in the message.
	''' </summary>
	Private Function SetNICodeMessage(ByVal vlngFKLUNICodeNew As Integer, ByVal vstrNICodeNew As String, ByVal vstrNICode As String, ByRef rblnNICodeChanged As Boolean, ByRef objfrmMain As frmMain, ByRef rstrMsg As String) As Boolean
		
		Const mstr_PROCEDURE_NAME As String = "SetNICodeMessage"
		Dim lblnSuccess As Boolean
		Dim lstrAdditionalInfo As String
		
		lstrAdditionalInfo = ""
		On Error GoTo Err_Handler
		
		objfrmMain.Pay.FKLUNICode = vlngFKLUNICodeNew
		objfrmMain.cboNICCode.Text = vstrNICodeNew
		objfrmMain.NIRefundCode = vlngFKLUNICodeNew
		
		gobjGlobalData.CurrentEmployee.FKLUNICode = vlngFKLUNICodeNew
		
		' The outcome of the employee update is not acted on.
		If gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee) Then
		End If
		
		' Messages for several periods build up in the caller's string, one per line.
		If rstrMsg.Length > 0 Then
			rstrMsg = rstrMsg & vbCrLf
		End If
		rstrMsg = rstrMsg & "NI code letter has changed from " & vstrNICode & " to " & vstrNICodeNew & " in pay period " & objfrmMain.Pay.PayWM
		
		' The audit result becomes the return value. Callers in this class ignore it.
		lblnSuccess = InsertAuditRecord(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentEmployee.PKEmployee, lstrAdditionalInfo, "", "", gobjGlobalData.CurrentUser.UserName, False)
		
		' The caller's flag is what later triggers the single warning that shows the collected
		' messages.
		rblnNICodeChanged = True
		SetNICodeMessage = lblnSuccess
		
		Exit Function
		
Err_Handler: 
		
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = mstr_MODULE_NAME & "." & mstr_PROCEDURE_NAME
			End If
			.Raise(.Number, .Source, .Description)
		End With
		Exit Function
		
	End Function
	
	''' <summary>
	''' Returns the key of the first saved pay for the employee whose pay period equals the start
	''' period. It returns -1 when there is no match or the lookup fails.
	''' </summary>
	Private Function AssignPKPay() As Object
		
		Const mstr_PROCEDURE_NAME As String = "AssignPKPay"
		
		Dim lintPKPay As Integer
		Dim lobjPays As clsPays
		Dim lobjPay As clsPay
		
		On Error GoTo Err_Handler
		
		lintPKPay = -1
		lobjPays = New clsPays
		If gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, lobjPays) Then
			For	Each lobjPay In lobjPays.CollectionObj
				If lobjPay.PayWM = CInt(txtFromPayPeriod.Text) Then
					lintPKPay = lobjPay.PKPay
					Exit For
				End If
			Next 
		End If
		lobjPays = Nothing
		AssignPKPay = lintPKPay
		
		Exit Function
		
Err_Handler: 
		
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = mstr_MODULE_NAME & "." & mstr_PROCEDURE_NAME
			End If
			.Raise(.Number, .Source, .Description)
		End With
		Exit Function
		
	End Function
	
	''' <summary>
	''' F1 opens help for this dialog.
	''' </summary>
	Private Sub frmMultiPeriod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.F1 : Call ShowHelp(Me)
        End Select
    End Sub

	''' <summary>
	''' Errors stop here and are shown to the user instead of being re-raised, since no caller
	''' handles them.
	''' </summary>
	Private Sub frmMultiPeriod_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Const mstr_PROCEDURE_NAME As String = "Form_Load"
		
		On Error GoTo Err_Handler
		
		Call Initialise()
		
		Exit Sub
		
Err_Handler: 
		
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = mstr_MODULE_NAME & "." & mstr_PROCEDURE_NAME
			End If
		End With
		Call DisplayErrorMessage(Err)
		
	End Sub
	
	Private Sub cmdCalculate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalculate.Click
		
		Const mstr_PROCEDURE_NAME As String = "cmdCalculate_Click"
		
		On Error GoTo Err_Handler
		
		' Disabled before the run so a click processed during DoEvents cannot start a second run.
		cmdCalculate.Enabled = False
		
		' A False result, a pay-frequency stop, closes the dialog.
		If Not Calculate Then
			Call Me.Close()
		End If
		
		Exit Sub
		
Err_Handler: 
		
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = mstr_MODULE_NAME & "." & mstr_PROCEDURE_NAME
			End If
		End With
		Call DisplayErrorMessage(Err)
		
	End Sub
	
	''' <summary>
	''' Closes without calculating or changing any run flags.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		Call Me.Close()
		
	End Sub

    ''' <summary>
    ''' Returns True when any pay history entry starting on or after the start of the given period
    ''' has a pay frequency different from the employee's current one. The caller passes the pay
    ''' period as vlngTaxWM.
    ''' </summary>
    Private Function PayFrequencyChangeinPayHistory(ByVal vlngTaxWM As Integer, ByVal vlngPKEmployee As Integer) As Boolean

        Const mstr_PROCEDURE_NAME As String = "PayFrequencyChangeinPayHistory"

        Dim ldtmTaxMonthStartDate As Date
        Dim ldtmDateMax As Date
        Dim ldtmPayFreqStart As Date
        Dim lobjPayHistorys As New clsPayHistorys
        Dim lint As Integer

        On Error GoTo Err_Handler

        PayFrequencyChangeinPayHistory = False

        lobjPayHistorys = New clsPayHistorys
        If gobjCYRITO.TorteTecSelectPayHistoryByEmployee(lobjPayHistorys, CInt(gobjGlobalData.CurrentEmployee.PKEmployee)) Then
            ' Only the start date of the period is used afterwards. The end date is not read.
            ReturnPayPeriodStartAndEnd(vlngTaxWM, vlngPKEmployee, ldtmTaxMonthStartDate, ldtmDateMax, 0, 1)

            For lint = 1 To lobjPayHistorys.Count
                With lobjPayHistorys.Item(lint)
                    If .StartDate >= ldtmTaxMonthStartDate Then
                        ' An unset Date equals the value of this time-only literal. The first
                        ' qualifying entry in collection order therefore fixes ldtmPayFreqStart,
                        ' and later entries count only if they start no earlier than that one.
                        If ldtmPayFreqStart = CDate("00:00:00") Then
                            ldtmPayFreqStart = .StartDate
                        End If
                        If .StartDate >= ldtmPayFreqStart Then
                            If gobjGlobalData.CurrentEmployee.FKLUPayFrequency <> .FKPayFrequency Then
                                PayFrequencyChangeinPayHistory = True
                            End If
                        End If
                    End If
                End With
            Next
        End If

        Exit Function

Err_Handler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & mstr_PROCEDURE_NAME
            End If
            .Raise(.Number, .Source, .Description)
        End With
        Exit Function

    End Function
	
End Class
