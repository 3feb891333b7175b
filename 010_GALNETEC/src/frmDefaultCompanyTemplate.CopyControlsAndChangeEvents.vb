' Maps the settings on a default-company template form onto a clsDefaultCompany object, and marks
' the form as changed whenever one of its controls is edited. CopyControlsToDefaultCompanyObject
' reads each control in turn and writes a typed field onto the object passed in, turning option
' buttons and check boxes into numeric codes or Booleans. Most other handlers only set the shared
' Dirty flag. The two Validating handlers recompute the monthly payslip and period-end dates
' through mcolCompanyMonths. The two copy buttons fill lstGLCodeFormat, whose row order and
' lengths later become the GL code positions written to the object.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports Microsoft.Office.Interop
Imports System.Net.Mail
Partial Friend Class frmDefaultCompanyTemplate
	Inherits System.Windows.Forms.Form
#Region "ControlsToTable - not used as code tidying has seperated controls and table load processes"
''' <summary>
''' Fills rObjDefaultCompany from the current state of the form's controls and returns True on
''' success. Any runtime error, such as a failed CDate/CDbl conversion or a combo with no selection,
''' jumps to ErrLabel and is re-raised, so the caller never sees False. Most combos are read at
''' SelectedIndex, so they need a selection before this is called.
''' </summary>
Private Function CopyControlsToDefaultCompanyObject(ByRef rObjDefaultCompany As clsDefaultCompany) As Boolean
	
	Dim itmTmp As DataItem
	Dim intLoop As Integer
	Dim intChrNum As Integer
	Dim strFormatField As String
	Dim intLen As Integer
	Dim strGLString As String
	
	On Error GoTo ErrLabel
	
	With rObjDefaultCompany
		' The primary key is copied only when updating an existing record; in other modes the
		' object's own PKDefaultCompany is left as it was.
		If ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate Then
			.PKDefaultCompany = CLng(mlngPKDefaultCompany)
		End If
		
		' Tax district and section fall back to the first list item when nothing is selected, so
		' these two combos only need at least one item.
		If cboTaxDistrict2.SelectedIndex >= 0 Then
			itmTmp = CType(cboTaxDistrict2.Items(cboTaxDistrict2.SelectedIndex), DataItem) 'pass the selected item
		Else
			itmTmp = CType(cboTaxDistrict2.Items(0), DataItem) 'pass the first item
		End If
		.FKTaxDistrict = itmTmp.ID
		
		If (cboSection.SelectedIndex >= 0) Then
			itmTmp = CType(cboSection.Items(cboSection.SelectedIndex), DataItem) 'pass the selected item
		Else
			itmTmp = CType(cboSection.Items(0), DataItem) 'pass the first item
		End If
		.FKSection = itmTmp.ID
		.AccountOffice = cboAccountsOffice.Text
		' Payment frequency codes: monthly 1, quarterly 2, annual 3. If no option is checked,
		' HMRCPayment keeps whatever value the object already had.
		If optQuarterly.Checked = True Then
			.HMRCPayment = 2
		ElseIf optMonthly.Checked = True Then 
			.HMRCPayment = 1
		ElseIf optAnnual.Checked Then 
			.HMRCPayment = 3
		End If
		' The combo text must be numeric; a blank or non-numeric entry makes CLng fail and raises
		' through ErrLabel.
		.AnnualTaxMonth = CLng(Me.cboPaidTaxMonth.Text)
		
		' Unlike the tax district combo, there is no fallback here, so SelectedIndex -1 raises an
		' error.
		itmTmp = CType(cboBACSFileFormat.Items(cboBACSFileFormat.SelectedIndex), DataItem) 'pass the selected item
		
		.FKLUBACSFileFormat = itmTmp.ID
		If (chkShowBACSHeader.CheckState = System.Windows.Forms.CheckState.Checked) Then
			.ShowBACSHeader = True
		Else
			.ShowBACSHeader = False
		End If
		If (chkChapsAdvice.CheckState = System.Windows.Forms.CheckState.Checked) Then
			.CHAPSAdviceIndicator = True
		Else
			.CHAPSAdviceIndicator = False
		End If
		If (chkBACSListDates.CheckState = System.Windows.Forms.CheckState.Checked) Then
			.BACSListDates = True
		Else
			.BACSListDates = False
		End If
		' The NI method is stored as the zero-based combo position, so the order of the combo's
		' items defines the stored codes.
		.NICMethod = cboNIMethod.SelectedIndex
		If (chkSmallEmployer.CheckState = System.Windows.Forms.CheckState.Checked) Then
			.SERelief = True
		Else
			.SERelief = False
		End If
		' Scheme types 0 to 2 follow the index of the optSchemeType control array; with none
		' checked, the field is left unchanged.
		If optSchemeType(0).Checked = True Then
			.SchemeType = 0
		ElseIf optSchemeType(1).Checked = True Then 
			.SchemeType = 1
		ElseIf optSchemeType(2).Checked Then 
			.SchemeType = 2
		End If
		
		If (chkDisplayForenames.CheckState = System.Windows.Forms.CheckState.Checked) Then
			.DisplayForenames = True
		Else
			.DisplayForenames = False
		End If
		' A blank staff-number length is stored as -1, which is kept apart from any number typed
		' in. For example, "6" stores 6.
		If Trim(txtStaffNumberLength.Text) = "" Then
			.StaffNoLength = -1
		Else
			.StaffNoLength = CInt(txtStaffNumberLength.Text)
		End If
		
		.CalculationType = cboCoCalcMeth.SelectedIndex 'Needed
		itmTmp = CType(cboCoPayFreq.Items(cboCoPayFreq.SelectedIndex), DataItem) 'pass the selected item
		.FKLUPayFrequency = itmTmp.ID
		
		itmTmp = Nothing
		itmTmp = CType(cboPayMethod.Items(cboPayMethod.SelectedIndex), DataItem) 'pass the selected item
		.FKLUPaymentMethod = itmTmp.ID
		
		itmTmp = Nothing
		itmTmp = CType(cboNICodeLetter.Items(cboNICodeLetter.SelectedIndex), DataItem) 'pass the selected item
		.FKLUNICode = itmTmp.ID
		
		.NICMethod = cboNIMethod.SelectedIndex
		If (chkIrregularPayments.Checked) Then
			.IrregularPayment = True
		Else
			.IrregularPayment = False
		End If
		' Hours bands map to letters A to E in the order of the radio buttons; if none is checked,
		' NormalHoursWorked is not assigned.
		If (Rad16.Checked = True) Then
			.NormalHoursWorked = "A"
		ElseIf (rad16to23.Checked = True) Then 
			.NormalHoursWorked = "B"
		ElseIf (rad24to29.Checked = True) Then 
			.NormalHoursWorked = "C"
		ElseIf (rad30More.Checked = True) Then 
			.NormalHoursWorked = "D"
		ElseIf (radOther.Checked = True) Then 
			.NormalHoursWorked = "E"
		End If
		If (chkHolidayHours.CheckState = System.Windows.Forms.CheckState.Checked) Then
			.HolidayHours = True
		Else
			.HolidayHours = False
		End If
		' Only an exactly empty string gives 0 here; text that is only spaces is not trimmed first
		' and goes to CDbl.
		If txtHolidayAllowance.Text = "" Then
			.HolsAllowance = 0
		Else
			.HolsAllowance = CDbl(txtHolidayAllowance.Text)
		End If
		
		' Rounds the standard hours to two decimals by formatting and parsing back. For example,
		' "37.456" becomes "37.46" and then 37.46.
		.StdHours = CDbl(Format(CDbl(txtStandardHours.Text), "################0.00"))
		' The rate is kept to four decimals the same way. For example, "8.123456" formats as
		' "8.1235" and is stored as 8.1235.
		.PayRate = CDbl(Format(CDbl(txtRatePerHour.Text), "###################0.0000"))
		
		' A blank rounding value stores 0. Otherwise the trimmed text is converted, so "0.05"
		' stores 0.05.
		If Trim(txtRounding.Text) = "" Then
			.Rounding = 0
		Else
			.Rounding = CDbl(Trim(txtRounding.Text))
		End If
		If (chkPayEmpNoHours.CheckState = System.Windows.Forms.CheckState.Checked) Then
			.PayifNoHours = True
		Else
			.PayifNoHours = False
		End If
		
		If (chkExcludeOnHold.CheckState = System.Windows.Forms.CheckState.Checked) Then
			.ExcludeOnHold = True
		Else
			.ExcludeOnHold = False
		End If
		
		If (chkSalaried.CheckState = System.Windows.Forms.CheckState.Checked) Then
			.Salaried = True
		Else
			.Salaried = False
		End If
		
		' DEOFormat is True for every choice except the CSV radio button.
		If radCSV.Checked = True Then
			.DEOFormat = False
		Else
			.DEOFormat = True
		End If
		
		' Select Case True takes the first radio button that is checked. Codes are 2 for start of
		' pay period, 1 for start date and 0 for day before; none checked leaves the field
		' unchanged.
		Select Case True
			Case radEffectiveDateStartOfPayPeriod.Checked
				.EffectiveDateOption = 2
			Case radEffectiveDateStartDate.Checked
				.EffectiveDateOption = 1
			Case radEffectiveDateDayBefore.Checked
				.EffectiveDateOption = 0
		End Select
		
		' Basic pay adjustment codes are 0, 1 and 2 in the order tested; the first checked button
		' wins.
		Select Case True
			Case optBasicPayAdjustmentStat.Checked
				.BasicPayAdjustment = 0
			Case optBasicPayAdjustmentNoPay.Checked
				.BasicPayAdjustment = 1
			Case optBasicPayAdjustmentPayAsEntered.Checked
				.BasicPayAdjustment = 2
		End Select
		
		' The eight first-period dates must all parse as dates, or CDate raises and the whole copy
		' fails.
		.FirstWeeklyPayslipDate = CDate(mecWeekPayslipDate.Text)
		.FirstWeeklyPayPeriodEndDate = CDate(mecWeekPayPeriodEnd.Text)
		.FirstTwoWeeklyPayslipDate = CDate(mecTwoWeekPayslipDate.Text)
		.FirstTwoWeeklyPayPeriodEndDate = CDate(mecTwoWeekPayPeriodEnd.Text)
		.FirstFourWeeklyPayslipDate = CDate(mecFourWeekPayslipDate.Text)
		.FirstFourWeeklyPayPeriodEndDate = CDate(mecFourWeekPayPeriodEnd.Text)
		.FirstMonthlyPayslipDate = CDate(mecMonthPayslipDate.Text)
		.FirstMonthlyPayPeriodEndDate = CDate(mecMonthPayPeriodEnd.Text)
		
		' Three ways to set the monthly payslip date. A fixed day of the month stores that day and
		' sets week and weekday to -1. The last day of the month sets only the enum. A weekday of
		' the month stores -1 for the date plus the zero-based week and day combo indices.
		If optMonthRepeatedType(0).Checked Then
			.DateOfEachMonth = CInt(txtDayNumber.Text)
			.WeekNumberOfMonth = -1
			.DayOfWeek = -1
			
			.enmMonthlyPayslipDateSetting = mcPayLib.enmTaxMonthPayslipDateSettingType.gEachDateOfMonth
		ElseIf radLastDayOfMonth.Checked Then 
			.enmMonthlyPayslipDateSetting = mcPayLib.enmTaxMonthPayslipDateSettingType.gLastDayOfTheMonth
		Else
			.DateOfEachMonth = -1
			
			.WeekNumberOfMonth = cboWeekNumber.SelectedIndex
			.DayOfWeek = cboDay.SelectedIndex
			
			.enmMonthlyPayslipDateSetting = mcPayLib.enmTaxMonthPayslipDateSettingType.gEachWeekDayOfMonth
		End If
		
		' The payslip flags below are direct Boolean comparisons with Checked, so Indeterminate
		' counts as False.
		.SinglePayslipPerPage = (chkSinglePayslip.CheckState = System.Windows.Forms.CheckState.Checked)
		
		.ForenamesOnPayslip = (chkForenamesOnPayslip.CheckState = System.Windows.Forms.CheckState.Checked)
		.ShowPayMethod = (chkShowPayMethod.CheckState = System.Windows.Forms.CheckState.Checked)
		.PrintZeroNetPay = (chkPrintZeroNetPay.CheckState = System.Windows.Forms.CheckState.Checked)
		.PrintSecurityPayslipBoxes = (chkPayslipBoxes.CheckState = System.Windows.Forms.CheckState.Checked)
		.WindowedOHPZ1 = (chkWindowedOHPZ1.CheckState = System.Windows.Forms.CheckState.Checked)
		.PrintSalutation = (chkPrintSalutation.CheckState = System.Windows.Forms.CheckState.Checked)
		.SuppressTitles = (chkSuppressTitles.CheckState = System.Windows.Forms.CheckState.Checked)
		.ShowHolidayPay = (chkShowHolidayPay.CheckState = System.Windows.Forms.CheckState.Checked)
		.ShowHolidayCredits = (chkShowHolidayCredits.CheckState = System.Windows.Forms.CheckState.Checked)
		.ShowERNI = (chkShowERNI.CheckState = System.Windows.Forms.CheckState.Checked)
		.ShowEmployersPension = (chkShowEmployersPension.CheckState = System.Windows.Forms.CheckState.Checked)
		.EmailPayslipToEmp = (chkEmailPayslip.CheckState = System.Windows.Forms.CheckState.Checked)
		itmTmp = CType(cboPayslipType.Items(cboPayslipType.SelectedIndex), DataItem) 'pass the selected item
		.FKPayslipReport = CType(itmTmp.ID, Long)
		
		.PageThrowSections = (chkPageThrowBetweenSections.CheckState = System.Windows.Forms.CheckState.Checked)
		.SupressSupercededP11 = (chkSuppressSupercededP11.CheckState = System.Windows.Forms.CheckState.Checked)
		.SuppressTitleShading = (chkSuppressTitleShading.CheckState = System.Windows.Forms.CheckState.Checked)
		.ShowEeCostIRRem = (chkERCostIRRem.CheckState = System.Windows.Forms.CheckState.Checked)
		.YTDIRRem = (chkYTDIRRem.CheckState = System.Windows.Forms.CheckState.Checked)
		
		If (chkThreePartP45.CheckState = System.Windows.Forms.CheckState.Checked) Then
			.ThreePartP45Stat = True
		Else
			.ThreePartP45Stat = False
		End If
		
		itmTmp = CType(cboPayslipType.Items(cboPayslipType.SelectedIndex), DataItem) 'pass the selected item
		.FKPayslipReport = CType(itmTmp.ID, Long)
		
		.ShowAddressOnPayrollLabels = (chkShowAddressOnPayrollLabels.CheckState = System.Windows.Forms.CheckState.Checked)
		
		.CalcAuditNINetRebate = (chkCalcAudit.CheckState = System.Windows.Forms.CheckState.Checked)
		
		' Resets all GL code parts to "not used": empty company code, with -1 for each length and
		' position. Only the categories found in the format list are then overwritten.
		.CompanyGLCode = ""
		.GLCodeCompanyLength = -1
		.GLCodeDivisionLength = -1
		.GLCodeDepartmentLength = -1
		.GLCodeLocationLength = -1
		.GLCodeEventLength = -1
		
		.GLCodeCompanyPosition = -1
		.GLCodeDivisionPosition = -1
		.GLCodeDepartmentPosition = -1
		.GLCodeLocationPosition = -1
		.GLCodeEventPosition = -1
		
		' Each list row has the form category name, tab, length. A category's position is its
		' zero-based row index, so row order defines the order of the parts in the GL code.
		If lstGLCodeFormat.Items.Count > 0 Then
			.CompanyGLCode = txtCompanyGLCode.Text
			For intLoop = 0 To lstGLCodeFormat.Items.Count - 1
				
				strGLString = GetItemStringNET(lstGLCodeFormat, intLoop)
				
				' Rows with no tab are skipped and add nothing to the GL code format.
				intChrNum = InStr(1, strGLString, vbTab)
				If intChrNum > 0 Then
					strFormatField = LeftString(strGLString, intChrNum - 1)
					intLen = CInt(Mid(strGLString, intChrNum + 1))
					' The case labels are padded with trailing spaces to eleven characters and
					' must match the list text exactly. For example, "Department " & vbTab & "4"
					' on row 2 gives position 2 and length 4; "Element    " fills the Event
					' fields.
					Select Case strFormatField
						Case "Company    "
							.GLCodeCompanyPosition = intLoop
							.GLCodeCompanyLength = intLen
						Case "Division   "
							.GLCodeDivisionPosition = intLoop
							.GLCodeDivisionLength = intLen
						Case "Department "
							.GLCodeDepartmentPosition = intLoop
							.GLCodeDepartmentLength = intLen
						Case "Location   "
							.GLCodeLocationPosition = intLoop
							.GLCodeLocationLength = intLen
						Case "Element    "
							.GLCodeEventPosition = intLoop
							.GLCodeEventLength = intLen
					End Select
				End If
			Next intLoop
		End If
		
		' Both quarterly report texts are stored whatever the PayDirect setting is.
		.QuarterlyRptTextNotPD = txtQuarterlyTaxTextNotPayDirect.Text
		.QuarterlyRptTextPayDirect = txtQuarterlyTaxText.Text
		
		If chkPayDirect.CheckState = System.Windows.Forms.CheckState.Checked Then
			.PayDirect = True
		Else
			.PayDirect = False
		End If
		
		If chkOnePageCalcAuditReport.CheckState = System.Windows.Forms.CheckState.Checked Then
			.OnePageCalcAuditReport = True
		Else
			.OnePageCalcAuditReport = False
		End If
		
		'Added for Current YEar
		
		If cboWeeks.Text = "" Then
			' Each postponement combo stores 0 when its text is empty, and otherwise the ID of the
			' item at SelectedIndex. Text typed in without a selection gives index -1 and raises.
			.WeeklyPostponement = 0
		Else
			itmTmp = CType(cboWeeks.Items(cboWeeks.SelectedIndex), DataItem)
			.WeeklyPostponement = itmTmp.ID
		End If
		
		If cboTwoWeeks.Text = "" Then
			.TwoWeeklyPostponement = 0
		Else
			itmTmp = CType(cboTwoWeeks.Items(cboTwoWeeks.SelectedIndex), DataItem)
			.TwoWeeklyPostponement = itmTmp.ID
		End If
		
		If cboFourWeeks.Text = "" Then
			.FourWeeklyPostponement = 0
		Else
			itmTmp = CType(cboFourWeeks.Items(cboFourWeeks.SelectedIndex), DataItem)
			.FourWeeklyPostponement = itmTmp.ID
		End If
		
		If cboMonthly.Text = "" Then
			.MonthlyPostponement = 0
		Else
			itmTmp = CType(cboMonthly.Items(cboMonthly.SelectedIndex), DataItem)
			.MonthlyPostponement = itmTmp.ID
		End If
		
		' The email subjects and bodies come from form-level strings set elsewhere on the form,
		' not from controls read here.
		.EmailSubject = mstrEmailSubject
		.EmailMessage = mstrEmailBody
		.CompanyEmailSubject = mstrEmailCompanySubject
		.CompanyEmailMessage = mstrEmailCompanyBody
		
		
		' The checkbox maps to re-enrolment type 1 when checked and 0 otherwise.
		If Me.chkTriAnnualReEnrolmentType.Checked = True Then
			
			.enmTriAnnualReEnrolmentType = 1
		Else
			.enmTriAnnualReEnrolmentType = 0
		End If
		
	End With
	
		
	CopyControlsToDefaultCompanyObject = True
	
	Exit Function
	
