' Keeps the main form's pay record, the global current employee and the selected company in step
' with each other and with the database. The pay methods copy employee details onto mObjPay and
' work out the current pay period and leaver state from the pay frequency and last tax week or
' month. They also compute basic pay and reapply the pay history record in force. The search
' methods share mcolClientCodeCompanies and the 1-based cursor mlngClientCodeCount: cmdSearch
' showing "Search" runs a new query, ">" steps to the next result, and each step goes through
' SetClientCodeCompany. Every method re-raises errors, renaming a GALNETEC source to frmMain plus
' its own name.
Option Strict Off
Option Explicit On

Imports TelreNia.modDeclarations
Imports CYRITO.modDeclarations
Imports CYRITO
Imports IXVENOR.modDeclarations
Imports QPAYE1819.modDeclarations
Imports TelvaLia
Imports VALRAVAN
Imports VALDEVEL.modDeclarations
Imports GalneRen.modEnums
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports GalneRen.Interfaces
Imports GALNETEC.modDeclarations
Imports GALNETEC.EBU.Api
Imports CYRITO.clsQTACBL
Imports TalmevikBackupAndRestore
Imports GALNETEC.EBU.Api.AutoEnrolment.Enums
Imports GalneRen
Imports ADODB
Imports System.ComponentModel
Imports EBU.TransactionFactory.Entities

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Constants"

#End Region
	
#Region "Private Variables"

#End Region

#Region "Private Functions"

	Private Function EmployeeDataChanged() As Boolean

		Dim lblnOK As Boolean

		On Error GoTo ErrLabel

		Dim lobjHolidaysQ As CYRITO.clsPayHolidays

		' Only a pay record already submitted is refreshed; for any other status nothing is
		' touched and the function still returns True.
		If gobjGlobalData.CurrentEmployee.LastPayStatus = qgEmployeeStatusEnum.qgEmployeeStatusSubmitted Then
			With mObjPay
				.FKDepartment = gobjGlobalData.CurrentEmployee.FKDepartment
				.FKDivision = gobjGlobalData.CurrentEmployee.FKDivision
				.FKLocation = gobjGlobalData.CurrentEmployee.FKLocation
				.FKPayrollGroup = gobjGlobalData.CurrentEmployee.FKPayrollGroup
				.Director = gobjGlobalData.CurrentEmployee.Director
				.DirectorDate = gobjGlobalData.CurrentEmployee.DirectorDate 
				
				' Loads the holiday rows for this pay and, if the last row's HolidayGPPer differs
				' from the employee's, rewrites that row against the current PKPay and saves it.
				lobjHolidaysQ = New CYRITO.clsPayHolidays
				If (gobjCYRITO.TorteTecSelectPayHolidays(.PKPay, lobjHolidaysQ) = True) Then 
					If (lobjHolidaysQ.Item(lobjHolidaysQ.Count).HolidayGPPer <> gobjGlobalData.CurrentEmployee.HolidayGPPer) Then 
						lobjHolidaysQ.Item(lobjHolidaysQ.Count).HolidayGPPer = gobjGlobalData.CurrentEmployee.HolidayGPPer 
						lobjHolidaysQ.Item(lobjHolidaysQ.Count).FKPay = mObjPay.PKPay
						lblnOK = gobjCYRITO.TorteTecUpdateEntity("PayHoliday", lobjHolidaysQ.Item(lobjHolidaysQ.Count))
					End If
				End If
				
				.HolDays = gobjGlobalData.CurrentEmployee.HolsTaken
				.FKLUNICode = gobjGlobalData.CurrentEmployee.FKLUNICode 
				.TaxCode = gobjGlobalData.CurrentEmployee.CurTaxCode
				.CumulativeTaxBasis = gobjGlobalData.CurrentEmployee.CumulativeTaxBasis 
				.P45GP = gobjGlobalData.CurrentEmployee.P45GP 
				.P45Tax = gobjGlobalData.CurrentEmployee.P45Tax 
				.FKLUPaymentMethod = gobjGlobalData.CurrentEmployee.FKLUPaymentMethod 
				.CalculateStudentLoan = gobjGlobalData.CurrentEmployee.StudentLoan
				' With student loan turned off, any deduction already on the pay record is cleared
				' so it cannot be carried into this period.
				If (.CalculateStudentLoan = False) Then .SLoanDedn = 0
				.SSPStdDays = gobjGlobalData.CurrentEmployee.SSPQualifyingDays
			End With

			' The other pay inputs entered for the period are left as they were, which is what
			' this message tells the user.
			DisplayInformationMessage("The employee pay record has been updated with employee changes" & vbCrLf & "and the pay details input for this period have been retained.")
		End If

		' Success is reported as True; failures never return False but are re-raised from
		' ErrLabel.
		EmployeeDataChanged = True
		Exit Function

