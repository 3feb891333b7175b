' Works out the date up to which automatic-enrolment assessment is postponed for a staging,
' new-employee or eligible-jobholder case, and hands it back through the ByRef date argument.
' Company settings choose the route. Whole-month postponements add months directly to the join
' date or the pay reference start. A staging case can take the company's fixed delay date. Every
' other case goes through a per-frequency branch that loads the company's week, two-week,
' four-week or month calendar. That branch first tries to step whole periods forward from an
' anchor inside a three-month window. If that fails, it falls back to a target period number,
' resolved either by the pension fund's pay reference period lookup or by scanning the calendar.
' It then resets results outside the window to the default setting value, and a closing step can
' move the result back by a join-date offset.
Option Explicit On

Imports GalneRen.Payroll
Imports GalneRen.Payroll.Enums
Imports GalneRen.Bereavement.Constants
Imports GalneRen.Bereavement.Enums
Imports GalneRen.Bereavement
Imports System.Data.SqlClient
Imports GalneRen.AutoEnrolment
Imports GalneRen.AutoEnrolment.Enums
Imports GalneRen.Generic.Enums
Imports System.Security.Permissions
Imports GALNETEC.modEnums.qgMainMenuItem
Imports GALNETEC.modEnums.qgSetupMainMenuItem
Imports GALNETEC.modEnums.qgUtilityMainMenuItem
Imports GALNETEC.modEnums.qgParamChangeType
Imports GalneRen.Generic.Enums.qpCurrentVersion
Imports GalneRen.Generic.Enums.qpCurrentFeatureSet
Imports GalneRen.Generic.Constants.clsDefaultColumnValues
Imports System.Net.Mail
Imports GalneRen.Updates
Imports GalneRen.Updates.Enums
Imports GalneRen.Generic
Imports GALNETEC.modGenerateWSF
Imports System.Runtime.InteropServices
Imports GALNETEC.FrmMainTALMEVIK


