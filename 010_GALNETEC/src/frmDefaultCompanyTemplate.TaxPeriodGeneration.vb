' Generates a company's tax-period calendars and handles this form's change-tracking events. The
' monthly generators work from one of two inputs: a weekday and week-of-month (paid direct), or a
' fixed payslip day and month-end day (not paid direct). The weekly, two-weekly and four-weekly
' generators lay periods at fixed day intervals from one period end date. Each generator loads the
' company's existing period records through gobjCYRITO, rewrites their dates in place and saves
' each record back with TorteTecUpdateEntity. Dates move between Date values and day-first
' strings, and several steps slice the day off the first two characters. The event handlers set
' Dirty or enable cboPaidTaxMonth from the option buttons.
Imports CYRITO
Imports VALRAVAN
Imports VALDEVEL
Imports IXVENOR
Imports System.ComponentModel
Partial Friend Class frmDefaultCompanyTemplate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets each tax month's pay date to a chosen weekday in a chosen week of that month, and sets
    ''' the month end to a fixed day clamped to the month's length. vlngWeekday uses the Sunday = 1
    ''' numbering of Weekday with FirstDayOfWeek.Sunday. vlngWeekNumber counts whole weeks after the
    ''' first matching weekday, so 0 gives the first such weekday. The start date is derived from
    ''' the month end. Results are written into the loaded CompanyMonth records and saved one at a
    ''' time.
    ''' </summary>
    Private Function GenerateDefaultTaxMonthsWithDifferentDates(ByVal vlngWeekday As Integer, ByVal vlngWeekNumber As Integer, ByVal vstrPayPeriodEndDate As String, ByVal vlngPKCompany As Long) As Boolean
        'called when paid Direct - generate default tax Months
        'For each tax month
        ' find weekday and weeknumber...
        ' Week commencing - as weekday and weeknumber within month - by finding out week commencing...
        'Pay date / month end for tax month = week commencing for the first full week.

        Dim datTaxMonthWeekendDate As Date
        Dim strTaxMonthWeekendDate As String
        Dim strDateFound As String
        Dim blnLeapYear As Boolean
        Dim clsCompanyMonth As CYRITO.clsCompanyMonth
        Dim clsCompanyMonths As clsCompanyMonths
        Dim lngCompanyMonthCount As Long
        ' Set only in the month 11 branch, when the month-end day had to be clamped to 28 or 29.
        ' It later selects the extra days added to month 11's start date.
        Dim isFrom5thApril As Boolean ''@ 14.4.2022
        Dim intDayDifference As Integer

        GenerateDefaultTaxMonthsWithDifferentDates = True

        intDayDifference = 0

        clsCompanyMonths = New clsCompanyMonths
        lngCompanyMonthCount = 0
        Dim MonthEndDateDayNumber As Integer
        Dim intMonthEndDayNumber As Integer

        ' The day number is the first two characters of the period end string, so that string must
        ' begin with a two-digit day.
        MonthEndDateDayNumber = LeftString(vstrPayPeriodEndDate, 2)
        ' Fills clsCompanyMonths with the company's stored months. The loop below rewrites those
        ' same records, and each month is looked up by MonthNumber.
        GenerateDefaultTaxMonthsWithDifferentDates = gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(vlngPKCompany, clsCompanyMonths)

        For Each clsCompanyMonth In clsCompanyMonths.CollectionObj
            With clsCompanyMonth
                ' Resets to the requested day on every pass, so one month's clamp does not carry
                ' into the next.
                intMonthEndDayNumber = MonthEndDateDayNumber
                ' Month 11 gets the 28/29-day leap-year clamp, months 1, 3, 6 and 8 turn 31 into
                ' 30, and every other month turns 30 into 31. For example, day 31 becomes 28 in
                ' month 11 of a non-leap year and 30 in month 3. Day 30 becomes 31 in month 2.
                Select Case clsCompanyMonth.MonthNumber
                    Case Is = 11
                        blnLeapYear = IsLeapYear(Year(clsCompanyMonth.MonthStartDate))
                        If MonthEndDateDayNumber > 28 And Not blnLeapYear Then
                            intMonthEndDayNumber = 28
                            isFrom5thApril = True
                        ElseIf MonthEndDateDayNumber > 29 And blnLeapYear Then
                            intMonthEndDayNumber = 29
                            isFrom5thApril = True
                        End If
                    Case 1, 3, 6, 8
                        Select Case MonthEndDateDayNumber
                            Case Is = 31
                                intMonthEndDayNumber = 30
                        End Select
                    Case Else
                        Select Case MonthEndDateDayNumber
                            Case Is = 30
                                intMonthEndDayNumber = 31
                        End Select
                End Select

                ' Month 1 takes its reference from its own stored pay date. Every later month
                ' takes the previous month's pay date, as found by MonthNumber - 1, moved on one
                ' calendar month.
                If .MonthNumber = 1 Then
                    strDateFound = .PayDate
                Else
                    strDateFound = DateAdd(DateInterval.Month, 1, clsCompanyMonths(clsCompanyMonth.MonthNumber - 1).PayDate)
                End If

                ' Swaps the day for "01" to reach the first of the reference month. This relies on
                ' the string starting with a two-digit day, as in dd/MM/yyyy.
                datTaxMonthWeekendDate = CDate("01" & Mid(strDateFound, 3))

                ' Counts days from the 1st to the first matching weekday, then adds whole weeks.
                ' Example: the 1st is a Wednesday (4), vlngWeekday is Monday (2) and
                ' vlngWeekNumber is 1. Since 4 > 2, the difference is (2 - 4) + 7 + 7 = 12, so the
                ' pay date is the 13th, the second Monday.
                If Weekday(datTaxMonthWeekendDate, FirstDayOfWeek.Sunday) > vlngWeekday Then
                    intDayDifference = ((vlngWeekday - Weekday(datTaxMonthWeekendDate, FirstDayOfWeek.Sunday)) + 7) + (vlngWeekNumber * 7)
                Else
                    intDayDifference = (vlngWeekday - Weekday(datTaxMonthWeekendDate, FirstDayOfWeek.Sunday)) + (vlngWeekNumber * 7)
                End If

                ' A week-4 offset can run past the month end, so it is pulled back one week.
                ' Example: the 1st is a Monday, vlngWeekday is 2 and the week number is 4, giving
                ' 28 days, the 29th. In a non-leap month 11, 28 > 27, so it drops to 21, the 22nd.
                ' In months 1, 3, 6 and 8 an offset above 29 (the 31st or later) is pulled back.
                ' In other months an offset above 30 is pulled back.
                If vlngWeekNumber = 4 Then
                    'vlngWeekNumber goes to 4 only for months with 5 weeks, in this case we have to go back one week since some months are just comprised of 4 weeks.

                    Select Case .MonthNumber
                        Case Is = 11
                            blnLeapYear = IsLeapYear(Year(clsCompanyMonth.MonthStartDate))
                            If intDayDifference > 27 And Not blnLeapYear Then
                                intDayDifference = intDayDifference - 7
                            ElseIf intDayDifference > 28 And blnLeapYear Then
                                intDayDifference = intDayDifference - 7
                            End If
                        Case 1, 3, 6, 8
                            Select Case intDayDifference
                                Case Is > 29
                                    intDayDifference = intDayDifference - 7
                            End Select
                        Case Else
                            Select Case intDayDifference
                                Case Is > 30
                                    intDayDifference = intDayDifference - 7
                            End Select
                    End Select

                End If

                ' Adding the offset to the 1st gives the pay date. The string form is what is
                ' assigned to PayDate.
                strTaxMonthWeekendDate = DateAdd(DateInterval.Day, intDayDifference, datTaxMonthWeekendDate)
                If IsDate(strTaxMonthWeekendDate) Then
                    .PayDate = strTaxMonthWeekendDate
                Else
                    strTaxMonthWeekendDate = DateAdd(DateInterval.Day, intDayDifference, datTaxMonthWeekendDate)
                    .PayDate = strTaxMonthWeekendDate
                End If

                '@2019 Start
                If (.PayDate <= DateAdd(DateInterval.Year, -1, CDate("2019-04-05"))) Then
                    .PayDate = DateAdd(DateInterval.Day, 7, .PayDate)
                    DisplayInformationMessage("Payslip Date for April has been moved forward 1 week," & vbCrLf & "to make it within this tax year.")
                End If
                '@2019 End

                If .MonthNumber = 1 Then
                    strDateFound = .MonthEndDate
                Else
                    strDateFound = DateAdd(DateInterval.Month, 1, clsCompanyMonths(clsCompanyMonth.MonthNumber - 1).MonthEndDate)
                End If

                ' The month end keeps the clamped day and takes month and year from the reference
                ' string. Example: the previous end is 30/06, so one month on gives 30/07, and
                ' with day 31 the result is "31/07/" plus the year.
                strTaxMonthWeekendDate = RightString("00" & CStr(intMonthEndDayNumber), 2) & Mid(strDateFound, 3)
                If IsDate(strTaxMonthWeekendDate) Then
                    .MonthEndDate = strTaxMonthWeekendDate
                Else
                    strTaxMonthWeekendDate = RightString("00" & CStr(intMonthEndDayNumber), 2) & Mid(strDateFound, 3)
                    .MonthEndDate = strTaxMonthWeekendDate
                End If

                ' The start date is the month end less one month, plus one day, so it follows the
                ' previous month's end. Example: end 31/07 less a month is 30/06 (DateAdd clamps),
                ' plus one day gives 01/07. For months 1, 3, 6 and 8 an end day of 30 gets one
                ' extra day: 30/06 becomes 30/05, then 31/05, then 01/06.
                .MonthStartDate = DateAdd(DateInterval.Month, -1, CDate(strTaxMonthWeekendDate))
                Select Case clsCompanyMonth.MonthNumber

                    Case 1, 3, 6, 8
                        If CDbl(LeftString(.MonthEndDate, 2)) = 30 Then
                            .MonthStartDate = DateAdd(DateInterval.Day, 1, .MonthStartDate)
                        End If
                    ' Month 11 is rebuilt from a clamped February-length end. Example, non-leap
                    ' year with requested day 31: 28/02 less a month is 28/01, plus 3 gives 31/01,
                    ' and the final +1 gives 01/02. With requested day 29 only 1 is added, so the
                    ' start is 30/01. In a leap year, 29/02 becomes 29/01, plus 2 gives 31/01,
                    ' then 01/02.
                    Case 11
                        If isFrom5thApril And blnLeapYear Then
                            .MonthStartDate = DateAdd(DateInterval.Day, 2, .MonthStartDate)
                        ElseIf isFrom5thApril And Not blnLeapYear Then
                            If MonthEndDateDayNumber = 29 Then
                                .MonthStartDate = DateAdd(DateInterval.Day, 1, .MonthStartDate)
                            Else
                                .MonthStartDate = DateAdd(DateInterval.Day, 3, .MonthStartDate)
                            End If
                        End If
                End Select
                .MonthStartDate = DateAdd(DateInterval.Day, 1, .MonthStartDate)
                ' The start date gets the same one-year-back cut-off and seven-day move as the pay
                ' date, but shows no message.
                If .MonthStartDate <= DateAdd(DateInterval.Year, -1, CDate("2019-04-05")) Then
                    .MonthStartDate = DateAdd(DateInterval.Day, 7, .MonthStartDate)
                End If
            End With
            ' Saves each month as it goes. The function result stays False once the select or
            ' any save has failed.
            GenerateDefaultTaxMonthsWithDifferentDates = gobjCYRITO.TorteTecUpdateEntity("CompanyMonth", clsCompanyMonth) And GenerateDefaultTaxMonthsWithDifferentDates
        Next


    End Function


    ''' <summary>
    ''' Gives every tax month the same payslip day and month-end day, each clamped to the calendar
    ''' month it falls in. Pay dates are built as dd/MM/yyyy strings from a calendar-month counter
    ''' that starts at April and moves on one each pass. The month end and start date are derived
    ''' the same way as in GenerateDefaultTaxMonthsWithDifferentDates.
    ''' </summary>
    Private Function GenerateTaxMonthsWithSameDates(ByVal vstrPayslipDayNumber As Integer, ByVal vstrPayPeriodEndDate As String, ByVal vlngPKCompany As Long) As Boolean
        'called when not paid Direct - generate default tax Months - single Monthend date and Pay date for Month
        'Last  day of tax Month = last day of calendar Month (1 to 12)
        'Pay date for tax Month = last Payslip day number (e.g. 18 May 2002) in Month in relative calendar Month. 
        'e.g. Current Paypoint 18 April - 18 May - so for 3 June, Paypoint from 3 May to first week pay commencing 2 or 9 June

        Dim strTaxMonthWeekendDate As String
        Dim strDateFound As String
        Dim blnLeapYear As Boolean
        Dim clsCompanyMonth As CYRITO.clsCompanyMonth
        Dim clsCompanyMonths As clsCompanyMonths
        Dim clsCompany As CYRITO.clsCompany
        Dim clsCompanys As clsCompanys
        Dim lngCompanyMonthCount As Long
        Dim intSelectedMonth As Integer
        Dim intPayslipDayNumber As Integer
        Dim intCalendarMonth As Integer
        Dim intCalendarYear As Integer
        Dim intMonthEndDateDayNumber As Integer
        Dim intPreviousMonthEndDateDayNumber As Integer
        Dim isFrom5thApril As Boolean ''@ 14.4.2022

        GenerateTaxMonthsWithSameDates = True

        clsCompanyMonths = New clsCompanyMonths
        clsCompanys = New clsCompanys

        'Initialises month counter to April
        intCalendarMonth = 4
        ' The calendar year is 0 until month 1 sets it from that month's stored start date, so
        ' month 1 must be visited first.
        intCalendarYear = 0
        GenerateTaxMonthsWithSameDates = True

        intPayslipDayNumber = vstrPayslipDayNumber
        ' The month-end day is the first two characters of the period end string, read as an
        ' integer.
        intMonthEndDateDayNumber = CInt(LeftString(vstrPayPeriodEndDate, 2))


        GenerateTaxMonthsWithSameDates = gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(vlngPKCompany, clsCompanyMonths)
        For Each clsCompanyMonth In clsCompanyMonths.CollectionObj

            With clsCompanyMonth

                ' Both working day numbers are reset from the inputs on every pass, so a clamp
                ' applies to one month only.
                intSelectedMonth = intPayslipDayNumber
                intPreviousMonthEndDateDayNumber = intMonthEndDateDayNumber

                If .MonthNumber = 1 Then
                    intCalendarYear = Year(.MonthStartDate)
                End If
                ' A payslip day below 6 puts month 1's pay date in the next calendar month, May.
                ' The counter then runs one month ahead for the rest of the year, because it only
                ' ever increments.
                If intSelectedMonth < 6 And .MonthNumber = 1 Then
                    'add 1 month to calendar month
                    intCalendarMonth = intCalendarMonth + 1
                End If
                ' After December the count wraps to January of the next year.
                If intCalendarMonth > 12 Then	'Begin counting again...
                    intCalendarMonth = 1
                    intCalendarYear = intCalendarYear + 1
                End If

                ' Clamps use the calendar month here, not MonthNumber. February becomes 28 or 29,
                ' a 31 in April, June, September or November becomes 30, and a 30 in any other
                ' month becomes 31. The leap year comes from the record's start date.
                Select Case intCalendarMonth
                    Case Is = 2
                        blnLeapYear = IsLeapYear(Year(clsCompanyMonth.MonthStartDate))
                        If intPayslipDayNumber > 28 Then
                            If blnLeapYear Then
                                intSelectedMonth = 29
                            Else
                                intSelectedMonth = 28
                            End If
                        End If



                        If intMonthEndDateDayNumber > 28 And Not blnLeapYear Then
                            intPreviousMonthEndDateDayNumber = 28
                            isFrom5thApril = True
                        ElseIf intMonthEndDateDayNumber > 29 And blnLeapYear Then
                            intPreviousMonthEndDateDayNumber = 29
                            isFrom5thApril = True
                        End If
                    Case 4, 6, 9, 11
                        Select Case intPayslipDayNumber
                            Case Is = 31
                                intSelectedMonth = 30
                        End Select

                        Select Case intMonthEndDateDayNumber
                            Case Is = 31
                                intPreviousMonthEndDateDayNumber = 30
                        End Select

                    Case Else
                        Select Case intPayslipDayNumber
                            Case Is = 30
                                intSelectedMonth = 31
                        End Select

                        Select Case intMonthEndDateDayNumber
                            Case Is = 30
                                intPreviousMonthEndDateDayNumber = 31
                        End Select
                End Select


                ' Builds dd/MM/yyyy, with the year taken from the tax year's first month and moved
                ' on after December. IsDate then checks it against the current culture.
                strDateFound = RightString("00" & CStr(intSelectedMonth), 2) & "/" & _
            IIf(intCalendarMonth.ToString.Length = 1, "0" & intCalendarMonth, intCalendarMonth) & "/" & _
                intCalendarYear

                ' If the culture's IsDate rejects the built string, the first fallback tries one
                ' day earlier.
                If IsDate(strDateFound) Then
                    .PayDate = strDateFound
                Else

                    strDateFound = RightString("00" & CStr(intSelectedMonth - 1), 2) & "/" & _
                                   IIf(intCalendarMonth.ToString.Length = 1, "0" & intCalendarMonth, intCalendarMonth) & "/" & _
                                   intCalendarYear

                    If IsDate(strDateFound) Then
                        .PayDate = strDateFound
                    Else
                        ' If that also fails in February, the February clamps are re-run. The day
                        ' is then replaced with the clamped month-end day, not the payslip day.
                        ' That is safe as a two-digit prefix because it is 28 or 29 here.
                        If strDateFound.Contains("/02/") Then

                            blnLeapYear = IsLeapYear(Year(clsCompanyMonth.MonthStartDate))
                            If intPayslipDayNumber > 28 Then
                                If blnLeapYear Then
                                    intSelectedMonth = 29
                                Else
                                    intSelectedMonth = 28
                                End If
                            End If

                            If intMonthEndDateDayNumber > 28 And Not blnLeapYear Then
                                intPreviousMonthEndDateDayNumber = 28
                                isFrom5thApril = True
                            ElseIf intMonthEndDateDayNumber > 29 And blnLeapYear Then
                                intPreviousMonthEndDateDayNumber = 29
                                isFrom5thApril = True
                            End If

                            strDateFound = CStr(intPreviousMonthEndDateDayNumber) & strDateFound.Substring(2)

                        End If


                        If IsDate(strDateFound) Then
                            .PayDate = strDateFound
                        Else
                            ' If no valid pay date could be built, the company is loaded only to
                            ' name it in the warning. PayDate keeps its previous value.
                            If gobjCYRITO.TorteTecSelectEntity("company", vlngPKCompany, clsCompanys) Then
                                DisplayWarningMessage("Invalid pay date for company " & clsCompanys(1).CompanyName)
                            End If

                        End If
                    End If
                End If


                ' Month 1 keeps its stored month end as the reference. Later months use the
                ' previous month's end moved on one month.
                If .MonthNumber = 1 Then
                    strTaxMonthWeekendDate = .MonthEndDate
                Else
                    strTaxMonthWeekendDate = DateAdd(DateInterval.Month, 1, clsCompanyMonths(clsCompanyMonth.MonthNumber - 1).MonthEndDate)
                End If

                ' Example: a clamped day of 30 with a reference of 31/05 gives "30/05/…". If that
                ' fails IsDate, the day less one is stored without a further check.
                strDateFound = RightString("00" & CStr(intPreviousMonthEndDateDayNumber), 2) & Mid(strTaxMonthWeekendDate, 3)
                If IsDate(strDateFound) Then
                    .MonthEndDate = strDateFound
                Else
                    ' This fallback uses the month-end day less one.
                    strDateFound = RightString("00" & CStr(intPreviousMonthEndDateDayNumber - 1), 2) & Mid(strTaxMonthWeekendDate, 3)
                    .MonthEndDate = strDateFound
                End If

                ' This is the same start-date scheme as in the paid-direct version: one month
                ' back, plus one day, with extra days for months 1, 3, 6 and 8 and month 11. Here
                ' the month 11 choice tests intMonthEndDateDayNumber.
                .MonthStartDate = DateAdd(DateInterval.Month, -1, CDate(strDateFound))
                Select Case clsCompanyMonth.MonthNumber

                    Case 1, 3, 6, 8
                        If CDbl(LeftString(.MonthEndDate, 2)) = 30 Then
                            .MonthStartDate = DateAdd(DateInterval.Day, 1, .MonthStartDate)
                        End If
                    Case 11
                        If isFrom5thApril And blnLeapYear Then
                            .MonthStartDate = DateAdd(DateInterval.Day, 2, .MonthStartDate)
                        ElseIf isFrom5thApril And Not blnLeapYear Then
                            If intMonthEndDateDayNumber = 29 Then
                                .MonthStartDate = DateAdd(DateInterval.Day, 1, .MonthStartDate)
                            Else
                                .MonthStartDate = DateAdd(DateInterval.Day, 3, .MonthStartDate)
                            End If
                        End If
                End Select
                .MonthStartDate = DateAdd(DateInterval.Day, 1, .MonthStartDate)
            End With

            ' Each month is saved as soon as its dates are set, and this assignment replaces the
            ' function result every pass.
            GenerateTaxMonthsWithSameDates = gobjCYRITO.TorteTecUpdateEntity("CompanyMonth", clsCompanyMonth)
            ' Moves the calendar month on for the next record. The wrap to January happens at the
            ' top of the next pass.
            intCalendarMonth = intCalendarMonth + 1
        Next clsCompanyMonth


    End Function


    ''' <summary>
    ''' Lays out 53 consecutive seven-day weeks. Week 1 ends on the period end date and starts six
    ''' days earlier. Each later week moves both the pay date and the end date on by seven days. The
    ''' week records are loaded for the company first and are addressed by position 1 to 53.
    ''' </summary>
    Private Function GenerateTaxWeeks(ByVal vstrPayslipDate As String, ByVal vstrPayPeriodEndDate As String, ByVal vlngPKCompany As Long) As Boolean
        'called when not paid Direct - generates default tax weeks - single one week per payslip day number (e.g. 01/04/02)
        'First week commences six days before vstrPayPeriodEndDate and ends on vstrPayPeriodEndDate
        'Second and subsequent weeks follow Week One by weekly intervals

        Dim clsCompanyWeek As CYRITO.clsCompanyWeek
        Dim clsCompanyWeeks As clsCompanyWeeks
        Dim lngCompanyWeekCount As Long
        Dim lngWeekCounter As Integer
        Dim blnOK As Boolean
        Dim datPayDate As Date
        Dim datWeekEndDate As Date
        Dim strTempDate As String

        clsCompanyWeeks = New clsCompanyWeeks
        blnOK = gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(vlngPKCompany, clsCompanyWeeks)
        datPayDate = CDate(vstrPayslipDate)
        datWeekEndDate = CDate(vstrPayPeriodEndDate)
        'first week with associated payslip date and week end

        With clsCompanyWeeks(1)

            ' Example: a period end of 07/04 gives week 1 as 01/04 to 07/04.
            .WeekStartDate = DateAdd(DateInterval.Day, -6, datWeekEndDate)
            .WeekEndDate = datWeekEndDate
            .PayDate = datPayDate
            blnOK = gobjCYRITO.TorteTecUpdateEntity("CompanyWeek", clsCompanyWeeks(1))

        End With
        'and then there's 52 more to add on :-

        For lngWeekCounter = 2 To 53
            With clsCompanyWeeks(lngWeekCounter)

                ' OA dates are day counts, so adding 7 × (n - 1) moves by whole weeks. Week 2 ends
                ' seven days after week 1, week 53 ends 364 days after it.
                .PayDate = Date.FromOADate(datPayDate.ToOADate + ((lngWeekCounter - 1) * 7))
                .WeekEndDate = Date.FromOADate(datWeekEndDate.ToOADate + ((lngWeekCounter - 1) * 7))
                .WeekStartDate = DateAdd(DateInterval.Day, -6, .WeekEndDate)
            End With

            ' Week 53's pay date is capped at 5 April of its own year. The date string is built
            ' day first with the system separator. Example: a pay date of 10/04 becomes 05/04 of
            ' the same year, while a date before 5 April is left alone.
            If lngWeekCounter = 53 Then
                strTempDate = RightString(FormatString(clsCompanyWeeks(lngWeekCounter).PayDate, "dd/MM/yyyy"), 4)
                Dim tempstr As String = "05" & DateSeparator() & "04" & DateSeparator() & strTempDate
                'if the generated paydate is beyond 5th April then make it 5th April
                If clsCompanyWeeks(lngWeekCounter).PayDate > CDate(tempstr) Then
                    clsCompanyWeeks(lngWeekCounter).PayDate = CDate(tempstr)
                End If
            End If
            blnOK = gobjCYRITO.TorteTecUpdateEntity("CompanyWeek", clsCompanyWeeks(lngWeekCounter))

        Next


        GenerateTaxWeeks = True

    End Function
    ''' <summary>
    ''' Lays out 27 fourteen-day periods. Period 1 runs from thirteen days before the period end
    ''' date to that date. Each later period moves the pay and end dates on by fourteen days. The
    ''' last period gets the same 5 April cap as the weekly layout.
    ''' </summary>
    Private Function GenerateTaxTwoWeeks(ByVal vstrPayslipDate As String, ByVal vstrPayPeriodEndDate As String, ByVal vlngPKCompany As Long) As Boolean
        'called when not paid Direct - generates default tax twoweeks - single one week per payslip day number (e.g. 01/04/02)
        'First two weeks commence thirteen days before vstrPayPeriodEndDate and ends on vstrPayPeriodEndDate
        'Second and subsequent two weeks follow One by fourteen days intervals

        Dim clsCompanyTwoWeek As CYRITO.clsCompanyTwoWeek
        Dim clsCompanyTwoWeeks As clsCompanyTwoWeeks
        Dim lngCompanyTwoWeekCount As Long
        Dim lngWeekCounter As Integer
        Dim blnOK As Boolean
        Dim datPayDate As Date
        Dim datWeekEndDate As Date
        Dim strTempDate As String
        Dim intNoof14daysperiodgenerated As Integer

        clsCompanyTwoWeeks = New clsCompanyTwoWeeks
        datPayDate = CDate(vstrPayslipDate)
        datWeekEndDate = CDate(vstrPayPeriodEndDate)
        blnOK = gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(vlngPKCompany, clsCompanyTwoWeeks)
        'first week with associated payslip date and week end

        With clsCompanyTwoWeeks(1)

            .WeekStartDate = DateAdd(DateInterval.Day, -13, datWeekEndDate)
            .WeekEndDate = CDate(vstrPayPeriodEndDate)
            .PayDate = CDate(vstrPayslipDate)
            blnOK = gobjCYRITO.TorteTecUpdateEntity("CompanytwoWeek", clsCompanyTwoWeeks(1))

        End With
        'and then there's more to add on :-
        'Start from 2nd 14 day period, assumed first 14 days in calculated first


        For lngWeekCounter = 2 To 27
            With clsCompanyTwoWeeks(lngWeekCounter)

                ' Example: period 2 ends 14 days after period 1, and period 27 ends 26 × 14 = 364
                ' days after it.
                .PayDate = Date.FromOADate(datPayDate.ToOADate + ((lngWeekCounter - 1) * 14))
                .WeekEndDate = Date.FromOADate(datWeekEndDate.ToOADate + ((lngWeekCounter - 1) * 14))
                .WeekStartDate = DateAdd(DateInterval.Day, -13, .WeekEndDate)
                If lngWeekCounter = 27 Then

                    strTempDate = RightString(FormatString(.PayDate, "dd/MM/yyyy"), 4)
                    Dim tempstr As String = "05" & DateSeparator() & "04" & DateSeparator() & strTempDate
                    ' The final period's WeekNumber is set to 54 before it is saved.
                    .WeekNumber = 54
                    'if the generated paydate is beyond 5th April then make it 5th April
                    If .PayDate > CDate(tempstr) Then
                        .PayDate = CDate(tempstr)
                    End If

                End If

            End With
            blnOK = gobjCYRITO.TorteTecUpdateEntity("CompanytwoWeek", clsCompanyTwoWeeks(lngWeekCounter))

        Next


        GenerateTaxTwoWeeks = True

    End Function

    ''' <summary>
    ''' Lays out 14 four-week periods in the same way as the weekly and two-weekly layouts. Period 1
    ''' starts 27 days before the period end date and ends on it. Each later period moves on 28
    ''' days, and the last has its pay date capped at 5 April.
    ''' </summary>
    Private Function GenerateTaxFourWeeks(ByVal vstrPayslipDate As String, ByVal vstrPayPeriodEndDate As String, ByVal vlngPKCompany As Long) As Boolean
        'called when not paid Direct - generates default tax four weeks
        'First four weeks commence twenty seven days before vstrPayPeriodEndDate and end on vstrPayPeriodEndDate
        'Second and subsequent four weeks follow by four weekly intervals

        Dim clsCompanyWeek As CYRITO.clsCompanyWeek
        Dim clsCompanyWeeks As clsCompanyFourWeeks
        Dim lngCompanyWeekCount As Long
        Dim lngWeekCounter As Integer
        Dim blnOK As Boolean
        Dim datPayDate As Date
        Dim datWeekEndDate As Date
        Dim strTempDate As String
        Dim strReadPaydate As String

        clsCompanyWeeks = New clsCompanyFourWeeks
        datPayDate = CDate(vstrPayslipDate)
        datWeekEndDate = CDate(vstrPayPeriodEndDate)
        blnOK = gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(vlngPKCompany, clsCompanyWeeks)
        'first week with associated payslip date and week end

        With clsCompanyWeeks(1)

            ' The first period's WeekNumber is set to 4, and the last one's to 56 further down.
            ' The periods in between keep their stored numbers.
            .WeekNumber = 4
            .WeekStartDate = DateAdd(DateInterval.Day, -27, datWeekEndDate)
            .WeekEndDate = CDate(vstrPayPeriodEndDate)
            .PayDate = CDate(vstrPayslipDate)
            blnOK = gobjCYRITO.TorteTecUpdateEntity("CompanyFourWeek", clsCompanyWeeks(1))

        End With
        'and then there's 13 more to add on :-

        For lngWeekCounter = 2 To 14
            With clsCompanyWeeks(lngWeekCounter)

                ' Example: period 2 ends 28 days after period 1, and period 14 ends 13 × 28 = 364
                ' days after it.
                .PayDate = Date.FromOADate(datPayDate.ToOADate + ((lngWeekCounter - 1) * 7 * 4))
                .WeekEndDate = Date.FromOADate(datWeekEndDate.ToOADate + ((lngWeekCounter - 1) * 7 * 4))
                .WeekStartDate = DateAdd(DateInterval.Day, -27, .WeekEndDate)
                If lngWeekCounter = 14 Then
                    strTempDate = RightString(FormatString(.PayDate, "dd/MM/yyyy"), 4)
                    Dim tempstr As String = "05" & DateSeparator() & "04" & DateSeparator() & strTempDate
                    .WeekNumber = 56
                    'if the generated paydate is beyond 5th April then make it 5th April
                    If .PayDate > CDate(tempstr) Then
                        .PayDate = CDate(tempstr)
                    End If

                End If


            End With
            blnOK = gobjCYRITO.TorteTecUpdateEntity("CompanyFourWeek", clsCompanyWeeks(lngWeekCounter))

        Next

        GenerateTaxFourWeeks = True

    End Function




    Private Sub btnApplyToAllCompanies_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyToAllCompanies.Click

        ' Any run-time error raised inside SetAllCompaniesDefaultSettings jumps to ErrLabel and is
        ' raised again to the caller.
        On Error GoTo ErrLabel

        SetAllCompaniesDefaultSettings()
        Exit Sub

ErrLabel:

        ' Errors are re-raised with the same number and description. The source is relabelled only
        ' when it is "GALNETEC".
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmDefaultCompany.GenerateTaxFourWeeks"
        End If

        With Err
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    ''' <summary>
    ''' The option, text and combo handlers in this form only set Dirty, which marks the form as
    ''' changed. The option buttons set it on both CheckedChanged and Click.
    ''' </summary>
    Private Sub optMonthly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMonthly.CheckedChanged
        Dirty = True
    End Sub

    Private Sub optMonthly_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMonthly.Click
        Dirty = True
    End Sub

    Private Sub optQuarterly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optQuarterly.CheckedChanged
        Dirty = True
    End Sub

    Private Sub optQuarterly_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optQuarterly.Click
        Dirty = True
    End Sub

    Private Sub txtQuarterlyTaxText_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQuarterlyTaxText.Enter

        SelectText(txtQuarterlyTaxText)

    End Sub

    Private Sub txtQuarterlyTaxText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQuarterlyTaxText.TextChanged
        Dirty = True
    End Sub

    Private Sub txtQuarterlyTaxTextNotPayDirect_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQuarterlyTaxTextNotPayDirect.Enter

        SelectText(txtQuarterlyTaxTextNotPayDirect)

    End Sub

    Private Sub txtQuarterlyTaxTextNotPayDirect_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQuarterlyTaxTextNotPayDirect.TextChanged
        Dirty = True
    End Sub

    Private Sub chkCalcAudit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCalcAudit.CheckedChanged
        'Remove the ‘Calculate audit flags automatically when payroll data request captured’ check box on the Audit tab ABC and default data
    End Sub

    Private Sub chkPayDirect_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPayDirect.CheckedChanged
        Dirty = True
    End Sub

    Private Sub cboWeeks_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboWeeks.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub cboWeeks_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboWeeks.TextChanged
        Dirty = True
    End Sub

    Private Sub cboTwoWeeks_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTwoWeeks.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub cboTwoWeeks_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTwoWeeks.TextChanged
        Dirty = True
    End Sub

    Private Sub cboFourWeeks_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFourWeeks.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub cboFourWeeks_TextUpdate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFourWeeks.TextUpdate
        Dirty = True
    End Sub

    Private Sub cboMonthly_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboMonthly.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub cboMonthly_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboMonthly.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' A form-level KeyDown receives F1 pressed inside child controls only when the form's
    ''' KeyPreview is on.
    ''' </summary>
    Private Sub frmDefaultCompanyTemplate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ShowHelp(Me)
        End If
    End Sub

    Private Sub optAnnual_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAnnual.CheckedChanged
        Dirty = True
    End Sub

    Private Sub cboPaidTaxMonth_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPaidTaxMonth.SelectedIndexChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' The paid tax month combo is enabled only while the annual option is checked. Checking on
    ''' key-up and mouse-up reads the option state after the click or key has changed the selection.
    ''' </summary>
    Private Sub optMonthly_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles optMonthly.KeyUp
        If optAnnual.Checked Then
            cboPaidTaxMonth.Enabled = True
        Else
            cboPaidTaxMonth.Enabled = False

        End If
    End Sub

    Private Sub optMonthly_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optMonthly.MouseUp
        If optAnnual.Checked Then
            cboPaidTaxMonth.Enabled = True
        Else
            cboPaidTaxMonth.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' This is the same rule as for the monthly option, applied when the quarterly option is used
    ''' by keyboard or mouse.
    ''' </summary>
    Private Sub optQuarterly_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles optQuarterly.KeyUp
        If optAnnual.Checked Then
            cboPaidTaxMonth.Enabled = True
        Else
            cboPaidTaxMonth.Enabled = False

        End If
    End Sub

    Private Sub optQuarterly_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optQuarterly.MouseUp
        If optAnnual.Checked Then
            cboPaidTaxMonth.Enabled = True
        Else
            cboPaidTaxMonth.Enabled = False

        End If

    End Sub

End Class