ErrLabel: 
		' Re-raises with the original number and description, replacing only a generic GALNETEC
		' source so the caller can see which method failed.
		With Err()
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.EmployeeDataChanged"
			.Raise(Err.Number, .Source, Err.Description)
		End With

		Exit Function

	End Function

	Private Function CheckLeaveDate(ByRef rblnLeaver As Boolean, ByVal vlngPayCount As Integer) As Boolean

		Dim lobjLUPayFreq As New CYRITO.clsLUPayFrequencys
		Dim ldtmPayPeriodEnd As Date
		Dim ldtmPayPeriodStart As Date
		Dim lstrPayFrequency As String
		Dim lblnOK As Boolean
		Dim lintEmployeeWMCount As Integer

		On Error GoTo ErrLabel

		' Resolves the employee's frequency key to its text, such as "Weekly", which drives the
		' Select Case below; Item(1) is taken as the single match.
		lblnOK = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", gobjGlobalData.CurrentEmployee.FKLUPayFrequency, lobjLUPayFreq)
		lstrPayFrequency = lobjLUPayFreq.Item(1).PayFrequency
		' Starts from the last tax week or month paid. A terminated employee moves forward by one
		' period step, while an unpaid one (zero) is placed in the first period. For example,
		' 2-weekly with LastTaxWM 6 becomes 8 when terminated, and 0 becomes 2 otherwise.
		lintEmployeeWMCount = gobjGlobalData.CurrentEmployee.LastTaxWM
		Select Case lstrPayFrequency
		Case "Weekly"
			If gobjGlobalData.CurrentEmployee.LastPayStatus = qgEmployeeStatusEnum.qgEmployeeStatusTermination Then
				lintEmployeeWMCount = lintEmployeeWMCount + 1
			Else
				If lintEmployeeWMCount = 0 Then lintEmployeeWMCount = 1
			End If

			' Week-based frequencies pass the count straight to ReturnPayPeriodWeekStartAndEnd to
			' get the period dates.
			Call ReturnPayPeriodWeekStartAndEnd(lstrPayFrequency, ldtmPayPeriodStart, ldtmPayPeriodEnd, lintEmployeeWMCount)

		Case "2-weekly"
			If gobjGlobalData.CurrentEmployee.LastPayStatus = qgEmployeeStatusEnum.qgEmployeeStatusTermination Then
				lintEmployeeWMCount = lintEmployeeWMCount + 2
			Else
				If lintEmployeeWMCount = 0 Then lintEmployeeWMCount = 2
			End If

			Call ReturnPayPeriodWeekStartAndEnd(lstrPayFrequency, ldtmPayPeriodStart, ldtmPayPeriodEnd, lintEmployeeWMCount)

		Case "4-weekly"
			If gobjGlobalData.CurrentEmployee.LastPayStatus = qgEmployeeStatusEnum.qgEmployeeStatusTermination Then
				lintEmployeeWMCount = lintEmployeeWMCount + 4
			Else
				If lintEmployeeWMCount = 0 Then lintEmployeeWMCount = 4
			End If

			Call ReturnPayPeriodWeekStartAndEnd(lstrPayFrequency, ldtmPayPeriodStart, ldtmPayPeriodEnd, lintEmployeeWMCount)

		Case "Monthly"
			If gobjGlobalData.CurrentEmployee.LastPayStatus = qgEmployeeStatusEnum.qgEmployeeStatusTermination Then
				lintEmployeeWMCount = lintEmployeeWMCount + 1
			Else
				If lintEmployeeWMCount = 0 Then lintEmployeeWMCount = 1
			End If 
			' Month-based branches store the count on mObjPay.TaxWM before calling
			' ReturnPayPeriodMonthStartAndEnd, because that call is not given the count.
			mObjPay.TaxWM = lintEmployeeWMCount
			Call ReturnPayPeriodMonthStartAndEnd(ldtmPayPeriodStart, ldtmPayPeriodEnd, lstrPayFrequency)

		Case "Quarterly"
			If gobjGlobalData.CurrentEmployee.LastPayStatus = qgEmployeeStatusEnum.qgEmployeeStatusTermination Then
				' Quarterly steps by 4 and half-yearly by 6, as the code stands.
				lintEmployeeWMCount = lintEmployeeWMCount + 4
			Else
				If lintEmployeeWMCount = 0 Then lintEmployeeWMCount = 4
			End If
			
			mObjPay.TaxWM = lintEmployeeWMCount
			Call ReturnPayPeriodMonthStartAndEnd(ldtmPayPeriodStart, ldtmPayPeriodEnd, lstrPayFrequency)

		Case "Half-Yearly"
			If gobjGlobalData.CurrentEmployee.LastPayStatus = qgEmployeeStatusEnum.qgEmployeeStatusTermination Then
				lintEmployeeWMCount = lintEmployeeWMCount + 6
			Else
				If lintEmployeeWMCount = 0 Then lintEmployeeWMCount = 6
			End If
			mObjPay.TaxWM = lintEmployeeWMCount
			Call ReturnPayPeriodMonthStartAndEnd(ldtmPayPeriodStart, ldtmPayPeriodEnd, lstrPayFrequency)

		Case "Annual"
			If gobjGlobalData.CurrentEmployee.LastPayStatus = qgEmployeeStatusEnum.qgEmployeeStatusTermination Then
				' A terminated annual employee with no count gets mint_RTI_UNPAID and no period
				' dates. Both dates keep the Date default, so the leave-date test below cannot
				' pass; the same holds for any frequency text not listed.
				If lintEmployeeWMCount = 0 Then lintEmployeeWMCount = mint_RTI_UNPAID
			Else
				Call ReturnPayPeriodMonthStartAndEnd(ldtmPayPeriodStart, ldtmPayPeriodEnd, lstrPayFrequency)
			End If

		End Select

		' The bounds are strict, so a leave date falling exactly on the period start or end does
		' not count as leaving within the period.
		If gobjGlobalData.CurrentEmployee.LeaveDate > ldtmPayPeriodStart And gobjGlobalData.CurrentEmployee.LeaveDate < ldtmPayPeriodEnd Then
			' With a P45(1) status present the user is warned and rblnLeaver keeps its incoming
			' value; without one the employee is treated as not leaving.
			If gobjGlobalData.CurrentEmployee.P451Status.Length > 0 Then
				'A p45(1) has been submitted and we need to pay this employee as a final payment
				DisplayInformationMessage("A P45(1) has been submitted for this employee. This payment must be taxed as a Final Payment")

			Else
				rblnLeaver = False
			End If
		End If

		' A zero pay count marks the employee as a leaver whatever the date test decided above.
		If vlngPayCount = 0 Then rblnLeaver = True


		CheckLeaveDate = True
		Exit Function