Partial Module modMain


    ''' <summary>
    ''' The Boolean result is True only where lblnReturn is set. That happens on the whole-month
    ''' new-employee route when the join date is after DutyStart, or through the last
    ''' company-calendar GetPeriodFromDate lookup on the routes that make one. Other routes return
    ''' False even though rdtmPostponementDate has been set. vlngPayFrequency is ByVal and is
    ''' reassigned on the whole-month route, so the closing adjustment may test a different value
    ''' from the one the caller passed.
    ''' </summary>
    Public Function ReturnPostponementDate(ByVal vlngPayFrequency As Long, ByVal vdtmPayReferenceStartDate As Date,
                                           ByRef rdtmPostponementDate As Date, ByVal vlngPostponementType As qgPostponementType,
                                           ByVal vlngTaxWM As Long, ByVal vlngLUPayFrequency As Long, ByVal vblnPRPalignedToTaxperiod As Boolean,
                                           ByVal vlngenmPayPeriodPRPType As PayPeriodPRPType, ByVal vlngPKEmployee As Long, ByVal vdtmJoinDate As Date,
                                           ByVal vlngFKLUPayFrequency As Long, ByVal vobjCompany As CYRITO.clsCompany) As Boolean

        Dim lblnReturn As Boolean

        ' Both period bounds start at the tax-year-start constant and are passed to
        ' ReturnStartandEndTaxWeek and GetPayReferencePeriod. The ldtmPeriodEnd left after those
        ' calls becomes either the walk anchor or the returned date.
        Dim ldtmPeriodStart As Date = clsConstTaxYear.clsDates.dtmTaxYearStart
        Dim ldtmPeriodEnd As Date = clsConstTaxYear.clsDates.dtmTaxYearStart

        ' Holds the tax week or month number that the fallback adds the remaining postponement
        ' periods to. It comes from the caller, from a payslip-date lookup or from a company
        ' calendar lookup, depending on the branch.
        Dim llngTaxWM As Long
        Dim llngCurrentPayPeriod As Long

        Dim lobjPay As New VALRAVAN.clsPay
        Dim lobjLUPayFrequency As New VALRAVAN.clsLUPayFrequency
        Dim lcolLUPayFrequencys As CYRITO.clsLUPayFrequencys
        Dim lobjPensionFund As New VALRAVAN.clsPensionFund
        Dim lobjCompany As New VALRAVAN.clsCompany

        ' These two hold the three-month assessment window rather than a tax year. The start is
        ' DutyStart, the join date, the cut-off literal or the pay reference start, and the end is
        ' three months after the start.
        Dim ldtmTaxYearStart As Date
        Dim ldtmTaxYearEnd As Date
        Dim lblnTopUpPeriodNeeded As Boolean
        Dim lblnPayDateIsPeriodEnd As Boolean
        Dim lblnRequireTaxWM As Boolean
        Dim lblnFound As Boolean
        Dim lblnFoundWholeMonthPostponement As Boolean
        Dim ldtmOriginalPayDate As Date

        Dim lintWeek As Integer = 1
        ' Counts the periods stepped in the forward walk. It starts at 0 and stays 0 when the walk
        ' is skipped, so the later subtraction then leaves the full postponement setting.
        Dim lintWeeks As Integer

        ' Holds the number of periods to postpone, read from the company setting that matches the
        ' frequency and the postponement type.
        Dim lintPostponementPeriod As Integer
        Dim ldtmPostponementPeriodStart As Date

        ' These record how many whole weeks or months the join date lies before the tax-year-start
        ' constant. Both stay 0 unless the pre-cut-off join route sets one, and a positive value
        ' pulls the final date back at the end of the function.
        Dim lintJoinDateInWeek As Integer = 0
        Dim lintJoinDateInMonth As Integer = 0

        Dim lobjCompanyMonth As New VALRAVAN.clsCompanyMonth
        Dim lobjCompanyTwoWeek As New VALRAVAN.clsCompanyTwoWeek
        Dim lobjCompanyFourWeek As New VALRAVAN.clsCompanyFourWeek
        Dim lobjCompanyWeek As New VALRAVAN.clsCompanyWeek
        Dim lobjPayslip As New VALRAVAN.clsPay

        ' These are the loop variables for the fallback calendar scans. The two- and four-week
        ' ones are typed Object, so their WeekNumber, PayDate and WeekEndDate are read late-bound.
        Dim lobjWeek As CYRITO.clsCompanyWeek
        Dim lobjTwoWeek As Object
        Dim lobjFourWeek As Object
        Dim lobjMonth As CYRITO.clsCompanyMonth

        ' lblnFoundWholeMonthPostponement later decides whether the per-frequency calculation runs
        ' at all. lblnFound decides whether the fallback runs after the walk.
        lblnFoundWholeMonthPostponement = False
        lblnFound = False
        lblnTopUpPeriodNeeded = False

        'error handler
        On Error GoTo ErrorHandler

        ' This seeds the tax period here only when the frequency value is 1. Other frequencies get
        ' llngTaxWM set inside their own case branches.
        If vlngPayFrequency = 1 Then llngTaxWM = vlngTaxWM

        'This property is ticked
        If vobjCompany.WholeMonthPostponementOnNewEmp = True And vobjCompany.PostponeNewEmployees = True And vlngPostponementType = qgPostponementType.qgNewEmployee Then
            ' The whole-month new-employee route needs both company flags set and the type
            ' qgNewEmployee. The same PostponeAllNewEmps property is read again directly when the
            ' date is built below.
            lintPostponementPeriod = vobjCompany.PostponeAllNewEmps

            lcolLUPayFrequencys = New CYRITO.clsLUPayFrequencys

            'Select the selecteted new employees LU pay frequency as this will determine postponment whole month period 
            If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", vlngLUPayFrequency, lcolLUPayFrequencys) Then
            End If

            'Return the current pay period
            llngCurrentPayPeriod = vlngTaxWM
            ' ReturnCurrentPayPeriod is seeded with the caller's tax period, and the value it
            ' leaves in llngCurrentPayPeriod becomes llngTaxWM. Neither value feeds the
            ' whole-month date, which depends only on the join date and the setting.
            ReturnCurrentPayPeriod("Monthly", llngCurrentPayPeriod)

            ' The parameter is ByVal, so overwriting it changes only this call's copy. The closing
            ' Select Case sees 1 from here on.
            vlngPayFrequency = 1

            llngTaxWM = llngCurrentPayPeriod

            ' With this flag set, the per-frequency block below is skipped entirely. The join
            ' offsets are still 0, so the closing adjustment is skipped as well.
            lblnFoundWholeMonthPostponement = True

            'We need to add number of months postponement, plus 1 (e.g. if postponement is 3 then 4 months would return the final date of the 4th month) 
            If CDate2Julian(vdtmJoinDate) > CDate2Julian(vobjCompany.DutyStart) Then

                ' The join date must be strictly after DutyStart; otherwise rdtmPostponementDate
                ' keeps the caller's value and False is returned. Example: with PostponeAllNewEmps
                ' 3 and a join on the 15th, adding 4 months reaches the 15th four months on.
                ' Taking off one day then gives the 14th.
                rdtmPostponementDate = DateAdd(DateInterval.Month, vobjCompany.PostponeAllNewEmps + 1, vdtmJoinDate)

                'Substract 1 Day
                rdtmPostponementDate = DateAdd(DateInterval.Day, -1, rdtmPostponementDate)

                'return if new employee
                lblnReturn = True

            End If

        Else
            ' The eligible-jobholder whole-month route needs both company flags and the
            ' qgEligibleJobHolder type. Any other type falls through to the general calculation
            ' below.
            If vobjCompany.WholeMonthPostponementOnEJ = True And vobjCompany.EnableEJPostponement = True Then
                If vlngPostponementType = qgPostponementType.qgEligibleJobHolder Then

                    lintPostponementPeriod = vobjCompany.PostponeAllEJs

                    ' This counts from the pay reference start, not the join date. Example:
                    ' PostponeAllEJs 2 adds 3 months, so a start on the 1st of a month reaches the
                    ' 1st three months later. Taking off one day then gives the last day of the
                    ' third month counted from the start month.
                    rdtmPostponementDate = vdtmPayReferenceStartDate.AddMonths(lintPostponementPeriod + 1)
                    ' Exit Function below skips both the closing join adjustment and the Return.
                    ' This route therefore returns the Boolean default, False, with the date
                    ' already set.
                    rdtmPostponementDate = rdtmPostponementDate.AddDays(-1)

                    'return if eligible jobholder
                    Exit Function
                End If
            End If

        End If

        ' Every case except the eligible-jobholder whole-month exit reaches this test. The
        ' whole-month new-employee route skips the block because it set the flag.
        If lblnFoundWholeMonthPostponement = False Then

            ' The company's own staging date applies to any type other than eligible jobholder and
            ' new employee when both staging flags are set. DelayAssessmentDate is passed through
            ' FormatString and assigned back to the Date argument, and no window or default check
            ' follows.
            If vobjCompany.DefineOwnPostponementOnStaging = True And vobjCompany.PostponeAssessonStaging = True And
                vlngPostponementType <> qgPostponementType.qgEligibleJobHolder And vlngPostponementType <> qgPostponementType.qgNewEmployee Then

                'Date the employee that has been imported
                rdtmPostponementDate = FormatString(vobjCompany.DelayAssessmentDate, DateFormat)

            Else

                ' Return the start date of the pay reference period
                ' BEGIN TASK 13438 - New Employee Postponement

                ldtmTaxYearStart = vobjCompany.DutyStart

                ' The window start defaults to DutyStart. It moves only when the join date is on
                ' or after DutyStart and new-employee postponement is on. This test does not look
                ' at the postponement type, so staging cases that meet it move too.
                If CDate2Julian(vdtmJoinDate) >= CDate2Julian(ldtmTaxYearStart) And vobjCompany.PostponeNewEmployees = True Then

                    ' IF JoinDate < Enactment date THEN 
                    '	Start from Enactment date. 
                    '       Else start from JoinDate. 

                    If CDate2Julian(vdtmJoinDate) > CDate2Julian(CDate("06/04/2018")) Then

                        ' A join date after the cut-off literal becomes the window start directly.
                        ldtmTaxYearStart = vdtmJoinDate

                    Else

                        ' Otherwise the window opens at the cut-off literal. For non-EJ cases with
                        ' EJ postponement off, the join date's distance before the tax-year-start
                        ' constant is also recorded for the closing adjustment.
                        ldtmTaxYearStart = CDate("06/04/2018")

                        If vobjCompany.EnableEJPostponement = False Then
                            If vlngPostponementType <> qgPostponementType.qgEligibleJobHolder Then

                                Select Case vlngPayFrequency

                                    Case LUPayFrequencyWeekly, LUPayFrequencyTwoWeekly, LUPayFrequencyFourWeekly
                                        ' DateDiff counts the week boundaries, with weeks starting
                                        ' on Sunday, crossed from the join date to the
                                        ' tax-year-start constant. The count is positive only when
                                        ' the join date is earlier, and all three week-based
                                        ' frequencies share it.
                                        lintJoinDateInWeek = DateDiff(DateInterval.WeekOfYear, vdtmJoinDate, clsConstTaxYear.clsDates.dtmTaxYearStart, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                                    Case LUPayFrequencyMonthly

                                        ' The month difference counts month boundaries crossed and
                                        ' ignores the day. A join late in the month before the
                                        ' tax-year-start month therefore gives 1.
                                        lintJoinDateInMonth = DateDiff(DateInterval.Month, vdtmJoinDate, clsConstTaxYear.clsDates.dtmTaxYearStart, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                                End Select

                            End If
                        End If
                    End If

                End If

                'Need start date to work out length of pay reference period start date 
                If vobjCompany.EnableEJPostponement = True And vlngPostponementType = qgPostponementType.qgEligibleJobHolder Then
                    ' With EJ postponement on, an eligible jobholder's window is the three months
                    ' from the caller's pay reference start. This replaces whatever start was
                    ' chosen above.
                    ldtmTaxYearStart = vdtmPayReferenceStartDate

                    ldtmTaxYearEnd = DateAdd(DateInterval.Month, 3, vdtmPayReferenceStartDate)

                Else
                    ' Every other case keeps the start chosen above. Example: a start on the 10th
                    ' gives a window ending on the 10th three months later, and that end is
                    ' inclusive in every window test below.
                    ldtmTaxYearEnd = DateAdd(DateInterval.Month, 3, ldtmTaxYearStart)

                End If

                ' The aligned-to-tax-period flag is converted into the integer PRP definition. The
                ' monthly branch tests that value against 3, and every GetPayReferencePeriod call
                ' receives it.
                Dim lenmPRPDefinitionFromPRPalignedToTaxperiod As Integer
                lobjCompany.GetenmPRPDefinitionFromPRPalignedToTaxperiod(lenmPRPDefinitionFromPRPalignedToTaxperiod, vblnPRPalignedToTaxperiod)

                ' fudge tax wmonth if new starter or EJ and WM PP TRUE then resets the last working month tax wmonth

                Select Case vlngPayFrequency

                    Case LUPayFrequencyWeekly

                        ' For EJ postponement the caller's tax week is used as it is. Otherwise
                        ' the week comes from the join date's payslip week when periods are
                        ' aligned to the tax period, or from the company week found for the window
                        ' start.
                        If vobjCompany.EnableEJPostponement = True And vlngPostponementType = qgPostponementType.qgEligibleJobHolder Then
                            llngTaxWM = vlngTaxWM
                        Else
                            If vblnPRPalignedToTaxperiod = True Then


                                lobjPayslip.GetTaxWMFromPayslipDate(vdtmJoinDate, LUPayFrequencyWeekly, llngTaxWM)

                            Else

                                ' lblnReturn takes this lookup's result. Nothing later on the
                                ' weekly branch reassigns it, so it is what the function returns.
                                lblnReturn = lobjCompanyWeek.GetPeriodFromDate(vobjCompany.PKCompany, vlngenmPayPeriodPRPType, ldtmTaxYearStart, llngTaxWM)
                            End If
                        End If

                        ' The window start is the result if the company week calendar cannot be
                        ' loaded, because everything below depends on that load succeeding.
                        rdtmPostponementDate = ldtmTaxYearStart

                        Dim lcolWeeks As New CYRITO.clsCompanyWeeks

                        'Get the company weeks for a company
                        If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(vobjCompany.PKCompany, lcolWeeks) = True Then

                            If lcolWeeks(1).PayDate = lcolWeeks(1).WeekEndDate Then
                                lblnPayDateIsPeriodEnd = True
                            End If


                            'Return the postponement period
                            Select Case vlngPostponementType

                                ' Each postponement type reads its own weekly setting. Any other
                                ' type value leaves lintPostponementPeriod at 0.
                                Case qgPostponementType.qgStaging

                                    lintPostponementPeriod = vobjCompany.WeeklyPostponement

                                Case qgPostponementType.qgNewEmployee

                                    lintPostponementPeriod = vobjCompany.WeeklyPostponementNewEmp

                                Case qgPostponementType.qgEligibleJobHolder

                                    lintPostponementPeriod = vobjCompany.WeeklyPostponementEJ

                            End Select

                            ' Only types other than eligible jobholders, with a duty start before
                            ' the cut-off literal, walk the week calendar. Eligible jobholders keep
                            ' lintWeeks at 0 and go straight to the period lookup.
                            If CDate2Julian(vobjCompany.DutyStart) < CDate2Julian(CDate("01/04/2018")) And vlngPostponementType <> qgPostponementType.qgEligibleJobHolder Then

                                'Returning the end date of the postponed tax week or month period
                                If vblnPRPalignedToTaxperiod = True Then

                                    'Return the start and end date of the tax week
                                    ReturnStartandEndTaxWeek(lcolWeeks(1).WeekNumber, ldtmPeriodStart, ldtmPeriodEnd, "Weekly")


                                    ' With aligned periods, the walk is anchored on the day after
                                    ' the first company week's tax week ends.
                                    ldtmPostponementPeriodStart = DateAdd(DateInterval.Day, 1, ldtmPeriodEnd)
                                    ldtmOriginalPayDate = ldtmPostponementPeriodStart

                                Else

                                    If vlngenmPayPeriodPRPType = PayPeriodPRPType.Weekbasis Then


                                        ' With unaligned periods, the anchor is the day after the
                                        ' first week's pay date when the PRP type is week basis.
                                        ' Otherwise it is the day after that week's end date.
                                        ldtmPostponementPeriodStart = DateAdd(DateInterval.Day, 1, lcolWeeks(1).PayDate)

                                    Else

                                        ldtmPostponementPeriodStart = DateAdd(DateInterval.Day, 1, lcolWeeks(1).WeekEndDate)

                                    End If
                                    ldtmOriginalPayDate = ldtmPostponementPeriodStart

                                End If

                                ' BEGIN TASK 13438 - New Employee Postponement
                                If vlngPostponementType = qgPostponementType.qgNewEmployee Then

                                    ' For a new employee who joined before the cut-off literal,
                                    ' the anchor first steps back a week at a time until it is
                                    ' strictly before the join date. The loop below then moves it
                                    ' forward until it is strictly after the window start, so it
                                    ' stays a whole number of weeks from the original anchor.
                                    If CDate2Julian(vdtmJoinDate) < CDate2Julian(CDate("06/04/2018")) Then
                                        'Loop back by # of Weeks until reached the JoinDate
                                        Do Until CDate2Julian(ldtmPostponementPeriodStart) < CDate2Julian(vdtmJoinDate)
                                            ldtmPostponementPeriodStart = DateAdd(DateInterval.WeekOfYear, -1, ldtmPostponementPeriodStart)

                                        Loop
                                    End If

                                    ' This forward loop runs for every new employee, whatever the
                                    ' join date.
                                    Do Until CDate2Julian(ldtmPostponementPeriodStart) > CDate2Julian(ldtmTaxYearStart)
                                        ldtmPostponementPeriodStart = DateAdd(DateInterval.WeekOfYear, 1, ldtmPostponementPeriodStart)
                                    Loop


                                End If

                                'Loop back into previous weeks to see if we can go back any further from the start of the 
                                Do While CDate2Julian(ldtmPostponementPeriodStart) > CDate2Julian(ldtmTaxYearStart)
                                    ' The loop steps back 7 days while the anchor is after the
                                    ' window start, so the walk always begins on or before the
                                    ' start. Example: an anchor 10 days after the start moves back
                                    ' twice, to 4 days before it.
                                    ldtmPostponementPeriodStart = DateAdd(DateInterval.Day, -7, ldtmPostponementPeriodStart)
                                Loop


                                ' Each pass moves on one week and accepts the date only when
                                ' lintWeeks equals the setting and the date is after the window
                                ' start and on or before its end. Example: with setting 2 and the
                                ' anchor 4 days before the start, the passes land 3, 10 and 17
                                ' days after the start, and the third is taken if the window still
                                ' contains it. Otherwise lintWeeks reaches 3 and the loop ends
                                ' with nothing found.
                                Do Until lintWeeks > lintPostponementPeriod

                                    ldtmPostponementPeriodStart = DateAdd(DateInterval.Day, 7, ldtmPostponementPeriodStart)

                                    'Date added to the final postponement date is less than or = to the second pay date, with the pay date since todays date we should be able to say
                                    If CDate2Julian(ldtmPostponementPeriodStart) <= CDate2Julian(ldtmTaxYearEnd) _
                                        And CDate2Julian(ldtmPostponementPeriodStart) > CDate2Julian(ldtmTaxYearStart) _
                                        And lintWeeks = lintPostponementPeriod Then

                                        ' The FormatString output is assigned back into the Date
                                        ' argument. lblnFound then stops the fallback below from
                                        ' running.
                                        rdtmPostponementDate = FormatString(ldtmPostponementPeriodStart, DateFormat)

                                        lblnFound = True

                                        Exit Do

                                    End If
                                    lintWeeks = lintWeeks + 1
                                Loop

                            End If

                            ' The setting is reduced by the weeks walked. A skipped walk leaves it
                            ' whole, while an unfound walk with setting 2 ends at lintWeeks 3 and
                            ' leaves -1 for the fallback target.
                            lintPostponementPeriod = lintPostponementPeriod - lintWeeks

                            If lblnFound = False Then

                                ' The target period is the tax week plus the remaining count.
                                ' Above 53, the pension fund lookup is asked for that period with
                                ' the top-up flag set instead of scanning the calendar. Example:
                                ' tax week 52 with 3 remaining gives 55, so the top-up lookup is
                                ' used.
                                If llngTaxWM + lintPostponementPeriod > 53 Then
                                    lblnTopUpPeriodNeeded = True
                                End If

                                If lblnTopUpPeriodNeeded = True Then

                                    ' GetPayReferencePeriod works from the tax-year-start
                                    ' constant, the target period, the employee, the frequency,
                                    ' the PRP settings and the company. The period end it leaves
                                    ' becomes the postponement date.
                                    lobjPensionFund.GetPayReferencePeriod(clsConstTaxYear.clsDates.dtmTaxYearStart, ldtmPeriodStart, ldtmPeriodEnd,
                                                                               vlngFKLUPayFrequency, llngTaxWM + lintPostponementPeriod,
                                                                               vlngPKEmployee, lenmPRPDefinitionFromPRPalignedToTaxperiod, vlngenmPayPeriodPRPType,
                                                                               vobjCompany.PKCompany, lblnTopUpPeriodNeeded)

                                    rdtmPostponementDate = FormatString(ldtmPeriodEnd, DateFormat)

                                Else
                                    ' Otherwise the scan picks the first company week whose number
                                    ' reaches the target. Example: tax week 10 with 4 remaining
                                    ' picks the first week numbered 14 or above.
                                    For Each lobjWeek In lcolWeeks.CollectionObj
                                        ' BEGIN TASK 13060

                                        'TALMEVIK-552 Handle postponment where AE commences when only part monthly or weekly payroll has been processed.
                                        If lobjWeek.WeekNumber >= llngTaxWM + lintPostponementPeriod Then

                                            ' With aligned periods, a week is taken only if its
                                            ' tax week end falls inside the inclusive window, or
                                            ' for any eligible jobholder. Weeks that fail this
                                            ' test are passed over and the scan continues.
                                            If vblnPRPalignedToTaxperiod Then
                                                ReturnStartandEndTaxWeek(lobjWeek.WeekNumber, ldtmPeriodStart, ldtmPeriodEnd, "Weekly")
                                                If (CDate2Julian(ldtmPeriodEnd) <= CDate2Julian(ldtmTaxYearEnd) And CDate2Julian(ldtmPeriodEnd) >= CDate2Julian(ldtmTaxYearStart)) Or vlngPostponementType = qgPostponementType.qgEligibleJobHolder Then
                                                    rdtmPostponementDate = FormatString(ldtmPeriodEnd, DateFormat)
                                                    Exit For
                                                End If
                                            Else
                                                ' With unaligned periods, the first week that
                                                ' reaches the target is taken at once, with no
                                                ' window test here. Its pay date is used for
                                                ' week-basis PRP and its week end date otherwise.
                                                If vlngenmPayPeriodPRPType = PayPeriodPRPType.Weekbasis Then
                                                    rdtmPostponementDate = FormatString(lobjWeek.PayDate, DateFormat)
                                                Else
                                                    rdtmPostponementDate = FormatString(lobjWeek.WeekEndDate, DateFormat)
                                                End If
                                                Exit For
                                            End If
                                        End If

                                    Next lobjWeek
                                End If
                                ' BEGIN TASK 12439

                                If vlngPostponementType = qgPostponementType.qgStaging And vobjCompany.PostponeAssessonStaging = False Then
                                    ' A staging case with staging postponement off gets the
                                    ' default setting value, whatever was computed above.
                                    rdtmPostponementDate = dtm_DEFAULT_VALUE_SETTING
                                ElseIf Not (CDate2Julian(rdtmPostponementDate) <= CDate2Julian(ldtmTaxYearEnd) _
                                    And CDate2Julian(rdtmPostponementDate) >= CDate2Julian(ldtmTaxYearStart)) And vlngPostponementType <> qgPostponementType.qgEligibleJobHolder Then
                                    ' A non-EJ result outside the inclusive window is replaced by
                                    ' the default setting value. An EJ result is kept wherever it
                                    ' falls.
                                    rdtmPostponementDate = dtm_DEFAULT_VALUE_SETTING
                                End If

                            End If
                        End If

                    Case LUPayFrequencyTwoWeekly

                        ' And binds tighter than Or, so the caller's period is kept in two cases:
                        ' an eligible jobholder with EJ postponement on, and every new employee
                        ' regardless of that flag. Unlike the weekly branch, new employees skip
                        ' the lookup here.
                        If vobjCompany.EnableEJPostponement = True And vlngPostponementType = qgPostponementType.qgEligibleJobHolder Or vlngPostponementType = qgPostponementType.qgNewEmployee Then
                            llngTaxWM = vlngTaxWM
                        Else
                            If vblnPRPalignedToTaxperiod = True Then
                                lobjPayslip.GetTaxWMFromPayslipDate(vdtmJoinDate, LUPayFrequencyTwoWeekly, llngTaxWM)
                            Else
                                lblnReturn = lobjCompanyTwoWeek.GetPeriodFromDate(vobjCompany.PKCompany, vlngenmPayPeriodPRPType, ldtmTaxYearStart, llngTaxWM)
                            End If
                        End If
                        ' As in the weekly branch, the window start stands as the result if the
                        ' two-week calendar cannot be loaded.
                        rdtmPostponementDate = ldtmTaxYearStart

                        Dim lcolTwoWeeks As New CYRITO.clsCompanyTwoWeeks
                        If gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(vobjCompany.PKCompany, lcolTwoWeeks) = True Then
                            If lcolTwoWeeks(1).PayDate = lcolTwoWeeks(1).WeekEndDate Then
                                lblnPayDateIsPeriodEnd = True
                            End If


                            'Return the postponement period
                            Select Case vlngPostponementType

                                ' The two-weekly settings are used here. Other type values leave
                                ' the count at 0.
                                Case qgPostponementType.qgStaging

                                    lintPostponementPeriod = vobjCompany.TwoWeeklyPostponement

                                Case qgPostponementType.qgNewEmployee

                                    lintPostponementPeriod = vobjCompany.TwoWeeklyPostponementNewEmp

                                Case qgPostponementType.qgEligibleJobHolder

                                    lintPostponementPeriod = vobjCompany.TwoWeeklyPostponementEJ

                            End Select

                            ' The walk needs DutyStart before the cut-off literal and a non-EJ
                            ' type. This is the same gate that the weekly branch puts in a single
                            ' test.
                            If CDate2Julian(vobjCompany.DutyStart) < CDate2Julian(CDate("01/04/2018")) Then
                                If vlngPostponementType <> qgPostponementType.qgEligibleJobHolder Then

                                    If vblnPRPalignedToTaxperiod = True Then
                                        'Return the start and end date of the tax week
                                        ReturnStartandEndTaxWeek(lcolTwoWeeks(1).WeekNumber, ldtmPeriodStart, ldtmPeriodEnd, "2-weekly")

                                        ' The aligned anchor here is the first period's tax end
                                        ' date itself, not the day after as in the weekly branch.
                                        ' Unaligned anchors are its pay date or week end date,
                                        ' also unchanged.
                                        ldtmPostponementPeriodStart = ldtmPeriodEnd
                                        ldtmOriginalPayDate = ldtmPostponementPeriodStart
                                    Else
                                        If vlngenmPayPeriodPRPType = PayPeriodPRPType.Weekbasis Then

                                            ldtmPostponementPeriodStart = lcolTwoWeeks(1).PayDate
                                        Else
                                            ldtmPostponementPeriodStart = lcolTwoWeeks(1).WeekEndDate
                                        End If
                                        ldtmOriginalPayDate = ldtmPostponementPeriodStart

                                    End If

                                    If vlngPostponementType = qgPostponementType.qgNewEmployee Then

                                        If CDate2Julian(vdtmJoinDate) < CDate2Julian(CDate("06/04/2018")) Then

                                            'Loop back into previous periods until reached the JoinDate
                                            Do Until CDate2Julian(ldtmPostponementPeriodStart) < CDate2Julian(vdtmJoinDate)
                                                ' Steps of two weeks keep the anchor on the
                                                ' company's two-week grid while it moves back before
                                                ' the join date and then forward past the window
                                                ' start.
                                                ldtmPostponementPeriodStart = DateAdd(DateInterval.WeekOfYear, -2, ldtmPostponementPeriodStart)
                                            Loop
                                        End If

                                        'Move forward into later periods if we have not reached the pay reference period
                                        Do Until CDate2Julian(ldtmPostponementPeriodStart) > CDate2Julian(ldtmTaxYearStart)
                                            ldtmPostponementPeriodStart = DateAdd(DateInterval.WeekOfYear, 2, ldtmPostponementPeriodStart)
                                        Loop

                                    End If


                                    'Loop back into previous weeks to see if we can go back any further from the start of the 
                                    Do While CDate2Julian(ldtmPostponementPeriodStart) > CDate2Julian(ldtmTaxYearStart)
                                        ' The loop steps back 14 days at a time until the date is
                                        ' on or before the window start.
                                        ldtmPostponementPeriodStart = DateAdd(DateInterval.Day, -14, ldtmPostponementPeriodStart)
                                    Loop


                                    ' lintWeeks grows by 2 on each pass, so it is counted in
                                    ' weeks. Example: setting 4 is taken on the third pass, at
                                    ' counts 0, 2 and 4. Setting 3 is never equalled, and the loop
                                    ' ends with lintWeeks 4.
                                    Do Until lintWeeks > lintPostponementPeriod

                                        ldtmPostponementPeriodStart = DateAdd(DateInterval.Day, 14, ldtmPostponementPeriodStart)

                                        'Date added to the final postponement date is less than or = to the second pay date, with the pay date since todays date we should be able to say
                                        If CDate2Julian(ldtmPostponementPeriodStart) <= CDate2Julian(ldtmTaxYearEnd) _
                                            And CDate2Julian(ldtmPostponementPeriodStart) > CDate2Julian(ldtmTaxYearStart) _
                                            And lintWeeks = lintPostponementPeriod Then

                                            rdtmPostponementDate = FormatString(ldtmPostponementPeriodStart, DateFormat)

                                            lblnFound = True

                                            Exit Do

                                        End If
                                        lintWeeks = lintWeeks + 2
                                    Loop
                                End If
                            End If

                            ' An unfound walk also leaves a negative remainder here. Example:
                            ' setting 3 ending at a count of 4 gives -1.
                            lintPostponementPeriod = lintPostponementPeriod - lintWeeks

                            If lblnFound = False Then
                                ' The two-weekly threshold is 54. When the walk found nothing,
                                ' feature sets 1, 2 and 4 always use the pension fund lookup
                                ' instead of scanning the calendar.
                                If llngTaxWM + lintPostponementPeriod > 54 Then
                                    lblnTopUpPeriodNeeded = True
                                End If

                                If lblnTopUpPeriodNeeded = True Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 4 Then

                                    lobjPensionFund.GetPayReferencePeriod(clsConstTaxYear.clsDates.dtmTaxYearStart, ldtmPeriodStart, ldtmPeriodEnd,
                                                                               vlngFKLUPayFrequency, llngTaxWM + lintPostponementPeriod,
                                                                               vlngPKEmployee, lenmPRPDefinitionFromPRPalignedToTaxperiod, vlngenmPayPeriodPRPType,
                                                                               vobjCompany.PKCompany, lblnTopUpPeriodNeeded)

                                    rdtmPostponementDate = FormatString(ldtmPeriodEnd, DateFormat)

                                Else
                                    ' lobjTwoWeek is typed Object, so WeekNumber and the dates are
                                    ' read late-bound. The selection rules match those of the
                                    ' weekly scan.
                                    For Each lobjTwoWeek In lcolTwoWeeks.CollectionObj
                                        If lobjTwoWeek.WeekNumber >= llngTaxWM + lintPostponementPeriod Then

                                            If vblnPRPalignedToTaxperiod Then

                                                ReturnStartandEndTaxWeek(lobjTwoWeek.WeekNumber, ldtmPeriodStart, ldtmPeriodEnd, "2-weekly")
                                                ' The parentheses group the two window tests, and
                                                ' And binds tighter than Or. The test therefore
                                                ' matches the weekly one: inside the window, or an
                                                ' eligible jobholder.
                                                If (CDate2Julian(ldtmPeriodEnd) <= CDate2Julian(ldtmTaxYearEnd)) And (CDate2Julian(ldtmPeriodEnd) >= CDate2Julian(ldtmTaxYearStart)) Or vlngPostponementType = qgPostponementType.qgEligibleJobHolder Then
                                                    rdtmPostponementDate = FormatString(ldtmPeriodEnd, DateFormat)
                                                    Exit For
                                                End If
                                            Else
                                                If vlngenmPayPeriodPRPType = PayPeriodPRPType.Weekbasis Then
                                                    rdtmPostponementDate = FormatString(lobjTwoWeek.PayDate, DateFormat)
                                                Else
                                                    rdtmPostponementDate = FormatString(lobjTwoWeek.WeekEndDate, DateFormat)
                                                End If
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If


                                ' BEGIN TASK 12439

                                If vlngPostponementType = qgPostponementType.qgStaging And vobjCompany.PostponeAssessonStaging = False Then
                                    ' This is the same final filter as the weekly branch. A
                                    ' staging case without staging postponement, or a non-EJ date
                                    ' outside the inclusive window, becomes the default setting
                                    ' value.
                                    rdtmPostponementDate = dtm_DEFAULT_VALUE_SETTING
                                ElseIf Not (CDate2Julian(rdtmPostponementDate) <= CDate2Julian(ldtmTaxYearEnd) _
                                    And CDate2Julian(rdtmPostponementDate) >= CDate2Julian(ldtmTaxYearStart)) And vlngPostponementType <> qgPostponementType.qgEligibleJobHolder Then
                                    rdtmPostponementDate = dtm_DEFAULT_VALUE_SETTING
                                End If

                            End If
                        End If

                    Case LUPayFrequencyFourWeekly

                        'This is as a result of employees needing pay reference dates calculating for employees who have joined 
                        'Need to calculate what the last pay reference period tax week / month was from joindate.

                        If vobjCompany.EnableEJPostponement = True And vlngPostponementType = qgPostponementType.qgEligibleJobHolder Or vlngPostponementType = qgPostponementType.qgNewEmployee Then
                            ' This follows the same rule as the two-weekly branch. The caller's
                            ' period is used for an eligible jobholder with EJ postponement on and
                            ' for every new employee. Otherwise the period comes from an aligned
                            ' payslip lookup or from the company four-week lookup.
                            llngTaxWM = vlngTaxWM
                        Else
                            If vblnPRPalignedToTaxperiod = True Then
                                lobjPayslip.GetTaxWMFromPayslipDate(vdtmJoinDate, LUPayFrequencyFourWeekly, llngTaxWM)
                            Else
                                lblnReturn = lobjCompanyFourWeek.GetPeriodFromDate(vobjCompany.PKCompany, vlngenmPayPeriodPRPType, ldtmTaxYearStart, llngTaxWM)
                            End If
                        End If
                        ' The window start remains the result when the four-week calendar cannot
                        ' be loaded.
                        rdtmPostponementDate = ldtmTaxYearStart


                        Dim lcolFourWeeks As New CYRITO.clsCompanyFourWeeks

                        If gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(vobjCompany.PKCompany, lcolFourWeeks) = True Then
                            If lcolFourWeeks(1).PayDate = lcolFourWeeks(1).WeekEndDate Then
                                lblnPayDateIsPeriodEnd = True
                            End If

                            'Return the postponement period
                            Select Case vlngPostponementType

                                Case qgPostponementType.qgStaging

                                    ' The four-weekly settings are used here. Other type values
                                    ' leave the count at 0.
                                    lintPostponementPeriod = vobjCompany.FourWeeklyPostponement

                                Case qgPostponementType.qgNewEmployee

                                    lintPostponementPeriod = vobjCompany.FourWeeklyPostponementNewEmp

                                Case qgPostponementType.qgEligibleJobHolder

                                    lintPostponementPeriod = vobjCompany.FourWeeklyPostponementEJ

                            End Select


                            ' As in the other week-based branches, the walk runs only for a
                            ' DutyStart before the cut-off literal and a non-EJ type.
                            If CDate2Julian(vobjCompany.DutyStart) < CDate2Julian(CDate("01/04/2018")) Then
                                If Not vlngPostponementType = qgPostponementType.qgEligibleJobHolder Then

                                    If vblnPRPalignedToTaxperiod = True Then
                                        'Return the start and end date of the tax week
                                        ReturnStartandEndTaxWeek(lcolFourWeeks(1).WeekNumber, ldtmPeriodStart, ldtmPeriodEnd, "4-weekly")

                                        ' The anchor is the first four-week period's tax end date
                                        ' or, when unaligned, its pay date or week end date, with
                                        ' no extra day added.
                                        ldtmPostponementPeriodStart = ldtmPeriodEnd
                                        ldtmOriginalPayDate = ldtmPostponementPeriodStart
                                    Else
                                        If vlngenmPayPeriodPRPType = PayPeriodPRPType.Weekbasis Then

                                            ldtmPostponementPeriodStart = lcolFourWeeks(1).PayDate
                                        Else
                                            ldtmPostponementPeriodStart = lcolFourWeeks(1).WeekEndDate
                                        End If
                                        ldtmOriginalPayDate = ldtmPostponementPeriodStart

                                    End If

                                    If vlngPostponementType = qgPostponementType.qgNewEmployee Then
                                        If CDate2Julian(vdtmJoinDate) < CDate2Julian(CDate("06/04/2018")) Then

                                            'Loop back into previous periods until reached the JoinDate
                                            Do Until CDate2Julian(ldtmPostponementPeriodStart) < CDate2Julian(vdtmJoinDate)
                                                ' Four-week steps keep the anchor on the company's
                                                ' four-week grid during both the backward and the
                                                ' forward moves.
                                                ldtmPostponementPeriodStart = DateAdd(DateInterval.WeekOfYear, -4, ldtmPostponementPeriodStart)

                                            Loop

                                        End If

                                        'Move forward into later periods if we have not reached the pay reference period
                                        Do Until CDate2Julian(ldtmPostponementPeriodStart) > CDate2Julian(ldtmTaxYearStart)
                                            ldtmPostponementPeriodStart = DateAdd(DateInterval.WeekOfYear, 4, ldtmPostponementPeriodStart)
                                        Loop

                                    End If

                                    'Loop back into previous weeks to see if we can go back any further from the start of the 
                                    Do While CDate2Julian(ldtmPostponementPeriodStart) > CDate2Julian(ldtmTaxYearStart)
                                        ' The loop steps back 28 days at a time until the date is
                                        ' on or before the window start.
                                        ldtmPostponementPeriodStart = DateAdd(DateInterval.Day, -28, ldtmPostponementPeriodStart)
                                    Loop


                                    ' lintWeeks rises by 4 on each pass, so only a setting that is
                                    ' a multiple of 4 can be equalled. Example: setting 8 matches
                                    ' on the third pass, at counts 0, 4 and 8, giving a date 84
                                    ' days after the anchor.
                                    Do Until lintWeeks > lintPostponementPeriod

                                        ldtmPostponementPeriodStart = DateAdd(DateInterval.Day, 28, ldtmPostponementPeriodStart)

                                        'Date added to the final postponement date is less than or = to the second pay date, with the pay date since todays date we should be able to say
                                        If CDate2Julian(ldtmPostponementPeriodStart) <= CDate2Julian(ldtmTaxYearEnd) _
                                            And CDate2Julian(ldtmPostponementPeriodStart) > CDate2Julian(ldtmTaxYearStart) _
                                            And lintWeeks = lintPostponementPeriod Then

                                            rdtmPostponementDate = FormatString(ldtmPostponementPeriodStart, DateFormat)

                                            lblnFound = True

                                            Exit Do

                                        End If
                                        lintWeeks = lintWeeks + 4
                                    Loop
                                End If
                            End If

                            ' Example: setting 2 with an unfound walk ends at lintWeeks 4 and
                            ' leaves -2. A skipped walk leaves the full setting.
                            lintPostponementPeriod = lintPostponementPeriod - lintWeeks

                            If lblnFound = False Then

                                ' The four-weekly threshold is 56. Example: tax period 13 with 44
                                ' remaining gives 57 and takes the top-up lookup.
                                If llngTaxWM + lintPostponementPeriod > 56 Then
                                    lblnTopUpPeriodNeeded = True
                                End If

                                If lblnTopUpPeriodNeeded = True Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 4 Then

                                    lobjPensionFund.GetPayReferencePeriod(clsConstTaxYear.clsDates.dtmTaxYearStart, ldtmPeriodStart, ldtmPeriodEnd,
                                                                               vlngFKLUPayFrequency, llngTaxWM + lintPostponementPeriod,
                                                                               vlngPKEmployee, lenmPRPDefinitionFromPRPalignedToTaxperiod, vlngenmPayPeriodPRPType,
                                                                               vobjCompany.PKCompany, lblnTopUpPeriodNeeded)


                                    rdtmPostponementDate = FormatString(ldtmPeriodEnd, DateFormat)

                                Else
                                    ' The scan and window rules match those of the other
                                    ' week-based branches, with the dates read late-bound from
                                    ' Object items.
                                    For Each lobjFourWeek In lcolFourWeeks.CollectionObj
                                        If lobjFourWeek.WeekNumber >= llngTaxWM + lintPostponementPeriod Then

                                            If vblnPRPalignedToTaxperiod Then

                                                ReturnStartandEndTaxWeek(lobjFourWeek.WeekNumber, ldtmPeriodStart, ldtmPeriodEnd, "4-weekly")
                                                If (CDate2Julian(ldtmPeriodEnd) <= CDate2Julian(ldtmTaxYearEnd) And CDate2Julian(ldtmPeriodEnd) >= CDate2Julian(ldtmTaxYearStart)) Or vlngPostponementType = qgPostponementType.qgEligibleJobHolder Then
                                                    rdtmPostponementDate = FormatString(ldtmPeriodEnd, DateFormat)
                                                    Exit For
                                                End If
                                            Else
                                                If vlngenmPayPeriodPRPType = PayPeriodPRPType.Weekbasis Then
                                                    rdtmPostponementDate = FormatString(lobjFourWeek.PayDate, DateFormat)
                                                Else
                                                    rdtmPostponementDate = FormatString(lobjFourWeek.WeekEndDate, DateFormat)
                                                End If
                                                Exit For
                                            End If
                                        End If
                                    Next

                                End If
                                ' BEGIN TASK 12439
                                If vlngPostponementType = qgPostponementType.qgStaging And vobjCompany.PostponeAssessonStaging = False Then
                                    ' A staging case without staging postponement, or a non-EJ
                                    ' result outside the inclusive window, becomes the default
                                    ' setting value.
                                    rdtmPostponementDate = dtm_DEFAULT_VALUE_SETTING
                                ElseIf Not (CDate2Julian(rdtmPostponementDate) <= CDate2Julian(ldtmTaxYearEnd) _
                                    And CDate2Julian(rdtmPostponementDate) >= CDate2Julian(ldtmTaxYearStart)) And vlngPostponementType <> qgPostponementType.qgEligibleJobHolder Then
                                    rdtmPostponementDate = dtm_DEFAULT_VALUE_SETTING
                                End If
                            End If
                        End If

                    Case LUPayFrequencyMonthly

                        ' With EJ postponement on, an eligible jobholder starts from the caller's
                        ' pay reference start and tax month. Every other case starts from the
                        ' window start. Its tax month comes from ReturnMonthFromPayslipDate when
                        ' the PRP definition is 3, and from the company month lookup otherwise.
                        If vobjCompany.EnableEJPostponement = True And vlngPostponementType = qgPostponementType.qgEligibleJobHolder Then

                            rdtmPostponementDate = vdtmPayReferenceStartDate
                            llngTaxWM = vlngTaxWM
                        Else
                            rdtmPostponementDate = ldtmTaxYearStart
                            If lenmPRPDefinitionFromPRPalignedToTaxperiod = 3 Then
                                ReturnMonthFromPayslipDate(ldtmTaxYearStart, llngTaxWM)
                            Else

                                lblnReturn = lobjCompanyMonth.GetPeriodFromDate(vobjCompany.PKCompany, vlngenmPayPeriodPRPType, ldtmTaxYearStart, llngTaxWM)
                            End If
                        End If
                        Dim lcolMonths As New CYRITO.clsCompanyMonths

                        ' If the company month calendar cannot be loaded, the initial date set
                        ' above is returned.
                        If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(vobjCompany.PKCompany, lcolMonths) = True Then
                            If lcolMonths(1).PayDate = lcolMonths(1).MonthEndDate Then
                                lblnPayDateIsPeriodEnd = True
                            End If


                            ' The monthly setting is read only while the count is still 0 and both
                            ' flags are False.
                            If lintPostponementPeriod = 0 And lblnFoundWholeMonthPostponement = False And lblnRequireTaxWM = False Then


                                'Return the postponement period
                                Select Case vlngPostponementType

                                    Case qgPostponementType.qgStaging

                                        lintPostponementPeriod = vobjCompany.MonthlyPostponement

                                    Case qgPostponementType.qgNewEmployee

                                        lintPostponementPeriod = vobjCompany.MonthlyPostponementNewEmp

                                    Case qgPostponementType.qgEligibleJobHolder

                                        lintPostponementPeriod = vobjCompany.MonthlyPostponementEJ

                                End Select
                            End If


                            ' The walk again needs DutyStart before the cut-off literal and a
                            ' non-EJ type.
                            If CDate2Julian(vobjCompany.DutyStart) < CDate2Julian(CDate("01/04/2018")) Then
                                If Not vlngPostponementType = qgPostponementType.qgEligibleJobHolder Then

                                    If vblnPRPalignedToTaxperiod = True Then
                                        ' With aligned periods, the anchor is one month before the
                                        ' first company month's tax period end, looked up by
                                        ' MonthNumber.
                                        ReturnStartandEndTaxWeek(lcolMonths(1).MonthNumber, ldtmPeriodStart, ldtmPeriodEnd, "Monthly")
                                        ldtmPostponementPeriodStart = DateAdd(DateInterval.Month, -1, ldtmPeriodEnd)
                                        ldtmOriginalPayDate = ldtmPostponementPeriodStart
                                    Else

                                        If vlngenmPayPeriodPRPType = PayPeriodPRPType.Weekbasis Then
                                            ' With unaligned periods, the anchor is one month
                                            ' before the first month's pay date for week-basis
                                            ' PRP, or one month before its month end date
                                            ' otherwise.
                                            ldtmPostponementPeriodStart = DateAdd(DateInterval.Month, -1, lcolMonths(1).PayDate)
                                        Else
                                            ldtmPostponementPeriodStart = DateAdd(DateInterval.Month, -1, lcolMonths(1).MonthEndDate)

                                        End If
                                        ldtmOriginalPayDate = ldtmPostponementPeriodStart

                                    End If

                                    If vlngPostponementType = qgPostponementType.qgNewEmployee Then

                                        If CDate2Julian(vdtmJoinDate) < CDate2Julian(CDate("06/04/2018")) Then

                                            'Loop back into previous months until reached the JoinDate
                                            Do Until CDate2Julian(ldtmPostponementPeriodStart) < CDate2Julian(vdtmJoinDate)
                                                ' DateAdd by month clips the day to the length of
                                                ' the target month. An anchor on the 31st stepped
                                                ' through a shorter month therefore lands on an
                                                ' earlier day and keeps that day number afterwards.
                                                ldtmPostponementPeriodStart = DateAdd(DateInterval.Month, -1, ldtmPostponementPeriodStart)
                                            Loop

                                        End If

                                        'Move forward into later months if we have not reached the pay reference period
                                        Do Until CDate2Julian(ldtmPostponementPeriodStart) > CDate2Julian(ldtmTaxYearStart)
                                            ldtmPostponementPeriodStart = DateAdd(DateInterval.Month, 1, ldtmPostponementPeriodStart)
                                        Loop

                                    End If

                                    'Loop back into previous months to see if we can go back any further from the start of the 
                                    Do While CDate2Julian(ldtmPostponementPeriodStart) > CDate2Julian(ldtmTaxYearStart)
                                        ' The loop steps back one calendar month at a time until
                                        ' the date is on or before the window start.
                                        ldtmPostponementPeriodStart = DateAdd(DateInterval.Month, -1, ldtmPostponementPeriodStart)
                                    Loop

                                    ' lintWeeks counts months here, one per pass. Example: setting
                                    ' 2 is taken on the third pass, three months after the anchor,
                                    ' provided that date is still on or before the window end.
                                    Do Until lintWeeks > lintPostponementPeriod

                                        ldtmPostponementPeriodStart = DateAdd(DateInterval.Month, 1, ldtmPostponementPeriodStart)

                                        'Date added to the final postponement date is less than or = to the second pay date, with the pay date since todays date we should be able to say
                                        If CDate2Julian(ldtmPostponementPeriodStart) <= CDate2Julian(ldtmTaxYearEnd) _
                                            And CDate2Julian(ldtmPostponementPeriodStart) > CDate2Julian(ldtmTaxYearStart) _
                                            And lintWeeks = lintPostponementPeriod Then

                                            rdtmPostponementDate = FormatString(ldtmPostponementPeriodStart, DateFormat)

                                            lblnFound = True

                                            Exit Do

                                        End If
                                        lintWeeks = lintWeeks + 1
                                    Loop

                                End If
                            End If

                            ' The monthly branch does not subtract lintWeeks first, so the target
                            ' is the tax month plus the full setting. Above 12 the top-up lookup
                            ' is used. Example: month 11 with setting 3 gives 14.
                            If lblnFound = False Then

                                If llngTaxWM + lintPostponementPeriod > 12 Then
                                    lblnTopUpPeriodNeeded = True
                                End If

                                ' When nothing was found, feature sets 1, 2 and 4 always take the
                                ' pension fund lookup here as well.
                                If lblnTopUpPeriodNeeded = True Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 4 Then

                                    lobjPensionFund.GetPayReferencePeriod(clsConstTaxYear.clsDates.dtmTaxYearStart, ldtmPeriodStart, ldtmPeriodEnd,
                                                                               vlngFKLUPayFrequency, llngTaxWM + lintPostponementPeriod,
                                                                               vlngPKEmployee, lenmPRPDefinitionFromPRPalignedToTaxperiod, vlngenmPayPeriodPRPType,
                                                                               vobjCompany.PKCompany, lblnTopUpPeriodNeeded)

                                    rdtmPostponementDate = FormatString(ldtmPeriodEnd, DateFormat)

                                Else
                                    ' Months are matched by MonthNumber against the target.
                                    ' Aligned months use their tax period end and must pass the
                                    ' window test. Unaligned months take the pay date for
                                    ' week-basis PRP, or the month end date otherwise, without a
                                    ' window test.
                                    For Each lobjMonth In lcolMonths.CollectionObj
                                        If lobjMonth.MonthNumber >= llngTaxWM + lintPostponementPeriod Then


                                            If vblnPRPalignedToTaxperiod Then

                                                ReturnStartandEndTaxWeek(lobjMonth.MonthNumber, ldtmPeriodStart, ldtmPeriodEnd, "Monthly")

                                                If (CDate2Julian(ldtmPeriodEnd) <= CDate2Julian(ldtmTaxYearEnd) And CDate2Julian(ldtmPeriodEnd) >= CDate2Julian(ldtmTaxYearStart)) Or vlngPostponementType = qgPostponementType.qgEligibleJobHolder Then
                                                    rdtmPostponementDate = FormatString(ldtmPeriodEnd, DateFormat)
                                                    Exit For
                                                End If
                                            Else
                                                If vlngenmPayPeriodPRPType = PayPeriodPRPType.Weekbasis Then
                                                    rdtmPostponementDate = FormatString(lobjMonth.PayDate, DateFormat)
                                                Else
                                                    rdtmPostponementDate = FormatString(lobjMonth.MonthEndDate, DateFormat)
                                                End If
                                                Exit For
                                            End If
                                        End If
                                    Next


                                End If

                                ' BEGIN TASK 12439
                                If vlngPostponementType = qgPostponementType.qgStaging And vobjCompany.PostponeAssessonStaging = False Then
                                    ' This is the same final filter as the week-based branches.
                                    ' Staging without staging postponement, or a non-EJ date
                                    ' outside the inclusive window, becomes the default setting
                                    ' value.
                                    rdtmPostponementDate = dtm_DEFAULT_VALUE_SETTING
                                ElseIf Not (CDate2Julian(rdtmPostponementDate) <= CDate2Julian(ldtmTaxYearEnd) _
                                    And CDate2Julian(rdtmPostponementDate) >= CDate2Julian(ldtmTaxYearStart)) And vlngPostponementType <> qgPostponementType.qgEligibleJobHolder Then
                                    rdtmPostponementDate = dtm_DEFAULT_VALUE_SETTING
                                End If
                            End If
                        End If

                End Select
            End If

        End If

        ' The offsets are non-zero only on the pre-cut-off join route with EJ postponement off and
        ' a join date before the tax-year-start constant. Week-based frequencies move back by
        ' whole weeks even for two- and four-weekly pay. Example: an offset of 3 moves the date
        ' back 21 days. Monthly pay moves back by calendar months.
        If lintJoinDateInWeek > 0 Or lintJoinDateInMonth > 0 Then
            'Subtract instead of adding
            Select Case vlngPayFrequency

                Case LUPayFrequencyWeekly, LUPayFrequencyTwoWeekly, LUPayFrequencyFourWeekly
                    rdtmPostponementDate = DateAdd(DateInterval.WeekOfYear, -lintJoinDateInWeek, rdtmPostponementDate)

                Case LUPayFrequencyMonthly
                    rdtmPostponementDate = DateAdd(DateInterval.Month, -lintJoinDateInMonth, rdtmPostponementDate)

            End Select
        End If

        ' Return leaves before the ErrorHandler label, so the handler runs only after a runtime
        ' error jumps to it.
        Return lblnReturn

ErrorHandler: 'Generic Error Handler for each function
        With Err
            ' Only a source of "GALNETEC" (in any case) is renamed to this function. The number and
            ' description pass on unchanged, so callers get the same error.
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ReturnPostponementDate"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Module
