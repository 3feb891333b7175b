' Converts an employee's statutory pay record into at most two weekly SPP rows on the current pay
' and adds their amounts to the pay's SPP total. The first With block works out the starting weeks
' and the first seven-day period from the record's dates. The second block finds the previous
' pay's cutoff, then steps through two consecutive periods and keeps only those ending after that
' cutoff and on or before the pay date. For each kept period it loads rates, settles average
' weekly earnings once, prices the week and marks it not due where a rule applies.
' AverageWeeklyEarningsSPP and mObjPay are shared state that this method reads and changes.
Option Strict Off
Option Explicit On

Imports GalneRen.Generic.modGeneric
Imports GalneRen.Generic.clsGeneralDataHandler
Imports GalneRen.Generic.Constants.clsDefaultColumnValues
Imports GalneRen.Generic.Constants.clsWinErrors
Imports VALRAVAN
Imports VALRAVAN.Versions
Imports VALRAVAN.Errors
Imports VALRAVAN.Local
Imports TelreNia
Imports GalneRen.Generic.Constants
Imports GALNETEC.modDeclarations
Imports CYRITO
Imports QPAYE1819
Imports errors = CYRITO.Errors.clsQG.clsErrors


Partial Friend Class frmMain
	Inherits Form

#Region " Local Variables "
#End Region