ErrLabel: 
		With Err()
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.CheckLeaveDate"
			.Raise(Err.Number, .Source, Err.Description)
		End With


	End Function

	Private Function PopulateBasicPay(ByVal vlngPayInterval As Integer) As Boolean

		On Error GoTo ErrLabel

		With mObjPay

			' Chooses the formula by frequency group; for any other frequency the basic fields are
			' left as they are, apart from the final rounding of BasicPay.
			Select Case gobjGlobalData.PayFrequency
			Case qgPayFrequencyEnum.qgPayFrequency2Weekly, qgPayFrequencyEnum.qgPayFrequency4Weekly, qgPayFrequencyEnum.qgPayFrequencyWeekly
				If gobjGlobalData.CurrentEmployee.Salaried Then
					.BasicHrs = 0
					.BasicRate = 0
					' Weekly-based salaried pay is Salary times the number of weeks paid. An
					' hourly employee on 37.5 hours at rate 10 with NoWksPay 2 gets BasicHrs 75
					' and BasicPay 750.
					.BasicPay = gobjGlobalData.CurrentEmployee.Salary * .NoWksPay
				Else
					.BasicHrs = gobjGlobalData.CurrentEmployee.StdHours * .NoWksPay
					.BasicRate = gobjGlobalData.CurrentEmployee.PayRate
					.BasicPay = CDbl(FormatString(CStr(.BasicHrs * .BasicRate), mstr_CURRENCY_FORMAT))
				End If

			Case qgPayFrequencyEnum.qgPayFrequencyMonthly, qgPayFrequencyEnum.qgPayFrequencyQuarterly, qgPayFrequencyEnum.qgPayFrequencyHalfYearly, qgPayFrequencyEnum.qgPayFrequencyAnnually


				' Pro rata is used only for a new employee flagged for pro rata on the first
				' payment, and only when the global frequency is monthly; otherwise the plain
				' salary split applies.
				If gobjGlobalData.CurrentEmployee.Salaried Then
					'New Pro Rata calculations to be completed according to the 
					' calculation type selected (on employee maintenance screen).
					If gobjGlobalData.CurrentEmployee.ProRataFirstPayment _
					   And gobjGlobalData.CurrentEmployee.LastPayStatus = qgEmployeeStatusEnum.qgEmployeeStatusNew _
					   And gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly Then

						.BasicHrs = 0
						.BasicRate = 0
						Select Case gobjGlobalData.CurrentEmployee.ProRataCalculationType
						Case modEnums.ProRataCalculationTypeEnum.ProRataBy365Days
							'Calendar Days Annualised 365
							.BasicPay = (gobjGlobalData.CurrentEmployee.Salary / 365) * gobjGlobalData.CurrentEmployee.ProRataDaysWorked
						Case modEnums.ProRataCalculationTypeEnum.ProRataBy252Days
							'Working Days Annualised 261
							.BasicPay = (gobjGlobalData.CurrentEmployee.Salary / 261) * gobjGlobalData.CurrentEmployee.ProRataDaysWorked
						Case modEnums.ProRataCalculationTypeEnum.ProRataByMonth
							'GP based
							.BasicPay = (gobjGlobalData.CurrentEmployee.Salary / 12) * (gobjGlobalData.CurrentEmployee.ProRataDaysWorked / WorkingDaysInMonth(.PayDate))

						End Select
					Else
						.BasicHrs = 0
						.BasicRate = 0
						' Salary divided by the number of intervals in a year: interval 1 gives
						' Salary/12 and interval 3 gives Salary/4, so 24000 quarterly is 6000.
						.BasicPay = gobjGlobalData.CurrentEmployee.Salary / (12 / vlngPayInterval)
					End If
				Else
					' Hours are split the same way and rounded through the currency format before
					' being multiplied by the rate.
					.BasicHrs = FormatString(CStr(gobjGlobalData.CurrentEmployee.StdHours / (12 / vlngPayInterval)), mstr_CURRENCY_FORMAT)
					.BasicRate = gobjGlobalData.CurrentEmployee.PayRate
					.BasicPay = CDbl(FormatString(CStr(.BasicHrs * .BasicRate), mstr_CURRENCY_FORMAT))
				End If

			End Select

			' Every branch's BasicPay is rounded to the currency format here, so computed pro rata
			' values are also stored to two places.
			.BasicPay = CDbl(FormatString(CStr(.BasicPay), mstr_CURRENCY_FORMAT))
		End With

		Return True

