' Fills and resets the default-company template form and handles the events of its pay-period and
' GL-code fields. PopulateDefaultAddition and PopulateDefaultDeduction load stored default rows
' for a company key into check boxes, or fall back to SetDefaultAdditions and
' SetDefaultDeductions. SetDefaultValues puts fixed starting values into the controls and rebuilds
' the form-level week, two-week, four-week and month collections from the periods of the tax year
' in gobjGlobalData. Most editable fields set the shared Dirty flag when their text changes and
' run ValidateControl, by control name, when they are validated. Routines called by other code
' re-raise errors, while event handlers display them.
Imports GALNETEC.modMain
Imports GALNETEC.modDeclarations
Imports GALNETEC.modGeneric
Imports CYRITO
Imports TelreNia

Partial Friend Class frmDefaultCompanyTemplate
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Creates a new table on each call and fills it through GetRowsByFKDefaultCompany for the
	''' given key. A True result reads only Rows(0): each Boolean column drives one check box, and
	''' the payment type combo is matched on item data rather than text. A False result leaves the
	''' table unread and calls SetDefaultAdditions instead, so the form always ends with some set of
	''' addition defaults. Any exception passes back to the caller unchanged.
	''' </summary>
	Public Sub PopulateDefaultAddition(ByVal vlngPKDefaultCompany As Integer)
		
		Dim mobjDefaultAddition As VALRAVAN.clsDefaultAddition
		Dim lrowDefaultAddition As IXVENOR.Datasets.Standard.dstDefaultAddition.tblDefaultAdditionRow
		
		Dim lblnOK As Boolean 'is the call successful
		Dim mrsDefaultAddition As IXVENOR.Datasets.Standard.dstDefaultAddition.tblDefaultAdditionDataTable
		
		mobjDefaultAddition = New VALRAVAN.clsDefaultAddition
		
		mrsDefaultAddition = New IXVENOR.Datasets.Standard.dstDefaultAddition.tblDefaultAdditionDataTable
		
		Try
			'Get the matching record(s)
			lblnOK = mobjDefaultAddition.GetRowsByFKDefaultCompany(vlngPKDefaultCompany, mrsDefaultAddition)
			
			' The returned flag alone chooses between stored values and the built-in defaults.
			If lblnOK Then
				'Only one record should be returned because frmDefaultAddition will take the first record
				lrowDefaultAddition = (CType(mrsDefaultAddition.Rows(0), IXVENOR.Datasets.Standard.dstDefaultAddition.tblDefaultAdditionRow))
				' True maps to Checked and anything else to Unchecked, so no box is ever left
				' Indeterminate by this routine.
				If lrowDefaultAddition.blnTax = True Then
					chkAdditionTax.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkAdditionTax.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultAddition.blnNIC = True Then
					chkAdditionNI.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkAdditionNI.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultAddition.blnPension = True Then
					chkAdditionPension.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkAdditionPension.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultAddition.blnGrossUp = True Then
					chkAdditionGrossUp.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkAdditionGrossUp.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultAddition.blnHoliday = True Then
					chkAdditionHoliday.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkAdditionHoliday.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultAddition.blnHolidayCredits = True Then
					chkAdditionHolidayCredit.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkAdditionHolidayCredit.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultAddition.blnCISDedn = True Then
					chkAdditionCISDeduction.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkAdditionCISDeduction.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultAddition.blnUmbrellaExp = True Then
					chkAdditionUmbrellaExpense.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkAdditionUmbrellaExpense.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultAddition.blnVar = True Then
					chkAdditionVariableRate.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkAdditionVariableRate.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultAddition.blnAttachableEarnings = True Then
					chkAdditionAttachableEarnings.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkAdditionAttachableEarnings.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultAddition.blnQualifyingEarnings = True Then
					chkAdditionQualifyingEarnings.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkAdditionQualifyingEarnings.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				
				'Select List Box Items
				
				cboPaymentType.SelectedIndex = GetListIndexFromItemDataCbo(cboPaymentType, lrowDefaultAddition.lngenmPaymentType)
				
			Else
				' The same defaults SetDefaultValues applies for a brand-new template.
				SetDefaultAdditions()
			End If
			
		Catch ex As Exception
			' A bare Throw keeps the original stack trace for the caller.
			Throw
		End Try
		
	End Sub
	
	''' <summary>
	''' Same pattern as PopulateDefaultAddition, but for the deduction check boxes and without a
	''' combo selection. Only Rows(0) is read when the call succeeds, and SetDefaultDeductions is
	''' used otherwise. Exceptions are re-thrown to the caller.
	''' </summary>
	Public Sub PopulateDefaultDeduction(ByVal vlngPKDefaultCompany As Integer)
		
		Dim mobjDefaultDeduction As VALRAVAN.clsDefaultDeduction
		Dim lrowDefaultDeduction As IXVENOR.Datasets.Standard.dstDefaultDeduction.tblDefaultDeductionRow
		
		Dim lblnOK As Boolean 'is the call successful
		Dim mrsDefaultDeduction As IXVENOR.Datasets.Standard.dstDefaultDeduction.tblDefaultDeductionDataTable
		
		mobjDefaultDeduction = New VALRAVAN.clsDefaultDeduction
		
		mrsDefaultDeduction = New IXVENOR.Datasets.Standard.dstDefaultDeduction.tblDefaultDeductionDataTable
		
		Try
			'Get the matching record(s)
			lblnOK = mobjDefaultDeduction.GetRowsByFKDefaultCompany(vlngPKDefaultCompany, mrsDefaultDeduction)
			
			If lblnOK Then
				'Only one record should be returned because frmDefaultDeduction will take the first record
				lrowDefaultDeduction = (CType(mrsDefaultDeduction.Rows(0), IXVENOR.Datasets.Standard.dstDefaultDeduction.tblDefaultDeductionRow))
				If lrowDefaultDeduction.blnTax = True Then
					chkDeductionTax.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkDeductionTax.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultDeduction.blnNIC = True Then
					chkDeductionNI.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkDeductionNI.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultDeduction.blnPension = True Then
					chkDeductionPension.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkDeductionPension.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultDeduction.blnHoliday = True Then
					chkDeductionHoliday.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkDeductionHoliday.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultDeduction.blnHolidayCredits = True Then
					chkDeductionHolidayCredit.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkDeductionHolidayCredit.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				If lrowDefaultDeduction.blnQualifyingEarnings = True Then
					chkDeductionQualifyingEarnings.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkDeductionQualifyingEarnings.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
				' This flag has no counterpart among the addition check boxes filled by
				' PopulateDefaultAddition.
				If lrowDefaultDeduction.blnBACSDeduction = True Then
					chkDeductionBACS.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					chkDeductionBACS.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
			Else
				' Falls back to the form's built-in deduction defaults when no stored row is
				' obtained.
				SetDefaultDeductions()
			End If
			
		Catch ex As Exception
			Throw
		End Try
		
	End Sub
	
	''' <summary>
	''' Takes one entry from the two-week collection by vlngElement and writes its PayDate and
	''' WeekEndDate, formatted with DateFormat, into the two two-week masked fields. Those writes
	''' fire the fields' TextChanged handlers and so set Dirty. Failure comes back as a raised
	''' error, not as a False result.
	''' </summary>
	Private Function PopulateCompanyTwoWeekControls(ByVal vcolCompanyTwoWeeks As clsCompanyTwoWeeks, ByVal vlngElement As Integer) As Boolean
		
		On Error GoTo Err_Handler
		
		Dim objCompanyTwoWeek As clsCompanyTwoWeek
		
		objCompanyTwoWeek = vcolCompanyTwoWeeks.Item(vlngElement)
		
		mecTwoWeekPayslipDate.Text = FormatString(objCompanyTwoWeek.PayDate, DateFormat)
		
		mecTwoWeekPayPeriodEnd.Text = FormatString(objCompanyTwoWeek.WeekEndDate, DateFormat)
		
		' Clears only the local reference; the entry itself stays in the collection passed in.
		objCompanyTwoWeek = Nothing
		
		PopulateCompanyTwoWeekControls = True
		Exit Function
		
