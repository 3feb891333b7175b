' Fills addition and deduction flag sets either from a section's stored default row or from fixed
' values. Provides string helpers for left, right and formatted text that show any error in a
' message box, and generates a tax year's pay calendar for monthly, four-weekly, two-weekly and
' weekly schedules. The calendar generators rewrite the date fields of each item in the collection
' passed in, and save each item through the matching Insert record routine as soon as it is
' computed. The monthly generators chain from month to month: each month takes its base dates from
' the previous month, already rewritten earlier in the same loop. Dates are handled as day-first
' strings: the first two characters are read as the day, and new dates are made by splicing a
' zero-padded day onto Mid(date, 3).
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports CYRITO.clsCompanyDetails
Imports CYRITO.clsPeriod
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modProcessing

    Private d As Integer

    ''' <summary>
    ''' Looks up the default addition rows for the section through GetRowsByFKSection. When that
    ''' reports success, it copies the first row's flags and payment type onto the caller's object
    ''' and returns True. When the lookup reports failure, it returns False and leaves the object
    ''' untouched. Any exception is rethrown, so the caller gets the exception rather than a False
    ''' result.
    ''' </summary>
    Public Function PopulateDefaultAddition(ByVal lngFKSection As Integer, ByRef robjAdditionDeduction As CYRITO.clsAdditionDeduction) As Boolean

        Dim blnSuccess As Boolean
        Dim RecordObj As VALRAVAN.clsDefaultAddition
        Dim RowObj As IXVENOR.Datasets.Standard.dstDefaultAddition.tblDefaultAdditionRow
        Dim RowsObj As IXVENOR.Datasets.Standard.dstDefaultAddition.tblDefaultAdditionDataTable

        RecordObj = New VALRAVAN.clsDefaultAddition
        RowsObj = New IXVENOR.Datasets.Standard.dstDefaultAddition.tblDefaultAdditionDataTable
        blnSuccess = False

        Try

            If RecordObj.GetRowsByFKSection(lngFKSection, RowsObj) Then

                ' Only the first returned row is used; any further rows for the same section are
                ' ignored.
                RowObj = CType(RowsObj.Rows(0), IXVENOR.Datasets.Standard.dstDefaultAddition.tblDefaultAdditionRow)

                robjAdditionDeduction.Tax = RowObj.blnTax
                robjAdditionDeduction.NIC = RowObj.blnNIC
                robjAdditionDeduction.Pension = RowObj.blnPension
                robjAdditionDeduction.GrossUp = RowObj.blnGrossUp
                robjAdditionDeduction.Holiday = RowObj.blnHoliday
                robjAdditionDeduction.HolidayCredits = RowObj.blnHolidayCredits
                robjAdditionDeduction.CISDedn = RowObj.blnCISDedn
                robjAdditionDeduction.UmbrellaExp = RowObj.blnUmbrellaExp
                robjAdditionDeduction.Var = RowObj.blnVar
                robjAdditionDeduction.AttachableEarnings = RowObj.blnAttachableEarnings
                robjAdditionDeduction.QualifyingEarnings = RowObj.blnQualifyingEarnings
                robjAdditionDeduction.enmPaymentType = RowObj.lngenmPaymentType

                blnSuccess = True

            End If

        Catch ex As Exception

            Throw

        Finally

            ' Set in Finally so that both the found and the not-found paths return blnSuccess; on
            ' a rethrown exception this assignment has no visible effect.
            PopulateDefaultAddition = blnSuccess

        End Try

    End Function

    ''' <summary>
    ''' Follows the same lookup pattern as PopulateDefaultAddition, but copies seven flags including
    ''' BACSDeduction. GrossUp, CISDedn, UmbrellaExp, Var, AttachableEarnings and enmPaymentType are
    ''' left as they were.
    ''' </summary>
    Public Function PopulateDefaultDeduction(ByVal lngFKSection As Integer, ByRef robjAdditionDeduction As CYRITO.clsAdditionDeduction) As Boolean

        Dim blnSuccess As Boolean
        Dim RecordObj As VALRAVAN.clsDefaultDeduction
        Dim RowObj As IXVENOR.Datasets.Standard.dstDefaultDeduction.tblDefaultDeductionRow
        Dim RowsObj As IXVENOR.Datasets.Standard.dstDefaultDeduction.tblDefaultDeductionDataTable

        RecordObj = New VALRAVAN.clsDefaultDeduction
        RowsObj = New IXVENOR.Datasets.Standard.dstDefaultDeduction.tblDefaultDeductionDataTable
        blnSuccess = False

        Try

            If RecordObj.GetRowsByFKSection(lngFKSection, RowsObj) Then

                RowObj = CType(RowsObj.Rows(0), IXVENOR.Datasets.Standard.dstDefaultDeduction.tblDefaultDeductionRow)

                robjAdditionDeduction.Tax = RowObj.blnTax
                robjAdditionDeduction.NIC = RowObj.blnNIC
                robjAdditionDeduction.Pension = RowObj.blnPension
                robjAdditionDeduction.Holiday = RowObj.blnHoliday
                robjAdditionDeduction.HolidayCredits = RowObj.blnHolidayCredits
                robjAdditionDeduction.QualifyingEarnings = RowObj.blnQualifyingEarnings
                robjAdditionDeduction.BACSDeduction = RowObj.blnBACSDeduction

                blnSuccess = True

            End If

        Catch ex As Exception

            Throw

        Finally

            PopulateDefaultDeduction = blnSuccess

        End Try

    End Function

    ''' <summary>
    ''' Fixed values for exactly the seven members PopulateDefaultDeduction copies, so either path
    ''' sets the same fields; every one is cleared.
    ''' </summary>
    Private Sub SetDefaultDeductions(ByRef robjAdditionDeduction As CYRITO.clsAdditionDeduction)

        Try

            robjAdditionDeduction.Tax = False
            robjAdditionDeduction.NIC = False
            robjAdditionDeduction.Pension = False
            robjAdditionDeduction.Holiday = False
            robjAdditionDeduction.HolidayCredits = False
            robjAdditionDeduction.QualifyingEarnings = False
            robjAdditionDeduction.BACSDeduction = False

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Fixed values for the same twelve members PopulateDefaultAddition copies: Tax, NIC and
    ''' AttachableEarnings on, every other flag off, payment type 0.
    ''' </summary>
    Private Sub SetDefaultAdditions(ByRef robjAdditionDeduction As CYRITO.clsAdditionDeduction)

        Try

            robjAdditionDeduction.Tax = True
            robjAdditionDeduction.NIC = True
            robjAdditionDeduction.Pension = False
            robjAdditionDeduction.GrossUp = False
            robjAdditionDeduction.Holiday = False
            robjAdditionDeduction.HolidayCredits = False

            robjAdditionDeduction.CISDedn = False
            robjAdditionDeduction.UmbrellaExp = False
            robjAdditionDeduction.Var = False
            robjAdditionDeduction.AttachableEarnings = True
            robjAdditionDeduction.QualifyingEarnings = False
            robjAdditionDeduction.enmPaymentType = 0

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Clamps the count into 0 to length, so LeftString("31", 5) gives "31" and a negative count
    ''' gives "" instead of an exception. A Nothing input fails on .Length; the error is shown
    ''' through Err.Description in a message box and "" is returned.
    ''' </summary>
    Public Function LeftString(ByVal vstrFull As String, ByVal vlngLeft As Long) As String

        Dim lstrLeft As String
        lstrLeft = ""

        Try
            If vlngLeft > vstrFull.Length Then
                vlngLeft = vstrFull.Length
            End If
            If vlngLeft < 0 Then
                vlngLeft = 0
            End If
            lstrLeft = vstrFull.Substring(0, vlngLeft)

        Catch ex As Exception
            MsgBox(Err.Description)
        Finally

            LeftString = lstrLeft

        End Try

    End Function

    ''' <summary>
    ''' Rewrites each month's PayDate, MonthEndDate and MonthStartDate so that every month pays on
    ''' the same day number and ends on the same day number, clipped to the month's length. Each
    ''' month is then saved with InsertCompanyMonthRecord. Returns True whenever it runs to the end;
    ''' failures surface as exceptions.
    ''' </summary>
    Private Function GenerateTaxMonthsWithSameDates(ByVal vstrPayslipDayNumber As Integer, ByVal vstrPayPeriodEndDate As String, ByRef rcolCompanyMonths As CYRITO.clsCompanyMonths) As Boolean

        Dim mblnSuccess As Boolean = True
        Dim mlngFromDay As Integer
        Dim mlngToDay As Integer
        Dim mlngFromMonth As Integer
        Dim mlngToMonth As Integer
        Dim mobjCompanyMonth As CYRITO.clsCompanyMonth
        Dim mstrPreviousPayDate As String
        Dim mstrPayDate As String
        Dim mblnPreviousMonthIsFebruary As Boolean
        Dim mblnCurrentMonthIsFebruary As Boolean

        ' The pay day and the period end day, read from the first two characters of
        ' vstrPayPeriodEndDate, stay fixed for the whole loop; each month clips its own fresh
        ' copies of them.
        mlngFromDay = vstrPayslipDayNumber

        'Set default values
        mlngToMonth = CInt(LeftString(vstrPayPeriodEndDate, 2))

        ' Item(MonthNumber - 1) must return the previous month, and that month must already have
        ' been processed, because its rewritten dates are the base for this one.
        For Each mobjItem As CYRITO.clsCompanyMonth In rcolCompanyMonths.CollectionObj

            mobjCompanyMonth = mobjItem

            mlngFromMonth = mlngToMonth
            mlngToDay = mlngFromDay
            ' Month 11 is handled as February and months 1, 3, 6 and 8 as 30-day months; every
            ' other month is treated as 31 days long.
            Select Case mobjCompanyMonth.MonthNumber
                Case 11

                    ' The leap-year test reads the incoming MonthStartDate before the loop
                    ' overwrites it, so month 11 must already carry a start date in the right
                    ' year.
                    mblnCurrentMonthIsFebruary = IsLeapYear(Year(mobjCompanyMonth.MonthStartDate))

                    If mlngFromDay > 28 Then
                        If mblnCurrentMonthIsFebruary Then
                            mlngToDay = 29
                        Else
                            mlngToDay = 28
                        End If
                    End If

                    ' An end day of 29 to 31 becomes 28 in a common year, and an end day of 30 or
                    ' 31 becomes 29 in a leap year. The flag records the clipping so the
                    ' start-date step below can compensate.
                    If mlngToMonth > 28 And Not mblnCurrentMonthIsFebruary Then

                        mlngFromMonth = 28
                        mblnPreviousMonthIsFebruary = True

                    ElseIf mlngToMonth > 29 And mblnCurrentMonthIsFebruary Then

                        mlngFromMonth = 29
                        mblnPreviousMonthIsFebruary = True

                    End If

                Case 1, 3, 6, 8
                    ' A 31st pay day or end day becomes the 30th in these months.
                    If mlngFromDay = 31 Then
                        mlngToDay = 30
                    End If
                    If mlngToMonth = 31 Then
                        mlngFromMonth = 30
                    End If
                Case Else
                    ' An input day of 30 is taken as the last day of the month, so in 31-day
                    ' months it becomes the 31st.
                    If mlngFromDay = 30 Then
                        mlngToDay = 31
                    End If
                    If mlngToMonth = 30 Then
                        mlngFromMonth = 31
                    End If

            End Select

            ' Month 1 keeps its own pay date as the base; each later month takes the previous
            ' month's pay date moved on one month, and only its month and year are used.
            If mobjCompanyMonth.MonthNumber = 1 Then
                mstrPayDate = mobjCompanyMonth.PayDate
            Else
                mstrPayDate = CStr(DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, rcolCompanyMonths.Item(mobjItem.MonthNumber - 1).PayDate))
            End If

            ' RightString zero-pads the day: "00" & "5" gives "05". With day 30 and a base of
            ' "31/05/yyyy" moved one month, DateAdd yields "30/06/yyyy", and splicing gives "30" &
            ' "/06/yyyy".
            mstrPreviousPayDate = RightString("00" & CStr(mlngToDay), 2) & Mid(mstrPayDate, 3)
            If IsDate(mstrPreviousPayDate) Then
                mobjCompanyMonth.PayDate = CDate(mstrPreviousPayDate)
            Else
                ' If the spliced day does not exist in that month, one day earlier is used; there
                ' is no further fallback, so CDate fails when the day is two or more past the
                ' month's end.
                mstrPreviousPayDate = RightString("00" & CStr(mlngToDay - 1), 2) & Mid(mstrPayDate, 3)
                mobjCompanyMonth.PayDate = CDate(mstrPreviousPayDate)
            End If


            ' The month end is chained from the previous month's end in the same way as the pay
            ' date.
            If mobjCompanyMonth.MonthNumber = 1 Then
                mstrPayDate = mobjCompanyMonth.MonthEndDate
            Else
                mstrPayDate = CStr(DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, rcolCompanyMonths.Item(mobjItem.MonthNumber - 1).MonthEndDate))
            End If

            mstrPreviousPayDate = RightString("00" & CStr(mlngFromMonth), 2) & Mid(mstrPayDate, 3)
            If IsDate(mstrPreviousPayDate) Then
                mobjCompanyMonth.MonthEndDate = CDate(mstrPreviousPayDate)
            Else
                mstrPreviousPayDate = RightString("00" & CStr(mlngFromMonth - 1), 2) & Mid(mstrPayDate, 3)
                mobjCompanyMonth.MonthEndDate = CDate(mstrPreviousPayDate)
            End If

            ' The start is one month before the end actually stored, including the one-day
            ' fallback, and is then nudged below.
            mobjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -1, CDate(mstrPreviousPayDate))

            'If month ends on 29th Feb. mblnPreviousMonthIsFebruary is TRUE
            'and start might be 29th Feb, 30th Feb (or 31st Feb)
            Select Case mobjItem.MonthNumber
                Case 1, 3, 6, 8
                    ' Takes the first two characters of the end date as its day. For example, an
                    ' end of 30/06 minus a month is 30/05; this step gives 31/05, and the final
                    ' step gives 01/06, so the whole month is covered.
                    If CDbl(LeftString(CStr(mobjCompanyMonth.MonthEndDate), 2)) = 30 Then
                        mobjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, mobjCompanyMonth.MonthStartDate)
                    End If
                Case 11
                    If mblnPreviousMonthIsFebruary And mblnCurrentMonthIsFebruary Then
                        ' Leap year with end day 30: the end is 29/02, minus a month is 29/01,
                        ' plus 2 gives 31/01, and the final step gives 01/02.
                        mobjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 2, mobjCompanyMonth.MonthStartDate)
                    ElseIf mblnPreviousMonthIsFebruary And Not mblnCurrentMonthIsFebruary Then
                        'If pay period end hasn't changed (29th Feb) then reset start to be 30th Feb
                        If mlngToMonth = 29 Then
                            ' Common year with end day 29: the end is 28/02, minus a month is
                            ' 28/01; this step and the final one give 30/01, the day after month
                            ' 10's end on the 29th.
                            mobjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, mobjCompanyMonth.MonthStartDate)
                        Else
                            ' Common year with end day 30 or 31: 28/01 plus 3 gives 31/01, and the
                            ' final step gives 01/02.
                            mobjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 3, mobjCompanyMonth.MonthStartDate)
                        End If
                    End If
            End Select

            ' Makes the start the day after the previous period's end; for example, an end of
            ' 15/06 gives 15/05, then 16/05.
            mobjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, mobjCompanyMonth.MonthStartDate)

            ' Each month is saved as soon as it is computed, so an exception later in the loop
            ' leaves earlier months already saved.
            InsertCompanyMonthRecord(mobjItem)


        Next

        GenerateTaxMonthsWithSameDates = mblnSuccess

    End Function

    ''' <summary>
    ''' Sets month ends and starts exactly as GenerateTaxMonthsWithSameDates does, but the pay date
    ''' is a chosen weekday in a chosen week. vlngWeekday uses Weekday()'s 1 to 7 numbering.
    ''' vlngWeekNumber counts whole weeks after the first such weekday, and 4 means the fifth
    ''' occurrence where the month has one, otherwise the fourth. Returns True whenever it
    ''' completes.
    ''' </summary>
    Private Function GenerateTaxMonthsWithDifferentDates(ByVal vlngWeekday As Integer, ByVal vlngWeekNumber As Integer, ByVal vstrPayPeriodEndDate As String, ByRef rcolCompanyMonths As CYRITO.clsCompanyMonths) As Boolean

        Dim mblnSuccess As Boolean = True
        Dim mlngFromMonth As Integer
        Dim mlngToMonth As Integer
        Dim mObjCompanyMonth As CYRITO.clsCompanyMonth
        Dim mstrPreviousPayDate As String
        Dim mstrPayDate As String

        'Set default values
        mlngToMonth = CInt(LeftString(vstrPayPeriodEndDate, 2))

        For Each mobjItem As CYRITO.clsCompanyMonth In rcolCompanyMonths.CollectionObj

            mObjCompanyMonth = mobjItem


            ' Declared inside the loop without initialisers, so these keep their values from the
            ' previous pass; the February flags only take effect for month 11.
            Dim mdtmDate As Date
            Dim mlngDayDifference As Integer
            Dim mblnCurrentMonthIsFebruary As Boolean
            Dim mblnPreviousMonthIsFebruary As Boolean

            mlngFromMonth = mlngToMonth
            ' Same end-day clipping as in GenerateTaxMonthsWithSameDates; no pay-day clipping is
            ' needed because the pay day comes from the weekday.
            Select Case mObjCompanyMonth.MonthNumber
                Case 11

                    mblnCurrentMonthIsFebruary = IsLeapYear(Year(mObjCompanyMonth.MonthStartDate))

                    If mlngToMonth > 28 And Not mblnCurrentMonthIsFebruary Then
                        mlngFromMonth = 28
                        mblnPreviousMonthIsFebruary = True
                    ElseIf mlngToMonth > 29 And mblnCurrentMonthIsFebruary Then
                        mlngFromMonth = 29
                        mblnPreviousMonthIsFebruary = True
                    End If


                Case 1, 3, 6, 8
                    If mlngToMonth = 31 Then
                        mlngFromMonth = 30
                    End If
                Case Else
                    If mlngToMonth = 30 Then
                        mlngFromMonth = 31
                    End If
            End Select

            'Calculating the day difference.
            If mObjCompanyMonth.MonthNumber = 1 Then
                mstrPayDate = mObjCompanyMonth.PayDate
            Else
                mstrPayDate = CStr(DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, rcolCompanyMonths.Item(mobjItem.MonthNumber - 1).PayDate))
            End If


            ' The 1st of the base month, made by splicing "01" onto the day-first string.
            mdtmDate = CDate("01" & Mid(mstrPayDate, 3))

            ' The offset from the 1st to the first target weekday, plus whole weeks. If the 1st is
            ' a Saturday (7) and the target is Monday (2), week 0 gives 2 - 7 + 7 = 2, the 3rd. If
            ' the 1st is a Wednesday (4) and the target is Friday (6), week 0 gives 2, the 3rd.
            If Weekday(mdtmDate) > vlngWeekday Then
                mlngDayDifference = vlngWeekday - Weekday(mdtmDate) + 7 + (vlngWeekNumber * 7)
            Else
                mlngDayDifference = vlngWeekday - Weekday(mdtmDate) + (vlngWeekNumber * 7)
            End If

            'If its the fourth week then remove the last week.
            If vlngWeekNumber = 4 Then
                ' With week 4, an offset past the month's last day drops back one week. A
                ' Wednesday 1st with a Friday target gives 30, the 31st, which is kept in a 31-day
                ' month but becomes 23, the 24th, in a 30-day month. February's limits are 27 in a
                ' common year and 28 in a leap year.
                Select Case mObjCompanyMonth.MonthNumber

                    Case 11

                        mblnCurrentMonthIsFebruary = IsLeapYear(Year(mObjCompanyMonth.MonthStartDate))


                        If mlngDayDifference > 27 And Not mblnCurrentMonthIsFebruary Then
                            mlngDayDifference -= 7
                        ElseIf mlngDayDifference > 28 And mblnCurrentMonthIsFebruary Then
                            mlngDayDifference -= 7
                        End If

                    Case 1, 3, 6, 8

                        If mlngDayDifference > 29 Then
                            mlngDayDifference -= 7
                        End If

                    Case Else

                        If mlngDayDifference > 30 Then
                            mlngDayDifference -= 7
                        End If

                End Select

            End If


            ' The pay date is the 1st plus the offset in days.
            mstrPreviousPayDate = CStr(DateAdd(Microsoft.VisualBasic.DateInterval.Day, mlngDayDifference, mdtmDate))
            If IsDate(mstrPreviousPayDate) Then

                mObjCompanyMonth.PayDate = CDate(mstrPreviousPayDate)
            Else
                mstrPreviousPayDate = CStr(DateAdd(Microsoft.VisualBasic.DateInterval.Day, mlngDayDifference, mdtmDate))

                mObjCompanyMonth.PayDate = CDate(mstrPreviousPayDate)
            End If

            'Adjust for last year
            If mObjCompanyMonth.PayDate <= DateAdd(Microsoft.VisualBasic.DateInterval.Year, -1, GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearEnd) Then
                ' A pay date on or before one year before clsConstTaxYear.clsDates.dtmTaxYearEnd
                ' is moved one week later.
                mObjCompanyMonth.PayDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 7, mObjCompanyMonth.PayDate)
            End If

            'End Difference checking

            If mObjCompanyMonth.MonthNumber = 1 Then
                mstrPayDate = mObjCompanyMonth.MonthEndDate
            Else
                mstrPayDate = CStr(DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, rcolCompanyMonths.Item(mobjItem.MonthNumber - 1).MonthEndDate))
            End If


            ' The end date is spliced from the previous month's end moved on one month, with the
            ' same one-day fallback as the other generator.
            mstrPreviousPayDate = RightString("00" & CStr(mlngFromMonth), 2) & Mid(mstrPayDate, 3)
            If IsDate(mstrPreviousPayDate) Then
                mObjCompanyMonth.MonthEndDate = CDate(mstrPreviousPayDate)
            Else
                mstrPreviousPayDate = RightString("00" & CStr(mlngFromMonth - 1), 2) & Mid(mstrPayDate, 3)
                mObjCompanyMonth.MonthEndDate = CDate(mstrPreviousPayDate)
            End If


            ' The start is derived with the same arithmetic and month 11 nudges traced in
            ' GenerateTaxMonthsWithSameDates.
            mObjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -1, CDate(mstrPreviousPayDate))

            'If month ends on 29th Feb. mblnPreviousMonthIsFebruary is TRUE
            'and start might be 29th Feb, 30th Feb (or 31st Feb)
            Select Case mobjItem.MonthNumber
                Case 1, 3, 6, 8
                    If CDbl(LeftString(CStr(mObjCompanyMonth.MonthEndDate), 2)) = 30 Then
                        mObjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, mObjCompanyMonth.MonthStartDate)
                    End If
                Case 11
                    If mblnPreviousMonthIsFebruary And mblnCurrentMonthIsFebruary Then
                        mObjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 2, mObjCompanyMonth.MonthStartDate)
                    ElseIf mblnPreviousMonthIsFebruary And Not mblnCurrentMonthIsFebruary Then
                        'If pay period end hasn't changed (29th Feb) then reset start to be 30th Feb
                        If mlngToMonth = 29 Then
                            mObjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, mObjCompanyMonth.MonthStartDate)
                        Else
                            mObjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 3, mObjCompanyMonth.MonthStartDate)
                        End If
                    End If
            End Select

            mObjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, mObjCompanyMonth.MonthStartDate)

            'Adjust for last year
            If mObjCompanyMonth.MonthStartDate <= DateAdd(Microsoft.VisualBasic.DateInterval.Year, -1, GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearEnd) Then
                ' The same one-week shift applies to start dates on or before that boundary.
                mObjCompanyMonth.MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 7, mObjCompanyMonth.MonthStartDate)
            End If

            ' Saved per month, so months processed before an exception remain saved.
            InsertCompanyMonthRecord(mobjItem)


        Next mobjItem

        GenerateTaxMonthsWithDifferentDates = mblnSuccess


    End Function


    ''' <summary>
    ''' Returns the last vlngRight characters, clamped like LeftString; a Nothing input gives "".
    ''' Callers use it for zero-padding ("0031" gives "31") and to take the four-character year from
    ''' "dd/MM/yyyy" text.
    ''' </summary>
    Public Function RightString(ByVal vstrFull As String, ByVal vlngRight As Long) As String

        Dim lstrRight As String

        lstrRight = ""

        Try

            If vstrFull Is Nothing Then
                lstrRight = ""
            Else

                If vlngRight > vstrFull.Length Then
                    vlngRight = vstrFull.Length
                End If
                If vlngRight < 0 Then
                    vlngRight = 0
                End If
                lstrRight = vstrFull.Substring(vstrFull.Length - vlngRight, vlngRight)

            End If

        Catch ex As Exception
            MsgBox(Err.Description)
        Finally

            RightString = lstrRight

        End Try

    End Function


    ''' <summary>
    ''' Wraps the VB6 compatibility Format function; on failure it shows the error in a message box
    ''' and returns "". With Option Strict Off, callers pass Date values, which are converted to
    ''' String for this call.
    ''' </summary>
    Public Function FormatString(ByVal vstrToFormat As String, ByVal vstrStyle As String) As String

        Dim lstrLeft As String
        lstrLeft = ""

        Try

            lstrLeft = VB6.Format(vstrToFormat, vstrStyle)

        Catch ex As Exception
            MsgBox(Err.Description)
        Finally

            FormatString = lstrLeft

        End Try

    End Function

    ''' <summary>
    ''' Builds 14 four-week periods. Period 1 only gets its start date, 27 days before the period
    ''' end, so it spans 28 days inclusive, and its other fields are saved as they arrived. Periods
    ''' 2 to 14 move the given pay and end dates on by 28 days per period.
    ''' </summary>
    Private Function GenerateTaxFourWeeks(ByVal vstrPayslipDate As String, ByVal vstrPayPeriodEndDate As String, ByRef rcolCompanyFourWeeks As CYRITO.clsCompanyFourWeeks) As Boolean

        Dim mdtmPayslipDate As Date
        Dim mdtmPayPeriodEndDate As Date
        Dim i As Integer
        Dim mstrLastFourWeek As String
        Dim mstrYear As String

        mdtmPayslipDate = CDate(vstrPayslipDate)
        mdtmPayPeriodEndDate = CDate(vstrPayPeriodEndDate)

        rcolCompanyFourWeeks.Item(1).WeekStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -27, mdtmPayPeriodEndDate)

        'First week details
        InsertCompanyFourWeekRecord(rcolCompanyFourWeeks.Item(1))

        For i = 2 To 14
            With rcolCompanyFourWeeks.Item(i)

                ' OADate values count days, so adding (i - 1) * 28 moves whole days; i = 14 lands
                ' 364 days after the first pay date.
                .PayDate = Date.FromOADate(mdtmPayslipDate.ToOADate + ((i - 1) * 7 * 4))
                .WeekEndDate = Date.FromOADate(mdtmPayPeriodEndDate.ToOADate + ((i - 1) * 7 * 4))
                .WeekStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -27, .WeekEndDate)

                ' The last period gets WeekNumber 56, and its pay date is capped at day 05, month
                ' 04 of its own year. That string is joined with DateSeparator() and parsed by
                ' CDate, so the cap relies on the same day-first order as the rest of the file.
                If i = 14 Then
                    mstrYear = RightString(FormatString(.PayDate, "dd/MM/yyyy"), 4)

                    mstrLastFourWeek = "05" & DateSeparator() & "04" & DateSeparator() & mstrYear
                    .WeekNumber = 56
                    If .PayDate > CDate(mstrLastFourWeek) Then
                        .PayDate = CDate(mstrLastFourWeek)
                    End If
                End If
            End With
            'End Week information

            InsertCompanyFourWeekRecord(rcolCompanyFourWeeks.Item(i))

        Next

        GenerateTaxFourWeeks = True

    End Function

    ''' <summary>
    ''' Builds 27 two-week periods. Period 1 gets only a start date 13 days before the period end;
    ''' periods 2 to 27 move the dates on 14 days each, so i = 27 is 364 days on.
    ''' </summary>
    Private Function GenerateTaxTwoWeeks(ByVal vstrPayslipDate As String, ByVal vstrPayPeriodEndDate As String, ByRef rcolCompanyTwoWeeks As CYRITO.clsCompanyTwoWeeks) As Boolean

        Dim mdtmPayslipDate As Date
        Dim mdtmPayPeriodEndDate As Date
        Dim i As Integer
        Dim mstrLastTwoWeek As String
        Dim mstrYear As String

        mdtmPayslipDate = CDate(vstrPayslipDate)
        mdtmPayPeriodEndDate = CDate(vstrPayPeriodEndDate)

        rcolCompanyTwoWeeks.Item(1).WeekStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -13, mdtmPayPeriodEndDate)

        'First week details
        InsertCompanyTwoWeekRecord(rcolCompanyTwoWeeks.Item(1))

        For i = 2 To 27
            With rcolCompanyTwoWeeks.Item(i)

                .PayDate = Date.FromOADate(mdtmPayslipDate.ToOADate + ((i - 1) * 14))
                .WeekEndDate = Date.FromOADate(mdtmPayPeriodEndDate.ToOADate + ((i - 1) * 14))
                .WeekStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -13, .WeekEndDate)

                ' The last period gets WeekNumber 54 and the same day-05, month-04 cap on its pay
                ' date.
                If i = 27 Then
                    mstrYear = RightString(FormatString(.PayDate, "dd/MM/yyyy"), 4)

                    mstrLastTwoWeek = "05" & DateSeparator() & "04" & DateSeparator() & mstrYear
                    .WeekNumber = 54
                    If .PayDate > CDate(mstrLastTwoWeek) Then
                        .PayDate = CDate(mstrLastTwoWeek)
                    End If
                End If
            End With
            'End Week information

            InsertCompanyTwoWeekRecord(rcolCompanyTwoWeeks.Item(i))

        Next

        GenerateTaxTwoWeeks = True

    End Function

#Region "GenerateTaxWeeks"
    ''' <summary>
    ''' Builds 53 weekly periods. Period 1 gets only a start date 6 days before the period end;
    ''' periods 2 to 53 move the dates on 7 days each, so week 53 is 364 days on. No WeekNumber is
    ''' set here.
    ''' </summary>
    Private Function GenerateTaxWeeks(ByVal vstrPayslipDate As String, ByVal vstrPayPeriodEndDate As String, ByRef rcolCompanyWeeks As CYRITO.clsCompanyWeeks) As Boolean

        Dim mdtmPayslipDate As Date
        Dim mdtmPayPeriodEndDate As Date
        Dim i As Integer
        Dim mstrLastWeek As String
        Dim mstrYear As String

        mdtmPayslipDate = CDate(vstrPayslipDate)
        mdtmPayPeriodEndDate = CDate(vstrPayPeriodEndDate)

        rcolCompanyWeeks.Item(1).WeekStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -6, mdtmPayPeriodEndDate)

        'First week details
        InsertCompanyWeekRecord(rcolCompanyWeeks.Item(1))

        For i = 2 To 53
            With rcolCompanyWeeks.Item(i)

                .PayDate = Date.FromOADate(mdtmPayslipDate.ToOADate + ((i - 1) * 7))
                .WeekEndDate = Date.FromOADate(mdtmPayPeriodEndDate.ToOADate + ((i - 1) * 7))
                .WeekStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -6, .WeekEndDate)

            End With
            'End Week information

            If i = 53 Then

                'Last Week information
                mstrYear = RightString(FormatString(rcolCompanyWeeks(i).PayDate, "dd/MM/yyyy"), 4)

                ' Week 53's pay date gets the same day-05, month-04 cap as the last four-weekly
                ' and two-weekly periods.
                mstrLastWeek = "05" & DateSeparator() & "04" & DateSeparator() & mstrYear

                If rcolCompanyWeeks(i).PayDate > CDate(mstrLastWeek) Then
                    rcolCompanyWeeks(i).PayDate = CDate(mstrLastWeek)
                End If

            End If

            ' Each week is saved inside the loop after its dates, and any cap, are applied.
            InsertCompanyWeekRecord(rcolCompanyWeeks.Item(i))

        Next

        ' Returns True whenever the loop completes; failures surface as exceptions.
        GenerateTaxWeeks = True

    End Function

#End Region
End Module