ErrLabel: 
		With Err()
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.PopulateBasicPay"
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	Public Function PopulateFromPayHistory(ByVal vlngTaxWM As Integer, ByVal vlngPKEmployee As Integer, Optional ByVal vblnSuppressPayRateMsg As Boolean = False) As Boolean

		Dim lintCount As Integer
		Dim lblnOK As Boolean
		Dim lobjLUFreqs As CYRITO.clsLUPayFrequencys
		Dim lblnPopulatedSaved As Boolean
		Dim lobjPayHistorys As New CYRITO.clsPayHistorys
		Dim ldtmStartDate As Date
		Dim ldtmPayHistStartDate As Date
		Dim ldtmPeriodEnd As Date
		Dim lintPayHistIndex As Integer
		Dim lstrMessage As String

		On Error GoTo ErrLabel

		Dim lobjFormsColl As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
		' Reaches the MDI form through the open forms collection by name, so its pay frequency and
		' calculation type combos can be set from here.
		Dim lfrmMDI As frmMDI = DirectCast(lobjFormsColl.Item("frmMDI"), frmMDI)

		lobjPayHistorys = New CYRITO.clsPayHistorys

		If gobjCYRITO.TorteTecSelectPayHistoryByEmployee(lobjPayHistorys, vlngPKEmployee) = True Then

			'First determine if there is start of a pay period with the Pay Interval greater than
			'or equal to the start date of the latest pay history record.
			Call ReturnPayPeriodStartAndEnd(vlngTaxWM, vlngPKEmployee, ldtmPeriodEnd, ldtmStartDate, 0, GalneRen.AutoEnrolment.Enums.PayPeriodPRPType.Normal)

			' Picks the record with the latest StartDate not after the period start. Take three
			' records starting before, just before and after that start: the middle one wins. The
			' first eligible record is always taken while the found date is still the empty Date,
			' and on equal dates the later index wins because of >=.
			For lintCount = 1 To lobjPayHistorys.Count

				With lobjPayHistorys.Item(lintCount)
					If .StartDate <= ldtmStartDate Then
						If .StartDate >= ldtmPayHistStartDate Or ldtmPayHistStartDate = CDate("00:00:00") Then 
							ldtmPayHistStartDate = .StartDate
							lintPayHistIndex = lintCount
						End If
					End If
				End With
			Next lintCount

			' If no history record starts on or before the period, the employee is left unchanged
			' and the function still returns True.
			If lintPayHistIndex > 0 Then
				With lobjPayHistorys.Item(lintPayHistIndex)
					gobjGlobalData.CurrentEmployee.PayRate = .PayRate
					gobjGlobalData.CurrentEmployee.Salaried = .Salaried
					gobjGlobalData.CurrentEmployee.Salary = .Salary
					gobjGlobalData.CurrentEmployee.StdHours = .StdHours
					gobjGlobalData.CurrentEmployee.FKLUPayFrequency = .FKPayFrequency
					gobjGlobalData.CurrentEmployee.PayDate = .StartDate
					gobjGlobalData.CurrentEmployee.CalculationType = .CalculationType
					' A combo with one entry is forced to index 0; otherwise CalculationType is
					' used directly as the list index.
					If lfrmMDI.cboCalcType.Items.Count = 1 Then
						lfrmMDI.cboCalcType.SelectedIndex = 0
					Else
						lfrmMDI.cboCalcType.SelectedIndex = gobjGlobalData.CurrentEmployee.CalculationType
					End If
					' Only a row with Null status is marked Changed, so any other portal status
					' the employee already carries is kept.
					If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = qgPortalRowStatus.qgPortalRowStatusNull Then _
						gobjGlobalData.CurrentEmployee.enmPortalRowStatus = qgPortalRowStatus.qgPortalRowStatusChanged
					lblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

					lobjLUFreqs = New CYRITO.clsLUPayFrequencys
					lblnOK = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", gobjGlobalData.CurrentEmployee.FKLUPayFrequency, lobjLUFreqs)
					' Populated is saved, cleared while the frequency text is set, then restored,
					' so anything reading it during that assignment sees the form as not
					' populated.
					lblnPopulatedSaved = Populated
					Populated = False
					lfrmMDI.cboPayFrequency.Text = lobjLUFreqs.Item(1).PayFrequency
					Populated = lblnPopulatedSaved

					' Maps the frequency text, ignoring case, to the global enum; unknown text
					' sets qgPayFrequencyNone, which PopulateBasicPay then does not price.
					Select Case UCase(lobjLUFreqs.Item(1).PayFrequency)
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

					' Selects the combo entry by its item data rather than by text, using the enum
					' just set.
					lfrmMDI.cboPayFrequency.SelectedIndex = GetListIndexFromItemDataCbo(lfrmMDI.cboPayFrequency, gobjGlobalData.PayFrequency)

					' PayDate and CalculationType are written again and the employee saved a
					' second time, so the values last stored come from the history record rather
					' than from anything the combo assignments changed.
					gobjGlobalData.CurrentEmployee.PayDate = .StartDate
					gobjGlobalData.CurrentEmployee.CalculationType = .CalculationType

					If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = qgPortalRowStatus.qgPortalRowStatusNull Then _
						gobjGlobalData.CurrentEmployee.enmPortalRowStatus = qgPortalRowStatus.qgPortalRowStatusChanged
					lblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

					If vblnSuppressPayRateMsg = False Then
						' The message appears only when it is not suppressed and the chosen record
						' starts after the period end returned above.
						If .StartDate > ldtmPeriodEnd Then
							lstrMessage = "Employee Pay Rate changes within pay period. This will not be a Pro-Rata Rate change."
							DisplayInformationMessage(lstrMessage)
						End If
					End If
				End With
			End If
		End If
		
		Return True