Err_Handler: 
		
		' Errors whose Source is the project name, compared in upper case, are relabelled with the
		' form and routine name before being raised again with the same number and description.
		' Errors from other sources keep their own Source.
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmDefaultCompany.PopulateCompanyTwoWeekControls"
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Four-week twin of PopulateCompanyTwoWeekControls. It reads entry vlngElement and writes its
	''' pay date and week-end date into the four-week masked fields, which sets Dirty through their
	''' TextChanged handlers.
	''' </summary>
	Private Function PopulateCompanyFourWeekControls(ByVal vcolCompanyFourWeeks As clsCompanyFourWeeks, ByVal vlngElement As Integer) As Boolean
		
		On Error GoTo Err_Handler
		
		Dim objCompanyFourWeek As clsCompanyFourWeek
		
		objCompanyFourWeek = vcolCompanyFourWeeks.Item(vlngElement)
		
		mecFourWeekPayslipDate.Text = FormatString(objCompanyFourWeek.PayDate, DateFormat)
		
		mecFourWeekPayPeriodEnd.Text = FormatString(objCompanyFourWeek.WeekEndDate, DateFormat)
		
		objCompanyFourWeek = Nothing
		
		PopulateCompanyFourWeekControls = True
		Exit Function
		
Err_Handler: 
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmDefaultCompany.PopulateCompanyFourWeekControls"
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Scans from item 1 and inserts the new string before the first item whose first character,
	''' read with Val, is greater than CInt(vstrKey). For example, with items "1a" and "3c" and key
	''' "2", index 1 fails because 2 &lt; 1 is false. Index 2 passes because 2 &lt; 3, so the result
	''' is "1a", new item, "3c". Items are added with vbNullString as the key, so they are unkeyed.
	''' A key that CInt cannot convert raises an error.
	''' </summary>
	Private Function AddToCollectionInOrder(ByRef rcolEntities As Collection, ByVal vstrEntityToAdd As String, ByVal vstrKey As String) As Boolean
		'Added 230706
		'adds the element to the collection in a position
		'so that the collection is ordered by the key
		'compared with the first character of each value
		
		On Error GoTo Err_Handler
		
		Dim lblnFound As Boolean
		Dim llngIndex As Integer
		
		lblnFound = False
		For llngIndex = 1 To rcolEntities.Count
			' Only one character of each stored value is compared. A non-digit first character
			' gives Val 0, so a key of 0 or more never inserts before such an item.
			If CInt(vstrKey) < Val(LeftString(CStr(rcolEntities.Item(llngIndex)), 1)) Then
				rcolEntities.Add(vstrEntityToAdd, vbNullString, llngIndex)
				lblnFound = True
				Exit For
			End If
		Next llngIndex
		
		' When the loop runs to the end, llngIndex is Count + 1. After:=llngIndex - 1 therefore
		' places the item after the last one, for example After:=2 when there are two items.
		If Not lblnFound Then
			rcolEntities.Add(vstrEntityToAdd, vbNullString, , llngIndex - 1)
		End If
		
		AddToCollectionInOrder = True
		Exit Function
		