#Region " Public Procedures "

	''' <summary>
	''' Returns True on normal completion, including the early exit when no actual date exists. Any
	''' error is re-raised to the caller rather than returned as False.
	''' </summary>
	Public Function CopyEmpSPPToPaySPP(ByVal vobjEmployeeSPP As CYRITO.clsEmployeeSPP) As Boolean

		Dim lblnAdoption As Boolean
		' Set only when ActualDate is blank, meaning the week is still projected from the expected
		' date and cannot be paid yet.
		Dim lblnACCN As Boolean
		Dim ldtmPeriodStartDate As Date
		Dim ldtmPeriodEndDate As Date
		Dim ldtmStartDate As Date
		Dim ldtmEndDate As Date
		Dim lobjPayRate As New PAYEX
		Dim lstrErrorMessage As String
		Dim lintLoop As Integer
		Const RAISING_DATE_OF_PAYE1819 As String = "06/04/2018"
		Dim llngAverageWeeklyEarnings As Double
		Dim lintWeeksBetweenAWE As Integer
		Dim ldtmEndOfLastTaxYear As Date
		Dim llngLowerBand As Double
		Dim ldtmEndOfFirstPreviousTaxYear As Date
		Dim lobjlastyearpays As clsLastYearPays
		Dim blnBlankError As Boolean = True
		Dim frm As frmAverageWeeklyEarnings


		Const csFAILED_HEADER As String = "frmMain.CopyEmpSPPToPaySPP"
		' Every runtime error jumps to PROC_ERR, which re-raises it to the caller.
		On Error GoTo PROC_ERR

		With vobjEmployeeSPP

			' A real leave date overrides any stop date already on the record, so weeks ending
			' after leaving are refused further down.
			If gobjGlobalData.CurrentEmployee.LeaveDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
				.SPPStop = gobjGlobalData.CurrentEmployee.LeaveDate
			End If

			'makes sure that the start dates are always on a SUNDAY

			If .Adoption = True Then 'Adoption pay, so can be up to 55 weeks or less (N.B. needs to be consecutive weeks)

				' ldtmStartDate keeps its default value when MatchNotified is blank, and the
				' earnings search date is then built from that default.
				If .MatchNotified > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then 'match notified date has been entered
					ldtmStartDate = .MatchNotified

					'keep going back until first SUNDAY is found
					Do Until Weekday(ldtmStartDate, FirstDayOfWeek.Sunday) = vbSunday
						' Steps back one day at a time, at most six times, to reach the Sunday of
						' that week.
						ldtmStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, ldtmStartDate)
					Loop

				End If

				lblnAdoption = True

			Else 'Maternity Pay

				If .ExpectedDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

					ldtmEndDate = .ExpectedDate

					'keep going back until first SUNDAY is found
					Do Until Weekday(ldtmEndDate, FirstDayOfWeek.Sunday) = vbSunday
						' For example, a Wednesday expected date moves back three days to its
						' Sunday, and the following line sets the start 105 days (15 weeks)
						' earlier, which is also a Sunday.
						ldtmEndDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, ldtmEndDate)
					Loop

					'advise start date
					ldtmStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -105, ldtmEndDate)

				End If

			End If

			'Does the employee have an actual date?  If so, then pay from then

			If .ActualDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

				' With ActualDate set but ExpectedDate blank, the period dates stay at their
				' defaults and the weekly loop below does nothing.
				If .ExpectedDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

					'What if the user has entered a date when notified of pregnancy/leave start???

					If .NotifiedLeaveStart > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

						' A notified leave start, when present, takes priority over the actual
						' date as the first paid day.
						ldtmPeriodStartDate = .NotifiedLeaveStart

					Else

						ldtmPeriodStartDate = .ActualDate

					End If

					ldtmPeriodEndDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 6, ldtmPeriodStartDate)

				End If

			Else 'No ACCN, so use expected date

				' With no actual date, the period is projected from the expected date, and
				' lblnACCN later blocks payment for it.
				ldtmPeriodStartDate = .ExpectedDate

				ldtmPeriodEndDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 6, ldtmPeriodStartDate)
				lblnACCN = True
			End If

			If .AverageWeeklyEarnings > 0 Then

				AverageWeeklyEarningsSPP = .AverageWeeklyEarnings

			Else

				' Zero is the signal, checked inside the loop, that earnings must be calculated or
				' asked for.
				AverageWeeklyEarningsSPP = 0 'Zero out value so it'll be recalculated

			End If

		End With

		With mcolPaySPPs

			ldtmEndOfFirstPreviousTaxYear = mObjPay.PayDate
			ldtmEndOfFirstPreviousTaxYear = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, ldtmEndOfFirstPreviousTaxYear)
			' The cutoff starts as the day before this pay and is handed to FindPreviousPayDate
			' together with the employee. Only periods ending after the resulting date are paid on
			' this run.
			FindPreviousPayDate(ldtmEndOfFirstPreviousTaxYear, mObjPay.FKEmployee)

			' If no earlier pay date is set, the latest row from last year's pays supplies the
			' cutoff instead. The collection is indexed from 1, so Item(Count) is its last row.
			If ldtmEndOfFirstPreviousTaxYear <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

				lobjlastyearpays = New clsLastYearPays

				If Not gobjCYRITO.TorteTecSelectLastYearPaysLatestbyEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, lobjlastyearpays) Then

					'everything should be fine

				Else

					ldtmEndOfFirstPreviousTaxYear = lobjlastyearpays.Item(lobjlastyearpays.Count).PayDate

				End If

			End If


			' Two passes check the period and the following week, so one run can add a row for
			' each of two weeks.
			For lintLoop = 0 To 1

				If ldtmPeriodStartDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
					'changed 25/3/2004
					If ldtmPeriodEndDate <= mObjPay.PayDate And ldtmPeriodEndDate > ldtmEndOfFirstPreviousTaxYear Then

						' The Sunday of the week containing this fixed date is the boundary.
						' Periods starting before it are priced with the previous tax year's
						' rates.
						ReturnSundayInWeek(RAISING_DATE_OF_PAYE1819, ldtmEndOfLastTaxYear)

						If ldtmPeriodStartDate < ldtmEndOfLastTaxYear Then

							With lobjPayRate

								' The tax year is the first four characters of the global tax year
								' read as an integer. Rates are reloaded only when that year
								' changes, so the second pass usually reuses llngLowerBand.
								If .TaxYear <> CInt(LeftString(gobjGlobalData.TaxYear, 4)) - 1 Then
									.TaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4)) - 1
									' PAYErr is primed to a non-zero value before NIC and SPPRATES
									' run, so if the rate object never clears it, the check below
									' raises an error.
									.PAYErr = 32767
									.PayDate = 0
									Call .NIC()
									Call .SPPRATES()
									'PAYErr check
									If (.PAYErr <> 0) Then
										Err.Raise(vbObjectError + 1, csFAILED_HEADER, "Error " & .PAYErr & " occurred in PAYE1819.DLL")
									End If
									llngLowerBand = CDbl(lobjPayRate.SPPLower)
								End If
							End With

						Else

							'Pay first year of pay, based on current tax year
							With lobjPayRate

								If .TaxYear <> CInt(LeftString(gobjGlobalData.TaxYear, 4)) Then
									.TaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4))
									.PAYErr = 32767
									.PayDate = 0
									Call .NIC()
									Call .SPPRATES()
									'PAYErr check
									If (.PAYErr <> 0) Then
										Err.Raise(vbObjectError + 1, csFAILED_HEADER, "Error " & .PAYErr & " occurred in PAYE1819.DLL")
									End If
									llngLowerBand = CDbl(lobjPayRate.SPPLower)
								End If
							End With

						End If

						' No row is added for a projected week. The reason is shown to the user
						' and also logged as a pay anomaly.
						If lblnACCN = True Then
							'dont pay anything because the pay date is before the person had a child
							If lblnAdoption = True Then

								lstrErrorMessage = "To pay SPP, an actual Placement Date is required"

								Call DisplayInformationMessage(lstrErrorMessage)

								'mantis 2155
								Call InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname & ", " & _
									 gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo, _
									 lstrErrorMessage, gobjGlobalData.CurrentCompany.CompanyName, _
									 gobjGlobalData.CurrentCompany.ClientNumber, "")
								'end mantis 2155

							Else

								lstrErrorMessage = "To pay SPP, an actual Date of Birth is required"

								Call DisplayInformationMessage(lstrErrorMessage)

								'mantis 2155
								Call InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname & ", " & _
									gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo, _
									lstrErrorMessage, gobjGlobalData.CurrentCompany.CompanyName, _
									gobjGlobalData.CurrentCompany.ClientNumber, "")
								'end mantis 2155

							End If
							' Leaving the loop here also skips the second week, and the function
							' still returns True.
							Exit For
						End If

						' The new row is always the last item, so mcolPaySPPs(mcolPaySPPs.Count())
						' below refers to it.
						.Add("")

						BasicPayAdjustment = vobjEmployeeSPP.BasicAdjustment

						If AverageWeeklyEarningsSPP = 0 Then

							' The search date is six days after ldtmStartDate, not the current
							' period. Once a non-zero figure is stored, the second pass does not
							' recalculate it.
							If Not CalculateAverageWeeklyEarnings(llngAverageWeeklyEarnings, DateAdd(Microsoft.VisualBasic.DateInterval.Day, 6, ldtmStartDate), mObjPay.FKEmployee, CInt(mObjPay.TaxWM), lintWeeksBetweenAWE, False) Then

								' When no figure can be calculated, the user enters one in a modal
								' form, and whatever it returns is used, including zero.
								frm = New frmAverageWeeklyEarnings
								frm.SearchDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 6, ldtmStartDate)

								frm.ShowDialog()
								AverageWeeklyEarningsSPP = frm.AverageWeeklyEarnings
								frm.Dispose()

							Else

								If Not AverageWeeklyEarningsSPP = -1 Then
									AverageWeeklyEarningsSPP = llngAverageWeeklyEarnings
								End If

							End If

						End If


						mcolPaySPPs(mcolPaySPPs.Count()).FKPay = mObjPay.PKPay

						'PDR 1273 SPP only payable if employee is earning more than the LEL
						If AverageWeeklyEarningsSPP < vobjEmployeeSPP.LEL Then
							mcolPaySPPs(mcolPaySPPs.Count()).SPPAmount = 0
							mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDueReason = "Employee's average weekly earnings are less than the LEL"
							mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDue = True
							mcolPaySPPs(mcolPaySPPs.Count()).SPPStartDate = ldtmPeriodStartDate
							mcolPaySPPs(mcolPaySPPs.Count()).SPPEndDate = ldtmPeriodEndDate
						Else
							'Calculates 90% of average weekly earnings
							If AverageWeeklyEarningsSPP * 0.9 < llngLowerBand And AverageWeeklyEarningsSPP <> 0 Then
								' Adding 0.005 before rounding pushes most partial pennies upward.
								' For example, earnings of 123.45 give 111.105, which becomes
								' 111.11.
								mcolPaySPPs(mcolPaySPPs.Count()).SPPAmount = Math.Round(((AverageWeeklyEarningsSPP * 0.9) + 0.005), 2) 'statutory % (rounded to 2 decimal places)
							Else
								' The lower band is paid whenever 90% of earnings reaches it, so
								' it caps the weekly amount. It is also paid when earnings are
								' zero but not below the LEL.
								mcolPaySPPs(mcolPaySPPs.Count()).SPPAmount = llngLowerBand  'statutory lowerbandminimum
							End If
							mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDue = False
							mcolPaySPPs(mcolPaySPPs.Count()).SPPStartDate = ldtmPeriodStartDate
							mcolPaySPPs(mcolPaySPPs.Count()).SPPEndDate = ldtmPeriodEndDate
							mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDueReason = ""
						End If

						'Has the SPP been stopped?

						If vobjEmployeeSPP.SPPStop > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And vobjEmployeeSPP.SPPStop < ldtmPeriodEndDate Then

							mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDue = True
							mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDueReason = "Employee's SPP benefits were stopped on " & FormatString(CStr(vobjEmployeeSPP.SPPStop), DateFormat())
							mcolPaySPPs(mcolPaySPPs.Count()).SPPAmount = 0

						Else

							If vobjEmployeeSPP.Adoption = False Then

								If vobjEmployeeSPP.ExpectedDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

									'changed 25 / 03 / 2004
									If DateAdd(Microsoft.VisualBasic.DateInterval.Day, 56, vobjEmployeeSPP.ActualDate) < ldtmPeriodEndDate And DateAdd(Microsoft.VisualBasic.DateInterval.Day, 56, vobjEmployeeSPP.ExpectedDate) < ldtmPeriodEndDate Then
										mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDue = True
										mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDueReason = "Employee's SPP entitlement has exceeded allowed dates"
										mcolPaySPPs(mcolPaySPPs.Count()).SPPAmount = 0

									Else

										'this is an ACCN, so count it toward current SPP total
										mObjPay.SPP = mObjPay.SPP + mcolPaySPPs(mcolPaySPPs.Count()).SPPAmount

									End If

								Else

									If DateAdd(Microsoft.VisualBasic.DateInterval.Day, 56, vobjEmployeeSPP.ExpectedDate) < ldtmPeriodEndDate Then
										mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDue = True
										mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDueReason = "Employee's SPP entitlement has exceeded allowed dates"
										mcolPaySPPs(mcolPaySPPs.Count()).SPPAmount = 0

									Else

										mObjPay.SPP = mObjPay.SPP + mcolPaySPPs(mcolPaySPPs.Count()).SPPAmount

									End If

								End If


							Else
								'changed 25 / 03 / 2004
								If vobjEmployeeSPP.ExpectedDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

									' Adoption uses a 55-day window after both dates instead of
									' the 56 days used for maternity.
									If DateAdd(Microsoft.VisualBasic.DateInterval.Day, 55, vobjEmployeeSPP.ActualDate) < ldtmPeriodEndDate And DateAdd(Microsoft.VisualBasic.DateInterval.Day, 55, vobjEmployeeSPP.ExpectedDate) < ldtmPeriodEndDate Then
										mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDue = True
										mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDueReason = "Employee's SPP entitlement has exceeded allowed dates"
										mcolPaySPPs(mcolPaySPPs.Count()).SPPAmount = 0

									Else
										'this is an ACCN, so count it toward current SPP total
										mObjPay.SPP = mObjPay.SPP + mcolPaySPPs(mcolPaySPPs.Count()).SPPAmount

									End If

								Else

									If DateAdd(Microsoft.VisualBasic.DateInterval.Day, 56, vobjEmployeeSPP.ExpectedDate) < ldtmPeriodEndDate Then
										mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDue = True
										mcolPaySPPs(mcolPaySPPs.Count()).SPPNotDueReason = "Employee's SPP entitlement has exceeded allowed dates"
										mcolPaySPPs(mcolPaySPPs.Count()).SPPAmount = 0

									Else

										mObjPay.SPP = mObjPay.SPP + mcolPaySPPs(mcolPaySPPs.Count()).SPPAmount

									End If

								End If

							End If


						End If

					End If

					' Advancing both dates by seven days prepares the second pass. This happens
					' even when the first period fell outside the pay window.
					ldtmPeriodStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 7, ldtmPeriodStartDate)
					ldtmPeriodEndDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 7, ldtmPeriodEndDate)

				End If

			Next

		End With

		' Writing the figure back lets later calls skip recalculating it, because a positive value
		' is reused at the top of this method.
		vobjEmployeeSPP.AverageWeeklyEarnings = AverageWeeklyEarningsSPP

		CopyEmpSPPToPaySPP = True

PROC_EXIT:
		Exit Function

PROC_ERR:
		Dim lobjErr As ErrObject
		lobjErr = Err

		' Errors raised inside this project get this method's name as their source before being
		' passed up. The comparison is case-insensitive.
		If UCase(lobjErr.Source) = "GALNETEC" Then
			lobjErr.Source = csFAILED_HEADER
		End If

		lobjErr.Raise(Err.Number, lobjErr.Source, Err.Description)

		lobjErr = Nothing

	End Function

#End Region
End Class
