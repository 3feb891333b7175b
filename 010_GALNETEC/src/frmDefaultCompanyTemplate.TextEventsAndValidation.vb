Option Strict Off
Option Explicit On

Imports CYRITO

Partial Friend Class frmDefaultCompanyTemplate
	Inherits System.Windows.Forms.Form
	'---------------------------------------------------------------------------------------
	' Module    : frmDefaultCompanyTemplate
	' Purpose   : Company maintenance screen - select and update a company record.
	'---------------------------------------------------------------------------------------


	'---------------------------------------------------------------------------------------
	' General declarations
	'---------------------------------------------------------------------------------------

	'---------------------------------------------------------------------------------------
	' Method      : Class event handlers.
	'---------------------------------------------------------------------------------------
	'
	Private Sub txtCompanyGLCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCompanyGLCode.KeyPress
		'---------------------------------------------------------------------------------------
		' Procedure    : [ControlName]_KeyPress
		' Control Name : txtCompanyGLCode
		' Parameters :
		' eventSender - Event sender (Control on which event fired)
		' eventArgs - Event arguments (Properties relating to the event)
		'---------------------------------------------------------------------------------------

		'UPGRADE_WARNING: Couldn't resolve default property of object eventArgs.KeyAscii. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		KeyAscii = ValidDigit(KeyAscii, False, False)
		'UPGRADE_WARNING: Couldn't resolve default property of object eventArgs.KeyAscii. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		eventArgs.KeyChar = Chr(KeyAscii)
		' A zero result from ValidDigit means the key is rejected, so the keystroke is swallowed.
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	Private Sub txtCompanyGLCode_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCompanyGLCode.Validating
		'---------------------------------------------------------------------------------------
		' Procedure    : [ControlName]_Validating
		' Control Name : txtCompanyGLCode
		' Parameters :
		' eventSender - Event sender (Control on which event fired)
		' eventArgs - Event arguments (Properties relating to the event)
		'---------------------------------------------------------------------------------------
		
		Dim Cancel As Boolean = eventArgs.Cancel
		' Cancel is passed back unchanged, so padding never stops the user leaving the box.
		PadCompanyGLCode()
		eventArgs.Cancel = Cancel
	End Sub
	'
	Private Sub txtDayNumber_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDayNumber.TextChanged
		'---------------------------------------------------------------------------------------
		' Procedure    : [ControlName]_TextChanged
		' Control Name : txtDayNumber
		' Parameters :
		' eventSender - Event sender (Control on which event fired)
		' eventArgs - Event arguments (Properties relating to the event)
		'---------------------------------------------------------------------------------------

		'The control txtDayNumber has changed so the form has been altered
		Dirty = True

	End Sub
	Private Sub txtDayNumber_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDayNumber.Validating
		'---------------------------------------------------------------------------------------
		' Procedure    : [ControlName]_Validating
		' Description  : Update monthly payslip pay dates based on day number
		' Control Name : txtDayNumber
		' Parameters :
		' eventSender - Event sender (Control on which event fired)
		' eventArgs - Event arguments (Properties relating to the event)
		'---------------------------------------------------------------------------------------
		
		Dim Cancel As Boolean = eventArgs.Cancel
		' Val treats blank or non-numeric text as zero. April has 30 days, so 30 is the
		' highest day that builds a valid date below.
		If Val(txtDayNumber.Text) > 30 Then txtDayNumber.Text = "30"

		' This pads to two digits so the masked dd/MM/yyyy boxes fill correctly, for example "7"
		' becomes "07".
		If Len(txtDayNumber.Text) = 1 Then
			txtDayNumber.Text = "0" & txtDayNumber.Text
		End If
		' Both monthly dates are set to the chosen day in April of the tax year's first calendar
		' year.
		mecMonthPayslipDate.Text = txtDayNumber.Text & DateSeparator() & "04" & DateSeparator() & LeftString(gobjGlobalData.TaxYear, 4)

		mecMonthPayPeriodEnd.Text = txtDayNumber.Text & DateSeparator() & "04" & DateSeparator() & LeftString(gobjGlobalData.TaxYear, 4)


		eventArgs.Cancel = Cancel
	End Sub
	Private Sub txtRounding_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRounding.TextChanged
		'---------------------------------------------------------------------------------------
		' Procedure    : [ControlName]_TextChanged
		' Control Name : txtRounding
		' Parameters :
		' eventSender - Event sender (Control on which event fired)
		' eventArgs - Event arguments (Properties relating to the event)
		'---------------------------------------------------------------------------------------

		'The control txtRounding has changed so the form has been altered
		Dirty = True

	End Sub
	Private Sub txtRounding_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRounding.Enter
		'---------------------------------------------------------------------------------------
		' Procedure    : [ControlName]_Enter
		' Control Name : txtRounding
		' Parameters :
		' eventSender - Event sender (Control on which event fired)
		' eventArgs - Event arguments (Properties relating to the event)
		'---------------------------------------------------------------------------------------

		SelectText(txtRounding, 0)

	End Sub
	Private Sub txtRounding_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRounding.KeyPress
		'---------------------------------------------------------------------------------------
		' Procedure    : [ControlName]_KeyPress
		' Control Name : txtRounding
		' Parameters :
		' eventSender - Event sender (Control on which event fired)
		' eventArgs - Event arguments (Properties relating to the event)
		'---------------------------------------------------------------------------------------

		'UPGRADE_WARNING: Couldn't resolve default property of object eventArgs.KeyAscii. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		KeyAscii = ValidDigit(KeyAscii, False, True)
		'UPGRADE_WARNING: Couldn't resolve default property of object eventArgs.KeyAscii. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	Private Sub txtRounding_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRounding.Validating
		'---------------------------------------------------------------------------------------
		' Procedure    : [ControlName]_Validating
		' Control Name : txtRounding
		' Parameters :
		' eventSender - Event sender (Control on which event fired)
		' eventArgs - Event arguments (Properties relating to the event)
		'---------------------------------------------------------------------------------------
		
		Dim Cancel As Boolean = eventArgs.Cancel
		'cancel if validation fails
		FormatNumber_Renamed(txtRounding, 2)

		' FormatNumber_Renamed runs first, so the range check sees the value already formatted to
		' two decimals. Setting Cancel keeps focus in the box.
		If Not ValidateControl("txtRounding") Then Cancel = True

		eventArgs.Cancel = Cancel
	End Sub
	'
	Private Sub txtStaffNumberLength_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStaffNumberLength.TextChanged
		'---------------------------------------------------------------------------------------
		' Procedure    : [ControlName]_TextChanged
		' Control Name : txtStaffNumberLength
		' Parameters :
		' eventSender - Event sender (Control on which event fired)
		' eventArgs - Event arguments (Properties relating to the event)
		'---------------------------------------------------------------------------------------

		'The control txtStaffNumberLength has changed so the form has been altered
		Dirty = True

	End Sub
	'
	'---------------------------------------------------------------------------------------
	' Method      : Class event validation group.
	' Description : Validating checks to make sure only valid data is entered on exit.
	'---------------------------------------------------------------------------------------
	'
	Private Function ValidateControl(Optional ByVal vstrControlName As Object = "") As Boolean
		'---------------------------------------------------------------------------------------
		' Procedure : ValidateControl
		' Purpose   : Validates a particular control.
		'               Function checks details on a control: if all OK returns True. If any
		'               error, displays error message, sets focus to incorrect control, and returns
		'               False.
		'               If an optional control name is specified then this is assumed to be the
		'               control being validated, otherwise the current value of Me.ActiveControl
		'               is used.
		'---------------------------------------------------------------------------------------
		'
		Dim lblnValidated As Boolean
		' Any runtime error, including a failed CInt or CDbl, is passed back to the caller from
		' PROC_ERR.
		On Error GoTo PROC_ERR

		Dim blnLeapYear As Boolean

		Dim ctlActiveControl As System.Windows.Forms.Control 'ActiveX control.
		Dim lstrControlName As String 'Name of control.

		Dim i As Integer

		Dim ldtIoStartDate As String
		Dim ldtIoPayslipDate As Date

		Dim testDate As Date
		Dim pp As Date ' Var for pp loop
		Dim ppe As Date ' Var for pp end date

		Dim strFromDate As String
		Dim strToDate As String

		Dim objTaxDistrict As clsTaxDistrict
		Dim strTempStartDate As String
		Dim strTempEndDate As String

		lblnValidated = True
		ctlActiveControl = Me.ActiveControl
		' With no name passed, the active control decides which check runs.
		If vstrControlName <> "" Then
			lstrControlName = CStr(vstrControlName)
		Else
			lstrControlName = ctlActiveControl.Name
		End If
		Select Case lstrControlName
			Case "cboTaxDistrict2"
				' Blank text is allowed through to the lookup. It passes only if the collection
				' holds an entry with a blank TaxDistrict.
				If Len(cboTaxDistrict2.Text) <> 3 And Len(cboTaxDistrict2.Text) <> 0 Then
					'Make sure all tax district references are three characters in length.
					DisplayValidationMessage("Please Enter a 3 digit Tax District.")
					cboTaxDistrict2.Focus()
					ValidateControl = False
					Exit Function
				Else
					' A match returns True straight away and skips the common result assignment at
					' the end of the function.
					For Each objTaxDistrict In mcolTaxDistricts.CollectionObj
						' check that the tax district entered is in the tax district object
						If objTaxDistrict.TaxDistrict = cboTaxDistrict2.Text Then
							ValidateControl = True
							' entry in dropdown with blank tax district reference is a 'feature' to allow you to make selection to be blanked inthis instance
							If objTaxDistrict.TaxDistrict = "" Then
								' Matching the blank entry resets the dropdown to its first item.
								cboTaxDistrict2.SelectedIndex = 0
							End If
							Exit Function
						End If
					Next objTaxDistrict
					' has not been found in tax districts collection
					DisplayValidationMessage("Please enter a Tax District from the dropdown list.")
					cboTaxDistrict2.Focus()
					lblnValidated = False
				End If
			Case "txtStaffNumberLength"
				If Trim(txtStaffNumberLength.Text) <> "" Then
					' CInt raises an error on non-numeric text. Only 1 to 14 inclusive is
					' accepted, and blank text skips the check.
					If CInt(txtStaffNumberLength.Text) < 1 Or CInt(txtStaffNumberLength.Text) > 14 Then
						DisplayValidationMessage("Staff number length must be between 1 and 14")
						SelectText(txtStaffNumberLength, 0)
						lblnValidated = False
					End If
				End If
			Case "mecMonthPayslipDate"
				' An empty mask skips every check and leaves the stored dates unchanged.
				If mecMonthPayslipDate.Text <> DateEmpty() Then
					strFromDate = mecMonthPayslipDate.Text
					' This reorders dd/MM/yyyy into year/month/day so IsDate and CDate do not
					' depend on the day/month order of the current culture. For example,
					' "05/04/2019" becomes "2019/04/05".
					strFromDate = RightString(strFromDate, 4) & DateSeparator() & Mid(strFromDate, 4, 2) & DateSeparator() & LeftString(strFromDate, 2)
					If Not IsDate(strFromDate) Then
						DisplayValidationMessage("Invalid Date")
						SelectMaskedEditText(mecMonthPayslipDate, 0)
						lblnValidated = False
					Else
						i = 1
						mcolCompanyMonths.Item(i).PayDate = CDate(strFromDate)
						' An April payslip day before the 6th, in the year the tax year starts,
						' would fall in the previous tax year. It is moved on one calendar month,
						' so 03/04 becomes 03/05 and item 1 holds the later date.
						If Month(mcolCompanyMonths.Item(i).PayDate) = 4 And DatePart(Microsoft.VisualBasic.DateInterval.Day, mcolCompanyMonths.Item(i).PayDate) < 6 And FormatString(mcolCompanyMonths.Item(i).PayDate, "yyyy") = LeftString(frmMDI.cboTaxYear.Text, 4) Then
							mcolCompanyMonths.Item(i).PayDate = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, mcolCompanyMonths.Item(i).PayDate)
							DisplayInformationMessage("1 Month added to bring April payslip date into current tax year.")
						End If
						ldtIoStartDate = LeftString(gobjGlobalData.TaxYear, 4) 
						ldtIoPayslipDate = FormatString(mecMonthPayslipDate.Text, "dd/MM/yyyy")
						' This checks the date as typed, not the shifted date. An early-April date
						' fails here and is handled by the branch below.
						If IsDateWithinTaxYear(ldtIoStartDate, ldtIoPayslipDate) = False Then
							If Month(ldtIoPayslipDate) = 4 And DatePart(Microsoft.VisualBasic.DateInterval.Day, ldtIoPayslipDate) < 6 And IsDateWithinTaxYear(ldtIoStartDate, mcolCompanyMonths.Item(i).PayDate) Then
							' For the early-April case, the box is rewritten with the shifted date
							' and validation still passes. Any other date outside the tax year is
							' rejected.
							mecMonthPayslipDate.Text = FormatString(mcolCompanyMonths.Item(i).PayDate, "dd/MM/yyyy")
							Else
								DisplayValidationMessage("The payslip date must be within the current tax year")
								lblnValidated = False
							End If
								
						Else
							strTempStartDate = CStr(1)
							' This maps a tax month number to a calendar month. Tax months 10 to
							' 12 become January to March (n - 9); the others become n + 3. For
							' example, tax month 1 gives 4, which is April.
							If CDbl(strTempStartDate) > 9 Then
								strTempEndDate = CDbl(strTempStartDate) - 9
								blnLeapYear = True
							Else
								strTempEndDate = CDbl(strTempStartDate) + 3
								blnLeapYear = False
							End If
							testDate = "06" & DateSeparator() & strTempEndDate & DateSeparator() & CStr(CInt(ldtIoStartDate) + 1)
							ppe = "05" & DateSeparator() & strTempEndDate & DateSeparator() & CStr(CInt(ldtIoStartDate) + 1)
							ppe = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, ppe)


							' Only tax months 10 to 12 keep the later calendar year. Months 1 to 9
							' are moved back one year, so the window starts in the tax year's
							' first calendar year.
							If (Not blnLeapYear) Then ' This provides year adjustment
								testDate = DateAdd(Microsoft.VisualBasic.DateInterval.Year, -1, testDate)
								ppe = DateAdd(Microsoft.VisualBasic.DateInterval.Year, -1, ppe)
							End If

							' The payslip must lie from the 6th of the start month to the 5th of
							' the following month, inclusive. For tax month 1 that is 06/04 to
							' 05/05.
							If ldtIoPayslipDate < testDate Or ldtIoPayslipDate > ppe Then
								DisplayValidationMessage("The payslip date must be within tax month 1")
								lblnValidated = False
							End If


						End If
					End If
				End If
			Case "mecFourWeekPayslipDate"
				If mecFourWeekPayslipDate.Text <> DateEmpty() Then
					strFromDate = mecFourWeekPayslipDate.Text
					strFromDate = RightString(strFromDate, 4) & DateSeparator() & Mid(strFromDate, 4, 2) & DateSeparator() & LeftString(strFromDate, 2)
					If Not IsDate(strFromDate) Then
						DisplayValidationMessage("Invalid Date")
						SelectMaskedEditText(mecFourWeekPayslipDate, 0)
						lblnValidated = False
					Else
						i = 1
						' Item 1 is updated before the tax-year check, so it holds the entered
						' date even when the checks below fail.
						mcolCompanyFourWeeks.Item(i).PayDate = CDate(strFromDate)
						ldtIoStartDate = LeftString(gobjGlobalData.TaxYear, 4)
						ldtIoPayslipDate = FormatString(mecFourWeekPayslipDate.Text, "dd/MM/yyyy")
						If IsDateWithinTaxYear(ldtIoStartDate, ldtIoPayslipDate) = False Then
							DisplayValidationMessage("The payslip date must be within the current tax year")
							lblnValidated = False
						Else
							' The period number passed matches the frequency: 4 for four-weekly, 2
							' for two-weekly and 1 for weekly.
							If Not IsDateWithinPayPeriod(ldtIoPayslipDate, 4, qgPayFrequencyEnum.qgPayFrequency4Weekly, pp, ppe) Then
								DisplayValidationMessage("The payslip date must be within tax week 4")
								lblnValidated = False
							End If
						End If
					End If
				End If
			Case "mecFourWeekPayPeriodEnd"
				If mecFourWeekPayPeriodEnd.Text <> DateEmpty() Then
					strFromDate = mecFourWeekPayPeriodEnd.Text
					strFromDate = RightString(strFromDate, 4) & DateSeparator() & Mid(strFromDate, 4, 2) & DateSeparator() & LeftString(strFromDate, 2)
					If Not IsDate(strFromDate) Then
						DisplayValidationMessage("Invalid Date")
						SelectMaskedEditText(mecFourWeekPayPeriodEnd, 0)
						lblnValidated = False
					Else
						' check pp enddate is circa 4-5 weeks less than payslip date
						strToDate = mecFourWeekPayslipDate.Text
						strToDate = RightString(strToDate, 4) & DateSeparator() & Mid(strToDate, 4, 2) & DateSeparator() & LeftString(strToDate, 2)
						If IsDate(strToDate) AndAlso (CDate(strFromDate) < DateAdd(Microsoft.VisualBasic.DateInterval.Day, -35, CDate(strToDate)) _
								Or CDate(strFromDate) > DateAdd(Microsoft.VisualBasic.DateInterval.Day, 14, CDate(strToDate))) Then
							DisplayWarningMessage("Warning Pay Period End Date " & mecFourWeekPayPeriodEnd.Text & " is not near the Payslip Date")
						End If
						' The end date is stored even when the warning above was shown.
						mcolCompanyFourWeeks.Item(1).WeekEndDate = CDate(strFromDate)
					End If
				End If
			Case "mecTwoWeekPayslipDate"
				If mecTwoWeekPayslipDate.Text <> DateEmpty() Then
					strFromDate = mecTwoWeekPayslipDate.Text
					strFromDate = RightString(strFromDate, 4) & DateSeparator() & Mid(strFromDate, 4, 2) & DateSeparator() & LeftString(strFromDate, 2)
					If Not IsDate(strFromDate) Then
						DisplayValidationMessage("Invalid Date")
						SelectMaskedEditText(mecTwoWeekPayslipDate, 0)
						lblnValidated = False
					Else
						i = 1
						mcolCompanyTwoWeeks.Item(i).PayDate = CDate(strFromDate)
						ldtIoStartDate = LeftString(gobjGlobalData.TaxYear, 4)
						ldtIoPayslipDate = FormatString(mecTwoWeekPayslipDate.Text, "dd/MM/yyyy")
						If IsDateWithinTaxYear(ldtIoStartDate, ldtIoPayslipDate) = False Then
							DisplayValidationMessage("The payslip date must be within the current tax year")
							lblnValidated = False
						Else
							If Not IsDateWithinPayPeriod(ldtIoPayslipDate, 2, qgPayFrequencyEnum.qgPayFrequency2Weekly, pp, ppe) Then
								DisplayValidationMessage("The payslip date must be within tax week 2")
								lblnValidated = False
							End If
						End If
					End If
				End If
			Case "mecTwoWeekPayPeriodEnd"
				If mecTwoWeekPayPeriodEnd.Text <> DateEmpty() Then
					strFromDate = mecTwoWeekPayPeriodEnd.Text
					strFromDate = RightString(strFromDate, 4) & DateSeparator() & Mid(strFromDate, 4, 2) & DateSeparator() & LeftString(strFromDate, 2)
					If Not IsDate(strFromDate) Then
						DisplayValidationMessage("Invalid Date")
						SelectMaskedEditText(mecTwoWeekPayPeriodEnd, 0)
						lblnValidated = False
					Else
						' check pp enddate is circa 2-3 weeks less than payslip date
						If CDate(strFromDate) < DateAdd(Microsoft.VisualBasic.DateInterval.Day, -21, CDate(mecTwoWeekPayslipDate.Text)) _
								Or CDate(strFromDate) > DateAdd(Microsoft.VisualBasic.DateInterval.Day, 14, CDate(mecTwoWeekPayslipDate.Text)) Then
							DisplayWarningMessage("Warning Pay Period End Date " & mecTwoWeekPayPeriodEnd.Text & " is not near the Payslip Date")
						End If
						mcolCompanyTwoWeeks.Item(1).WeekEndDate = CDate(strFromDate)
					End If
				End If
			Case "mecWeekPayslipDate"
				If mecWeekPayslipDate.Text <> DateEmpty() Then
					strFromDate = mecWeekPayslipDate.Text
					strFromDate = RightString(strFromDate, 4) & DateSeparator() & Mid(strFromDate, 4, 2) & DateSeparator() & LeftString(strFromDate, 2)
					If Not IsDate(strFromDate) Then
						DisplayValidationMessage("Invalid Date")
						SelectMaskedEditText(mecWeekPayslipDate, 0)
						lblnValidated = False
					Else
						i = 1
						mcolCompanyWeeks.Item(i).PayDate = CDate(strFromDate)
						ldtIoStartDate = LeftString(gobjGlobalData.TaxYear, 4)
						ldtIoPayslipDate = FormatString(mecWeekPayslipDate.Text, "dd/MM/yyyy")
						If IsDateWithinTaxYear(ldtIoStartDate, ldtIoPayslipDate) = False Then
							DisplayValidationMessage("The payslip date must be within the current tax year")
							lblnValidated = False
						Else
							If Not IsDateWithinPayPeriod(ldtIoPayslipDate, 1, qgPayFrequencyEnum.qgPayFrequencyWeekly, pp, ppe) Then
								DisplayValidationMessage("The payslip date must be within tax week 1")
								lblnValidated = False
							End If
						End If
					End If
				End If
			Case "mecWeekPayPeriodEnd"
				If mecWeekPayPeriodEnd.Text <> DateEmpty() Then
					strFromDate = mecWeekPayPeriodEnd.Text
					strFromDate = RightString(strFromDate, 4) & DateSeparator() & Mid(strFromDate, 4, 2) & DateSeparator() & LeftString(strFromDate, 2)
					If Not IsDate(strFromDate) Then
						DisplayValidationMessage("Invalid Date")
						SelectMaskedEditText(mecWeekPayPeriodEnd, 0)
						lblnValidated = False
					Else
						' check pp enddate is circa 1-2 weeks less than payslip date
						If CDate(strFromDate) < DateAdd(Microsoft.VisualBasic.DateInterval.Day, -14, CDate(mecWeekPayslipDate.Text)) _
								Or CDate(strFromDate) > DateAdd(Microsoft.VisualBasic.DateInterval.Day, 14, CDate(mecWeekPayslipDate.Text)) Then
							DisplayWarningMessage("Warning Pay Period End Date " & mecWeekPayPeriodEnd.Text & " is not near the Payslip Date")
						End If
						mcolCompanyWeeks.Item(1).WeekEndDate = CDate(strFromDate)
					End If
				End If
			Case "txtRounding"
				If Trim(txtRounding.Text) <> "" Then
					strToDate = Trim(txtRounding.Text)
					' The range is 0 to 5 inclusive. CDbl raises an error on non-numeric text,
					' which goes to PROC_ERR.
					If CDbl(strToDate) < 0 Or CDbl(strToDate) > 5 Then
						DisplayValidationMessage("Rounding must be between 0.00 and 5.00")
						SelectText(txtRounding, 0)
						lblnValidated = False
					End If
				End If
			Case "txtStaffNumberLength"
				If Trim(txtStaffNumberLength.Text) <> "" Then
					If CInt(txtStaffNumberLength.Text) < 1 Or CInt(txtStaffNumberLength.Text) > 14 Then
						DisplayValidationMessage("Staff number length must be between 1 and 14")
						SelectText(txtStaffNumberLength, 0)
						lblnValidated = False
					End If
				End If
			Case "txtCategoryLength"
				' Empty text skips the check and leaves the result True.
				If txtCategoryLength.Text <> vbNullString Then
					lblnValidated = ValidateCategoryLength()
				End If

			Case "txtTaxDistrictRef"
				Dim strChar As String
				Dim strStringToSearch As String
				strStringToSearch = CStr(ctlActiveControl.Text)
				' Every space gives its own warning, because the loop does not stop at the first
				' one. The text is read from the active control, not from a named box.
				For i = 1 To Len(strStringToSearch)
					strChar = Mid(strStringToSearch, i, 1)
					If strChar = " " Then
						DisplayWarningMessage("Tax District Reference has a space in it and is not valid")
						lblnValidated = False
					End If
				Next
		End Select
		ValidateControl = lblnValidated
PROC_EXIT:
		Exit Function
PROC_ERR:
		' Only errors whose source is this project are relabelled with the form and function name.
		' Other sources are raised again unchanged.
		If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmDefaultCompany.ValidateControl"
		Err.Raise(Err.Number, Err.Source, Err.Description)
		Resume PROC_EXIT
	End Function

End Class