Err_Handler: 
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmDefaultCompany.AddToCollectionInOrder"
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Puts fixed starting values into the general, payslip, GL-code and default-employee controls.
	''' It then asks TorteTecSelectPeriodWeeksForTaxYear and TorteTecSelectPeriodMonthsForTaxYear
	''' for the periods of the tax year held in gobjGlobalData.PKLUTaxYear. Each frequency gets a
	''' new one-entry collection whose dates are also shown in the masked fields. Addition and
	''' deduction defaults are reset last. Because every control write fires its change handler,
	''' Dirty is set by this routine.
	''' </summary>
	Private Function SetDefaultValues() As Boolean
		
		On Error GoTo Err_Handler
		
		Dim lcolTaxYearPeriods As clsPeriodWeeks
		Dim larsTaxYearMonthPeriods As clsPeriodMonths
		Dim llngTaxYear As Integer
		Dim llngElement As Integer
		Dim objCompanyWeek As clsCompanyWeek
		Dim objCompanyTwoWeek As clsCompanyTwoWeek
		Dim objCompanyFourWeek As clsCompanyFourWeek
		Dim objCompanyMonth As clsCompanyMonth
		
		'General
		txtStaffNumberLength.Text = "14"
		cboNIMethod.SelectedIndex = 0
		optSchemeType(0).Checked = True
		
		cboTaxDistrict2.SelectedIndex = GetListIndexFromValuecbo(cboTaxDistrict2, "")
		cboAccountsOffice.SelectedIndex = 0
		cboBACSFileFormat.SelectedIndex = GetListIndexFromValuecbo(cboBACSFileFormat, "(None)")
		txtRounding.Text = "0.00"
		
		chkIrregularPayments.Checked = False
		
		'table 3
		optMonthly.Checked = True
		cboPaidTaxMonth.SelectedIndex = 0
		
		'checkboxes
		chkShowBACSHeader.Checked = True
		chkChapsAdvice.Checked = False
		chkBACSListDates.Checked = False
		chkSmallEmployer.Checked = False
		chkDisplayForenames.Checked = True
		
		'"swipe" card
		txtStaffNumberLength.Text = "14"
		_optSchemeType_0.Checked = True
		optBasicPayAdjustmentStat.Checked = True
		txtRounding.Text = "0.00"
		chkPayEmpNoHours.Checked = True
		chkExcludeOnHold.Checked = False
		radCSV.Checked = True
		radLastDayOfMonth.Checked = True
		
		
		'Get TaxYear In Focus
		llngTaxYear = gobjGlobalData.PKLUTaxYear
		
		'-----------
		'Weekly
		'-----------
		
		lcolTaxYearPeriods = New clsPeriodWeeks
		
		' If the weekly lookup fails, the week, two-week and four-week collections and fields are
		' left as they were. The monthly lookup below is still attempted on its own.
		If gobjCYRITO.TorteTecSelectPeriodWeeksForTaxYear(llngTaxYear, lcolTaxYearPeriods) Then
			
			' Replacing the collection drops any weeks held from an earlier load, leaving exactly
			' one entry.
			mcolCompanyWeeks = New clsCompanyWeeks
			objCompanyWeek = mcolCompanyWeeks.Add("")
			
			With objCompanyWeek
				' Both keys are -1 and the week number is 1, and the dates are copied from weekly
				' period 1.
				.PKCompanyWeek = -1
				.FKCompany = -1
				.WeekNumber = 1
				.PayDate = lcolTaxYearPeriods.Item(1).PayDate
				.WeekStartDate = lcolTaxYearPeriods.Item(1).WeekStartDate
				.WeekEndDate = lcolTaxYearPeriods.Item(1).WeekEndDate
			End With
			
			mecWeekPayslipDate.Text = FormatString(lcolTaxYearPeriods.Item(1).PayDate, DateFormat)
			mecWeekPayPeriodEnd.Text = FormatString(lcolTaxYearPeriods.Item(1).WeekEndDate, DateFormat)
			
			
			'-----------
			'Two Weekly
			'-----------
			mcolCompanyTwoWeeks = New clsCompanyTwoWeeks
			objCompanyTwoWeek = mcolCompanyTwoWeeks.Add("")
			
			With objCompanyTwoWeek
				.PKCompanyTwoWeek = -1
				.FKCompany = -1
				.WeekNumber = 1
				' All three dates, including WeekStartDate, are copied from weekly period 2, not
				' from period 1.
				.PayDate = lcolTaxYearPeriods.Item(2).PayDate
				.WeekStartDate = lcolTaxYearPeriods.Item(2).WeekStartDate
				.WeekEndDate = lcolTaxYearPeriods.Item(2).WeekEndDate
			End With
			
			mecTwoWeekPayslipDate.Text = FormatString(lcolTaxYearPeriods.Item(2).PayDate, DateFormat)
			mecTwoWeekPayPeriodEnd.Text = FormatString(lcolTaxYearPeriods.Item(2).WeekEndDate, DateFormat)
			
			'-----------
			'Four Weekly
			'-----------
			mcolCompanyFourWeeks = New clsCompanyFourWeeks
			objCompanyFourWeek = mcolCompanyFourWeeks.Add("")
			
			With objCompanyFourWeek
				.PKCompanyFourWeek = -1
				.FKCompany = -1
				.WeekNumber = 1
				' The four-week entry takes every date from weekly period 4 of the year.
				.PayDate = lcolTaxYearPeriods.Item(4).PayDate
				.WeekStartDate = lcolTaxYearPeriods.Item(4).WeekStartDate
				.WeekEndDate = lcolTaxYearPeriods.Item(4).WeekEndDate
			End With
			
			mecFourWeekPayslipDate.Text = FormatString(lcolTaxYearPeriods.Item(4).PayDate, DateFormat)
			mecFourWeekPayPeriodEnd.Text = FormatString(lcolTaxYearPeriods.Item(4).WeekEndDate, DateFormat)
			
		End If
		
		'-----------
		'Months
		'-----------
		larsTaxYearMonthPeriods = New clsPeriodMonths
		If gobjCYRITO.TorteTecSelectPeriodMonthsForTaxYear(llngTaxYear, larsTaxYearMonthPeriods) Then
			' As with weeks, the month collection is replaced by one entry built from monthly
			' period 1. PopulateCurrentMonthDetails runs only when the monthly lookup succeeds.
			mcolCompanyMonths = New clsCompanyMonths
			objCompanyMonth = mcolCompanyMonths.Add("")
			
			With objCompanyMonth
				.PKCompanyMonth = -1
				.FKCompany = -1
				.MonthNumber = 1
				.PayDate = larsTaxYearMonthPeriods.Item(1).PayDate
				.MonthStartDate = larsTaxYearMonthPeriods.Item(1).MonthStartDate
				.MonthEndDate = larsTaxYearMonthPeriods.Item(1).MonthEndDate
			End With
			
			mecMonthPayslipDate.Text = FormatString(larsTaxYearMonthPeriods.Item(1).PayDate, DateFormat)
			
			mecMonthPayPeriodEnd.Text = FormatString(larsTaxYearMonthPeriods.Item(1).MonthEndDate, DateFormat)
			
			'PaySchemes
			PopulateCurrentMonthDetails()
		End If
		
		' Payslip and report options are set whether or not either period lookup succeeded.
		chkSinglePayslip.Checked = True
		chkForenamesOnPayslip.Checked = True
		chkShowPayMethod.Checked = True
		chkPrintZeroNetPay.Checked = True
		chkPayslipBoxes.Checked = True
		chkWindowedOHPZ1.Checked = False
		chkPrintSalutation.Checked = False
		chkSuppressTitles.Checked = False
		chkShowHolidayPay.Checked = False
		chkShowERNI.Checked = False
		chkShowHolidayCredits.Checked = False
		chkShowEmployersPension.Checked = False
		chkEmailPayslip.Checked = False
		chkPageThrowBetweenSections.Checked = True
		chkSuppressSupercededP11.Checked = True
		chkSuppressTitleShading.Checked = True
		chkERCostIRRem.Checked = False
		chkYTDIRRem.Checked = False
		chkThreePartP45.Checked = True
		chkShowAddressOnPayrollLabels.Checked = True
		chkCalcAudit.Checked = True
		chkPayDirect.Checked = False
		chkOnePageCalcAuditReport.Checked = False
		
		cboPayslipType.SelectedIndex = 0
		
		'Category
		
		'Reload in case format has changed
		With lstGLCategory
			' The category list is rebuilt from mcolGLCodeCategories, item 1 to Count, so it
			' matches that collection's current contents.
			.Items.Clear()
			For llngElement = 1 To mcolGLCodeCategories.Count
				.Items.Add((mcolGLCodeCategories.Item(llngElement)))
			Next 
		End With
		
		'Clear the Company GL Code box
		txtCompanyGLCode.Text = ""
		lstGLCodeFormat.Items.Clear()
		' The format list starts with a single line: category item 5, a tab, then a length of 16.
		' lstGLCodeFormat_SelectedIndexChanged splits lines like this at the tab.
		lstGLCodeFormat.Items.Add(mcolGLCodeCategories.Item(5) & (ControlChars.Tab) & "16")
		' Kept equal to the length written into the format line above.
		txtCategoryLength.Text = "16"
		
		txtCategory.Text = "Element"
		
		cboCoCalcMeth.SelectedIndex = 0
		cboPayMethod.SelectedIndex = 1
		cboCoPayFreq.SelectedIndex = GetListIndexFromValuecbo(cboCoPayFreq, "Monthly")
		cboNICodeLetter.SelectedIndex = 0
		chkSalaried.Checked = True
		radEffectiveDateDayBefore.Checked = True
		rad30More.Checked = True
		chkIrregularPayments.Checked = False
		chkHolidayHours.Checked = False
		
		txtHolidayAllowance.Text = "0.00"
		txtStandardHours.Text = "0.00"
		txtRatePerHour.Text = "0.0000"
		txtQuarterlyTaxTextNotPayDirect.Text = ""
		txtQuarterlyTaxText.Text = ""
		
		cboWeeks.SelectedIndex = 0
		cboTwoWeeks.SelectedIndex = 0
		cboFourWeeks.SelectedIndex = 0
		cboMonthly.SelectedIndex = 0
		
		' Additions and deductions are reset after all other fields, using the same routines the
		' Populate methods fall back on.
		SetDefaultAdditions()
		SetDefaultDeductions()
		
		Exit Function
		