' The error handler swaps a generic "GALNETEC" source for this method's name, so the re-raised
' error shows where it happened, then passes the same number and description up to the caller.
ErrLabel: 
	With Err
		If UCase(.Source) = "GALNETEC" Then .Source = "frmDefaultCompany.CopyControlsToDefaultCompanyObject"
		.Raise(Err.Number, .Source, Err.Description)
	End With
	
End Function
#End Region
	
	''' <summary>
	''' This and the parameterless Click handlers below only set Dirty; they carry no Handles
	''' clause, so they run only when called directly.
	''' </summary>
	Private Sub chkShowReportMaximized_Click()
		Dirty = True
	End Sub
	
	Private Sub chkBackProEmp_Click()
		Dirty = True
	End Sub
	Private Sub chkChgComp_Click()
		Dirty = True
	End Sub
	Private Sub chkChgEmp_Click()
		Dirty = True
	End Sub
	Private Sub chkCreateCompanies_Click()
		Dirty = True
	End Sub
	Private Sub chkDelEmp_Click()
		Dirty = True
	End Sub
	Private Sub chkFBI_Click()
		Dirty = True
	End Sub
	Private Sub chkQPayAllowed_Click()
		Dirty = True
	End Sub
	Private Sub chkShowReportSelection_Click()
		Dirty = True
	End Sub
	Private Sub chkSupervisor_Click()
		Dirty = True
	End Sub
	Private Sub chkViewComp_Click()
		Dirty = True
	End Sub
	Private Sub chkViewEmp_Click()
		Dirty = True
	End Sub
	''' <summary>
	''' Every handler of this shape marks the form as changed through the Dirty property and does
	''' nothing else.
	''' </summary>
	Private Sub cboAccountsOffice_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAccountsOffice.SelectedIndexChanged
		Dirty = True
	End Sub
	Private Sub cboBACSFileFormat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBACSFileFormat.SelectedIndexChanged
		Dirty = True
	End Sub
	Private Sub cboCHAPSFileFormat_Click()
		Dirty = True
	End Sub
	''' <summary>
	''' This handler and the next have no Handles clause, so these combo changes set Dirty only if
	''' the handlers are wired up elsewhere.
	''' </summary>
	Private Sub cboCoCalcMeth_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dirty = True
	End Sub
	Private Sub cboCoPayFreq_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dirty = True
	End Sub
	Private Sub cboDay_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDay.SelectedIndexChanged
		Dirty = True
	End Sub
	''' <summary>
	''' Rebuilds a one-month collection from the monthly date fields, then recalculates the payslip
	''' and period-end dates for the chosen weekday and week of the month.
	''' </summary>
	Private Sub cboDay_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboDay.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		
		'change for call 14381
		mcolCompanyMonths = New clsCompanyMonths
		' Month 1 is seeded with the period-end date as both start and end, plus the current
		' payslip date. Both text boxes must hold valid dates or CDate raises; this handler has no
		' error trap.
		With mcolCompanyMonths.Add("")
			.MonthNumber = 1
			.MonthStartDate = CDate(Me.mecMonthPayPeriodEnd.Text)
			.MonthEndDate = CDate(Me.mecMonthPayPeriodEnd.Text)
			.PayDate = CDate(Me.mecMonthPayslipDate.Text)
		End With
		
		
		' The day is passed as a one-based number (index 0 becomes 1) and the week as its
		' zero-based index. The period-end date is normalised to dd/MM/yyyy whatever format is
		' shown on screen.
		GenerateTaxMonthsWithDifferentDates(Me.cboDay.SelectedIndex + 1, Me.cboWeekNumber.SelectedIndex, ModGeneric.FormatString(Me.mecMonthPayPeriodEnd.Text, "dd/MM/yyyy"))
		
		' Reads month 1 back from mcolCompanyMonths after the generation call and writes its dates
		' back in the application's display format.
		Me.mecMonthPayslipDate.Text = ModGeneric.FormatString(CStr(mcolCompanyMonths.Item(1).PayDate), ModGeneric.DateFormat())
		Me.mecMonthPayPeriodEnd.Text = ModGeneric.FormatString(CStr(mcolCompanyMonths.Item(1).MonthEndDate), ModGeneric.DateFormat())
		' Cancel is passed back unchanged, so this handler never stops focus from leaving the
		' combo.
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub cboNIMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboNIMethod.SelectedIndexChanged
		Dirty = True
	End Sub
	Private Sub cboPayslipType_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayslipType.TextChanged
		Dirty = True
	End Sub
	Private Sub cboPayslipType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayslipType.SelectedIndexChanged
		Dirty = True
	End Sub
	Private Sub cboTaxDistrict2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTaxDistrict2.SelectedIndexChanged
		Dirty = True
	End Sub
	Private Sub cboWeekNumber_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboWeekNumber.TextChanged
		Dirty = True
	End Sub
	''' <summary>
	''' Same recalculation as cboDay_Validating, run when the week-number combo loses focus, so a
	''' change to either combo refreshes the monthly dates.
	''' </summary>
	Private Sub cboWeekNumber_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboWeekNumber.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		'change for call 14381
		mcolCompanyMonths = New clsCompanyMonths
		With mcolCompanyMonths.Add("")
			.MonthNumber = 1
			.MonthStartDate = CDate(Me.mecMonthPayPeriodEnd.Text)
			.MonthEndDate = CDate(Me.mecMonthPayPeriodEnd.Text)
			.PayDate = CDate(Me.mecMonthPayslipDate.Text)
		End With
		
		
		GenerateTaxMonthsWithDifferentDates(Me.cboDay.SelectedIndex + 1, Me.cboWeekNumber.SelectedIndex, ModGeneric.FormatString(Me.mecMonthPayPeriodEnd.Text, "dd/MM/yyyy"))
		
		Me.mecMonthPayslipDate.Text = ModGeneric.FormatString(CStr(mcolCompanyMonths.Item(1).PayDate), ModGeneric.DateFormat())
		Me.mecMonthPayPeriodEnd.Text = ModGeneric.FormatString(CStr(mcolCompanyMonths.Item(1).MonthEndDate), ModGeneric.DateFormat())
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub chkBACSListDates_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBACSListDates.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkCalcAudit_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCalcAudit.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkChapsAdvice_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkChapsAdvice.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkDisplayForenames_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDisplayForenames.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkERCostIRRem_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkERCostIRRem.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkForenamesOnPayslip_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkForenamesOnPayslip.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkPageThrowBetweenSections_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPageThrowBetweenSections.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkPayEmpNoHours_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPayEmpNoHours.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkPayslipBoxes_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPayslipBoxes.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkPrintSalutation_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPrintSalutation.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkPrintZeroNetPay_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPrintZeroNetPay.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkShowAddressOnPayrollLabels_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowAddressOnPayrollLabels.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkShowBACSHeader_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowBACSHeader.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkShowEmployersPension_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowEmployersPension.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkShowERNI_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowERNI.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkShowHolidayCredits_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowHolidayCredits.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkShowHolidayPay_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowHolidayPay.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkShowPayMethod_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowPayMethod.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkSinglePayslip_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSinglePayslip.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkSmallEmployer_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSmallEmployer.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkSuppressSupercededP11_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSuppressSupercededP11.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkSuppressTitles_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSuppressTitles.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkSuppressTitleShading_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSuppressTitleShading.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkWindowedOHPZ1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWindowedOHPZ1.CheckStateChanged
		Dirty = True
	End Sub
	Private Sub chkYTDIRRem_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkYTDIRRem.CheckStateChanged
		Dirty = True
	End Sub
	
	''' <summary>
	''' Adds each GL category selected in lstGLCategory to the format list with a default length of
	''' 1, skipping any for which UniqueGLCodeCategory returns False.
	''' </summary>
	Private Sub cmdCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopy.Click
		
		Dim intLoop As Integer
		
		On Error GoTo ErrLabel
		
		With Me.lstGLCodeFormat
			' The collection is one-based and the list box is zero-based, so row intLoop-1 of
			' lstGLCategory is expected to match item intLoop of the collection.
			For intLoop = 1 To mcolGLCodeCategories.Count
				If lstGLCategory.GetSelected(intLoop - 1) Then
					If UniqueGLCodeCategory(mcolGLCodeCategories.Item(intLoop)) Then
						.Items.Add(mcolGLCodeCategories.Item(intLoop) & vbTab & "1")
						' Adding the padded "Company    " category enables the company GL code
						' text box and its label, because that value is saved only together with
						' this category.
						If mcolGLCodeCategories.Item(intLoop) = "Company    " Then
							Me.lblGLCodeForCompany.Enabled = True
							Me.txtCompanyGLCode.Enabled = True
						End If
					End If
				End If
			Next 
			
			' Selects the last row. When the list is still empty this sets -1, which simply clears
			' the selection.
			.SelectedIndex = .Items.Count - 1
		End With
		
		Dirty = True
		
		Exit Sub
