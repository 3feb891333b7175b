' Works out an umbrella employee's pay for one period by splitting the money received into a
' taxable part and a surplus part. The taxable part is minimum-wage hours plus holiday pay.
' Employer NIC and employer pension contributions are then carved out of the surplus. The PAYE
' object is configured once and reused as a calculator: NIC() and CalculatePensionConts are called
' many times, with its BasicPay changed each time, until the gross pay, NIC and pension figures
' agree with each other. Auto-enrolment checks can end the calculation early. The results go back
' through the ByRef parameters.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.IO
Imports CYRITO

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Umbrella Untouched Code"

	'---------------------------------------------------------------------------------------
	' Procedure	: UmbrellaCompanyCalculation
	'---------------------------------------------------------------------------------------
	Private Function UmbrellaCompanyCalculation(ByRef rdblBasicPay As Double, ByRef rdblUmbrellaTotalHolidayCredit As Double, ByRef rdblUmbrellaTotalEmployersNIC As Double, ByRef rdblUmbrellaGrossProfit As Double, ByRef rdblUmbrellaSurplusIncome As Double, ByRef rdblUmbrellaMPEE As Double, ByRef rdblUmbrellaMPER As Double, ByRef rdblPensionablePayEE As Double, ByRef rdblPensionablePayER As Double, ByRef rdblUmbrellaMPEEFirst As Double, ByRef rdblUmbrellaMPEESecond As Double, ByRef rlngenmPensionCalculationOperation As GalneRen.AutoEnrolment.Enums.PensionCalculationOperation, ByRef rdblNIEEForUmbrellaNPA As Double, ByRef rdblNIERForUmbrellaNPA As Double, ByRef rdblUmbrellaEmployeeEarnings As Double, ByRef robjPAYEX As QPAYE1819.PAYEX, ByRef rblnAutoEnrolled As Boolean, ByRef rblnRefund As Boolean) As Boolean

		' Returns True when the surplus is zero or more. Returns False when the surplus is
		' negative, or when an auto-enrolment check exits early. The early exit happens before any
		' output parameter except rblnAutoEnrolled has been set.
		Dim curHoliday As Decimal
		Dim intAge As Integer
		Dim intMonthsBDay As Integer
		Dim curHolidayPay As Decimal
		Dim blnOK As Boolean

		' New unit Calculation-----------

		Dim blnNewEmployee As Boolean
		Dim blnBelowTaxableGP As Boolean
		Dim blnPAYEOption As Boolean
		Dim blnRefund As Boolean
		Dim blnAEWarning As Boolean
		Dim blnOverEJ As Boolean

		Dim curTotalAdditions As Decimal
		Dim curSickPayGP As Decimal
		Dim curFullPayGP As Decimal
		Dim curAdjustment1 As Decimal
		Dim curAdjustment2 As Decimal
		Dim curAdjustment3 As Decimal
		Dim curAdjustment4 As Decimal
		Dim curAdjustment5 As Decimal
		Dim curAdjustment6 As Decimal
		Dim curTotalHolidayPay As Decimal
		Dim curStatPay As Decimal
		Dim curStatHoursMinWage As Decimal
		Dim curDeduction1 As Decimal
		Dim curDeduction2 As Decimal
		Dim curDeduction3 As Decimal
		Dim curDeduction4 As Decimal
		Dim curDeduction5 As Decimal
		Dim curDeduction6 As Decimal
		Dim curTotalDeductions As Decimal
		Dim curTotalStatFund As Decimal
		Dim curAlreadyUsedAELow As Decimal
		Dim curPNIClassA As Decimal
		Dim curTotalGrossPay As Decimal
		Dim curMPEE As Decimal
		Dim curMPER As Decimal
		Dim curOriginalMPER As Decimal
		Dim curLoopMPEE As Decimal
		Dim curLoopMPER As Decimal
		Dim curNIER As Decimal
		Dim curOK As Decimal
		Dim curOK1 As Decimal
		Dim curTotalMPEE As Decimal
		Dim curTotalMPER As Decimal
		Dim curNetPayerTotalEarnings As Decimal
		Dim curNIRate As Decimal
		Dim curTotalWage As Decimal
		Dim curMinWage As Decimal
		Dim curPensionablePay As Decimal
		Dim curNetPay As Decimal
		Dim curTotalTaxableGP As Decimal
		Dim curNIStartNIC As Decimal
		Dim curNonTaxableGP As Decimal
		Dim curTotalAERs As Decimal
		Dim curAELow As Decimal
		Dim curCumulativeEEPensionablePay As Decimal
		Dim curEmployersNIC As Decimal

		Dim dblTemp As Double
		Dim dblMPEE1 As Double
		Dim dblMPEE2 As Double
		Dim dblMPER1 As Double
		Dim dblMPER2 As Double
		Dim dblAdjustment As Double
		Dim dblLowerEarningsLimit As Double
		Dim dblUpperEarningsLimit As Double
		Dim dblUmbrellaEmployeeEarnings As Double
		Dim dblAltLowerEarningsLimit As Double
		Dim dblAltUpperEarningsLimit As Double
		Dim dblAltPayWks As Double
		Dim dtmPayDate As Date
		Dim enmPensionCalculationOperation As New GalneRen.AutoEnrolment.Enums.PensionCalculationOperation

		' This is overwritten further down from the pay date. If no company period matches,
		' dtmPayDate keeps its default Date, which falls before the cut-off, so the flag ends up
		' True.
		blnOverEJ = True

		On Error GoTo ErrLabel

		dblAdjustment = 0

		' Progress message boxes appear only when a folder of that name exists beside the
		' application.
		If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
			MsgBox("Umbrella calc")
		End If

		Dim intYear As Integer
		intYear = CInt(LeftString(gobjGlobalData.TaxYear, 4))

		' When no real date of birth is stored, an age of 22 is used for the minimum wage lookup.
		If gobjGlobalData.CurrentEmployee.DOB <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
			intAge = 22
		Else
			intAge = Age(gobjGlobalData.CurrentEmployee.DOB, Now, intMonthsBDay)
		End If

		' Finds the end date of the current pay period. It picks the company period table for the
		' pay frequency and matches its week or month number to mObjPay.PayWM. The same matching
		' is used for every frequency.
		Select Case ReturnPayFrequency(gobjGlobalData.CurrentEmployee.PKEmployee, "")
			Case FrequencyEnum.frqWeekly
				Dim objCompanyWeeks As New clsCompanyWeeks
				Dim objCompanyWeek As clsCompanyWeek
				If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyWeeks) Then
					For Each objCompanyWeek In objCompanyWeeks.CollectionObj
						With objCompanyWeek
							If .WeekNumber = mObjPay.PayWM Then
								dtmPayDate = .WeekEndDate
								Exit For
							End If
						End With
					Next
				End If
			Case FrequencyEnum.frqFortnightly
				Dim objCompanyTwoWeeks As New clsCompanyTwoWeeks
				Dim objCompanyTwoWeek As clsCompanyTwoWeek
				If gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyTwoWeeks) Then
					For Each objCompanyTwoWeek In objCompanyTwoWeeks.CollectionObj
						With objCompanyTwoWeek
							If .WeekNumber = mObjPay.PayWM Then
								dtmPayDate = .WeekEndDate
								Exit For
							End If
						End With
					Next
				End If
			Case FrequencyEnum.frqFourWeekly
				Dim objCompanyFourWeeks As New clsCompanyFourWeeks
				Dim objCompanyFourWeek As clsCompanyFourWeek
				If gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyFourWeeks) Then
					For Each objCompanyFourWeek In objCompanyFourWeeks.CollectionObj
						With objCompanyFourWeek
							If .WeekNumber = mObjPay.PayWM Then
								dtmPayDate = .WeekEndDate
								Exit For
							End If
						End With
					Next
				End If
			Case Else
				Dim objCompanyMonths As New clsCompanyMonths
				Dim objCompanyMonth As clsCompanyMonth
				If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyMonths) Then
					For Each objCompanyMonth In objCompanyMonths.CollectionObj
						With objCompanyMonth
							If .MonthNumber = mObjPay.PayWM Then
								dtmPayDate = .MonthEndDate
								Exit For
							End If
						End With
					Next
				End If
		End Select

		' Compares the pay date with 1 October of the first year of the tax year. This assumes the
		' literal is read day-first. The result sets blnOverEJ.
		If dtmPayDate < CDate("01/10/" & intYear) Then
			blnOverEJ = True
		Else
			blnOverEJ = False
		End If

		' blnRefund is still False at this point, so only the caller's flag decides whether to
		' check. curTotalGrossPay is still zero when it is passed here. A True result exits at
		' once with the function returning False and rblnAutoEnrolled set.
		If Not blnRefund And Not rblnAutoEnrolled Then
			If PensionAutoEnrolment(curTotalGrossPay, blnRefund, gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname, gobjGlobalData.CurrentEmployee.StaffNo, blnAEWarning, CDbl(curTotalGrossPay), EJThisPeriod) Then
				rblnAutoEnrolled = True
				Exit Function
			End If
		End If

		' The taxable base is the hours worked plus any statutory hours, paid at the minimum wage
		' for the employee's age, year, apprentice status and pay date.
		curMinWage = CDec(GetNationalMinimumWage(intYear, intAge, blnOverEJ, gobjGlobalData.CurrentEmployee.Apprentice, dtmPayDate))
		curTotalWage = CDec(mObjPay.BasicHrs)
		blnOK = AnalyseAdditions(curTotalAdditions, curSickPayGP, curFullPayGP, curAdjustment5, curAdjustment1, curAdjustment2, curAdjustment3, curTotalHolidayPay, curStatPay, curAdjustment4, curStatHoursMinWage, curAdjustment6, dblTemp)
		curTotalWage = curTotalWage + curStatHoursMinWage
		' Holiday pay is a percentage of the minimum-wage pay, rounded to pence. For example, 40
		' hours at 8.00 with HolidayGPPer 12.07 gives 320 × 0.1207 = 38.624, which rounds to
		' 38.62.
		curHolidayPay = CDec(Round(CDbl(curTotalWage * curMinWage) * (gobjGlobalData.CurrentEmployee.HolidayGPPer / 100), 2))
		' end New unit calculation-------

		curTotalDeductions = 0
		blnOK = AnalyseDeductions(curDeduction1, curDeduction2, curTotalDeductions, curTotalStatFund, curDeduction3, curDeduction4, curDeduction5, curDeduction6)

		' =-=-=-=-=-= Set up PAYEX =-=-=-=-=-=
		curTotalTaxableGP = curTotalWage * curMinWage
		' Continuing the example, the taxable gross is 320 + 38.62 = 358.62. Everything the
		' umbrella company receives above this is treated as surplus.
		curTotalTaxableGP = curTotalTaxableGP + curHolidayPay
		curTotalTaxableGP = Round(curTotalTaxableGP, 2)

		robjPAYEX = New QPAYE1819.PAYEX
		' Sets up a gross-to-net run on the taxable gross alone. SSP is passed in negated and
		' statutory fund deductions are passed in.
		SetPAYEProperties(robjPAYEX, CDbl(curTotalTaxableGP), -mObjPay.SSP, 0, 0, 0, 0, CDbl(curTotalStatFund), 0, 0, blnPAYEOption, 0, 0, gobjGlobalData.CurrentEmployee.PKEmployee, modEnums.qgCalculationTypeEnum.qgCalculationTypeGrossToNet)
		With robjPAYEX

			.PIN = "PAYEX-PIN-PLACEHOLDER"

			.TaxYear = CShort(intYear)

			.WorkplacePensions()

			' The qualifying-earnings limits are scaled to the weeks actually paid. The
			' fortnightly and four-weekly tables are per period, so they are multiplied by PayWks
			' and divided by 2 or 4. For example, 4 weeks paid fortnightly doubles the fortnightly
			' limit. Monthly and annual periods use the table value unchanged.
			Select Case gobjGlobalData.PayFrequency
				Case FrequencyEnum.frqWeekly
					.PayFreq = "W"
					.PayWks = CShort(mObjPay.NoWksPay)
					dblLowerEarningsLimit = .WorkplacePensionQualEarnLETWeekly * .PayWks
					dblUpperEarningsLimit = .WorkplacePensionQualEarnUETWeekly * .PayWks
				Case FrequencyEnum.frqFortnightly
					.PayFreq = "2"
					.PayWks = CShort(mObjPay.NoWksPay)
					dblLowerEarningsLimit = (.WorkplacePensionQualEarnLET2Weekly * .PayWks) / 2
					dblUpperEarningsLimit = (.WorkplacePensionQualEarnUET2Weekly * .PayWks) / 2
				Case FrequencyEnum.frqFourWeekly
					.PayFreq = "4"
					.PayWks = CShort(mObjPay.NoWksPay)
					dblLowerEarningsLimit = (.WorkplacePensionQualEarnLET4Weekly * .PayWks) / 4
					dblUpperEarningsLimit = (.WorkplacePensionQualEarnUET4Weekly * .PayWks) / 4
				Case FrequencyEnum.frqMonthly
					.PayFreq = "M"
					.PayWks = 0
					dblLowerEarningsLimit = .WorkplacePensionQualEarnLETMonthly
					dblUpperEarningsLimit = .WorkplacePensionQualEarnUETMonthly
				Case FrequencyEnum.frqAnnually
					.PayFreq = "A"
					.PayWks = 0
					dblLowerEarningsLimit = .WorkplacePensionQualEarnLETAnnually
					dblUpperEarningsLimit = .WorkplacePensionQualEarnUETAnnually
				Case Else
					.PayFreq = "M"
					.PayWks = 0
					dblLowerEarningsLimit = .WorkplacePensionQualEarnLETMonthly
					dblUpperEarningsLimit = .WorkplacePensionQualEarnUETMonthly
			End Select

			' The NI calculation method is the first character of the MDI form's selection. The NI
			' code comes from the employee's lookup record in QPayMode, and from this form's combo
			' otherwise.
			.NICalc = LeftString(frmMDI.cboNICalc.Text, 1)
			If gobjGlobalData.CurrentUser.QPayMode Then
				Dim objLUNICodes As New clsLUNICodes
				blnOK = gobjCYRITO.TorteTecSelectEntity("LUNICode", gobjGlobalData.CurrentEmployee.FKLUNICode, objLUNICodes)
				If blnOK Then
					.NICode = LeftString(objLUNICodes(1).NICode, 1)
				End If
			Else
				.NICode = cboNICCode.Text
			End If


			' ============================= FIRST PENSION CALCULATION ====================================== 

			curPensionablePay = curTotalTaxableGP
			' The first pension pass is on the taxable gross only. Its contributions come back in
			' curMPEE and curMPER, which later steps subtract so they are not counted twice.
			Me.CalculatePensionConts(curPensionablePay, 0, curPensionablePay, 0, robjPAYEX, 0, 0, 0, 0, 0, 0, blnNewEmployee, curMPEE, curMPER, curPensionablePay, curPensionablePay, 0, blnRefund, curPNIClassA, enmPensionCalculationOperation, False, curAlreadyUsedAELow)

			' ============================================================================================

			dblMPER2 = 0
			dblMPEE2 = 0
			dblMPER1 = 0
			dblMPEE1 = 0

			' On a refund, the first-pass contributions are kept in dblMPER2/dblMPEE2 when the
			' operation is Refund, and in dblMPER1/dblMPEE1 otherwise. The working figures are
			' then zeroed. Both held employer amounts are later taken out of the surplus.
			If blnRefund Then
				If enmPensionCalculationOperation = GalneRen.AutoEnrolment.Enums.PensionCalculationOperation.Refund Then
					dblMPER2 = CDbl(curMPER)
					dblMPEE2 = CDbl(curMPEE)
				Else
					dblMPER1 = CDbl(curMPER)
					dblMPEE1 = CDbl(curMPEE)
				End If

				curMPEE = 0
				curMPER = 0
				curPNIClassA = 0
			Else
				rdblUmbrellaMPEE = CDbl(curMPEE)
				curOriginalMPER = curMPER
			End If

			rdblPensionablePayEE = CDbl(curPensionablePay)

			' Clears the pension and student loan fields before the PAYE run, so that tax and NI
			' here reflect the taxable gross alone.
			robjPAYEX.PensPay3 = 0
			robjPAYEX.PensPay = 0
			robjPAYEX.EePensPay3 = 0
			robjPAYEX.ErPensPay3 = 0
			robjPAYEX.EePens3 = 0
			.SLoanInd = 0
			.SLoanDedn = 0

			.PAYE()

			' A negative tax figure is a refund. Adding it to net pay lowers the stored net
			' figure.
			If .TaxTP < 0 Then
				curNetPay = .NetPay + .TaxTP
			Else
				curNetPay = .NetPay
			End If

			' curNIStartNIC is the employer NIC already due on the taxable gross. curNIRate is the
			' employer NIC rate read from the rate table. Both drive the formulas below.
			curNIStartNIC = .NIER
			.PAYErr = 32767
			.NIC()
			curNIRate = CDec(.NICRates(0, 27))
			.PAYErr = 0

			' if refund then we lose the pension contribution from holiday that we gained on the first pension contribution calculation.
			If blnRefund Then
				curNonTaxableGP = CDec(Math.Round(mObjPay.BasicPay + CDbl(curAdjustment5) + mObjPay.SSP - CDbl(curTotalTaxableGP + curNIStartNIC + curMPER + curTotalDeductions) - (dblMPER2 + dblMPER1), 2))
			Else
				curNonTaxableGP = CDec(Math.Round(mObjPay.BasicPay + CDbl(curAdjustment5) + mObjPay.SSP - CDbl(curTotalTaxableGP + curNIStartNIC + curMPER + curTotalDeductions), 2))
			End If

			' ------------------------------------

			curTotalAERs = CDec(Format(curNonTaxableGP - curAdjustment4, mstr_CURRENCY_FORMAT))
			curAELow = curTotalAERs
			curCumulativeEEPensionablePay = curTotalAERs

			' With no employer NIC yet due on the taxable gross, the NIC threshold may fall inside
			' the surplus, so no single division works. The loop instead searches for a top-up
			' whose own NIC and pension exactly use up the surplus.
			If curNIStartNIC = 0 Then
				curNetPayerTotalEarnings = curTotalAERs - curNIER - curLoopMPER
				If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
					MsgBox("begin Umbrella loop")
				End If
				' curOK starts at zero, so the loop runs at least once whenever the first estimate
				' is nonzero. It ends when the recomputed top-up equals the previous one.
				While curNetPayerTotalEarnings <> curOK
					.BasicPay = curNetPayerTotalEarnings + curTotalTaxableGP
					.NIC()
					curNIER = Math.Round(robjPAYEX.NIER, 2)
					curOK = Math.Round(curTotalAERs - curNIER - curLoopMPER, 2)

					' When the trial basic pay falls below the taxable gross, the taxable gross is
					' used as the pensionable figure, and the later outcome branches are taken.
					If .BasicPay < curTotalTaxableGP Then
						curOK1 = curTotalTaxableGP
						blnBelowTaxableGP = True
					Else
						curOK1 = curOK
						blnBelowTaxableGP = False
					End If

					robjPAYEX.EEPensionablePayAdjustedByQEThresholds = False
					robjPAYEX.ERPensionablePayAdjustedByQEThresholds = False

					' When the taxable gross is within 1 of the lower limit, pension is worked on
					' the whole trial pay and the first-pass contributions are discarded.
					If CDbl(curTotalTaxableGP) < dblLowerEarningsLimit + 1 Then
						curOK1 = .BasicPay
						' New from 06-10-2012
						Me.CalculatePensionConts(curOK1, 0, curOK1, 0, robjPAYEX, 0, 0, 0, 0, 0, 0, blnNewEmployee, curLoopMPEE, curLoopMPER, curOK1, 0, 0, blnRefund, curPNIClassA, enmPensionCalculationOperation, False, 0)
						curMPER = 0
						curMPEE = 0
						curOriginalMPER = 0
					Else
						' Above the upper limit, the contribution on the whole trial pay already
						' includes the first-pass amounts, so these are subtracted to leave only
						' the extra.
						If CDbl(curOK1 + curTotalTaxableGP) > dblUpperEarningsLimit Then
							curOK1 = .BasicPay
							' New from 06-10-2012
							Me.CalculatePensionConts(curOK1, 0, curOK1, 0, robjPAYEX, 0, 0, 0, 0, 0, 0, blnNewEmployee, curLoopMPEE, curLoopMPER, curOK1, 0, 0, blnRefund, curPNIClassA, enmPensionCalculationOperation, False, 0)
							curLoopMPER = curLoopMPER - curMPER
							curLoopMPEE = curLoopMPEE - curMPEE
						Else
							' New from 06-10-2012
							Me.CalculatePensionConts(curOK1, 0, curOK1, 0, robjPAYEX, 0, 0, 0, 0, 0, 0, blnNewEmployee, curLoopMPEE, curLoopMPER, curOK1, 0, 0, blnRefund, curPNIClassA, enmPensionCalculationOperation, True, 0)
						End If
					End If

					If blnRefund Then
						curLoopMPEE = 0
						curLoopMPER = 0
					End If

					' After NIC is recomputed on the new trial pay, a result exactly one penny
					' away from the previous NIER is replaced by the previous value. This stops
					' the top-up flipping between two penny-apart answers and the loop never
					' ending.
					curNetPayerTotalEarnings = Math.Round(curTotalAERs - curNIER - curLoopMPER, 2)
					.BasicPay = curNetPayerTotalEarnings + curTotalTaxableGP
					.NIC()
					If CDbl(curNIER) = Math.Round(CDbl(robjPAYEX.NIER) + 0.01, 2) Then
						robjPAYEX.NIER = curNIER
					End If

					If CDbl(curNIER) = Math.Round(CDbl(robjPAYEX.NIER) - 0.01, 2) Then
						robjPAYEX.NIER = curNIER
					End If

					curNIER = Math.Round(robjPAYEX.NIER, 2)
					' With no employer NIC at all, an unchanged estimate is accepted directly as
					' the answer.
					If curNIER = CDbl("0") Then
						If curNetPayerTotalEarnings = Math.Round(curTotalAERs - curNIER - curLoopMPER, 2) Then
							curOK = curNetPayerTotalEarnings
						End If
					End If
					' When the estimate sits exactly one penny below the recomputed figure, the
					' lower value is accepted. The penny is recorded in dblAdjustment and added to
					' employer pension at the end, so the totals still add up.
					If CDbl(curOK) = Math.Round(CDbl(curTotalAERs - curNIER - curLoopMPER) - 0.01, 2) Then
						curNetPayerTotalEarnings = curOK
						dblAdjustment = 0.01
					Else
						curNetPayerTotalEarnings = Math.Round(curTotalAERs - curNIER - curLoopMPER, 2)
					End If
				End While
				If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
					MsgBox("End Umbrella loop")
				End If
				' Below the taxable gross, only the first-pass employer pension counts and the
				' original contribution is added back to the top-up. Otherwise the loop
				' contribution is added as well.
				If blnBelowTaxableGP Then
					curTotalMPER = Math.Round(curMPER, 2)
					curOK = curTotalAERs - curNIER + curOriginalMPER
				Else
					curTotalMPER = Math.Round(curMPER + curLoopMPER, 2)
					curOK = curTotalAERs - curNIER - curLoopMPER
				End If
				' Employer NIC is whatever is left after every other part is taken from the amount
				' received. The curMPER terms cancel each other out.
				curEmployersNIC = CDec(Math.Round(mObjPay.BasicPay + CDbl(curAdjustment5) - CDbl(curTotalTaxableGP) - CDbl(curMPER) - CDbl(curOK) - CDbl(curTotalMPER) - CDbl(curAdjustment4) - CDbl(curTotalDeductions) + CDbl(curMPER) + mObjPay.SSP - dblMPER1 - dblMPER2, 2))
				curTotalGrossPay = CDec(mObjPay.BasicPay + CDbl(curAdjustment5) - CDbl(curTotalDeductions) - CDbl(curEmployersNIC) - CDbl(curTotalMPER) - CDbl(curAdjustment4) + mObjPay.SSP - (dblMPER2 + dblMPER1))
				' ----
				robjPAYEX.EEPensionablePayAdjustedByQEThresholds = False
				robjPAYEX.ERPensionablePayAdjustedByQEThresholds = False
				' Pension is recomputed on the final gross. If the employer figure differs from
				' the one used in the loop, the difference is moved into gross pay so that the
				' total still balances.
				Me.CalculatePensionConts(curTotalGrossPay, 0, curTotalGrossPay, 0, robjPAYEX, 0, 0, 0, 0, 0, 0, blnNewEmployee, curLoopMPEE, curLoopMPER, curTotalGrossPay, 0, 0, blnRefund, curPNIClassA, enmPensionCalculationOperation, False, 0)
				If curTotalMPER <> curLoopMPER Then
					curTotalGrossPay = curTotalGrossPay + curTotalMPER - curLoopMPER
				End If
			Else
				' Employer NIC is already due, so each extra pound of gross also costs curNIRate
				' percent in NIC. The top-up can then be found by division. In this branch the
				' upper limit is set without any weeks scaling, and is multiplied by PayWks below,
				' which is forced to 1 when it is zero.
				If robjPAYEX.ERCalcAELowerAndUpper3 Then
					Select Case gobjGlobalData.PayFrequency
						Case FrequencyEnum.frqWeekly
							dblAltUpperEarningsLimit = robjPAYEX.WorkplacePensionQualEarnUETWeekly
							dblAltLowerEarningsLimit = robjPAYEX.WorkplacePensionQualEarnLETWeekly
						Case FrequencyEnum.frqFortnightly
							dblAltUpperEarningsLimit = robjPAYEX.WorkplacePensionQualEarnUET2Weekly
							dblAltLowerEarningsLimit = robjPAYEX.WorkplacePensionQualEarnLET2Weekly
						Case FrequencyEnum.frqFourWeekly
							dblAltUpperEarningsLimit = robjPAYEX.WorkplacePensionQualEarnUET4Weekly
							dblAltLowerEarningsLimit = robjPAYEX.WorkplacePensionQualEarnLET4Weekly
						Case FrequencyEnum.frqMonthly
							dblAltUpperEarningsLimit = robjPAYEX.WorkplacePensionQualEarnUETMonthly
							dblAltLowerEarningsLimit = robjPAYEX.WorkplacePensionQualEarnLETMonthly
						Case FrequencyEnum.frqQuarterly
							dblAltUpperEarningsLimit = robjPAYEX.WorkplacePensionQualEarnUETQuarterly
							dblAltLowerEarningsLimit = robjPAYEX.WorkplacePensionQualEarnLETQuarterly
						Case FrequencyEnum.frqBiannually
							dblAltUpperEarningsLimit = robjPAYEX.WorkplacePensionQualEarnUETBiannually
							dblAltLowerEarningsLimit = robjPAYEX.WorkplacePensionQualEarnLETBiannually
						Case FrequencyEnum.frqAnnually
							dblAltUpperEarningsLimit = robjPAYEX.WorkplacePensionQualEarnUETAnnually
							dblAltLowerEarningsLimit = robjPAYEX.WorkplacePensionQualEarnLETAnnually
						Case Else
							dblAltUpperEarningsLimit = robjPAYEX.WorkplacePensionQualEarnUETMonthly
							dblAltLowerEarningsLimit = robjPAYEX.WorkplacePensionQualEarnLETMonthly
					End Select

					dblAltPayWks = robjPAYEX.PayWks
					If dblAltPayWks = 0 Then dblAltPayWks = 1

					' Above the upper earnings limit, the employer pension is capped at PNIClassA
					' percent of the band between the limits, minus what the first pass already
					' took. For example, (892 − 120) × 3 / 100 = 23.16 before that subtraction.
					If CDbl(curTotalTaxableGP + curTotalAERs) > dblAltUpperEarningsLimit * dblAltPayWks Then
						If blnRefund Then
							curLoopMPER = 0
						Else
							curLoopMPER = CDec((dblAltUpperEarningsLimit * dblAltPayWks - dblAltLowerEarningsLimit * dblAltPayWks) * CDbl(curPNIClassA) / 100 - CDbl(curMPER))
						End If

						' The surplus is divided by 1 plus the NIC rate, and 0.005 is added before
						' rounding to push the result upward. For example, with no pension and
						' 13.8%, 606.38 × 100 / 113.8 = 532.847, which becomes 532.85. NIC on that
						' is 73.53, and 532.85 + 73.53 = 606.38.
						curOK = CDec(Round(CDbl(((curTotalAERs - curLoopMPER) * 100) / (100 + curNIRate)) + 0.005 - CDbl(curLoopMPER), 2))
						curNIER = Round((curOK * curNIRate) / 100, 2)
						curTotalMPER = Round(curMPER + curLoopMPER, 2)
						curEmployersNIC = Round(curNIStartNIC + curNIER, 2)

						' Adjustment 4 comes off the gross only when the result reaches the upper
						' limit.
						If CDbl(curTotalTaxableGP + curOK) >= dblAltUpperEarningsLimit * dblAltPayWks Then
							curTotalGrossPay = Round(curTotalTaxableGP + curOK, 2) - curAdjustment4
						Else
							curTotalGrossPay = Round(curTotalTaxableGP + curOK, 2)
						End If
						If PensionAutoEnrolment(curTotalGrossPay, blnRefund, gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname, gobjGlobalData.CurrentEmployee.StaffNo, blnAEWarning, CDbl(curTotalGrossPay), EJThisPeriod) Then
							rblnAutoEnrolled = True
						End If
						If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
							MsgBox("Begin Umbrella loop")
						End If
						' Recomputes NIC on the gross implied by the current NIC until gross stops
						' changing. The same one-penny rules as the earlier loop keep it from
						' cycling.
						While Round(curNetPayerTotalEarnings, 2) <> Round(curTotalGrossPay, 2)
							curNetPayerTotalEarnings = CDec(mObjPay.BasicPay + mObjPay.SSP - CDbl(curEmployersNIC) - CDbl(curTotalDeductions) - CDbl(curTotalMPER) - CDbl(curAdjustment4) + CDbl(curAdjustment5) - (dblMPER1 + dblMPER2))
							.BasicPay = curNetPayerTotalEarnings
							.NIC()
							If CDbl(curEmployersNIC) = Math.Round(CDbl(robjPAYEX.NIER) + 0.01, 2) Then
								robjPAYEX.NIER = curEmployersNIC
							End If

							If CDbl(curEmployersNIC) = Math.Round(CDbl(robjPAYEX.NIER) - 0.01, 2) Then
								robjPAYEX.NIER = CDec(CDbl(curEmployersNIC) + 0.01)
							End If

							curEmployersNIC = Math.Round(robjPAYEX.NIER, 2)

							curTotalGrossPay = CDec(mObjPay.BasicPay + mObjPay.SSP - CDbl(curEmployersNIC) - CDbl(curTotalDeductions) - CDbl(curTotalMPER) - CDbl(curAdjustment4) + CDbl(curAdjustment5) - (dblMPER2 + dblMPER1))
						End While
						If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
							MsgBox("End Umbrella loop")
						End If
						' If the gross settled below the upper limit, the capped-pension result
						' does not apply. The split is redone with the pension rate in the
						' divisor, and the pension is worked on the new gross.
						If CDbl(curTotalGrossPay) < dblAltUpperEarningsLimit * dblAltPayWks Then
							curOK = CDec(Round(CDbl((curTotalAERs * 100) / (100 + curNIRate + curPNIClassA)) + 0.005, 2))
							curNIER = Round((curOK * curNIRate) / 100, 2)
							curTotalGrossPay = curTotalTaxableGP + curOK
							curOK1 = curTotalGrossPay

							' A successful auto-enrolment here ends the calculation at once. The
							' function returns False and rblnAutoEnrolled is set True.
							If Not rblnAutoEnrolled And Not blnRefund Then
								If PensionAutoEnrolment(curOK1, blnRefund, gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname, gobjGlobalData.CurrentEmployee.StaffNo, blnAEWarning, CDbl(curOK1), EJThisPeriod) Then
									rblnAutoEnrolled = True
									Exit Function
								End If
							End If

							robjPAYEX.EEPensionablePayAdjustedByQEThresholds = False
							robjPAYEX.ERPensionablePayAdjustedByQEThresholds = False
							Me.CalculatePensionConts(curOK1, 0, curOK1, 0, robjPAYEX, 0, 0, 0, 0, 0, 0, blnNewEmployee, curLoopMPEE, curLoopMPER, curOK1, 0, 0, blnRefund, curPNIClassA, enmPensionCalculationOperation, False, 0)
							' Only the employer and employee amounts beyond the first pass are
							' kept. On a refund, all contributions are dropped.
							curLoopMPER = curLoopMPER - curMPER
							curLoopMPEE = curLoopMPEE - curMPEE
							If blnRefund Then
								curMPER = 0
								curMPEE = 0
								curLoopMPEE = 0
								curLoopMPER = 0
							End If
							curOK = curTotalAERs - curNIER - curLoopMPER
							curTotalMPER = Round(curMPER + curLoopMPER, 2)
							' Employer NIC and gross are derived as balancing figures, so that
							' gross plus NIC, pension, deductions and adjustments add back to the
							' amount received.
							curEmployersNIC = CDec(Math.Round(mObjPay.BasicPay + CDbl(curAdjustment5) - CDbl(curTotalTaxableGP + curOK + curTotalMPER) - CDbl(curAdjustment4 + curTotalDeductions) + mObjPay.SSP - (dblMPER2 + dblMPER1), 2))
							curTotalGrossPay = CDec(mObjPay.BasicPay + CDbl(curAdjustment5) + mObjPay.SSP - CDbl(curTotalDeductions + curEmployersNIC + curTotalMPER) - CDbl(curAdjustment4) - (dblMPER2 + dblMPER1))
						End If
					Else
						' Below the upper limit, one division shares the surplus between pay, NIC
						' and pension. On a refund the pension rate is left out, because no
						' contribution is taken.
						If blnRefund Then
							curOK = CDec(Round(CDbl((curTotalAERs * 100) / (100 + curNIRate)) + 0.005, 2))
							curNIER = Round((curOK * curNIRate) / 100, 2)
						Else
							curOK = CDec(Round(CDbl((curTotalAERs * 100) / (100 + curNIRate + curPNIClassA)) + 0.005, 2))
							curNIER = Round((curOK * curNIRate) / 100, 2)
						End If

						curTotalGrossPay = curTotalTaxableGP + curOK
						curOK1 = curTotalGrossPay
						If Not rblnAutoEnrolled And Not blnRefund Then
							If PensionAutoEnrolment(curOK1, blnRefund, gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname, gobjGlobalData.CurrentEmployee.StaffNo, blnAEWarning, CDbl(curTotalGrossPay), EJThisPeriod) Then
								rblnAutoEnrolled = True
								Exit Function
							End If
						End If
						robjPAYEX.EEPensionablePayAdjustedByQEThresholds = False
						robjPAYEX.ERPensionablePayAdjustedByQEThresholds = False
						Me.CalculatePensionConts(curOK1, 0, curOK1, 0, robjPAYEX, 0, 0, 0, 0, 0, 0, blnNewEmployee, curLoopMPEE, curLoopMPER, curOK1, 0, 0, blnRefund, curPNIClassA, enmPensionCalculationOperation, False, 0)
						' The first-pass contributions are cleared. curOriginalMPER is added back
						' into the top-up instead, so it is paid as gross rather than counted
						' twice.
						curMPER = 0
						curMPEE = 0
						If blnRefund Then
							curLoopMPEE = 0
							curLoopMPER = 0
						End If
						curOK = curTotalAERs - curNIER - curLoopMPER + curOriginalMPER
						curTotalMPER = Round(curLoopMPER, 2)
						curEmployersNIC = CDec(Math.Round(mObjPay.BasicPay + mObjPay.SSP + CDbl(curAdjustment5) - CDbl(curTotalTaxableGP) - CDbl(curOK) - CDbl(curTotalMPER) - CDbl(curAdjustment4) - CDbl(curTotalDeductions) - (dblMPER2 + dblMPER1), 2))
						curTotalGrossPay = CDec(Math.Round(mObjPay.BasicPay + mObjPay.SSP + CDbl(curAdjustment5) - CDbl(curTotalDeductions) - CDbl(curEmployersNIC) - CDbl(curTotalMPER) - CDbl(curAdjustment4) - (dblMPER2 + dblMPER1), 2))
					End If
				Else

					' Without the flag, the surplus is always shared across NIC and pension rates
					' together. For example, 606.38 × 100 / 116.8 = 519.166, which becomes 519.17.
					' NIC at 13.8% is 71.65, and pension takes roughly the rest.
					curOK = CDec(Round(CDbl((curTotalAERs * 100) / (100 + curNIRate + curPNIClassA)) + 0.005, 2))
					curOK = CDec(curOK)
					curNIER = Round((curOK * curNIRate) / 100, 2)
					curTotalGrossPay = curTotalTaxableGP + curOK
					curOK1 = curTotalGrossPay
					If Not rblnAutoEnrolled And Not blnRefund Then
						If PensionAutoEnrolment(curOK1, blnRefund, gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname, gobjGlobalData.CurrentEmployee.StaffNo, blnAEWarning, CDbl(curTotalGrossPay), EJThisPeriod) Then
							rblnAutoEnrolled = True
							Exit Function
						End If
					End If

					Me.CalculatePensionConts(curOK1, 0, curOK1, 0, robjPAYEX, 0, 0, 0, 0, 0, 0, blnNewEmployee, curLoopMPEE, curLoopMPER, curOK1, 0, 0, blnRefund, curPNIClassA, enmPensionCalculationOperation, False, 0)
					' blnBelowTaxableGP is never set True in this branch, so this test only
					' follows the value the variable was declared with.
					If blnBelowTaxableGP Then
						curOK = curTotalAERs - curNIER + curOriginalMPER
						curTotalMPER = Round(curMPER, 2)
						curEmployersNIC = CDec(Math.Round(mObjPay.BasicPay + CDbl(curAdjustment5) - CDbl(curTotalTaxableGP) - CDbl(curOK) - CDbl(curTotalMPER) - CDbl(curAdjustment4) - CDbl(curTotalDeductions), 2))
					Else
						curMPER = 0
						curMPEE = 0
						curOK = curTotalAERs - curNIER - curLoopMPER + curOriginalMPER
						curTotalMPER = Round(curMPER + curLoopMPER, 2)
						curEmployersNIC = CDec(Math.Round(mObjPay.BasicPay + CDbl(curAdjustment5) - CDbl(curTotalTaxableGP) - CDbl(curOK) - CDbl(curTotalMPER) - CDbl(curAdjustment4) - CDbl(curTotalDeductions), 2))
					End If
					' Unlike the other branches, SSP and the held refund amounts are not part of
					' this gross.
					curTotalGrossPay = CDec(mObjPay.BasicPay + CDbl(curAdjustment5) - CDbl(curTotalDeductions) - CDbl(curEmployersNIC) - CDbl(curTotalMPER) - CDbl(curAdjustment4))
				End If
			End If

			' The company setting chooses whether the holiday credit is measured from basic pay
			' plus holiday pay, or from the calculated gross.
			If gobjGlobalData.CurrentCompany.BasicPlusHolidayInUmbrellaEarnings Then
				dblUmbrellaEmployeeEarnings = mObjPay.BasicPay + CDbl(curTotalHolidayPay)
			Else
				dblUmbrellaEmployeeEarnings = CDbl(curTotalGrossPay)
			End If

			' The holiday credit is the part of earnings that counts as the holiday uplift. For
			' example, 1120.70 with 12.07% gives 1120.70 − 1000.00 = 120.70.
			If gobjGlobalData.CurrentCompany.HolCreditsIncStatPayments Then
				curHoliday = CDec(Round(dblUmbrellaEmployeeEarnings - (dblUmbrellaEmployeeEarnings * 100) / (100 + (gobjGlobalData.CurrentEmployee.HolidayGPPer)), 2))
			Else
				' # paytest # 9490 # 07/03/2016 # Umbrella issues
				curHoliday = CDec(Round(dblUmbrellaEmployeeEarnings - (mObjPay.SAP + mObjPay.SMP + mObjPay.SPP + mObjPay.SSP) - ((dblUmbrellaEmployeeEarnings - (mObjPay.SAP + mObjPay.SMP + mObjPay.SPP + mObjPay.SSP)) * 100) / (100 + (gobjGlobalData.CurrentEmployee.HolidayGPPer)), 2))
			End If
			'----------------------

			If blnBelowTaxableGP Then
				If curHoliday < curHolidayPay Then
					curHoliday = curHolidayPay
				End If
			End If
			' This is the last auto-enrolment check, and it uses the final gross pay.
			curNetPayerTotalEarnings = curTotalGrossPay
			If Not rblnAutoEnrolled And Not blnRefund Then
				If PensionAutoEnrolment(curTotalGrossPay, blnRefund, gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname, gobjGlobalData.CurrentEmployee.StaffNo, blnAEWarning, CDbl(curTotalGrossPay), EJThisPeriod) Then
					rblnAutoEnrolled = True
					Exit Function
				End If
			End If

			robjPAYEX.EEPensionablePayAdjustedByQEThresholds = False
			robjPAYEX.ERPensionablePayAdjustedByQEThresholds = False
			' Final pension contributions are worked on the final gross. The penny held back by
			' the first loop is then added to the employer amount.
			Me.CalculatePensionConts(curNetPayerTotalEarnings, 0, curNetPayerTotalEarnings, 0, robjPAYEX, 0, 0, 0, 0, 0, 0, blnNewEmployee, curTotalMPEE, curTotalMPER, curNetPayerTotalEarnings, 0, 0, blnRefund, curPNIClassA, enmPensionCalculationOperation, False, 0)
			curTotalMPER = CDec(CDbl(curTotalMPER) + dblAdjustment)
			If blnBelowTaxableGP Then
				curTotalMPER = curMPER
			End If
			' The surplus and the gross profit are returned unchanged. This lets callers compare
			' them with the gross, NIC and pension split.
			rdblBasicPay = CDbl(curTotalGrossPay)
			rdblUmbrellaTotalHolidayCredit = CDbl(curHoliday)
			rdblUmbrellaTotalEmployersNIC = CDbl(curEmployersNIC)
			rdblUmbrellaMPEE = CDbl(curTotalMPEE)
			rdblUmbrellaMPER = CDbl(curTotalMPER)
			rdblUmbrellaSurplusIncome = CDbl(curTotalAERs)
			rdblUmbrellaGrossProfit = CDbl(curNonTaxableGP)
			rlngenmPensionCalculationOperation = enmPensionCalculationOperation
			rdblUmbrellaEmployeeEarnings = CDbl(curTotalGrossPay)
		End With

		' Both pensionable pay outputs are set to the final gross, replacing the employee figure
		' stored after the first pension pass.
		rdblPensionablePayEE = CDbl(curTotalGrossPay)
		rdblPensionablePayER = CDbl(curTotalGrossPay)

		rblnRefund = blnRefund

		If Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
			MsgBox("End Umbrella Calc")
		End If
		UmbrellaCompanyCalculation = True
		' A negative surplus means the amount received did not cover the taxable gross and its
		' costs. All outputs are still written, but the function reports failure.
		If curTotalAERs < 0 Then UmbrellaCompanyCalculation = False

		Exit Function

' Errors are not handled here. They are raised again for the caller to deal with.
ErrLabel:
		With Err
			' Errors are raised again with their number and text. A source of "GALNETEC" is
			' replaced by this procedure's name.
			If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.UmbrellaCompanyCalculation"
			.Raise(.Number, .Source, .Description)
		End With


	End Function
#End Region
End Class