ErrLabel: 
		With Err()
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.PopulateFromPayHistory"
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	Private Function CompanySearch() As Boolean

		On Error GoTo ErrLabel

		' The button text is the mode: "Search" starts a new query from the first result, anything
		' else advances to the next result.
		If cmdSearch.Text = "Search" Then
			mlngClientCodeCount = 1
			mcolClientCodeCompanies = New CYRITO.clsCompanys
			' The query is limited to companies for the current user and uses the chosen
			' comparison and search text; the first match is applied at once.
			If gobjCYRITO.TorteTecSelectCompanyforSearch(mcolClientCodeCompanies, gobjGlobalData.CurrentUser.PKUser, mint_RTI_OFF, cboSearchComparison.SelectedIndex, txtSearchString.Text) = True Then
				Call SetClientCodeCompany(mlngClientCodeCount)

				' Several matches turn the button into a narrow ">" step button and show previous
				' and clear; a single match is applied and the search is reset straight away.
				If mcolClientCodeCompanies.Count > 1 Then
					cmdSearch.Text = ">"
					cmdSearch.Width = 25
					cmdSearch.Left = mlng_NEXT_LEFT_POSITION
					cmdPrevious.Width = 25
					cmdPrevious.Visible = True
					cmdClearSearch.Visible = True
				Else
					Call ResetSearch()
					txtSearchString.Text = ""
					txtSearchString.Focus()
				End If
			Else
				DisplayInformationMessage("No records found")
				txtSearchString.Focus()
			End If
		Else
			mlngClientCodeCount = mlngClientCodeCount + 1
			If mlngClientCodeCount <= mcolClientCodeCompanies.Count Then
				Call SetClientCodeCompany(mlngClientCodeCount)
			Else
				' Stepping past the last result resets the search, leaving the last company
				' applied as current.
				If mcolClientCodeCompanies.Count > 1 Then
					Call ResetSearch()
					txtSearchString.Text = ""
					txtSearchString.Focus()
				End If
			End If
		End If 

		Exit Function