Err_Handler: 
		
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmDefaultCompany.SetDefaultValues"
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Copies the first 11 characters of the selected format line into txtCategory and the text
	''' after the first tab into txtCategoryLength. For a line of "Company" padded to 11 characters,
	''' a tab and "8", InStr finds the tab at 12 and Mid from 13 gives "8". Trim then matches
	''' "Company", so txtCompanyGLCode is capped at 8 characters. Both writes fire TextChanged,
	''' which sets Dirty and calls UpdateGLCodeFormatLength.
	''' </summary>
	Private Sub lstGLCodeFormat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstGLCodeFormat.SelectedIndexChanged
        On Error GoTo err_lstGLCodeFormat_Click

        ' A cleared selection gives -1, and then nothing is changed.
        If lstGLCodeFormat.SelectedIndex < 0 Then
            'nothing selected
        Else

            Dim lstrValue As String
            Dim pos As Integer

            lstrValue = GetItemStringNET(lstGLCodeFormat, lstGLCodeFormat.SelectedIndex)

            txtCategory.Text = LeftString(lstrValue, 11)
            pos = InStr(1, lstrValue, vbTab)
            ' A line without a tab leaves the previous length in place.
            If pos > 0 Then
                txtCategoryLength.Text = Mid(lstrValue, pos + 1)
            End If

            If txtCategoryLength.Text <> "" Then
                ' CInt on a non-numeric length raises, and the handler below reports it.
                If Trim(txtCategory.Text) = "Company" Then txtCompanyGLCode.MaxLength = CInt(txtCategoryLength.Text)
            End If

        End If

		Exit Sub
		
err_lstGLCodeFormat_Click: 
		
		' Event handlers show the error to the user instead of raising it further.
		With Err
			If UCase(.Source) = "GALNETEC" Then .Source = "frmDefaultCompany.lstGLCodeFormat_Click"
			Call DisplayErrorMessage(Err)
		End With
		
	End Sub
	
	
	''' <summary>
	''' Each masked date field selects its text on focus through SelectMaskedEditText.
	''' </summary>
	Private Sub mecFourWeekPayPeriodEnd_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles mecFourWeekPayPeriodEnd.GotFocus
		SelectMaskedEditText(mecFourWeekPayPeriodEnd, 0)
	End Sub
	Private Sub mecFourWeekPayPeriodEnd_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecFourWeekPayPeriodEnd.TextChanged
		
		' Also fires when SetDefaultValues or PopulateCompanyFourWeekControls write the field, so
		' loading values marks the form dirty.
		Dirty = True
		
	End Sub
    ''' <summary>
    ''' Each Validating handler starts from the incoming Cancel value and only ever sets it to True,
    ''' so an earlier cancel is never cleared. A False result from ValidateControl keeps focus in
    ''' the field.
    ''' </summary>
    Private Sub mecFourWeekPayPeriodEnd_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecFourWeekPayPeriodEnd.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not ValidateControl("mecFourWeekPayPeriodEnd") Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub mecFourWeekPayslipDate_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles mecFourWeekPayslipDate.GotFocus
        SelectMaskedEditText(mecFourWeekPayslipDate, 0)
    End Sub
    Private Sub mecFourWeekPayslipDate_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecFourWeekPayslipDate.TextChanged

        Dirty = True

    End Sub
    Private Sub mecFourWeekPayslipDate_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecFourWeekPayslipDate.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not ValidateControl("mecFourWeekPayslipDate") Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub mecMonthPayPeriodEnd_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles mecMonthPayPeriodEnd.GotFocus
        SelectMaskedEditText(mecMonthPayPeriodEnd, 0)
    End Sub
    Private Sub mecMonthPayPeriodEnd_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecMonthPayPeriodEnd.TextChanged

        Dirty = True

    End Sub
    ''' <summary>
    ''' Reformats the entered end date as dd/MM/yyyy and passes it to CheckPayPeriodEndDate with 1.
    ''' If the check passes, PopulateCurrentMonthDetails refreshes the month details. Otherwise the
    ''' field is reset to "30/04/" plus the first four characters of gobjGlobalData.TaxYear, and
    ''' validation is cancelled. That reset also fires TextChanged and sets Dirty.
    ''' </summary>
    Private Sub mecMonthPayPeriodEnd_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecMonthPayPeriodEnd.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        On Error GoTo Err_Handler

        'Month Button
        If CheckPayPeriodEndDate(1, FormatString(mecMonthPayPeriodEnd.Text, "dd/MM/yyyy")) Then
            Call PopulateCurrentMonthDetails()
            Cancel = False
        Else
            mecMonthPayPeriodEnd.Text = FormatString("30/04/" & LeftString(gobjGlobalData.TaxYear, 4), DateFormat)
            Cancel = True
        End If


        ' Skips the error block so that Cancel is always written back at EventExitSub.
        GoTo EventExitSub

Err_Handler:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmDefaultCompany.cmdMonths_Click"
            Call DisplayErrorMessage(Err)
        End With
EventExitSub:
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub mecMonthPayslipDate_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles mecMonthPayslipDate.GotFocus
        SelectMaskedEditText(mecMonthPayslipDate, 0)
    End Sub
    Private Sub mecMonthPayslipDate_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecMonthPayslipDate.TextChanged

        Dirty = True

    End Sub
    Private Sub mecMonthPayslipDate_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecMonthPayslipDate.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not ValidateControl("mecMonthPayslipDate") Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub mecTwoWeekPayPeriodEnd_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles mecTwoWeekPayPeriodEnd.GotFocus
        SelectMaskedEditText(mecTwoWeekPayPeriodEnd, 0)
    End Sub
    Private Sub mecTwoWeekPayPeriodEnd_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecTwoWeekPayPeriodEnd.TextChanged

        Dirty = True

    End Sub
    Private Sub mecTwoWeekPayPeriodEnd_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecTwoWeekPayPeriodEnd.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not ValidateControl("mecTwoWeekPayPeriodEnd") Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub mecTwoWeekPayslipDate_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles mecTwoWeekPayslipDate.GotFocus
        SelectMaskedEditText(mecTwoWeekPayslipDate, 0)
    End Sub
    Private Sub mecTwoWeekPayslipDate_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecTwoWeekPayslipDate.TextChanged

        Dirty = True

    End Sub
    Private Sub mecTwoWeekPayslipDate_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecTwoWeekPayslipDate.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not ValidateControl("mecTwoWeekPayslipDate") Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub mecWeekPayPeriodEnd_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles mecWeekPayPeriodEnd.GotFocus
        SelectMaskedEditText(mecWeekPayPeriodEnd, 0)
    End Sub
    Private Sub mecWeekPayPeriodEnd_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecWeekPayPeriodEnd.TextChanged

        Dirty = True

    End Sub
    Private Sub mecWeekPayPeriodEnd_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecWeekPayPeriodEnd.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not ValidateControl("mecWeekPayPeriodEnd") Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub mecWeekPayslipDate_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles mecWeekPayslipDate.GotFocus
        SelectMaskedEditText(mecWeekPayslipDate, 0)
    End Sub
    Private Sub mecWeekPayslipDate_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecWeekPayslipDate.TextChanged

        Dirty = True

    End Sub
    Private Sub mecWeekPayslipDate_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecWeekPayslipDate.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not ValidateControl("mecWeekPayslipDate") Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub
    ''' <summary>
    ''' Only the option being checked marks the form dirty. The one being unchecked also raises this
    ''' event but is ignored.
    ''' </summary>
    Private Sub optSchemeType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSchemeType.CheckedChanged
        If eventSender.Checked Then
            Dim Index As Short = optSchemeType.GetIndex(eventSender)
            Dirty = True
        End If
    End Sub
    Private Sub txtCategory_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCategory.TextChanged

        Dirty = True

    End Sub
    ''' <summary>
    ''' Runs UpdateGLCodeFormatLength on every text change, including writes made by
    ''' lstGLCodeFormat_SelectedIndexChanged. The format line is therefore kept in step as the
    ''' length is typed.
    ''' </summary>
    Private Sub txtCategoryLength_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCategoryLength.TextChanged

        Call UpdateGLCodeFormatLength()

        Dirty = True

    End Sub

    Private Sub txtCategoryLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCategoryLength.Enter
        SelectText(txtCategoryLength, 0)
    End Sub
    ''' <summary>
    ''' On a valid length it updates the format line again and, for the "Company" category, caps
    ''' txtCompanyGLCode. This is the same rule lstGLCodeFormat_SelectedIndexChanged applies. An
    ''' invalid length cancels validation and leaves MaxLength unchanged.
    ''' </summary>
    Private Sub txtCategoryLength_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCategoryLength.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        On Error GoTo Err_Handler

        'Length invalid?
        If Not ValidateControl("txtCategoryLength") Then
            Cancel = True
        Else

            Call UpdateGLCodeFormatLength()

            If txtCategoryLength.Text <> "" Then
                If Trim(txtCategory.Text) = "Company" Then txtCompanyGLCode.MaxLength = CInt(txtCategoryLength.Text)
            End If
        End If


        GoTo EventExitSub

Err_Handler:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmDefaultCompany.txtCategoryLength_Validate"
            Call DisplayErrorMessage(Err)
        End With
EventExitSub:
        eventArgs.Cancel = Cancel
    End Sub
    Private Sub txtCompanyGLCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCompanyGLCode.TextChanged

        Dirty = True

    End Sub
    ''' <summary>
    ''' Text boxes use SelectText on Enter, where the masked fields use SelectMaskedEditText on
    ''' GotFocus.
    ''' </summary>
    Private Sub txtCompanyGLCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCompanyGLCode.Enter
        SelectText(txtCompanyGLCode, 0)
    End Sub
End Class
