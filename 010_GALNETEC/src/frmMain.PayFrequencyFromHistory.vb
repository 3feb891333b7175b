' Recomputes an employee's tax week or month and pay settings from their stored pay history, and
' updates the frmMDI controls to match. SetPayfrequencyFromPayHistory first works out a target
' period number from the pay record, the employee's last pay status and the requested period kind.
' It then gets that period's dates from ReturnPayPeriodStartAndEnd and copies the latest history
' entry that starts on or before the period end onto the shared current-employee object, which it
' then saves. PopulateCalculationMethodCombo fills cboCalcType with the same index layout that the
' first method selects from. The other methods set the Previous/Search buttons from search
' counters, find the first employee node key in a filtered list, and choose a minimum-wage rate by
' tax year, age and apprentice status.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports System.Net.Mail

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

#Region " constants "

#End Region

#Region " variables "

#End Region


#Region " properties and methods "

	''' <summary>
	''' Returns the result of the final employee update, because each lookup overwrites blnResult
	''' first. Errors are re-raised rather than returned as False, and the frequency globals and
	''' combos may already have changed by then.
	''' </summary>
	Public Function SetPayfrequencyFromPayHistory(ByVal vlngPayPeriod As Integer, ByVal vlngPayPeriodenum As qgPayPeriodEnum, ByVal vblnSuppressPayRateMsg As Boolean) As Boolean
		Dim dtmPeriodEnd As Date
		Dim dtmLatestStart As Date
		Dim dtmPeriodStart As Date
		Dim lngLatestIndex As Integer
		Dim lngIncrement As Integer
		Dim blnResult As Boolean
		Dim objPayFrequencys As CYRITO.clsLUPayFrequencys
		Dim colPayHistorys As New CYRITO.clsPayHistorys
		Dim lngIndex As Integer
		Dim lngOldTaxWM As Integer
		Dim lngNewTaxWM As Integer
		Dim lngTaxWM As Integer
		Dim strOldFrequency As String = ""
		Dim strMessage As String
		Dim strNewFrequency As String = ""

		On Error GoTo L2

		blnResult = True
		With mObjPay
			' The base period number comes from the pay object, or from LastPayWM when the last
			' pay status is 5, 6, 8 or 9. lngOldTaxWM keeps this base for the frequency conversion
			' at the end.
			lngTaxWM = CInt(.TaxWM)
			If gobjGlobalData.CurrentEmployee.LastPayStatus = 5 Or gobjGlobalData.CurrentEmployee.LastPayStatus = 8 Or gobjGlobalData.CurrentEmployee.LastPayStatus = 9 Or gobjGlobalData.CurrentEmployee.LastPayStatus = 6 Then
				lngTaxWM = CInt(gobjGlobalData.CurrentEmployee.LastPayWM)
			End If
			lngOldTaxWM = lngTaxWM

			' With no global frequency set, the frequency comes from the first lookup row for the
			' employee's frequency key. That text is shown in cboPayFrequency and kept as
			' strNewFrequency. Unrecognised text leaves the frequency at None.
			If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyNone Then
				objPayFrequencys = New CYRITO.clsLUPayFrequencys
				blnResult = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", CInt(gobjGlobalData.CurrentEmployee.FKLUPayFrequency), objPayFrequencys)
				My.Forms.frmMDI.cboPayFrequency.Text = objPayFrequencys(1).PayFrequency
				strNewFrequency = My.Forms.frmMDI.cboPayFrequency.Text
				Select Case UCase(objPayFrequencys(1).PayFrequency)
					Case "MONTHLY"
						gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly
					Case "WEEKLY"
						gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly
					Case "2-WEEKLY"
						gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly
					Case "4-WEEKLY"
						gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly
					Case "QUARTERLY"
						gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyQuarterly
					Case "HALF-YEARLY"
						gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyHalfYearly
					Case "ANNUAL"
						gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyAnnually
					Case Else
						gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyNone
				End Select
			End If

			' lngIncrement is the number of tax weeks or months one pay covers: 2-weekly adds 2
			' weeks and quarterly adds 3 months. If the frequency is still None, no case matches
			' and it stays 0.
			Select Case gobjGlobalData.PayFrequency
				Case qgPayFrequencyEnum.qgPayFrequencyWeekly
					lngIncrement = 1
				Case qgPayFrequencyEnum.qgPayFrequencyMonthly
					lngIncrement = 1
				Case qgPayFrequencyEnum.qgPayFrequency2Weekly
					lngIncrement = 2
				Case qgPayFrequencyEnum.qgPayFrequency4Weekly
					lngIncrement = 4
				Case qgPayFrequencyEnum.qgPayFrequencyQuarterly
					lngIncrement = 3
				Case qgPayFrequencyEnum.qgPayFrequencyHalfYearly
					lngIncrement = 6
				Case qgPayFrequencyEnum.qgPayFrequencyAnnually
					lngIncrement = mint_RTI_UNPAID
			End Select

			' Example, 2-weekly with base 10. Next gives 12, or stays at 10 when the last status
			' is 5 or 9. First uses StartPayWM when it is positive, otherwise 2. Current keeps 10
			' and turns 0 into 1. Any other enum value leaves the base unchanged.
			Select Case vlngPayPeriodenum
				Case qgPayPeriodEnum.qgPayPeriodFirst
					If gobjGlobalData.CurrentEmployee.StartPayWM > 0 Then
						lngTaxWM = CInt(gobjGlobalData.CurrentEmployee.StartPayWM)
					Else
						lngTaxWM = lngIncrement
					End If
				Case qgPayPeriodEnum.qgPayPeriodNext
					If gobjGlobalData.CurrentEmployee.LastPayStatus = 5 Or gobjGlobalData.CurrentEmployee.LastPayStatus = 9 Then
						lngTaxWM = lngTaxWM
					Else
						lngTaxWM = lngTaxWM + lngIncrement
					End If
				Case qgPayPeriodEnum.qgPayPeriodCurrent
					lngTaxWM = lngTaxWM
					If lngTaxWM = 0 Then
						lngTaxWM = 1
					End If
			End Select
		End With

		colPayHistorys = New CYRITO.clsPayHistorys
		If gobjCYRITO.TorteTecSelectPayHistoryByEmployee(colPayHistorys, CInt(gobjGlobalData.CurrentEmployee.PKEmployee)) Then
			' The period start and end for lngTaxWM set the bounds used to pick a history entry
			' and to test for a mid-period change below.
			ReturnPayPeriodStartAndEnd(lngTaxWM, CInt(gobjGlobalData.CurrentEmployee.PKEmployee), dtmPeriodStart, dtmPeriodEnd, 0, GalneRen.AutoEnrolment.Enums.PayPeriodPRPType.PayPeriod)
			' Finds the entry with the latest StartDate not after the period end. The unset Date
			' acts as "nothing found yet", and with >= a later index wins a tie. Example: starts
			' of 1 Mar, 15 Apr and 1 Jun with a period end of 30 Apr pick 15 Apr.
			For lngIndex = 1 To colPayHistorys.Count
				With colPayHistorys(lngIndex)
					If .StartDate <= dtmPeriodEnd Then
						If .StartDate >= dtmLatestStart Or dtmLatestStart = CDate("00:00:00") Then
							dtmLatestStart = .StartDate
							lngLatestIndex = lngIndex
						End If
					End If
				End With
			Next

			' lngLatestIndex stays 0 when no entry starts by the period end.
			If lngLatestIndex > 0 Then
				With colPayHistorys(lngLatestIndex)
					objPayFrequencys = New CYRITO.clsLUPayFrequencys
					blnResult = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", CInt(gobjGlobalData.CurrentEmployee.FKLUPayFrequency), objPayFrequencys)
					' The old frequency must be read here, before the employee's frequency key is
					' overwritten from the history entry below.
					strOldFrequency = objPayFrequencys(1).PayFrequency

					' When the chosen entry changes the frequency and starts inside the period,
					' status 5 is set outside bulk runs. On a later call with qgPayPeriodNext,
					' status 5 keeps the period number instead of advancing it.
					If gobjGlobalData.CurrentEmployee.FKLUPayFrequency <> .FKPayFrequency And dtmLatestStart <= dtmPeriodEnd And dtmLatestStart >= dtmPeriodStart Then
						If Not gobjGlobalData.BulkProcess And Not gobjGlobalData.BureauBulkPay Then
							gobjGlobalData.CurrentEmployee.LastPayStatus = 5
						End If
					End If

					' Copies the entry's rate, salary, hours, frequency key, start date and
					' calculation type onto the current employee. The lookup further down reads
					' the frequency key updated here.
					gobjGlobalData.CurrentEmployee.PayRate = .PayRate
					gobjGlobalData.CurrentEmployee.Salaried = .Salaried
					gobjGlobalData.CurrentEmployee.Salary = .Salary
					gobjGlobalData.CurrentEmployee.StdHours = .StdHours
					gobjGlobalData.CurrentEmployee.FKLUPayFrequency = .FKPayFrequency
					gobjGlobalData.CurrentEmployee.PayDate = .StartDate
					If gobjGlobalData.CurrentEmployee.CalculationType <> .CalculationType Then
						gobjGlobalData.CurrentEmployee.CalculationType = .CalculationType
					End If

					' In the list, type 2 is the only item, at index 0. Type 3 sits at index 2,
					' and other types are used directly as the list index.
					If gobjGlobalData.CurrentEmployee.CalculationType = 2 Then
						My.Forms.frmMDI.cboCalcType.SelectedIndex = 0
					ElseIf gobjGlobalData.CurrentEmployee.CalculationType = 3 Then
						My.Forms.frmMDI.cboCalcType.SelectedIndex = 2
					Else
						My.Forms.frmMDI.cboCalcType.SelectedIndex = CInt(gobjGlobalData.CurrentEmployee.CalculationType)
					End If
					' Which populate routine runs depends on the combo's displayed text, so it
					' follows the index just selected rather than the raw CalculationType.
					EnableResultsFrame()
					If UCase(My.Forms.frmMDI.cboCalcType.Text) <> "NET TO GROSS" Then
						PopulateGrossToNet()
					Else
						PopulateCalculationControls()
					End If

					' Looks up the history entry's frequency, which sets strNewFrequency and the
					' global enum. The combo is then repositioned on the item whose data matches
					' that enum.
					objPayFrequencys = New CYRITO.clsLUPayFrequencys
					blnResult = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", CInt(gobjGlobalData.CurrentEmployee.FKLUPayFrequency), objPayFrequencys)
					My.Forms.frmMDI.cboPayFrequency.Text = objPayFrequencys(1).PayFrequency
					strNewFrequency = My.Forms.frmMDI.cboPayFrequency.Text
					Select Case UCase(objPayFrequencys(1).PayFrequency)
						Case "MONTHLY"
							gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly
						Case "WEEKLY"
							gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly
						Case "2-WEEKLY"
							gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly
						Case "4-WEEKLY"
							gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly
						Case "QUARTERLY"
							gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyQuarterly
						Case "HALF-YEARLY"
							gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyHalfYearly
						Case "ANNUAL"
							gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyAnnually
						Case Else
							gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyNone
					End Select
					My.Forms.frmMDI.cboPayFrequency.SelectedIndex = CInt(GetListIndexFromItemDataCbo(My.Forms.frmMDI.cboPayFrequency, gobjGlobalData.PayFrequency))

					If Not vblnSuppressPayRateMsg Then
						' The notice appears only when the entry starts after the period start,
						' the employee is not flagged ProRataFirstPayment and the caller has not
						' suppressed it.
						If .StartDate > dtmPeriodStart And Not gobjGlobalData.CurrentEmployee.ProRataFirstPayment Then
							strMessage = "Employee Pay Rate changes within pay period. This will not be a Pro-Rata Rate change."
							DisplayInformationMessage(strMessage)
						End If
					End If
				End With
			Else
				' Nothing is copied when no entry applies, so strOldFrequency stays empty. The
				' warning is not shown during bulk processing.
				If Not gobjGlobalData.BulkProcess Then
					DisplayWarningMessage("Employee has no pay rate effective for this period")
				End If
			End If
		End If

		' When the frequency text differs, SetNewTaxWM converts the old period number. A MONTHLY
		' result above 1 is reduced by one, so 5 becomes 4 and 1 stays 1. The result is stored as
		' both LastPayWM and LastTaxWM.
		If strOldFrequency = strNewFrequency Then
			lngNewTaxWM = lngOldTaxWM
		Else
			lngNewTaxWM = SetNewTaxWM(lngOldTaxWM, strOldFrequency, strNewFrequency)
			If strNewFrequency = "MONTHLY" Then
				If lngNewTaxWM > 1 Then
					lngNewTaxWM = lngNewTaxWM - 1
				End If
			End If
			gobjGlobalData.CurrentEmployee.LastPayWM = lngNewTaxWM
			gobjGlobalData.CurrentEmployee.LastTaxWM = lngNewTaxWM
		End If

		' Portal row status 1 is moved to 2 before the employee is saved; any other value is left
		' as it is.
		If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 1 Then
			gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 2
		End If
		blnResult = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
		Return blnResult

' A source of "GALNETEC" is replaced with this method's name before re-raising, so the caller sees
' where the error arose.
L2:
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmMain.SetPayfrequencyFromPayHistory"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function

	''' <summary>
	''' Returns True when any history entry starts after the start of period vlngTaxWM. Example:
	''' with a period starting 6 Apr, entries starting 1 Jan and 20 Apr give True. The history is
	''' read for the current employee, while the period dates come from vlngPKEmployee. The result
	''' is False when the fetch fails or returns no rows.
	''' </summary>
	Private Function PayRateChangeinPayHistory(ByVal vlngTaxWM As Integer, ByVal vlngPKEmployee As Integer) As Boolean
		Dim dtmPeriodEnd As Date
		Dim dtmPeriodStart As Date
		Dim blnResult As Boolean
		Dim colPayHistorys As New CYRITO.clsPayHistorys
		Dim lngIndex As Integer

		On Error GoTo L0

		blnResult = False
		colPayHistorys = New CYRITO.clsPayHistorys
		If gobjCYRITO.TorteTecSelectPayHistoryByEmployee(colPayHistorys, CInt(gobjGlobalData.CurrentEmployee.PKEmployee)) Then
			ReturnPayPeriodStartAndEnd(vlngTaxWM, vlngPKEmployee, dtmPeriodStart, dtmPeriodEnd, 0, GalneRen.AutoEnrolment.Enums.PayPeriodPRPType.PayPeriod)
			For lngIndex = 1 To colPayHistorys.Count
				With colPayHistorys(lngIndex)
					If .StartDate > dtmPeriodStart Then
						blnResult = True
					End If
				End With
			Next
		End If
		Return blnResult

L0:
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmMain.PayRateChangeinPayHistory"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function

	''' <summary>
	''' Rebuilds cboCalcType on the open frmMDI, showing a wait cursor that is restored on normal
	''' exit. Without a current company, the company type stays 0. Company or employee type 2 gives
	''' an Umbrella-only list; otherwise Gross to Net and Net to Gross are listed, with P45 Check as
	''' an optional third item.
	''' </summary>
	Private Function PopulateCalculationMethodCombo() As Boolean
		Dim lngCompanyCalcType As Integer

		On Error GoTo L0

		Dim objOldCursor As Cursor = System.Windows.Forms.Cursor.Current
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		Dim colOpenForms As FormCollection = Application.OpenForms
		Dim objMDI As frmMDI = CType(colOpenForms("frmMDI"), frmMDI)
		With objMDI.cboCalcType
			.Items.Clear()
			If gobjGlobalData.CurrentCompany IsNot Nothing Then
				lngCompanyCalcType = CInt(gobjGlobalData.CurrentCompany.CalculationType)
			End If
			If lngCompanyCalcType = 2 Or gobjGlobalData.CurrentEmployee.CalculationType = 2 Then
				.Items.Add(New DataItem(CStr(2), "Umbrella"))
			Else
				.Items.Add(New DataItem(CStr(0), "Gross to Net"))
				.Items.Add(New DataItem(CStr(1), "Net to Gross"))
				' P45 Check is offered only when optCyneTec is checked.
				If objMDI.optCyneTec.Checked Then
					.Items.Add(New DataItem(CStr(3), "P45 Check"))
				End If
			End If
			If .Items.Count > 0 Then
				' A type of -1 selects the first item, the same as type 2. Type 3 selects index 2,
				' and any other type is used directly as the index.
				If gobjGlobalData.CurrentEmployee.CalculationType = -1 Then
					.SelectedIndex = 0
				ElseIf gobjGlobalData.CurrentEmployee.CalculationType = 2 Then
					.SelectedIndex = 0
				ElseIf gobjGlobalData.CurrentEmployee.CalculationType = 3 Then
					.SelectedIndex = 2
				Else
					.SelectedIndex = CInt(gobjGlobalData.CurrentEmployee.CalculationType)
				End If
			End If
		End With
		System.Windows.Forms.Cursor.Current = objOldCursor
		Exit Function

L0:
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmMain.PopulateCalculationMethodCombo"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function

	''' <summary>
	''' Uses the company search counters when vblnCompanySearch is set, otherwise the employee ones.
	''' The equality test runs first, so a single result (count 1, counter 1) enables Previous and
	''' disables Search. Example with 3 results: counter 1 disables only Previous, counter 2 enables
	''' both, and counter 3 disables only Search.
	''' </summary>
	Private Function EnableCmdButton(ByVal vblnCompanySearch As Boolean) As Boolean
		On Error GoTo L0

		If vblnCompanySearch Then
			If mcolClientCodeCompanies.Count = mlngClientCodeCount Then
				cmdPrevious.Enabled = True
				cmdSearch.Enabled = False
			ElseIf mlngClientCodeCount = 1 Then
				cmdPrevious.Enabled = False
				cmdSearch.Enabled = True
			Else
				cmdPrevious.Enabled = True
				cmdSearch.Enabled = True
			End If
		Else
			If mcolSearchEmployeesForCompanys.Count = mlngEmployeeCount Then
				cmdPrevious.Enabled = True
				cmdSearch.Enabled = False
			ElseIf mlngEmployeeCount = 1 Then
				cmdPrevious.Enabled = False
				cmdSearch.Enabled = True
			Else
				cmdPrevious.Enabled = True
				cmdSearch.Enabled = True
			End If
		End If
		Exit Function

L0:
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmMain.EnableCmdButton"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function

	''' <summary>
	''' Lists employees of the current company, filtered by up to three level field/value pairs,
	''' with the given sort order and leaver flag and no search field. rstrNodeKey is set to "Emp"
	''' plus the first row's key, so key 42 gives "Emp42". It is left unchanged when the query fails
	''' or returns nothing.
	''' </summary>
	Private Function ReturnNodeforEmp(ByRef rstrNodeKey As String, ByVal vlngWhereLevel1Field As Integer, ByVal vlngWhereLevel1Value As Integer, ByVal vlngWhereLevel2Field As Integer, ByVal vlngWhereLevel2Value As Integer, ByVal vlngWhereLevel3Field As Integer, ByVal vlngWhereLevel3Value As Integer, ByVal vlngSortOrder As Integer, ByVal vblnIncludeLeavers As Boolean) As Boolean
		On Error GoTo L0

		Dim colEmployees As New CYRITO.clsEmployeesForCompanys
		If gobjCYRITO.TorteTecSelectEmployeesForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), gobjGlobalData.CurrentUser.QPayMode, colEmployees, CInt(gobjGlobalData.CurrentUser.PKUser), vlngSortOrder, vblnIncludeLeavers, CYRITO.clsQTACBL.TorteTecSearchField.qgSearchFieldNone, CYRITO.clsQTACBL.TorteTecSearchComparison.qgSearchComparisonNone, "", vlngWhereLevel1Field, vlngWhereLevel1Value, vlngWhereLevel2Field, vlngWhereLevel2Value, vlngWhereLevel3Field, vlngWhereLevel3Value, CYRITO.clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, 0, CYRITO.clsQTACBL.enmEmployeeTypeSelection.enmAllWorkers) Then
			If colEmployees.Count > 0 Then
				rstrNodeKey = "Emp" & CStr(colEmployees(1).PKEmployee)
			End If
		End If
		Exit Function

L0:
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmMain.ReturnNodeforEmp"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function

	''' <summary>
	''' Loads the rate table for the tax year through NMWRATES, then overwrites the rate in a fixed
	''' order: age band, then under-16 zero, then apprentice, then the living wage at 25 and over.
	''' Last, a first-year apprentice aged 19 or more gets the apprentice rate again. Example: a
	''' 26-year-old apprentice gets the apprentice rate in the first year and the living wage in
	''' later years.
	''' </summary>
	Private Function GetNationalMinimumWage(ByVal vlngTaxYear As Integer, ByVal vlngAge As Integer, ByVal vblnPreOct As Boolean, ByVal vblnApprentice As Boolean, ByVal vdtmPayEndDate As Date) As Double
		Dim blnFirstYearApprentice As Boolean

		On Error GoTo L0

		Dim dblRate As Double
		Dim lngYearsServed As Integer
		Dim objPAYE As New QPAYE1819.PAYEX
		With objPAYE
			.TaxYear = CShort(vlngTaxYear)
			.NMWRATES()
			' From tax year 2017 on, there is one rate set and the pre/post-October flag is
			' ignored. Earlier years choose the PreOct or PostOct rates by vblnPreOct.
			If vlngTaxYear >= 2017 Then
				Select Case vlngAge
					Case 16, 17
						dblRate = CDbl(.NMWAgeUnder18)
					Case 18 To 20
						dblRate = CDbl(.NMWAge18to20)
					Case 21 To 24
						dblRate = CDbl(.NMWAge21to24)
					Case Else
						dblRate = CDbl(.NMWAge25andOlder)
				End Select
				If vlngAge < 16 Then
					dblRate = 0
				End If
				If vblnApprentice Then
					dblRate = CDbl(.NMWAgeApprentice)
					' DateDiff by year counts calendar-year boundaries crossed, so one is taken off
					' when that anniversary of joining falls after the pay end. Joining in December
					' 2017 with a pay end in January 2018 gives 0, so that apprentice is first-year.
					lngYearsServed = CInt(DateDiff(DateInterval.Year, gobjGlobalData.CurrentEmployee.JoinDate, vdtmPayEndDate))
					If DateAdd(DateInterval.Year, lngYearsServed, gobjGlobalData.CurrentEmployee.JoinDate) > vdtmPayEndDate Then lngYearsServed = lngYearsServed - 1
					If lngYearsServed < 1 Then
						blnFirstYearApprentice = True
					Else
						blnFirstYearApprentice = False
					End If
				End If
				If vlngAge >= 25 Then
					dblRate = CDbl(.NLW)
				End If
				If blnFirstYearApprentice And vlngAge >= 19 Then
					dblRate = CDbl(.NMWAgeApprentice)
				End If
			Else
				' In years up to 2010, age 21 falls in the 18–21 rate. From 2011, age 21 gets the
				' adult rate. The living-wage override also requires tax year 2015 or later and a
				' pay end after the fixed cut-off date in the code.
				If vblnPreOct Then
					Select Case vlngAge
						Case 16, 17
							dblRate = CDbl(.NMW1617PreOct)
						Case 18 To 21
							If vlngTaxYear <= 2010 Then
								dblRate = CDbl(.NMW1821PreOct)
							ElseIf vlngAge = 21 Then
								dblRate = CDbl(.NMWAPreOct)
							Else
								dblRate = CDbl(.NMW1821PreOct)
							End If
						Case Else
							dblRate = CDbl(.NMWAPreOct)
					End Select
					If vlngAge < 16 Then
						dblRate = 0
					End If
					If vblnApprentice Then
						dblRate = CDbl(.NMWApprenticePreOct)
						lngYearsServed = CInt(DateDiff(DateInterval.Year, gobjGlobalData.CurrentEmployee.JoinDate, vdtmPayEndDate))
						If DateAdd(DateInterval.Year, lngYearsServed, gobjGlobalData.CurrentEmployee.JoinDate) > vdtmPayEndDate Then lngYearsServed = lngYearsServed - 1
						If lngYearsServed < 1 Then
							blnFirstYearApprentice = True
						Else
							blnFirstYearApprentice = False
						End If
					End If
					If vlngAge >= 25 And vlngTaxYear >= 2015 And vdtmPayEndDate > CDate("01/04/2016") Then
						dblRate = CDbl(.NLWPreOct)
					End If
					If blnFirstYearApprentice And vlngAge >= 19 Then
						dblRate = CDbl(.NMWApprenticePreOct)
					End If
				Else
					' Same selection order as the pre-October branch, using the PostOct rates.
					Select Case vlngAge
						Case 16, 17
							dblRate = CDbl(.NMW1617PostOct)
						Case 18 To 21
							If vlngTaxYear <= 2010 Then
								dblRate = CDbl(.NMW1821PostOct)
							ElseIf vlngAge = 21 Then
								dblRate = CDbl(.NMWAPostOct)
							Else
								dblRate = CDbl(.NMW1821PostOct)
							End If
						Case Else
							dblRate = CDbl(.NMWAPostOct)
					End Select
					If vlngAge < 16 Then
						dblRate = 0
					End If
					If vblnApprentice Then
						dblRate = CDbl(.NMWApprenticePostOct)
						lngYearsServed = CInt(DateDiff(DateInterval.Year, gobjGlobalData.CurrentEmployee.JoinDate, vdtmPayEndDate))
						If DateAdd(DateInterval.Year, lngYearsServed, gobjGlobalData.CurrentEmployee.JoinDate) > vdtmPayEndDate Then lngYearsServed = lngYearsServed - 1
						If lngYearsServed < 1 Then
							blnFirstYearApprentice = True
						Else
							blnFirstYearApprentice = False
						End If
					End If
					If vlngAge >= 25 And vlngTaxYear >= 2015 And vdtmPayEndDate > CDate("01/04/2016") Then
						dblRate = CDbl(.NLWPostOct)
					End If
					If blnFirstYearApprentice And vlngAge >= 19 Then
						dblRate = CDbl(.NMWApprenticePostOct)
					End If
				End If
			End If
			' PAYErr is checked only after the rate has been read. The raised source is not
			' "GALNETEC", so the handler re-raises it unchanged.
			If .PAYErr <> 0 Then
				Err.Raise(vbObjectError + 1, "frmMain.GetNationalMinimumWage", "Error " & CStr(.PAYErr) & " occured in PAYE1819.DLL")
			End If
		End With
		' Under 16 yields 0 unless the apprentice flag applies, because the apprentice step runs
		' after the zeroing step.
		Return dblRate

L0:
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmMain.GetNationalMinimumWage"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function
#End Region

End Class