ErrLabel: 
		With Err()
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.CompanySearch"
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	Private Function ClientCodeSearch() As Boolean

		Dim lintFirstActiveCompanyIndex As Short
		Dim i As Integer

		On Error GoTo ErrLabel
		If cmdSearch.Text = "Search" Then
			mlngClientCodeCount = 1
			mcolClientCodeCompanies = New CYRITO.clsCompanys
			If gobjCYRITO.TorteTecSelectCompanyforClientCodeSearch(mcolClientCodeCompanies, gobjGlobalData.CurrentUser.PKUser, CYRITO.clsQTACBL.TorteTecSearchField.qgSearchFieldClientCode, cboSearchComparison.SelectedIndex, txtSearchString.Text) = True Then
				' Skips closed companies to the first open one. For closed, closed, open, the
				' cursor moves 2, 3 and stops on index 3, which is then applied. If the last entry
				' is reached and is also closed, the user is told and no company is applied.
				For i = 1 To mcolClientCodeCompanies.Count
					If mcolClientCodeCompanies.Item(i).Closed = True And i = mcolClientCodeCompanies.Count Then
						DisplayInformationMessage("No active company found.")
						txtSearchString.Focus()
						Exit Function
					End If
					If mcolClientCodeCompanies.Item(i).Closed = False Then Exit For
					mlngClientCodeCount = i + 1
				Next i
				' i holds the open company's index here, which equals mlngClientCodeCount.
				Call SetClientCodeCompany(i)

				If mcolClientCodeCompanies.Count > 1 Then
					cmdSearch.Text = ">"
					cmdSearch.Width = 25
					cmdSearch.Left = mlng_NEXT_LEFT_POSITION
					cmdPrevious.Width = 25
					cmdPrevious.Visible = True
					cmdClearSearch.Visible = True
				Else
					Call ResetSearch()
					txtSearchString.Text = ""
					txtSearchString.Focus()
				End If
			Else
				DisplayInformationMessage("No records found")
				txtSearchString.Focus()
			End If
		Else
			mlngClientCodeCount = mlngClientCodeCount + 1
			lintFirstActiveCompanyIndex = mlngClientCodeCount
			' i only bounds the iterations; the cursor itself indexes the list. For open, closed,
			' open with the cursor on 1, it moves to 2, sees it closed and stops on 3.
			For i = lintFirstActiveCompanyIndex To mcolClientCodeCompanies.Count
				' Reaching the last entry while it is closed ends the step with a message, leaving
				' the cursor on that entry and the previous company applied.
				If mcolClientCodeCompanies.Item(mlngClientCodeCount).Closed = True And mlngClientCodeCount = mcolClientCodeCompanies.Count Then
					DisplayInformationMessage("No active company found.")
					txtSearchString.Focus()
					Exit Function
				End If
				If mcolClientCodeCompanies.Item(mlngClientCodeCount).Closed = False Then Exit For
				mlngClientCodeCount = mlngClientCodeCount + 1
			Next i

			' A cursor already on the last entry moves to Count+1, the loop does not run, and a
			' multi-result search is reset.
			If mlngClientCodeCount <= mcolClientCodeCompanies.Count Then
				Call SetClientCodeCompany(mlngClientCodeCount)
			Else
				If mcolClientCodeCompanies.Count > 1 Then
					Call ResetSearch()
					txtSearchString.Text = ""
					txtSearchString.Focus()
				End If
			End If
		End If

		Exit Function