' Errors here are shown to the user rather than re-raised, because this is a button handler with
' no caller to pass them to.
ErrLabel: 
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmDefaultCompany.cmdCopy_Click"
			DisplayErrorMessage(Err)
		End With
		
		
	End Sub
	
	''' <summary>
	''' Replaces the whole format list with every GL category in collection order, each with length
	''' 1, and enables the company code entry.
	''' </summary>
	Private Sub cmdCopyAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopyAll.Click
		
		Dim intLoop As Integer
		
		On Error GoTo ErrLabel
		
		With Me.lstGLCodeFormat
			' Clearing first means any lengths or order set earlier are lost and replaced by the
			' defaults.
			.Items.Clear()
			.Enabled = True
			For intLoop = 1 To mcolGLCodeCategories.Count
				.Items.Add(CStr(mcolGLCodeCategories.Item(intLoop)) & vbTab & "1")
			Next 
			' Selecting row 0 needs at least one category; with an empty collection this raises
			' and the handler below shows the error.
			.SelectedIndex = 0
		End With
		
		Me.txtCompanyGLCode.Enabled = True
		Me.lblGLCodeForCompany.Enabled = True
		Dirty = True
		Exit Sub
' As in cmdCopy_Click, the source is relabelled and the error is displayed, not raised to a
' caller.
ErrLabel: 
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmDefaultCompany.cmdCopyAll_Click"
			DisplayErrorMessage(Err)
		End With
		
		
	End Sub
End Class