ErrLabel: 
		With Err()
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.ClientCodeSearch"
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	Private Function SetClientCodeCompany(ByVal vlngCompanyIndex As Integer) As Boolean

		Dim lobjCompany As New CYRITO.clsCompany
		Dim lblnOK As Boolean
		Dim lobjCompanys As New CYRITO.clsCompanys

		On Error GoTo ErrLabel

		' Reloads the full company record by key rather than using the search result; if that load
		' fails, nothing changes.
		lblnOK = gobjCYRITO.TorteTecSelectEntity("Company", mcolClientCodeCompanies.Item(vlngCompanyIndex).PKCompany, lobjCompanys)
		If lblnOK = True Then
			gobjGlobalData.CurrentCompany = lobjCompanys.Item(1)

			' Within the same section only the company is changed; otherwise the user's current
			' section is switched first, and that call carries the change through.
			If gobjGlobalData.CurrentUser.FKCurrentSection = lobjCompanys.Item(1).FKSection Then
				Call SetNewCompany(gobjGlobalData.CurrentCompany.CompanyName, True)
			Else
				gobjGlobalData.CurrentUser.FKCurrentSection = lobjCompanys.Item(1).FKSection
				Call SetNewCurrentSection(gobjGlobalData.CurrentUser.FKCurrentSection, True)
			End If
		End If

		Exit Function

ErrLabel: 
		With Err()
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.SetClientCodeCompany"
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	Private Function SetClientCodeCompanyOnSearch() As Boolean

		Dim lblnOK As Boolean

		On Error GoTo ErrLabel

		' Acts only when companies are tracked by client code and the employee cursor is still
		' within the employee search results.
		If gobjGlobalData.CompanyClientCode AndAlso mlngEmployeeCount <= mcolSearchEmployeesForCompanys.Count Then
			If Not gobjGlobalData.CurrentCompany.PKCompany = mcolSearchEmployeesForCompanys.Item(mlngEmployeeCount).FKCompany Then
				' Replaces the client code result list with just the employee's company, so index
				' 1 is that company and any earlier step-through list is discarded.
				mcolClientCodeCompanies = New CYRITO.clsCompanys
				lblnOK = gobjCYRITO.TorteTecSelectEntity("Company", mcolSearchEmployeesForCompanys.Item(mlngEmployeeCount).FKCompany, mcolClientCodeCompanies)
				If lblnOK = True Then 
					Call SetClientCodeCompany(1)
					' The section is set again from the loaded company, with False instead of the
					' True passed inside SetClientCodeCompany.
					Call SetNewCurrentSection(mcolClientCodeCompanies.Item(1).FKSection, False)
				End If
			End If
		End If

		Exit Function

ErrLabel: 
		With Err()
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.SetClientCodeCompanyOnSearch"
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

#End Region

End Class
