' Computes average weekly earnings, PIW links and related day counts for one employee's absence
' records. It reads Pay, PayNI, LastYearPay, PaySick, Employee and EmployeeSMP data through
' gobjCYRITO. The main path is CalculateAverageWeeklyEarnings: it builds a PaySick from the form
' dates, sets its PIW with SetPIWForPaySick and tries a linked PIW through FindLinkedPIW.
' Otherwise it sums NI gross over a reference period ending at a pay date from
' FindPreviousPayDate, adds LastYearPay gross through CalcLastYearPayAvgWeeklyEarning and divides
' by a week or month divisor. Several routines read the employee from
' gobjGlobalData.CurrentEmployee for some or all lookups, so that global must hold the employee
' being processed.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports GalneRen.Generic.Constants.clsDefaultColumnValues
Imports GalneRen.AutoEnrolment.Enums

Module modAbsenceRecording

    ''' <summary>
    ''' Prefix for the Source text that the error handlers build when they rewrite an error raised
    ''' with source "GALNETEC".
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "modAbsenceRecording"

#Region "Find previous PayDate"

    ''' <summary>
    ''' Scans the employee's Pay records for the pay date with the smallest non-negative day gap to
    ''' rdtmPayDate, counting only gaps under 365. Only when none qualifies does it scan the current
    ''' employee's latest LastYearPay records the same way. A pay date equal to rdtmPayDate has gap
    ''' 0 and is returned itself. Example: pay dates 19 and 5 days before the given date and one 9
    ''' days after give gaps 19, 5 and -9; the later date is skipped and the one 5 days earlier is
    ''' returned.
    ''' </summary>
    Public Function FindPreviousPayDate(ByRef rdtmPayDate As Date, ByVal vlngPKEmployee As Object) As Boolean
        '---------------------------------------------------------------------------------------
        ' FindPreviousPayDate
        '
        ' Description
        '   Determines the latest PayDay that existed prior to the date
        '   passed in.
        '
        ' Results passed back in
        '   rdtmPayDate:          latest PayDate prior to that passed in
        '   FindPreviousPayDate:  Returns True/False if a previous PayDate found.
        '
        '---------------------------------------------------------------------------------------

        Dim lngPKEmployee As Integer 'Length 4
        Dim lngDifference As Integer
        Dim lLngShortestDifference As Integer
        Dim objPays As clsPays
        Dim objPay As clsPay
        Dim objLastYearPays As clsLastYearPays
        Dim dtmStartPeriod As Date
        Dim blnFound As Boolean
        Dim vintIndex As Integer
        Dim blnDBAccessed As Boolean

        On Error GoTo L0

        lngPKEmployee = CInt(vlngPKEmployee)
        ' Gaps of 365 days or more never qualify, so a pay date a full year or more before the
        ' given date is not found.
        lLngShortestDifference = 365
        ' This default is written back to rdtmPayDate at the end even when nothing is found, so a
        ' caller must check the Boolean result before using the date.
        dtmStartPeriod = dtm_DEFAULT_VALUE_SETTING
        objPays = New clsPays
        ' The Boolean says whether Pay records came back; when False the current-pay scan is
        ' skipped and blnFound stays False, which leads to the LastYearPay fallback.
        blnDBAccessed = gobjCYRITO.TorteTecSelectPayForEmployee(lngPKEmployee, objPays)

        If blnDBAccessed Then
            blnFound = False
            For Each objPay In objPays.CollectionObj
                lngDifference = DateDiff(Microsoft.VisualBasic.DateInterval.Day, objPay.PayDate, rdtmPayDate)
                ' The strict < keeps the first record met when two pay dates share the same gap,
                ' and the >= 0 test excludes pay dates after the given date.
                If lngDifference < lLngShortestDifference And lngDifference >= 0 Then
                    lLngShortestDifference = lngDifference
                    dtmStartPeriod = objPay.PayDate
                    blnFound = True
                End If
            Next
        End If

        ' This fallback looks up gobjGlobalData.CurrentEmployee rather than vlngPKEmployee, and
        ' the 365-day cap still applies because no current pay lowered it.
        If Not blnFound Then
            objLastYearPays = New clsLastYearPays
            If gobjCYRITO.TorteTecSelectLastYearPaysLatestbyEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objLastYearPays) Then
                ' Walks the LastYearPay records from the last index down, so on equal gaps the
                ' record with the higher index wins.
                For vintIndex = objLastYearPays.Count To 1 Step -1
                    lngDifference = DateDiff(Microsoft.VisualBasic.DateInterval.Day, objLastYearPays.Item(vintIndex).PayDate, rdtmPayDate)
                    If lngDifference < lLngShortestDifference And lngDifference >= 0 Then
                        lLngShortestDifference = lngDifference
                        dtmStartPeriod = objLastYearPays.Item(vintIndex).PayDate
                        blnFound = True
                    End If
                Next
            End If
        End If

        rdtmPayDate = dtmStartPeriod
        FindPreviousPayDate = blnFound

        Exit Function

' Errors keep their number and description. Only a source of "GALNETEC", in any case, is replaced
' with this module and routine name before raising again.
L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & ".FindPreviousPayDate"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


#End Region

#Region "Calculate Average Weekly Earnings"

    ''' <summary>
    ''' Calculates the average weekly earnings of the employee over the reference period
    ''' before the absence.
    ''' </summary>
    ''' <param name="rdblAverageWeeklyEarnings"></param>
    ''' <param name="rdtmPayDate"></param>
    ''' <param name="vlngPKEmployee"></param>
    ''' <returns></returns>
    Public Function CalculateAverageWeeklyEarnings(ByRef rdblAverageWeeklyEarnings As Double,
                                                   ByRef rdtmPayDate As Date, ByVal vlngPKEmployee As Long,
                                                   ByVal vlngTaxWm As Integer, ByRef rlngDivisor As Integer, Optional ByVal vblnSSP As Boolean = False) As Boolean

        ' The result is True only when earnings were set by one of three routes. The first is a
        ' linked PIW, used only for SSP and only when positive. The second sums Pay and
        ' LastYearPay gross over a reference period of about 56 days. The third uses LastYearPay
        ' alone when the employee has no Pay records. A value that rounds to 0.00 turns the result
        ' False. rdblAverageWeeklyEarnings and rlngDivisor are ByRef and keep their passed-in
        ' values on paths that do not set them.
        Dim objPays As clsPays
        Dim objPay As clsPay
        Dim objPayNIs As clsPayNIs
        Dim objPayNI As clsPayNI
        Dim dblTotalType1 As Double
        Dim dblType_Type1 As Double
        Dim dblLinkedAverageWeeklyEarnings As Double
        Dim dblNumberOfSickWeeks As Double
        Dim dtmStartPeriod As Date
        Dim dtmEndPeriod As Date
        Dim dtmNewStartPeriod As Date
        ' Starts at the same value as FindLinkedPIW's optional default for rdtmLinkedDate, which
        ' FindLinkedPIW tests to tell whether a link was already found.
        Dim dtmLinkedDate As Date = #1/1/1800#
        Dim dtmLastYearPayEndPeriod As Date
        Dim intMonthlyDivisor As Integer
        Dim intWeeklyDivisor As Integer
        Dim blnEmployeePaidIrregulaly As Boolean 'Length 2
        Dim blnLinkedSSPNotDue As Boolean
        Dim blnLastYearPay As Boolean
        Dim blnFound As Boolean
        Dim intPKEmployee As Integer 'Length 4
        Dim intJulianEndRP As Integer
        Dim bytPayFrequency As qgPayFrequencyEnum
        Dim strLastYearPayArrears As String
        Dim objPayArrear As clsPaySick
        Dim colPaySicks As clsPaySicks
        Dim lngWaitingDays As Integer
        ' Receives the LastYearPay divisor from CalcLastYearPayAvgWeeklyEarning; only the SSP path
        ' adds it to rlngDivisor, and only for monthly-type frequencies.
        Dim lngLastYearPayDivisor As Integer = 0

        Dim objPayFrequency As clsLUPayFrequencys
        Dim blnCalculatedEarnings As Boolean
        Const ErrorSource As String = "CalculateAverageWeeklyEarnings"

        On Error GoTo L4
        '---------------------------------------------------------------------------------------
        'CalculateAverageWeeklyEarnings
        '
        ' Description
        '   Calculates the Average Weekly Earnings for the Employee based on their
        '   earnings over the 56 days prior to the absence.
        '
        ' Results passed back in :
        '   rdblAverageWeeklyEarnings:  the average weekly earnings
        '   rlngDivisor:                the divisor used for the calculation
        '
        '----------------------------------------------------------------------------------------
        strLastYearPayArrears = ""
        objPayArrear = New clsPaySick
        With objPayArrear
            ' The pay period for vlngTaxWm is fetched only when either form date is blank. It then
            ' fills both dtmStartPeriod and dtmEndPeriod, and each blank field takes its value
            ' from that period.
            If frmPayAdditionDeductions.mecStartDate.Text = DateEmpty() Or frmPayAdditionDeductions.mecEndDate.Text = DateEmpty() Then
                ReturnPayPeriodStartAndEnd(vlngTaxWm, CInt(vlngPKEmployee), dtmStartPeriod, dtmEndPeriod, 0, PayPeriodPRPType.PayPeriod)
            End If

            '    Is a start date entered
            If frmPayAdditionDeductions.mecStartDate.Text = DateEmpty() Then
                ' Round-tripping through a day/month/year string drops any time of day from the
                ' period start before it becomes the sickness start.
                .SickStartDate = CDate(FormatString(dtmStartPeriod, "dd/MM/yyyy"))
            Else
                .SickStartDate = CDate(frmPayAdditionDeductions.mecStartDate.Text)
            End If

            '    Is an end date entered
            If frmPayAdditionDeductions.mecEndDate.Text = DateEmpty() Then
                .SickEndDate = CDate(FormatString(dtmEndPeriod, "dd/MM/yyyy"))
            Else
                .SickEndDate = CDate(frmPayAdditionDeductions.mecEndDate.Text)
            End If
        End With

        ' Gives the PaySick a StartPIW and EndPIW, which FindLinkedPIW compares with the stored
        ' PaySick records.
        Call SetPIWForPaySick(objPayArrear)

        colPaySicks = New clsPaySicks

        ' intPKEmployee is still 0 here because it is assigned further down, so vblnFirstRecord is
        ' False and FindLinkedPIW checks the stored records for a link.
        If FindLinkedPIW(objPayArrear, colPaySicks, blnLinkedSSPNotDue, dtmLinkedDate, dblNumberOfSickWeeks,
                         strLastYearPayArrears, lngWaitingDays, intPKEmployee <> 0, dblLinkedAverageWeeklyEarnings, blnLastYearPay) Then
            ' The linked earnings are taken only for SSP and only when above zero; otherwise the
            ' calculation from pay data below runs.
            If vblnSSP Then
                'If the total earnings was calculated then zero then return a zero value
                If dblLinkedAverageWeeklyEarnings > 0 Then
                    rdblAverageWeeklyEarnings = dblLinkedAverageWeeklyEarnings
                    blnCalculatedEarnings = True
                End If
            End If
        End If

        If Not blnCalculatedEarnings Then

            '---------------------------------------------------------------------------------------
            'Find out the total amount that was paid to the employee over the past
            '56 days prior to the start of the leave or sickness.
            '---------------------------------------------------------------------------------------
            dtmEndPeriod = rdtmPayDate
            ' The reference period end is reset to the pay date passed in, replacing any
            ' pay-period end from above, and the employee key is set from here on.
            intPKEmployee = CInt(vlngPKEmployee)

            objPays = New clsPays

            objPayFrequency = New clsLUPayFrequencys


            If gobjCYRITO.TorteTecSelectPayForEmployee(intPKEmployee, objPays) Then
                ' Moves dtmEndPeriod to the latest pay date on or before rdtmPayDate; when none
                ' exists the whole calculation is skipped and the result stays False.
                If FindPreviousPayDate(dtmEndPeriod, intPKEmployee) Then
                    '---------------------------------------------------------------------------------------
                    'Get the date 56 days prior to the employers's last payday.
                    'This will usually be the payday when the employee left or when SMP or SAP
                    'has been awarded to the employee.
                    '---------------------------------------------------------------------------------------
                    dtmStartPeriod = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -56, dtmEndPeriod)

                    'Move the start back to a pay date with gross pay if zero pay dates precede it
                    If ReturnPayDateWithGrossPay(dtmStartPeriod, intPKEmployee, dtmNewStartPeriod) = -1 Then
                        dtmStartPeriod = dtmNewStartPeriod
                    End If

                    ' Snaps the start to the latest pay date on or before it. Only when this
                    ' succeeds and the call is not for SSP does the calculation below run.
                    blnFound = FindPreviousPayDate(dtmStartPeriod, intPKEmployee)

                    If blnFound And Not vblnSSP Then
                        blnCalculatedEarnings = True
                        bytPayFrequency = CType(-1, qgPayFrequencyEnum)

                        ' Day count of the reference period, used only for the weekly divisor.
                        intJulianEndRP = DateDiff(Microsoft.VisualBasic.DateInterval.Day, dtmStartPeriod, dtmEndPeriod)

                        '---------------------------------------------------------------------------------------
                        'Find out the correct divisor to be used by the Average Weekly Earnings' formulae.
                        '---------------------------------------------------------------------------------------
                        intWeeklyDivisor = CInt(Int(intJulianEndRP / 7))
                        ' Month count for monthly-type frequencies; any span under 73 days gives
                        ' 2.
                        intMonthlyDivisor = CalculateMonthlyDivisorForSMP(dtmStartPeriod, dtmEndPeriod)

                        '---------------------------------------------------------------------------------------
                        'Loop through all the paydates finding which dates fell into the reference period
                        'so that the total earnings from various payrolls can be added up.
                        '---------------------------------------------------------------------------------------
                        For Each objPay In objPays.CollectionObj

                            With objPay
                                ' The start bound is exclusive and the end bound inclusive, so the
                                ' pay on the snapped start date is not counted while the end pay
                                ' is. Pays with PayStatus 4 are left out.
                                If .PayDate > dtmStartPeriod And .PayDate <= dtmEndPeriod And .PayStatus <> 4 Then
                                    'Add the earnings for the payroll to the total earnings for the employee
                                    dblType_Type1 = 0
                                    objPayNIs = New clsPayNIs
                                    ' The pay's earnings are the sum of NIGrs over all its PayNI
                                    ' rows; a pay with no PayNI rows adds 0.
                                    If gobjCYRITO.TorteTecSelectEntityByFK("PayNI", "Pay", CInt(.PKPay), objPayNIs, "") Then
                                        For Each objPayNI In objPayNIs.CollectionObj
                                            dblType_Type1 += objPayNI.NIGrs
                                        Next
                                    End If
                                    dblTotalType1 += dblType_Type1
                                    ' The first counted pay fixes the frequency. Any later pay
                                    ' with another frequency marks the employee as irregularly
                                    ' paid, which cancels the result further down.
                                    If bytPayFrequency = -1 Then
                                        bytPayFrequency = CType(.FKLUPayFrequency, qgPayFrequencyEnum)
                                    End If

                                    If bytPayFrequency <> .FKLUPayFrequency Then
                                        'FLAG that earnings was calculated using different payfrequencys
                                        blnEmployeePaidIrregulaly = True
                                    End If

                                End If
                            End With
                        Next

                        '---------------------------------------------------------------------------------------
                        'Recalculate the earnings for the period from the LastYearPay records
                        'Start date is the date 56 days prior to the employer's last payday
                        '---------------------------------------------------------------------------------------

                        dtmStartPeriod = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -56, dtmEndPeriod)


                        ' The start has just been reset to exactly 56 days before the end, undoing
                        ' the snapping above. This call adds in-window LastYearPay gross to
                        ' dblTotalType1 and may set the frequency, if still -1, and the irregular
                        ' flag. It does not change the divisors worked out above.
                        CalcLastYearPayAvgWeeklyEarning(intPKEmployee, dtmStartPeriod, dtmEndPeriod,
                                                        dblTotalType1, blnEmployeePaidIrregulaly,
                                                        bytPayFrequency, lngLastYearPayDivisor)

                        '---------------------------------------------------------------------------------------

                        If Not blnEmployeePaidIrregulaly Then
                            ' The frequency description picks weekly or monthly averaging. Any
                            ' other text leaves rdblAverageWeeklyEarnings and rlngDivisor as
                            ' passed in.
                            gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", bytPayFrequency, objPayFrequency)
                            Select Case objPayFrequency(1).PayFrequency
                                Case "Weekly", "2-weekly", "4-weekly"
                                    If Not vblnSSP Then
                                        ' Subtracting half of the last kept digit before
                                        ' formatting to five places turns rounding into
                                        ' truncation. Example: 125.123456 becomes 125.123451 and
                                        ' then 125.12345, where plain rounding would give
                                        ' 125.12346. The SSP variant does the same at four places.
                                        rdblAverageWeeklyEarnings = CDbl(FormatString(dblTotalType1 / intWeeklyDivisor - 0.000005, "0.00000"))
                                    Else
                                        rdblAverageWeeklyEarnings = CDbl(FormatString(dblTotalType1 / intWeeklyDivisor - 0.00005, "0.0000"))
                                    End If

                                    rlngDivisor = intWeeklyDivisor
                                Case "Monthly", "Quarterly", "Annual", "Half-Yearly"
                                    If Not vblnSSP Then
                                        ' Monthly earnings are scaled to a week by 12/52. Example:
                                        ' 6000 over a divisor of 2 gives 3000 * 12 / 52 =
                                        ' 692.307692, shifted and cut to 692.30769; Format to two
                                        ' places then gives 692.31.
                                        rdblAverageWeeklyEarnings = CDbl(Format(CDbl(FormatString(dblTotalType1 / intMonthlyDivisor * 12 / 52 - 0.000005, "0.00000")), "0.00"))
                                    Else
                                        rdblAverageWeeklyEarnings = CDbl(Format(CDbl(FormatString(dblTotalType1 / intMonthlyDivisor * 12 / 52 - 0.00005, "0.0000")), "0.00"))
                                    End If
                                    rlngDivisor = intMonthlyDivisor

                            End Select
                        Else

                            'Cancel the calculation of the AWE from database data
                            blnCalculatedEarnings = False

                        End If
                    Else
                        ' This SSP branch runs whether or not the start could be snapped to a pay
                        ' date.
                        If vblnSSP Then

                            'SSP. Find out if employee received irregular pays in the period.

                            For Each objPay In objPays.CollectionObj
                                With objPay
                                    ' Unlike the non-SSP loop there is no lower date bound. Every
                                    ' pay on or before the end with PayStatus other than 4 is
                                    ' summed.
                                    If .PayDate <= dtmEndPeriod And .PayStatus <> 4 Then
                                        blnCalculatedEarnings = True
                                        dblType_Type1 = 0

                                        objPayNIs = New clsPayNIs
                                        If gobjCYRITO.TorteTecSelectEntityByFK("PayNI", "Pay", CInt(.PKPay), objPayNIs, "") Then
                                            For Each objPayNI In objPayNIs.CollectionObj
                                                dblType_Type1 += objPayNI.NIGrs
                                            Next
                                        End If

                                        dblTotalType1 += dblType_Type1

                                        ' The frequency is taken from the first counted pay, also
                                        ' when it is still qgPayFrequencyNone.
                                        If bytPayFrequency = -1 Or bytPayFrequency = qgPayFrequencyEnum.qgPayFrequencyNone Then
                                            bytPayFrequency = CType(.FKLUPayFrequency, qgPayFrequencyEnum)
                                        End If

                                        ' The lookup uses the frequency fixed by the first pay.
                                        ' For a monthly-type employee, rlngDivisor therefore gains
                                        ' one per counted pay, starting from the value the caller
                                        ' passed in.
                                        gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", bytPayFrequency, objPayFrequency)

                                        If objPayFrequency(1).PayFrequency = "Monthly" Or
                                                        objPayFrequency(1).PayFrequency = "Quarterly" Or
                                                        objPayFrequency(1).PayFrequency = "Annual" Or objPayFrequency(1).PayFrequency = "Half-Yearly" Then

                                            rlngDivisor = rlngDivisor + 1

                                        End If

                                        If bytPayFrequency <> .FKLUPayFrequency Then
                                            'FLAG that earnings was calculated using different payfrequencys
                                            blnEmployeePaidIrregulaly = True
                                        End If
                                    End If
                                End With
                            Next

                            '---------------------------------------------------------------------------------------
                            'Recalculate the earnings for the period from the LastYearPay records
                            'Start date is the date 56 days prior to the employer's last payday
                            '---------------------------------------------------------------------------------------

                            dtmStartPeriod = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -56, dtmEndPeriod)


                            ' The start has been reset to 56 days before the end for the
                            ' LastYearPay window, as on the non-SSP path; in-window LastYearPay
                            ' gross is added to the total.
                            CalcLastYearPayAvgWeeklyEarning(intPKEmployee, dtmStartPeriod, dtmEndPeriod,
                                                            dblTotalType1, blnEmployeePaidIrregulaly,
                                                            bytPayFrequency, lngLastYearPayDivisor)

                            ' objPayFrequency still holds the lookup made for the last counted pay
                            ' in the loop above.
                            If objPayFrequency(1).PayFrequency = "Monthly" Or
                                                        objPayFrequency(1).PayFrequency = "Quarterly" Or
                                                        objPayFrequency(1).PayFrequency = "Annual" Or
                                                        objPayFrequency(1).PayFrequency = "Half-Yearly" Then

                                ' Monthly-type divisor: pays counted above plus the LastYearPay
                                ' rows counted in the window.
                                rlngDivisor = rlngDivisor + lngLastYearPayDivisor
                            Else
                                ' The start is exactly 56 days before the end here, so the weekly
                                ' divisor is 8.
                                rlngDivisor = CInt(DateDiff(Microsoft.VisualBasic.DateInterval.Day, dtmStartPeriod, dtmEndPeriod) / 7)
                            End If

                            '---------------------------------------------------------------------------------------
                            If Not blnEmployeePaidIrregulaly Then
                                ' Skipped when pays of mixed frequency were seen, which leaves the
                                ' earnings as passed in.
                                CalculateAvgEarningsOverPeriod(bytPayFrequency, rdblAverageWeeklyEarnings,
                                                   rlngDivisor, dblTotalType1)

                            End If

                        End If

                    End If
                End If
            Else
                'If the employee has no records in the Pay table
                'Check to see if records exist in the LastYear table.

                dtmLastYearPayEndPeriod = dtmEndPeriod
                ' No Pay records: the end becomes the LastYearPay pay date on or before
                ' rdtmPayDate, or a date worked out one pay period earlier by
                ' ReturnPaydayEndRPfromLastYearPay.
                ReturnPaydayEndRPfromLastYearPay(dtmLastYearPayEndPeriod, dtmEndPeriod)

                '---------------------------------------------------------------------------------------
                'Get the date 56 days prior to the employers' last payday.
                'This will usually be the payday when the employee left or when SMP or SAP
                'has been awarded to the employee.
                '---------------------------------------------------------------------------------------
                dtmStartPeriod = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -56, dtmEndPeriod)

                ' The result is True when at least one LastYearPay fell in the 56-day window.
                ' rlngDivisor receives the LastYearPay divisor, which
                ' CalculateAvgEarningsOverPeriod replaces with 1 when it is 0.
                blnCalculatedEarnings = CalcLastYearPayAvgWeeklyEarning(intPKEmployee, dtmStartPeriod, dtmEndPeriod,
                                                    dblTotalType1, blnEmployeePaidIrregulaly,
                                                    bytPayFrequency, rlngDivisor)

                '---------------------------------------------------------------------------------------

                Call CalculateAvgEarningsOverPeriod(bytPayFrequency, rdblAverageWeeklyEarnings,
                                                    rlngDivisor, dblTotalType1)
            End If

        End If

        ' A value that rounds to 0.00 counts as not calculated: 0.004 formats to "0.00" and gives
        ' False.
        If CDbl(Format(rdblAverageWeeklyEarnings, "0.00")) = 0 Then
            blnCalculatedEarnings = False
        End If

        CalculateAverageWeeklyEarnings = blnCalculatedEarnings

        Exit Function

L4:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

#Region "Find pay date with gross pay"

    ''' <summary>
    ''' Finds the reference-period end pay date from the current employee's LastYearPay records. The
    ''' scan runs from the last index down and takes the first pay date on or before
    ''' dtmSaturdayOfQualifyIngWeek. When none qualifies, it steps back one pay period from that
    ''' date by the employee's frequency and leaves the rest to
    ''' VALRAVAN.clsEmployeeSMP.GetPayDayEndPRP.
    ''' </summary>
    Public Sub ReturnPaydayEndRPfromLastYearPay(ByVal dtmSaturdayOfQualifyIngWeek As Date, ByRef rdtmPaydayEndRP As Date)

        Dim objLastYearPays As clsLastYearPays
        Dim strFrequency As String
        Dim vintOffSet As Integer
        Dim objLUPayFrequency As New clsLUPayFrequencys
        Dim lblnFound As Boolean = False
        Dim vintIndex As Integer

        Try

            objLastYearPays = New clsLastYearPays


            If gobjCYRITO.TorteTecSelectEntityByFK("LastYearPay", "Employee", CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objLastYearPays, "") Then


                For vintIndex = objLastYearPays.Count To 1 Step -1

                    Dim lastYearPay As clsLastYearPay = objLastYearPays.Item(vintIndex)
                    Dim intJulian As Integer = CDate2Julian(lastYearPay.PayDate)

                    ' Dates are compared as CDate2Julian values, and the first match from the end
                    ' stops the scan.
                    If intJulian <= CDate2Julian(dtmSaturdayOfQualifyIngWeek) Then
                        rdtmPaydayEndRP = objLastYearPays.Item(vintIndex).PayDate
                        lblnFound = True
                        Exit For
                    End If
                Next
            End If

            If Not lblnFound Then

                gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", CInt(gobjGlobalData.CurrentEmployee.FKLUPayFrequency), objLUPayFrequency)

                Select Case objLUPayFrequency.Item(1).PayFrequency

                    ' In DateAdd the "w" interval counts days, so weekly, 2-weekly and 4-weekly
                    ' step back 7, 14 and 28 days. Monthly-type frequencies step back one month.
                    Case "Weekly"
                        strFrequency = "w"
                        vintOffSet = CType("-7", Integer)

                    Case "2-weekly"
                        strFrequency = "w"
                        vintOffSet = CType("-14", Integer)
                    Case "4-weekly"
                        strFrequency = "w"
                        vintOffSet = CType("-28", Integer)
                    Case "Monthly", "Quarterly", "Annual", "Half-Yearly"
                        strFrequency = "m"
                        vintOffSet = CType("-1", Integer)

                End Select

                ' The shifted date, the interval text and the offset are all handed over;
                ' rdtmPaydayEndRP is written by that call.
                Call VALRAVAN.clsEmployeeSMP.GetPayDayEndPRP(DateAdd(strFrequency, vintOffSet, dtmSaturdayOfQualifyIngWeek), rdtmPaydayEndRP, strFrequency, vintOffSet)

            End If

        Catch excError As Exception
            ' Rethrows the same exception unchanged, so callers see the original error.
            Throw

        End Try

    End Sub
    ''' <summary>
    ''' Looks for an earlier pay with gross when the pay on or before the reference-period start had
    ''' zero gross. Walking Pay records from the last index down, the first one dated on or before
    ''' vdtmPaydayStartRP decides. Nonzero gross ends the search with no change. Zero gross switches
    ''' to finding the next lower-index record with gross above zero, whose date goes to
    ''' rdtmNewStartPeriod. Example: pays P1 (gross 500), P2 (0) and P3 (0), with the start on P3:
    ''' P3 is zero, P2 is passed over, and P1 is returned.
    ''' </summary>
    Public Function ReturnPayDateWithGrossPay(ByVal vdtmPaydayStartRP As Date, ByVal vlngPKEmployee As Long, ByRef rdtmNewStartPeriod As Date) As Integer

        Dim vintIndex As Integer
        Dim objPays As clsPays
        Dim vblnFound As Boolean 'if TRUE then found a pay date with pay, otherwise default value
        Const ErrorSource As String = "ReturnPayDateWithGrossPay"
        Dim vblnZeroPay As Boolean = False

        On Error GoTo L0

        objPays = New clsPays

        If gobjCYRITO.TorteTecSelectPayForEmployee(CInt(vlngPKEmployee), objPays) Then
            For vintIndex = objPays.Count To 1 Step -1
                If Not vblnZeroPay Then

                    ' While in the first phase, records dated after the start are passed over.
                    If objPays.Item(vintIndex).PayDate <= vdtmPaydayStartRP Then
                        If objPays.Item(vintIndex).GrossPay = 0 Then
                            vblnZeroPay = True
                        Else
                            Exit For
                        End If
                    End If

                Else

                    If objPays.Item(vintIndex).GrossPay > 0 Then
                        rdtmNewStartPeriod = objPays.Item(vintIndex).PayDate
                        vblnFound = True
                        Exit For
                    End If

                End If
            Next

        End If

        ' CType(True, Integer) is -1, the value CalculateAverageWeeklyEarnings tests for; no match
        ' gives 0.
        ReturnPayDateWithGrossPay = CType(vblnFound, Integer)

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Counts months in the span, and spans under 73 days give 2. Otherwise it adds one month for
    ''' an end on or after day 16 (day 15 in February). It adds one more for a start on or before
    ''' day 16 of a 31-day month, day 15 of a 30-day month, or day 15 or 14 of February. Then it
    ''' adds the whole months between. Example: a start on day 10 of month 1 and an end on day 20 of
    ''' month 4, 100 days apart, give 1 + 1 + (4 - 1 - 1) = 4.
    ''' </summary>
    Public Function CalculateMonthlyDivisorForSMP(ByRef dtmStartDate As Date, ByRef dtmEndDate As Date) As Integer

        '---------------------------------------------------------------------------------------
        'CalculateMonthlyDivisor
        '
        ' Description:
        '   Calculates the divisor for the start and end dates passed in
        '
        ' Parameters passed in
        '   dtmStartDate:        Date start PIW for SMP awards
        '   dtmEndDate:            Date end of qualifying week for SMP awards
        '
        '   CalculateMonthlyDivisor     :    the result divisor with which to divide the gross pay
        '---------------------------------------------------------------------------------------

        Const L_JANUARY_DAY_GRADIENT As Integer = 16
        Const L_JANUARY_DAY_GRADIENT_LEAP_YEAR As Integer = 15
        Const L_FEBRUARY_DAY_GRADIENT As Integer = 14
        Const L_BASE_DIVISOR As Integer = 0
        Const L_MONTHS_IN_YEAR As Integer = 12

        Dim lngDifference As Integer
        Dim lngDivisor As Integer

        On Error GoTo L0

        lngDifference = CInt(DateDiff(Microsoft.VisualBasic.DateInterval.Day, dtmStartDate, dtmEndDate))

        ' Spans shorter than 73 days, which include any exact 56-day span, count as 2 months.
        If lngDifference < 73 Then
            lngDivisor = 2
        Else
            lngDivisor = L_BASE_DIVISOR
            If DatePart(Microsoft.VisualBasic.DateInterval.Day, dtmEndDate) >= L_JANUARY_DAY_GRADIENT And Not dtmEndDate.Month = 2 Then
                lngDivisor = lngDivisor + 1
            End If
            If DatePart(Microsoft.VisualBasic.DateInterval.Day, dtmEndDate) >= L_JANUARY_DAY_GRADIENT_LEAP_YEAR And dtmEndDate.Month = 2 Then
                lngDivisor = lngDivisor + 1
            End If
            ' Month - 1 maps months 1 to 12 onto cases 0 to 11. Cases 0, 2, 4, 6, 7, 9 and 11 are
            ' the 31-day months, and cases 3, 5, 8 and 10 the 30-day months.
            Select Case dtmStartDate.Month - 1
                Case 0, 2, 4, 6, 7, 9, 11 '31 days in the month
                    If Not DatePart(Microsoft.VisualBasic.DateInterval.Day, dtmStartDate) > L_JANUARY_DAY_GRADIENT Then
                        lngDivisor = lngDivisor + 1
                    End If

                Case 3, 5, 8, 10
                    If Not DatePart(Microsoft.VisualBasic.DateInterval.Day, dtmStartDate) > L_JANUARY_DAY_GRADIENT_LEAP_YEAR Then
                        lngDivisor = lngDivisor + 1
                    End If
                Case 1 'February - every 4th year has an extra day
                    ' Year Mod 4 alone decides the February case, so every year divisible by 4 is
                    ' treated as having 29 days.
                    If dtmStartDate.Year Mod 4 = 0 Then
                        If Not DatePart(Microsoft.VisualBasic.DateInterval.Day, dtmStartDate) > L_JANUARY_DAY_GRADIENT_LEAP_YEAR Then
                            lngDivisor = lngDivisor + 1
                        End If
                    Else
                        If Not DatePart(Microsoft.VisualBasic.DateInterval.Day, dtmStartDate) > L_FEBRUARY_DAY_GRADIENT Then
                            lngDivisor = lngDivisor + 1
                        End If
                    End If
            End Select

            ' When the end month is not after the start month, the span crosses a year end and 12
            ' months are added. Example: a start on day 20 of month 11 and an end on day 10 of
            ' month 2 (82 days) count no end or start month; 12 plus (2 - 11 - 1) gives 2.
            If dtmEndDate.Month - dtmStartDate.Month <= 0 Then lngDivisor = lngDivisor + L_MONTHS_IN_YEAR

            lngDivisor = lngDivisor + (dtmEndDate.Month - dtmStartDate.Month - 1)

        End If

        CalculateMonthlyDivisorForSMP = lngDivisor

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                ' The rewritten source names CalculateMonthlyDivisor rather than this function's
                ' own name.
                .Source = "modAbsenceRecording.CalculateMonthlyDivisor"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

#Region "Calculate Average Weekly Earnings - Shared P&L"

    ''' <summary>
    ''' Averages weekly earnings for the employee of vobjPay over about 56 days before rdtmPayDate.
    ''' It follows the non-SSP Pay-record path of CalculateAverageWeeklyEarnings, without any PIW
    ''' link or zero-gross adjustment. Here dtmStartPeriod holds the later bound and dtmEndPeriod
    ''' the earlier one, and rdtmPayDate is not written back.
    ''' </summary>
    Public Function SharedPLCalculateAverageWeeklyEarnings(ByRef rdblAverageWeeklyEarnings As Double,
                                                           ByRef rdtmPayDate As Date,
                                                           ByVal vobjPay As CYRITO.clsPay,
                                                           Optional ByVal vblnSSP As Boolean = False) As Boolean

        Dim objPays As clsPays
        Dim objPay As clsPay
        Dim objPayNIs As clsPayNIs
        Dim objPayNI As clsPayNI
        Dim dblTotalType1 As Double
        Dim dblType_Type1 As Double
        Dim dblLastYearPayDivisor As Double
        Dim dtmStartPeriod As Date
        Dim dtmEndPeriod As Date
        Dim intMonthlyDivisor As Integer
        Dim blnEmployeePaidIrregulaly As Boolean 'Length 2
        Dim intPKEmployee As Integer 'Length 4
        Dim objPKEmployee As Object
        Dim intJulianEndRP As Integer
        Dim bytPayFrequency As qgPayFrequencyEnum

        Dim objPayFrequency As clsLUPayFrequencys
        Dim blnDBAccessed As Boolean
        Dim blnCalculatedEarnings As Boolean
        Const ErrorSource As String = "SharedPLCalculateAverageWeeklyEarnings"

        On Error GoTo L4
        '---------------------------------------------------------------------------------------
        'SharedPLCalculateAverageWeeklyEarnings
        '
        ' Description
        '   Calculates the Average Weekly Earnings for the Employee based on their
        '   earnings over the 56 days prior to the pay date passed in.
        '
        ' Results passed back in :
        '   rdblAverageWeeklyEarnings:  the average weekly earnings
        '
        '----------------------------------------------------------------------------------------

        objPKEmployee = vobjPay.FKEmployee

        ' blnCalculatedEarnings has just been set False, so the block below runs on every call.
        blnCalculatedEarnings = False

        If Not blnCalculatedEarnings Then

            dtmStartPeriod = rdtmPayDate
            intPKEmployee = CInt(objPKEmployee)

            objPays = New clsPays
            objPayFrequency = New clsLUPayFrequencys

            If gobjCYRITO.TorteTecSelectPayForEmployee(intPKEmployee, objPays) Then

                ' The later bound becomes the latest pay date on or before rdtmPayDate; with no
                ' such date the result stays False.
                If FindPreviousPayDate(dtmStartPeriod, intPKEmployee) Then
                    '---------------------------------------------------------------------------------------
                    'Get the date 56 days prior to the employers's last payday.
                    'This will usually be the payday when the employee left or when SMP or SAP
                    'has been awarded to the employee.
                    '---------------------------------------------------------------------------------------
                    dtmEndPeriod = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -56, dtmStartPeriod)

                    ' The earlier bound, 56 days back, is snapped to the pay date on or before it.
                    If FindPreviousPayDate(dtmEndPeriod, intPKEmployee) Then

                        blnCalculatedEarnings = True
                        bytPayFrequency = CType(-1, qgPayFrequencyEnum)

                        intJulianEndRP = DateDiff(Microsoft.VisualBasic.DateInterval.Day, dtmEndPeriod, dtmStartPeriod)
                        ' Weeks are truncated: a 66-day span gives 9.
                        intJulianEndRP = CInt(Int(intJulianEndRP / 7))
                        intMonthlyDivisor = CalculateMonthlyDivisorForSMP(dtmEndPeriod, dtmStartPeriod)

                        For Each objPay In objPays.CollectionObj

                            ' Counts pays after the earlier bound up to and including the later
                            ' one, leaving out PayStatus 4. Each pay's earnings are the sum of its
                            ' PayNI NIGrs.
                            If objPay.PayDate > dtmEndPeriod And objPay.PayDate <= dtmStartPeriod And objPay.PayStatus <> 4 Then
                                dblType_Type1 = 0

                                objPayNIs = New clsPayNIs
                                If gobjCYRITO.TorteTecSelectEntityByFK("PayNI", "Pay", CInt(objPay.PKPay), objPayNIs, "") Then
                                    For Each objPayNI In objPayNIs.CollectionObj
                                        dblType_Type1 = dblType_Type1 + objPayNI.NIGrs
                                    Next
                                End If

                                dblTotalType1 = dblTotalType1 + dblType_Type1

                                If bytPayFrequency = -1 Then
                                    bytPayFrequency = CType(objPay.FKLUPayFrequency, qgPayFrequencyEnum)
                                End If

                                If bytPayFrequency <> objPay.FKLUPayFrequency Then
                                    'FLAG that earnings was calculated using different payfrequencys
                                    blnEmployeePaidIrregulaly = True
                                End If

                            End If

                        Next

                        ' The earlier bound is reset to exactly 56 days before the later one for
                        ' the LastYearPay window, whose gross is added to dblTotalType1.
                        dtmEndPeriod = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -56, dtmStartPeriod)

                        CalcLastYearPayAvgWeeklyEarning(intPKEmployee, dtmEndPeriod, dtmStartPeriod,
                                                        dblTotalType1, blnEmployeePaidIrregulaly,
                                                        bytPayFrequency, dblLastYearPayDivisor)

                        If Not blnEmployeePaidIrregulaly Then

                            blnDBAccessed = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", bytPayFrequency, objPayFrequency)
                            bytPayFrequency = CType(CInt(blnDBAccessed), qgPayFrequencyEnum)
                            Select Case objPayFrequency.Item(1).PayFrequency
                                Case "Weekly", "2-weekly", "4-weekly"
                                    If Not vblnSSP Then
                                        ' Unlike CalculateAverageWeeklyEarnings, neither branch
                                        ' here rounds further to two places; the half-digit shift
                                        ' before formatting still turns rounding into truncation.
                                        rdblAverageWeeklyEarnings = CDbl(FormatString(dblTotalType1 / intJulianEndRP - 0.000005, "0.00000"))
                                    Else
                                        rdblAverageWeeklyEarnings = CDbl(FormatString(dblTotalType1 / intJulianEndRP - 0.00005, "0.0000"))
                                    End If
                                Case "Monthly", "Quarterly", "Annual", "Half-Yearly"
                                    If Not vblnSSP Then
                                        ' Example: 4000 over a divisor of 2 gives 2000 * 12 / 52 =
                                        ' 461.5384615, which is cut to 461.53846.
                                        rdblAverageWeeklyEarnings = CDbl(FormatString(dblTotalType1 / intMonthlyDivisor * 12 / 52 - 0.000005, "0.00000"))
                                    Else
                                        rdblAverageWeeklyEarnings = CDbl(FormatString(dblTotalType1 / intMonthlyDivisor * 12 / 52 - 0.00005, "0.0000"))
                                    End If
                            End Select
                        Else
                            'Cancel the calculation of the AWE from database data
                            blnCalculatedEarnings = False
                        End If

                    End If
                End If

            Else
                'If the employee has no records in the Pay table
                'Check to see if records exist in the LastYear table.
                dtmEndPeriod = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -56, dtmStartPeriod)

                ' No Pay records: the window is the 56 days before rdtmPayDate itself, with no
                ' snapping to pay dates.
                blnCalculatedEarnings = CalcLastYearPayAvgWeeklyEarning(intPKEmployee, dtmEndPeriod, dtmStartPeriod, dblTotalType1, blnEmployeePaidIrregulaly,
                                                         bytPayFrequency, dblLastYearPayDivisor)

                ' The average is set only when all pays had one frequency and the LastYearPay
                ' divisor is above zero. The result reports whether any LastYearPay fell in the
                ' window, even when no average was set.
                If Not blnEmployeePaidIrregulaly And dblLastYearPayDivisor > 0 Then

                    CalculateAvgEarningsOverPeriod(bytPayFrequency, rdblAverageWeeklyEarnings,
                                                                        CInt(dblLastYearPayDivisor), dblTotalType1)

                End If
            End If
        End If

        SharedPLCalculateAverageWeeklyEarnings = blnCalculatedEarnings

        Exit Function

L4:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Loads the PaySick records of the current employee and appends a copy of each
    ''' loaded record to the same collection.
    ''' </summary>
    ''' <param name="rcolPaySicks">Not used.</param>
    Public Sub TidyPIW(ByVal rcolPaySicks As CYRITO.clsPaySicks)

        Dim vcolPaySicks As New clsPaySicks
        Dim vvarPaySick As Object
        Dim vintIndex As Integer
        Dim vblnDBAccessed As Boolean

        On Error GoTo L0

        ' The fetch result is not checked; the loop below runs over whatever the collection holds.
        vblnDBAccessed = gobjCYRITO.TorteTecSelectPaySickForEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), vcolPaySicks)

        ' The For upper bound is fixed when the loop starts. Each record present before the loop
        ' is therefore copied once, and the copies appended by Add are not revisited.
        For vintIndex = 1 To vcolPaySicks.Count

            ' Declared as Object, so the property reads on vvarPaySick are late-bound under Option
            ' Strict Off.
            vvarPaySick = vcolPaySicks.Item(vintIndex)
            ' Add("") appends an item whose fields are then filled through .Item(.Count), the item
            ' just added; thirteen fields are copied and the waiting-day fields are not among
            ' them.
            vcolPaySicks.Add("")
            With vcolPaySicks
                .Item(.Count).EndPIW = vvarPaySick.EndPIW
                .Item(.Count).FKPay = vvarPaySick.FKPay
                .Item(.Count).PKPaySick = vvarPaySick.PKPaySick
                .Item(.Count).QualifyingDays = vvarPaySick.QualifyingDays
                .Item(.Count).SickEndDate = vvarPaySick.SickEndDate
                .Item(.Count).SickHours = vvarPaySick.SickHours
                .Item(.Count).SickStartDate = vvarPaySick.SickStartDate
                .Item(.Count).SSPDue = vvarPaySick.SSPDue
                .Item(.Count).SSPNotDue = vvarPaySick.SSPNotDue
                .Item(.Count).SSPNotDueReason = vvarPaySick.SSPNotDueReason
                .Item(.Count).StartPIW = vvarPaySick.StartPIW
                .Item(.Count).AverageWeeklyEarnings = vvarPaySick.AverageWeeklyEarnings
                .Item(.Count).TotalNumberOfWeeks = vvarPaySick.TotalNumberOfWeeks
            End With

        Next

        Exit Sub

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modAbsenceRecording.TidyPIW"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub
    ''' <summary>
    ''' Given the PaySick row and the collection, this method determines the PIW dates and the weeks related
    ''' </summary>
    ''' <param name="rdtmStartPIW">The reference to the START PIW data field</param>
    ''' <param name="rdtmEndPIW">The reference to the END PIW data field</param>
    ''' <param name="vobjPaySick">The Current PaySick record for which the function checked if any related PIWs exist</param>
    ''' <param name="vcolPaySicks">The collection of PaySick Records, with which the related PIWs will be found.</param>
    ''' <returns>Boolean</returns>
    Public Function CalculatePIW(ByRef rdtmStartPIW As Date, ByRef rdtmEndPIW As Date, ByVal vobjPaySick As clsPaySick, _
                                ByVal vcolPaySicks As clsPaySicks, ByRef rblnLastYearPay As Boolean, _
                                ByRef rdblNumberOfSickWeeks As Double, ByRef rlngWaitingDays As Integer) As Boolean

        ' This routine is used for finding PIWs, or the start of the current PIW.

        Const ErrorSource As String = "CalculatePIW"

        ' Reads QualifyingDays as a seven-bit mask in which bit n stands for the day n days after
        ' the Sunday starting the week of rdtmStartPIW. Testing bits from 6 down, the first set
        ' bit whose day is on or before the sickness start triggers two steps. It widens the
        ' sickness dates through FindSickWeeks, then looks in vcolPaySicks for a record whose
        ' StartPIW lies 1 to 56 days before the sickness start. A LastYearPay link found
        ' afterwards overrides the dates. True is returned only when a PaySick link was found.
        Dim objPaySick As clsPaySick
        Dim dtmWeekStart As Date
        Dim dtmStartSickness As Date
        Dim dtmEndSickness As Date
        Dim dtmEndPIW As Date
        Dim dtmStartPIW As Date
        Dim dblAverageWeeklyEarnings As Double
        Dim lngTotalNumberOfWeeks As Double
        Dim intQualifyingDays As Integer
        Dim dtmLastYearPayStartPIW As Date
        Dim lngWaitingDays As Integer
        Dim vintIndex As Integer
        Dim intPower As Integer
        Dim blnFirstRecord As Boolean
        Dim vblnOnlyInactiveLeave As Boolean = False

        On Error GoTo L0

        With vobjPaySick
            'Find the Sunday on or before the start of the PIW
            dtmWeekStart = rdtmStartPIW
            ' Weekday counts Sunday as day 1 by default, so this steps back to the Sunday on or
            ' before the start, with no step when it is already Sunday.
            Do Until Weekday(dtmWeekStart) = vbSunday
                dtmWeekStart = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, dtmWeekStart)
            Loop

            dtmStartSickness = rdtmStartPIW
            dtmEndSickness = rdtmEndPIW
            dtmStartPIW = dtmStartSickness
            dtmEndPIW = dtmEndSickness

            'Get the Qualifying Days
            intQualifyingDays = CInt(.QualifyingDays)

            blnFirstRecord = True
            intPower = 6
            ' Example: mask 62 (bits 1 to 5) with the sickness starting on the Wednesday (offset
            ' 3). Bit 6 is clear, and bits 5 and 4 are set but their days fall after Wednesday.
            ' Bit 3 is set and its day is the Wednesday, so processing happens there and the loop
            ' ends.
            Do
                'If qualifying days remaining is greater than 2 ^ current power then account for this number of days and lower power
                If intQualifyingDays >= System.Math.Pow(2, intPower) Then
                    'Account for days covered by current power
                    intQualifyingDays = CInt(intQualifyingDays - System.Math.Pow(2, intPower))

                    If DateAdd(Microsoft.VisualBasic.DateInterval.Day, intPower, dtmWeekStart) <= dtmStartSickness Then

                        blnFirstRecord = False

                        ' The returned Boolean is not used; only the widened dtmStartSickness and
                        ' dtmEndSickness matter.
                        If FindSickWeeks(dtmStartSickness, dtmEndSickness, DateAdd(Microsoft.VisualBasic.DateInterval.Day, intPower, dtmWeekStart), vcolPaySicks) Then
                        End If

                        ' The scan stops one short of the last record of vcolPaySicks.
                        For vintIndex = 1 To vcolPaySicks.Count - 1
                            objPaySick = vcolPaySicks.Item(vintIndex)
                            ' Links when the record's StartPIW is 1 to 56 days before the new
                            ' sickness start, taking the first such record by index.
                            If DateDiff(Microsoft.VisualBasic.DateInterval.Day, objPaySick.StartPIW, vobjPaySick.SickStartDate) < 57 And DateDiff(Microsoft.VisualBasic.DateInterval.Day, objPaySick.StartPIW, vobjPaySick.SickStartDate) > 0 Then

                                .StartPIW = objPaySick.StartPIW
                                dtmStartPIW = objPaySick.StartPIW
                                dtmEndPIW = vobjPaySick.SickEndDate

                                If .SSPNotDue Then
                                    If .SSPNotDueReason = "" Then
                                        .SSPNotDueReason = ""
                                    End If
                                End If

                                ' These values are handed to FindLastYearPayPIW below, which may
                                ' replace them.
                                dblAverageWeeklyEarnings = objPaySick.AverageWeeklyEarnings
                                lngTotalNumberOfWeeks = objPaySick.TotalNumberOfWeeks

                                ' Sets rlngWaitingDays from a stored record that ends before the
                                ' new sickness start.
                                ReturnPreviousPeriodWaitingDays(vcolPaySicks, vobjPaySick.SickStartDate, rlngWaitingDays)

                                CalculatePIW = True

                                Exit For

                            End If
                        Next

                        ' The loop ends after the first qualifying bit, whether or not a link was
                        ' found.
                        Exit Do

                    End If

                End If
                intPower -= 1
            Loop While intPower >= 0

            ' When no set bit fell on or before the start, the Saturday before the week's Sunday
            ' is used as the search date.
            If blnFirstRecord Then
                If FindSickWeeks(dtmStartSickness, dtmEndSickness, DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, dtmWeekStart), vcolPaySicks) Then
                End If
            End If
        End With

        'Find a LastYearPay record if it exists
        If FindLastYearPayPIW(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), dtmStartSickness, dtmLastYearPayStartPIW,
                              lngTotalNumberOfWeeks, lngWaitingDays, dblAverageWeeklyEarnings,
                              dtmEndSickness, vblnOnlyInactiveLeave) Then
            ' FindLastYearPayPIW reads the current employee from gobjGlobalData. On a match the
            ' start becomes the LastYearPay PIW start and the end reverts to the rdtmEndPIW passed
            ' in.
            dtmStartPIW = dtmLastYearPayStartPIW
            dtmEndPIW = rdtmEndPIW
            rblnLastYearPay = True
        End If

        ' Without any link the caller gets back its own dates, because dtmStartPIW and dtmEndPIW
        ' were copied before FindSickWeeks widened the sickness span.
        rdtmStartPIW = dtmStartPIW
        rdtmEndPIW = dtmEndPIW

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Sets rlngWaitingDays to the TotalWaitingDays of the last record, in collection order, whose
    ''' SickEndDate is before rdtmStartSickness. With no such record the value is left unchanged.
    ''' </summary>
    Public Function ReturnPreviousPeriodWaitingDays(ByVal vcolPaySicks As clsPaySicks, ByRef rdtmStartSickness As Date,
                                                    ByRef rlngWaitingDays As Long) As Boolean

        Const ErrorSource As String = "ReturnPreviousPeriodWaitingDays"

        Dim objPaySick As clsPaySick

        On Error GoTo L0

        For Each objPaySick In vcolPaySicks.CollectionObj
            With objPaySick
                If CDate2Julian(.SickEndDate) < CDate2Julian(rdtmStartSickness) Then
                    rlngWaitingDays = objPaySick.TotalWaitingDays
                End If
            End With

        Next

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' This method cycles through the PaySick records, finds the records whose PIW contains the search date
    ''' and updates the parameter dates to define the minimum and the maximum of the related PIW weeks.
    ''' </summary>
    ''' <param name="rdtmStartSickness">The reference to the START PIW date to be determined</param>
    ''' <param name="rdtmEndSickness">The reference to the END PIW date to be determined</param>
    ''' <param name="vdtmSearchDate">The date with which to determine the range that will result to the PIWs</param>
    ''' <param name="vcolPaySicks">The collection of PAYSICK Records, with which the related PIW weeks will be found.</param>
    ''' <returns></returns>
    Public Function FindSickWeeks(ByRef rdtmStartSickness As Date, ByRef rdtmEndSickness As Date,
                                  ByVal vdtmSearchDate As Date, ByVal vcolPaySicks As clsPaySicks) As Boolean

        ' Merges fresh PaySick rows of the current employee with copies of vcolPaySicks items 1 to
        ' Count - 1. For every merged record whose sickness span contains the search date, it
        ' widens rdtmStartSickness and rdtmEndSickness to cover that record's sickness and PIW
        ' dates. Returns True when at least one record matched; vcolPaySicks itself is not
        ' changed.
        Const ErrorSource As String = "FindSickWeeks"

        Dim objPaySick As clsPaySick
        Dim dtmBeginStartSickness As Date
        Dim dtmBeginEndSickness As Date
        Dim dtmEndPIW As Date
        Dim blnDBAccessed As Boolean
        Dim colPaySicks As New clsPaySicks
        Dim vintIndex As Integer
        Dim vintQualifyingDays As Integer

        On Error GoTo L0

        blnDBAccessed = gobjCYRITO.TorteTecSelectPaySickForEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), colPaySicks)

        'Add the paysick information to the collection colPaySicks
        For vintIndex = 1 To vcolPaySicks.Count - 1
            ' The last item of vcolPaySicks is not copied. Unlike TidyPIW, the waiting-day fields
            ' are copied and the earnings and week fields are not.
            objPaySick = vcolPaySicks.Item(vintIndex)
            colPaySicks.Add("")

            With colPaySicks

                .Item(.Count).EndPIW = objPaySick.EndPIW
                .Item(.Count).FKPay = objPaySick.FKPay
                .Item(.Count).PKPaySick = objPaySick.PKPaySick
                .Item(.Count).QualifyingDays = objPaySick.QualifyingDays
                .Item(.Count).SickEndDate = objPaySick.SickEndDate
                .Item(.Count).SickHours = objPaySick.SickHours
                .Item(.Count).SickStartDate = objPaySick.SickStartDate
                .Item(.Count).SSPDue = objPaySick.SSPDue
                .Item(.Count).SSPNotDue = objPaySick.SSPNotDue
                .Item(.Count).SSPNotDueReason = objPaySick.SSPNotDueReason
                .Item(.Count).StartPIW = objPaySick.StartPIW
                .Item(.Count).WaitingDays = objPaySick.WaitingDays
                .Item(.Count).TotalWaitingDays = objPaySick.TotalWaitingDays

            End With

        Next

        FindSickWeeks = False

        For Each objPaySick In colPaySicks.CollectionObj

            With objPaySick
                ' The search date is reset for each record because the snapping below may change
                ' it.
                dtmBeginStartSickness = vdtmSearchDate
                ' Despite its name, this holds the Sunday on or before the record's SickStartDate,
                ' and dtmEndPIW holds the Saturday six days later.
                dtmBeginEndSickness = .SickStartDate

                Do Until Weekday(dtmBeginEndSickness) = vbSunday
                    dtmBeginEndSickness = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, dtmBeginEndSickness)
                Loop

                dtmEndPIW = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 6, dtmBeginEndSickness)

                'If the payment start date is within this PIW
                'Then update the start and the end of the PIW
                vintQualifyingDays = CInt(.QualifyingDays)

                ' When the search date lies in that week, the largest offset not after it is its
                ' own weekday. The search date is therefore set to the start of its own day, and a
                ' date with no time part is unchanged.
                For vintIndex = 6 To 0 Step -1
                    If dtmBeginStartSickness >= dtmBeginEndSickness And dtmBeginStartSickness <= dtmEndPIW And
                            dtmBeginStartSickness >= DateAdd(Microsoft.VisualBasic.DateInterval.Day, vintIndex, dtmBeginEndSickness) Then

                        dtmBeginStartSickness = DateAdd(Microsoft.VisualBasic.DateInterval.Day, vintIndex, dtmBeginEndSickness)
                        Exit For
                    End If
                Next

                'Find the PIW within which the leave period resides
                If dtmBeginStartSickness <= .SickEndDate And dtmBeginStartSickness >= .SickStartDate Then

                    If .SickStartDate < rdtmStartSickness Then
                        rdtmStartSickness = .SickStartDate
                    End If
                    If .SickEndDate > rdtmEndSickness Then
                        rdtmEndSickness = .SickEndDate
                    End If

                    'This bit of code handles cases where the employee has multiple sickness periods which fall within the same PIW.
                    If Not .StartPIW > dtm_DEFAULT_VALUE_CHECKING Then
                        rdtmStartSickness = .SickStartDate
                    Else
                        If .StartPIW < rdtmStartSickness Then
                            rdtmStartSickness = .StartPIW
                        End If
                    End If
                    If Not .EndPIW > dtm_DEFAULT_VALUE_CHECKING Then
                        rdtmEndSickness = .SickEndDate
                    Else
                        If .EndPIW > rdtmEndSickness Then
                            rdtmEndSickness = .EndPIW
                        End If
                    End If
                    FindSickWeeks = True
                End If

            End With

        Next

        ' Empties the working collection, which held the fetched rows and the copies added above.
        colPaySicks.Clear()

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modAbsenceRecording.FindSickWeeks"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Decides whether vobjPaySick continues an earlier PIW. With stored PaySick rows and
    ''' vblnFirstRecord False, only the last stored row is compared; otherwise LastYearPay and then
    ''' the employee's brought-forward LastPIWDate are tried. On a link it returns True, sets
    ''' rdtmLinkedDate to the earlier PIW start and adds the earlier total weeks to
    ''' rdblNumberOfSickWeeks. It also reports waiting days, the not-due reason and the earlier
    ''' average earnings, and may extend EndPIW on the fetched row in memory.
    ''' </summary>
    Public Function FindLinkedPIW(ByVal vobjPaySick As clsPaySick, ByVal vcolPaySicks As clsPaySicks, Optional ByRef rblnLinkedSSPNotDue As Boolean = False,
                                                Optional ByRef rdtmLinkedDate As Date = #1/1/1800#,
                                                 Optional ByRef rdblNumberOfSickWeeks As Double = 0, Optional ByRef rstrReason As String = "",
                                                 Optional ByRef rlngWaitingDays As Integer = 0, Optional ByVal vblnFirstRecord As Boolean = False,
                                                 Optional ByRef rdblAverageWeeklyEarnings As Double = 0, Optional ByRef rblnLastYearPay As Boolean = False,
                                                 Optional ByRef bln4DaysSickessorLinkedPIW As Boolean = False) As Boolean

        Const ErrorSource As String = "FindLinkedPIW"

        Dim objPaySick As clsPaySick
        Dim blnDBAccessed As Boolean
        Dim colPaySicks As New clsPaySicks
        Dim objEmployees As clsEmployees
        Dim objEmployee As clsEmployee

        Dim dblAverageWeeklyEarnings As Double
        Dim lngTotalNumberOfWeeks As Double
        Dim dtmEndSicknessPreviousRecord As Date

        On Error GoTo L0

        blnDBAccessed = gobjCYRITO.TorteTecSelectPaySickForEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), colPaySicks)
        ' The fetch result is discarded; from here blnDBAccessed means that a link was found.
        blnDBAccessed = False
        rblnLinkedSSPNotDue = False
        lngTotalNumberOfWeeks = 0

        If colPaySicks.Count > 0 And Not vblnFirstRecord Then

            objPaySick = colPaySicks(colPaySicks.Count)

            With objPaySick

                ' Captured before EndPIW can be extended below, so the cut-off test further down
                ' uses the row's original end.
                dtmEndSicknessPreviousRecord = .EndPIW

                ' Links when the earlier PIW ended before the new sickness and the new StartPIW is
                ' at most 57 days after it. Comparing the converted OLE Automation differences
                ' orders them as plain day counts. Example: an earlier EndPIW 50 days before the
                ' new StartPIW links, but one 60 days before does not.
                If .EndPIW < vobjPaySick.SickStartDate And Date.FromOADate(vobjPaySick.StartPIW.ToOADate - .EndPIW.ToOADate) <= Date.FromOADate(57) Then
                    ' The earlier PIW must span at least 3 days from start to end, or carry at
                    ' least 3 total waiting days.
                    If Date.FromOADate(.EndPIW.ToOADate - .StartPIW.ToOADate) >= Date.FromOADate(3) Or .TotalWaitingDays >= 3 Then


                        ' A new absence of 4 or more days, or one starting the day after the
                        ' earlier EndPIW, extends the earlier row's EndPIW to the new sickness
                        ' end.
                        If IsPIW4DaysorContinousAbsence(vobjPaySick.SickStartDate, vobjPaySick.SickEndDate, .EndPIW) Then
                            rdtmLinkedDate = .StartPIW
                            .EndPIW = vobjPaySick.SickEndDate
                            bln4DaysSickessorLinkedPIW = True
                        End If

                        rdtmLinkedDate = .StartPIW
                        dblAverageWeeklyEarnings = .AverageWeeklyEarnings

                        ' A not-due row whose reason does not start with "Employee is only sick
                        ' for " (26 characters) carries its reason and adds its WaitingDays to the
                        ' running count. Otherwise the count is replaced by the row's
                        ' TotalWaitingDays and the reason cleared.
                        If .SSPNotDue And Not Left(.SSPNotDueReason, 26) = "Employee is only sick for " Then
                            rblnLinkedSSPNotDue = True
                            rstrReason = .SSPNotDueReason

                            rlngWaitingDays = rlngWaitingDays + .WaitingDays
                        Else

                            rlngWaitingDays = .TotalWaitingDays
                            rblnLinkedSSPNotDue = False
                            rstrReason = ""
                        End If

                        lngTotalNumberOfWeeks = .TotalNumberOfWeeks
                        blnDBAccessed = True

                    ' A shorter earlier PIW still links when it ends exactly the day before the
                    ' new sickness starts. Waiting days are then added in both branches, and
                    ' rstrReason is left as passed in unless a reason is carried.
                    ElseIf .EndPIW = Date.FromOADate(vobjPaySick.SickStartDate.ToOADate - 1) Then
                        rdtmLinkedDate = .StartPIW
                        dblAverageWeeklyEarnings = .AverageWeeklyEarnings


                        If .SSPNotDue And Not Left(.SSPNotDueReason, 26) = "Employee is only sick for " Then

                            rblnLinkedSSPNotDue = True
                            rstrReason = .SSPNotDueReason

                            rlngWaitingDays = rlngWaitingDays + .WaitingDays
                        Else

                            rlngWaitingDays = rlngWaitingDays + .WaitingDays
                            rblnLinkedSSPNotDue = False

                        End If

                        lngTotalNumberOfWeeks = .TotalNumberOfWeeks
                        blnDBAccessed = True

                    Else

                        ' Neither rule linked, so the employee's brought-forward data is tried. It
                        ' links when the earlier row's StartPIW is at most 57 days after
                        ' LastPIWDate, taking the linked date from LastPayStatus read as an OLE
                        ' Automation date number and the weeks from NoWeeksSSP.
                        objEmployees = New clsEmployees
                        gobjCYRITO.TorteTecSelectEntity("Employee", CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objEmployees)

                        objEmployee = objEmployees(1)

                        If Date.FromOADate(.StartPIW.ToOADate - objEmployee.LastPIWDate.ToOADate) <= Date.FromOADate(57) Then
                            blnDBAccessed = True
                            rdtmLinkedDate = Date.FromOADate(objEmployee.LastPayStatus)
                            lngTotalNumberOfWeeks = objEmployee.NoWeeksSSP
                            rlngWaitingDays = 3
                        End If

                    End If

                    ' When the new sickness starts on or after a fixed cut-off date and the
                    ' earlier row ended before it, a reason mentioning retirement is cleared along
                    ' with the carried weeks and waiting days.
                    If CDate2Julian(CDate(FormatString(vobjPaySick.SickStartDate, "dd/MM/yyyy"))) >= CDate2Julian(CDate(FormatString("01/10/2006", "dd/MM/yyyy"))) And CDate2Julian(CDate(FormatString(dtmEndSicknessPreviousRecord, "dd/MM/yyyy"))) < CDate2Julian(CDate(FormatString("01/10/2006", "dd/MM/yyyy"))) Then

                        If InStr(.SSPNotDueReason, "Cannot take Sick Leave after retirement") > 0 Then

                            .TotalNumberOfWeeks = 0
                            .SSPNotDueReason = ""
                            .SSPNotDue = False
                            rlngWaitingDays = 0
                            lngTotalNumberOfWeeks = 0
                            rblnLinkedSSPNotDue = False

                        End If

                    End If

                End If
            End With

            ' A linked date still equal to its default means no row linked, so LastYearPay is
            ' tried next.
            If rdtmLinkedDate = CDate("01/01/1800") Then
                blnDBAccessed = FindLastYearPayPIW(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), vobjPaySick.SickStartDate, rdtmLinkedDate,
                              lngTotalNumberOfWeeks, rlngWaitingDays, dblAverageWeeklyEarnings, vobjPaySick.SickEndDate, bln4DaysSickessorLinkedPIW)
            End If

            ' Any carried weeks force 3 waiting days, replacing the count built up above.
            If lngTotalNumberOfWeeks > 0 Then
                rlngWaitingDays = 3
            End If

        Else

            ' No stored rows, or the caller marked this as the first record: LastYearPay is tried
            ' first, then the employee's LastPIWDate. That date must be set and at most 57 days
            ' before the new sickness start. On this branch rblnLastYearPay reports a link from
            ' either source.
            blnDBAccessed = FindLastYearPayPIW(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), vobjPaySick.SickStartDate, rdtmLinkedDate,
                              lngTotalNumberOfWeeks, rlngWaitingDays, dblAverageWeeklyEarnings, vobjPaySick.SickEndDate, bln4DaysSickessorLinkedPIW)
            If blnDBAccessed Then
                rblnLastYearPay = blnDBAccessed
            Else

                objEmployees = New clsEmployees
                gobjCYRITO.TorteTecSelectEntity("Employee", CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objEmployees)

                objEmployee = objEmployees(1)

                With objEmployee

                    If .LastPIWDate > dtm_DEFAULT_VALUE_CHECKING And Date.FromOADate(vobjPaySick.SickStartDate.ToOADate - .LastPIWDate.ToOADate) <= Date.FromOADate(57) Then
                        blnDBAccessed = True
                        rdtmLinkedDate = Date.FromOADate(.LastPayStatus)
                        lngTotalNumberOfWeeks = .NoWeeksSSP
                        rlngWaitingDays = 3
                        blnDBAccessed = True
                    End If
                End With

                rblnLastYearPay = blnDBAccessed
            End If
        End If

        ' Weeks are added to the caller's running total, while the earnings output is overwritten,
        ' with 0 when no link supplied a value.
        rdblNumberOfSickWeeks = rdblNumberOfSickWeeks + lngTotalNumberOfWeeks
        rdblAverageWeeklyEarnings = dblAverageWeeklyEarnings
        FindLinkedPIW = blnDBAccessed

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Works like FindLinkedPIW but compares every merged row, so later matching rows overwrite the
    ''' linked date, earnings and weeks while WaitingDays keep accumulating. The merged collection
    ''' is the current employee's stored rows plus copies of all of vcolPaySicks. At least two rows
    ''' are needed before they are compared; otherwise the employee's LastPIWDate is tried.
    ''' </summary>
    Public Function GetAvWklyEarnFromLinkedPIW(ByVal vobjPaySick As clsPaySick, ByVal vcolPaySicks As clsPaySicks,
                                                       Optional ByRef rblnLinkedSSPNotDue As Boolean = False,
                                                       Optional ByRef rdtmLinkedDate As Date = #1/1/1800#,
                                                       Optional ByRef rdblNumberOfSickWeeks As Double = 0,
                                                       Optional ByRef rstrReason As String = "",
                                                       Optional ByRef rlngWaitingDays As Integer = 0, Optional ByVal vblnFirstRecord As Boolean = False,
                                                       Optional ByRef rdblAverageWeeklyEarnings As Double = 0) As Boolean


        Const ErrorSource As String = "GetAvWklyEarnFromLinkedPIW"

        Dim objPaySick As clsPaySick
        Dim blnDBAccessed As Boolean
        Dim colPaySicks As New clsPaySicks
        Dim intIndex As Integer
        Dim objEmployees As clsEmployees
        Dim objEmployee As clsEmployee

        Dim dblAverageWeeklyEarnings As Double
        Dim lngTotalNumberOfWeeks As Double

        On Error GoTo L0

        blnDBAccessed = gobjCYRITO.TorteTecSelectPaySickForEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), colPaySicks)

        'Add the paysick information to the collection colPaySicks
        For intIndex = 1 To vcolPaySicks.Count
            ' Every item of vcolPaySicks is copied, including the last, together with WaitingDays
            ' but not TotalWaitingDays.
            objPaySick = vcolPaySicks.Item(intIndex)
            colPaySicks.Add("")
            With colPaySicks
                .Item(.Count).EndPIW = objPaySick.EndPIW
                .Item(.Count).FKPay = objPaySick.FKPay
                .Item(.Count).PKPaySick = objPaySick.PKPaySick
                .Item(.Count).QualifyingDays = objPaySick.QualifyingDays
                .Item(.Count).SickEndDate = objPaySick.SickEndDate
                .Item(.Count).SickHours = objPaySick.SickHours
                .Item(.Count).SickStartDate = objPaySick.SickStartDate
                .Item(.Count).SSPDue = objPaySick.SSPDue
                .Item(.Count).SSPNotDue = objPaySick.SSPNotDue
                .Item(.Count).SSPNotDueReason = objPaySick.SSPNotDueReason
                .Item(.Count).StartPIW = objPaySick.StartPIW
                .Item(.Count).AverageWeeklyEarnings = objPaySick.AverageWeeklyEarnings
                .Item(.Count).TotalNumberOfWeeks = objPaySick.TotalNumberOfWeeks
                .Item(.Count).WaitingDays = objPaySick.WaitingDays
            End With
        Next intIndex

        blnDBAccessed = False

        rblnLinkedSSPNotDue = False
        lngTotalNumberOfWeeks = 0

        If colPaySicks.Count > 1 And Not vblnFirstRecord Then


            For Each objPaySick In colPaySicks.CollectionObj

                With objPaySick
                    If .EndPIW < vobjPaySick.SickStartDate And Date.FromOADate(vobjPaySick.StartPIW.ToOADate - .EndPIW.ToOADate) <= Date.FromOADate(57) Then
                        ' Rows with a PIW spanning 3 days or more link directly. Both not-due
                        ' branches add the row's WaitingDays and differ only in the flag and
                        ' reason.
                        If Date.FromOADate(.EndPIW.ToOADate - .StartPIW.ToOADate) >= Date.FromOADate(3) Then

                            rdtmLinkedDate = .StartPIW
                            dblAverageWeeklyEarnings = .AverageWeeklyEarnings
                            If .SSPNotDue Then
                                rblnLinkedSSPNotDue = True
                                rstrReason = .SSPNotDueReason

                                rlngWaitingDays = rlngWaitingDays + .WaitingDays
                            Else

                                rlngWaitingDays = rlngWaitingDays + .WaitingDays
                                rblnLinkedSSPNotDue = False
                            End If

                            lngTotalNumberOfWeeks = .TotalNumberOfWeeks
                            blnDBAccessed = True
                        Else
                            ' A linked row with a shorter PIW falls back to the employee's
                            ' brought-forward data, checked against this row's StartPIW.
                            objEmployees = New clsEmployees
                            gobjCYRITO.TorteTecSelectEntity("Employee", CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objEmployees)

                            objEmployee = objEmployees(1)

                            If Date.FromOADate(.StartPIW.ToOADate - objEmployee.LastPIWDate.ToOADate) <= Date.FromOADate(57) Then
                                blnDBAccessed = True
                                rdtmLinkedDate = Date.FromOADate(objEmployee.LastPayStatus)
                                lngTotalNumberOfWeeks = objEmployee.NoWeeksSSP
                                rlngWaitingDays = 3
                            End If
                        End If
                    End If
                End With
            Next objPaySick
        Else
            objEmployees = New clsEmployees
            gobjCYRITO.TorteTecSelectEntity("Employee", CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objEmployees)

            objEmployee = objEmployees(1)

            With objEmployee

                ' With fewer than two rows or a first record, the new sickness start must be at
                ' most 57 days after the employee's LastPIWDate.
                If Date.FromOADate(vobjPaySick.SickStartDate.ToOADate - .LastPIWDate.ToOADate) <= Date.FromOADate(57) Then
                    blnDBAccessed = True
                    rdtmLinkedDate = Date.FromOADate(.LastPayStatus)
                    lngTotalNumberOfWeeks = .NoWeeksSSP
                    rlngWaitingDays = 3
                End If
            End With
        End If

        rdblNumberOfSickWeeks = rdblNumberOfSickWeeks + lngTotalNumberOfWeeks
        rdblAverageWeeklyEarnings = dblAverageWeeklyEarnings

        GetAvWklyEarnFromLinkedPIW = blnDBAccessed

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' True when the absence lasts more than 3 days counting both ends, or starts the day after
    ''' dtmPreviousEndPIW. Example: a start and end three days apart give 4 days and True; a 3-day
    ''' absence is True only when it directly follows the earlier PIW.
    ''' </summary>
    Public Function IsPIW4DaysorContinousAbsence(ByVal dtmSickStartDate As Date, ByVal dtmSickEndDate As Date, ByVal dtmPreviousEndPIW As Date) As Boolean

        Dim blnIsPIW4DaysorContinousAbs As Boolean = False
        Dim lngAbsenceDuration As Integer = 0

        Try
            ' Adding one day to the end makes the count include both the first and last day.
            lngAbsenceDuration = DateDiff(Microsoft.VisualBasic.DateInterval.Day, dtmSickStartDate, dtmSickEndDate.AddDays(1))

            If lngAbsenceDuration > 3 Or dtmPreviousEndPIW = dtmSickStartDate.AddDays(-1) Then
                blnIsPIW4DaysorContinousAbs = True
            End If

            Return blnIsPIW4DaysorContinousAbs

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Scans from the last index down and returns the SickEndDate of the first row ending before
    ''' dtmSickEndDate, or dtm_DEFAULT_VALUE_SETTING when none does.
    ''' </summary>
    Public Function GetPreviousEndDatePIW(ByVal dtmSickEndDate As Date, ByVal colPaySicks As clsPaySicks) As Date

        Dim dtmLastEndPIW As Date = dtm_DEFAULT_VALUE_SETTING
        Dim vintIndex As Integer

        Try
            For vintIndex = colPaySicks.Count To 1 Step -1
                If colPaySicks.Item(vintIndex).SickEndDate < dtmSickEndDate Then
                    dtmLastEndPIW = colPaySicks.Item(vintIndex).SickEndDate
                    Exit For
                End If
            Next

            Return dtmLastEndPIW

        Catch ex As Exception
            Throw

        End Try
    End Function
    ''' <summary>
    ''' Returns the waiting days still to serve: 3 minus the linked waiting days from FindLinkedPIW
    ''' minus vlngWaitingDaysInput, never below 0. blnLocalOnly skips the link check and returns 3.
    ''' Example: 2 linked days and 0 input give 1, while 3 linked days and 1 input give -1, raised
    ''' to 0. With no handler here, errors from FindLinkedPIW reach the caller as raised there.
    ''' </summary>
    Public Function CalculateWaitingDays(ByVal vobjPaySick As clsPaySick, ByVal vcolPaySicks As clsPaySicks,
                                         ByVal vlngWaitingDaysInput As Integer, Optional ByVal blnLocalOnly As Boolean = False, Optional ByVal vblnFirstRecord As Boolean = False) As Integer
        Dim vintWaitingDays As Integer
        Dim blnDBAccessed As Boolean
        Dim vintNewWaitingDays As Integer
        Dim lngPreviousWaitingDays As Integer

        If Not blnLocalOnly Then
            ' lngPreviousWaitingDays starts at 0, so FindLinkedPIW's additive cases count from
            ' zero; the link check may also extend EndPIW on the fetched row in memory.
            blnDBAccessed = FindLinkedPIW(vobjPaySick, vcolPaySicks, , , , , lngPreviousWaitingDays, vblnFirstRecord)
            If blnDBAccessed Then
                vintWaitingDays = lngPreviousWaitingDays
            Else
                vintWaitingDays = 0
            End If
            vintNewWaitingDays = 3 - vintWaitingDays - vlngWaitingDaysInput
        Else
            vintNewWaitingDays = 3
        End If

        If vintNewWaitingDays < 0 Then
            vintNewWaitingDays = 0
        End If

        Return vintNewWaitingDays

    End Function
    ''' <summary>
    ''' Totals the day differences between SickStartDate and SickEndDate over the current employee's
    ''' rows that are not SSPNotDue. The result is in days, and a row that starts and ends on the
    ''' same day adds 0.
    ''' </summary>
    Public Function CountSickWeeks() As Integer

        Const ErrorSource As String = "CountSickWeeks"

        Dim intCountSickWeeks As Integer
        Dim objPaySicks As New clsPaySicks
        Dim objPaySick As clsPaySick

        On Error GoTo L0

        If gobjCYRITO.TorteTecSelectPaySickForEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objPaySicks) Then
            For Each objPaySick In objPaySicks.CollectionObj

                With objPaySick

                    If .SSPNotDue = False Then
                        intCountSickWeeks = intCountSickWeeks + DateDiff(Microsoft.VisualBasic.DateInterval.Day, .SickStartDate, .SickEndDate)
                    End If

                End With

            Next
        End If

        CountSickWeeks = intCountSickWeeks

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modAbsenceRecording.CountSickWeeks"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' For each EmployeeSMP row with an ExpectedDate, works out an anchor date after the leave. It
    ''' keeps the latest anchor and returns True when vdtmSickStartDate is on or after it and less
    ''' than 162 days later. The window is 273 days when the latest ExpectedDate is on or after a
    ''' fixed cut-off date.
    ''' </summary>
    Public Function WithinSMP26Weeks(ByVal vlngPKEmployee As Integer, ByVal vdtmSickStartDate As Date) As Boolean

        Const ErrorSource As String = "WithinSMP26Weeks"

        Dim objEmployeeSMPs As New clsEmployeeSMPs
        Dim objEmployeeSMP As clsEmployeeSMP
        Dim blnDBAccessed As Boolean
        Dim dtmLatestRP As Date

        Dim dtmSickNotificationdate As Date
        Dim dtmLatestrecord As Date
        Dim vdtmwithinSMP26Weeks As Date

        On Error GoTo L0

        blnDBAccessed = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSMP", "Employee", vlngPKEmployee, objEmployeeSMPs, "")

        For Each objEmployeeSMP In objEmployeeSMPs.CollectionObj
            With objEmployeeSMP
                If .ExpectedDate > dtm_DEFAULT_VALUE_CHECKING Then
                    dtmSickNotificationdate = .ExpectedDate

                    Do Until Weekday(dtmSickNotificationdate) = vbSunday
                        dtmSickNotificationdate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, dtmSickNotificationdate)
                    Loop

                    'Pick the latest start point for EWC
                    If .PRIstart <= dtm_DEFAULT_VALUE_CHECKING Then

                        ' With PRIstart unset, the anchor is the Sunday on or after
                        ' NotifiedLeaveStart when no ActualDate is given or ActualDate is not
                        ' before NotifiedLeaveStart. The two tests below instead use the day after
                        ' a set ActualDate that is earlier than NotifiedLeaveStart or that has no
                        ' NotifiedLeaveStart beside it.
                        If (.ActualDate <= dtm_DEFAULT_VALUE_CHECKING And .NotifiedLeaveStart > dtm_DEFAULT_VALUE_CHECKING) Or .ActualDate >= .NotifiedLeaveStart Then
                            dtmLatestrecord = .NotifiedLeaveStart
                            Do Until Weekday(dtmLatestrecord) = vbSunday
                                dtmLatestrecord = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, dtmLatestrecord)
                            Loop
                        End If

                    End If

                    If .ActualDate < .NotifiedLeaveStart And .ActualDate > dtm_DEFAULT_VALUE_CHECKING Then
                        dtmLatestrecord = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, .ActualDate)
                    End If

                    If .ActualDate > dtm_DEFAULT_VALUE_CHECKING And .NotifiedLeaveStart <= dtm_DEFAULT_VALUE_CHECKING Then
                        dtmLatestrecord = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, .ActualDate)
                    End If

                    ' dtmLatestrecord is not reset between rows, so a row matching none of the
                    ' rules repeats the previous row's anchor, which does not change the maximum.
                    If dtmLatestrecord > vdtmwithinSMP26Weeks Then
                        vdtmwithinSMP26Weeks = dtmLatestrecord
                    End If

                    If .ExpectedDate > dtmLatestRP Then
                        dtmLatestRP = .ExpectedDate
                    End If
                End If
            End With
        Next

        WithinSMP26Weeks = False

        ' When no row produced an anchor, the result stays False.
        If vdtmwithinSMP26Weeks > dtm_DEFAULT_VALUE_CHECKING Then

            If dtmLatestRP < CDate("01/04/2007") Then
                ' Example: an anchor on day D and sickness starting at D + 200 fall outside the
                ' 162-day window but inside the 273-day one.
                If vdtmSickStartDate < (DateAdd(Microsoft.VisualBasic.DateInterval.Day, 162, vdtmwithinSMP26Weeks)) And vdtmSickStartDate >= vdtmwithinSMP26Weeks Then

                    WithinSMP26Weeks = True
                End If
            Else
                ' Account for the full 39 WEEK (273 DAY) maximum qualification period
                If vdtmSickStartDate < (DateAdd(Microsoft.VisualBasic.DateInterval.Day, 273, vdtmwithinSMP26Weeks)) And vdtmSickStartDate >= vdtmwithinSMP26Weeks Then

                    WithinSMP26Weeks = True
                End If
            End If
        End If

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modAbsenceRecording.WithinSMP26Weeks"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Function to find the Latest Date for a TALMEVIK Maternity/Paternity record
    ''' </summary>
    ''' <param name="vlngPKEmployee"></param>
    ''' <returns></returns>
    Public Function LatestEWCDate(ByVal vlngPKEmployee As Integer, ByRef rdtmLatestDate As Date,
                                  Optional ByRef rlngPKEmployeeSMP As Integer = 0) As Boolean

        ' Returns the Sunday on or before the latest ExpectedDate among the employee's EmployeeSMP
        ' rows, less 28 days. The caller's rdtmLatestDate is the starting value to beat. The
        ' result starts as whether the fetch returned rows, so when rows exist but none beats that
        ' value, the result is still True and the caller's own date moves back 28 days. Example:
        ' an ExpectedDate on a Wednesday goes back 3 days to the Sunday, then 28 more.
        Const ErrorSource As String = "LatestEWCDate"

        Dim objEmployeeSMPs As New clsEmployeeSMPs
        Dim objEmployeeSMP As clsEmployeeSMP
        Dim blnDBAccessed As Boolean
        Dim dtmEWCLatestDate As Date

        On Error GoTo L0

        blnDBAccessed = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSMP", "Employee", vlngPKEmployee, objEmployeeSMPs, "")

        LatestEWCDate = blnDBAccessed

        For Each objEmployeeSMP In objEmployeeSMPs.CollectionObj

            With objEmployeeSMP

                If .ExpectedDate > dtm_DEFAULT_VALUE_CHECKING Then

                    dtmEWCLatestDate = .ExpectedDate


                    Do Until Weekday(dtmEWCLatestDate) = vbSunday
                        dtmEWCLatestDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, dtmEWCLatestDate)
                    Loop


                    If dtmEWCLatestDate > rdtmLatestDate Then

                        rlngPKEmployeeSMP = .PKEmployeeSMP
                        rdtmLatestDate = dtmEWCLatestDate
                        LatestEWCDate = True

                    End If

                End If
            End With
        Next

        If LatestEWCDate Then

            rdtmLatestDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -28, rdtmLatestDate)

        End If


        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modAbsenceRecording.LatestEWCDate"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Returns True when the employee has no PaySick records but has a brought forward PIW date
    ''' </summary>
    ''' <param name="vlngPKEmployee"></param>
    ''' <returns></returns>
    Public Function UseBroughtForwardSSPDate(ByVal vlngPKEmployee As Integer) As Boolean

        Dim objEmployees As clsEmployees
        Dim objEmployee As clsEmployee
        Dim colPaySicks As New clsPaySicks
        Dim blnReturn As Boolean

        On Error GoTo L0

        ' True needs two things: no PaySick rows returned for vlngPKEmployee, and a LastPIWDate
        ' after the default on the employee record, which is loaded for
        ' gobjGlobalData.CurrentEmployee.
        If Not gobjCYRITO.TorteTecSelectPaySickForEmployee(vlngPKEmployee, colPaySicks) Then
            objEmployees = New clsEmployees
            gobjCYRITO.TorteTecSelectEntity("Employee", CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objEmployees)

            objEmployee = objEmployees(1)

            If objEmployee.LastPIWDate > dtm_DEFAULT_VALUE_CHECKING Then
                blnReturn = True

            End If

        End If
        UseBroughtForwardSSPDate = blnReturn
        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modAbsenceRecording.UseBroughtForwardSSPDate"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Links a sickness to a LastYearPay PIW of the current employee from gobjGlobalData. Rows are
    ''' tried in collection order, so a later matching row overwrites the outputs of an earlier one.
    ''' A row without SSPNotDue links with 3 waiting days. A not-due row links only if it ends the
    ''' day before the sickness and its reason starts with "Employee is only sick for "; the next
    ''' character then gives 1, 2 or 3 waiting days.
    ''' </summary>
    Public Function FindLastYearPayPIW(ByVal vlngPKEmployee As Integer, ByVal vdtmSickStartDate As Date, ByRef rdtmLinkedDate As Date,
                                ByRef rdblNumberOfSickWeeks As Double, ByRef rlngWaitingDays As Integer,
                                ByRef rdblAverageWeeklyEarnings As Double, ByVal vdtmSickEndDate As Date, ByRef bln4DaysSickessorLinkedPIW As Boolean) As Boolean

        Const ErrorSource As String = "FindLastYearPayPIW"

        Dim objLastYearPays As New clsLastYearPays
        Dim objLastYearPay As clsLastYearPay
        Dim blnDBAccessed As Boolean
        Dim blnFound As Boolean = False

        On Error GoTo L0

        blnDBAccessed = gobjCYRITO.TorteTecSelectLastYearPaysLatestbyEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objLastYearPays)

        If blnDBAccessed Then
            ' Computed against the last row's EndPIWDate whether or not any row links.
            bln4DaysSickessorLinkedPIW = IsPIW4DaysorContinousAbsence(vdtmSickStartDate, vdtmSickEndDate, objLastYearPays(objLastYearPays.Count).EndPIWDate)

            For Each objLastYearPay In objLastYearPays.CollectionObj

                With objLastYearPay

                    ' The check has no lower bound, so a row whose EndPIWDate is on or after the
                    ' sickness start also passes.
                    If Date.FromOADate(vdtmSickStartDate.ToOADate - .EndPIWDate.ToOADate) <= Date.FromOADate(57) Then
                        If Not .SSPNotDue Then

                            rdtmLinkedDate = .StartPIWDate
                            rdblNumberOfSickWeeks = .TotalNumberOfWeeks
                            rlngWaitingDays = 3
                            rdblAverageWeeklyEarnings = .AverageWeeklyEarnings
                            blnFound = True

                        Else
                            If objLastYearPay.EndPIWDate.ToOADate = vdtmSickStartDate.ToOADate - 1 Then
                                If Left(.SSPNotDueReason, 26) = "Employee is only sick for " Then
                                    rdtmLinkedDate = .StartPIWDate
                                    rdblNumberOfSickWeeks = .TotalNumberOfWeeks
                                    rdblAverageWeeklyEarnings = .AverageWeeklyEarnings
                                    blnFound = True

                                    ' Position 27 is the first character after the 26-character
                                    ' prefix; any other character leaves rlngWaitingDays as passed
                                    ' in. Example: a reason continuing with "2" gives 2 waiting
                                    ' days.
                                    If Mid(.SSPNotDueReason, 27, 1) = "1" Then
                                        rlngWaitingDays = 1
                                    End If

                                    If Mid(.SSPNotDueReason, 27, 1) = "2" Then
                                        rlngWaitingDays = 2
                                    End If
                                    If Mid(.SSPNotDueReason, 27, 1) = "3" Then
                                        rlngWaitingDays = 3
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
            Next
        End If

        FindLastYearPayPIW = blnFound

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Adds to rdblEarningsRP the gross of the current employee's LastYearPay rows dated after
    ''' vdtmPaydayStartRP and on or before vdtmPaydayEndRP. Callers pass rdblEarningsRP already
    ''' holding their Pay-table total. Returns True when at least one row was added. It also settles
    ''' the frequency and sets rintLastYearPayDivisor: whole weeks of the window for weekly-type
    ''' frequencies, or the number of rows counted for monthly-type ones.
    ''' </summary>
    Public Function CalcLastYearPayAvgWeeklyEarning(ByVal vlngPKEmployee As Integer, ByVal vdtmPaydayStartRP As Date, ByVal vdtmPaydayEndRP As Date,
                                                    ByRef rdblEarningsRP As Double, ByRef rblnEmployeePaidIrregulaly As Boolean,
                                                    ByRef rlngPayFrequency As Integer, ByRef rintLastYearPayDivisor As Integer) As Boolean

        Dim vintDivisor As Integer
        Dim vblnStartPeriodFound As Boolean = False
        Dim objLastYearPays As clsLastYearPays
        Dim objLUPayFrequency As New clsLUPayFrequencys
        Dim vintIndex As Integer
        Const ErrorSource As String = "CalcLastYearPayAvgWeeklyEarning"

        On Error GoTo L4

        CalcLastYearPayAvgWeeklyEarning = False

        ' The irregular flag passed in is kept, and is also set by last-year pays whose frequency
        ' differs from the first one seen.

        objLastYearPays = New clsLastYearPays
        If gobjCYRITO.TorteTecSelectLastYearPaysLatestbyEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objLastYearPays) Then

            ' Rows are walked from the last index down. A row before the start with zero gross
            ' arms a search, and the next row after that with gross above zero moves the start
            ' back to its pay date and ends the walk.
            For vintIndex = objLastYearPays.Count To 1 Step -1

                With objLastYearPays.Item(vintIndex)
                    If .PayDate > vdtmPaydayStartRP And .PayDate <= vdtmPaydayEndRP Then

                        ' A frequency of -1 or 0 means none is known yet; the first in-window row
                        ' met (the highest index) supplies it.
                        If rlngPayFrequency = -1 Or rlngPayFrequency = 0 Then
                            rlngPayFrequency = .FKLUPayFrequency
                        End If

                        If rlngPayFrequency <> .FKLUPayFrequency Then
                            'FLAG that earnings was calculated using different payfrequencys
                            rblnEmployeePaidIrregulaly = True
                        End If

                        vintDivisor = vintDivisor + 1
                        rdblEarningsRP = rdblEarningsRP + .GrossPay
                        CalcLastYearPayAvgWeeklyEarning = True

                    ElseIf .PayDate < vdtmPaydayStartRP And .GrossPay = 0 Then

                        vblnStartPeriodFound = True

                    ElseIf vblnStartPeriodFound And .GrossPay > 0 Then

                        ' Moving the start widens only the weekly divisor below, since the walk
                        ' stops and no more gross is added. Example: a 56-day window moved back by
                        ' 28 days gives 84 / 7 = 12 weeks.
                        vdtmPaydayStartRP = .PayDate
                        Exit For
                    End If
                End With

            Next

            ' When no in-window row set the frequency, the last row's frequency is used.
            If rlngPayFrequency = -1 Or rlngPayFrequency = 0 Then
                'No pay records from pays table - use lastyearpay table as most up to date frequency
                rlngPayFrequency = objLastYearPays(objLastYearPays.Count).FKLUPayFrequency
            End If
        End If

        ' Still unknown, for instance when no rows came back: the employee's own frequency is
        ' used.
        If rlngPayFrequency = -1 Or rlngPayFrequency = 0 Then
            'Use employee level pay frequency
            rlngPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency
        End If


        gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", rlngPayFrequency, objLUPayFrequency)
        Select Case objLUPayFrequency.Item(1).PayFrequency
            Case "Weekly", "2-weekly", "4-weekly"
                ' CInt rounds rather than truncates: 60 days give 8.57 and so 9, where the
                ' truncating divisor in CalculateAverageWeeklyEarnings gives 8.
                rintLastYearPayDivisor = CInt(DateDiff(Microsoft.VisualBasic.DateInterval.Day, vdtmPaydayStartRP, vdtmPaydayEndRP) / 7)
            Case "Monthly", "Quarterly", "Annual", "Half-Yearly"
                ' Rows counted in the window, or 0 when none fell in it. Frequency text matching
                ' neither case leaves rintLastYearPayDivisor as passed in.
                rintLastYearPayDivisor = vintDivisor
        End Select

        Exit Function

L4:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Turns period earnings into a weekly figure at four decimals. Weekly-type frequencies divide
    ''' by the divisor, and monthly-type ones also scale by 12/52. A frequency of 0 or less falls
    ''' back to the current employee's, and a divisor of 0 becomes 1 so the division cannot fail.
    ''' Other frequency text leaves rdblAverageWeeklyEarnings as passed in.
    ''' </summary>
    Public Function CalculateAvgEarningsOverPeriod(ByVal vlngPayFrequency As Integer, ByRef rdblAverageWeeklyEarnings As Double, ByVal vintDivisorNewEE As Integer, ByVal vdblEarningsRP As Double) As Boolean
        '--------------------------------------------------------------------------------
        Dim objPayFrequency As clsLUPayFrequencys
        Dim blnDBAccessed As Boolean
        Const ErrorSource As String = "CalculateAvgEarningsOverPeriod"

        On Error GoTo L4

        If vlngPayFrequency <= 0 Then
            vlngPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency
        End If

        If vintDivisorNewEE = 0 Then
            vintDivisorNewEE = 1
        End If

        objPayFrequency = New clsLUPayFrequencys

        blnDBAccessed = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", vlngPayFrequency, objPayFrequency)
        vlngPayFrequency = CType(blnDBAccessed, Integer)
        Select Case objPayFrequency.Item(1).PayFrequency
            Case "Weekly", "2-weekly", "4-weekly"
                ' The downward shift here is a tenth of the fourth decimal place, smaller than the
                ' shift used in the monthly branch.
                rdblAverageWeeklyEarnings = CDbl(FormatString(vdblEarningsRP / vintDivisorNewEE - 0.000005, "0.0000"))

            Case "Monthly", "Quarterly", "Half-Yearly", "Annual"
                ' Example: 3000 over a divisor of 2 gives 1500 * 12 / 52 = 346.153846, less
                ' 0.00005 is 346.153796, formatted to 346.1538.
                rdblAverageWeeklyEarnings = CDbl(FormatString(vdblEarningsRP / vintDivisorNewEE * 12 / 52 - 0.00005, "0.0000"))

        End Select

        Exit Function

L4:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


#End Region


#Region "SetPIWForPaySick"

    ''' <summary>
    ''' Sets the PIW of vobjPaySick, which by default is its own sickness dates. A stored row of the
    ''' current employee that ended before the sickness start, and at most 57 days earlier, supplies
    ''' StartPIW; with several such rows the last in collection order wins. With no stored rows the
    ''' PIW fields keep their values. Returns True unless an error is raised. Example: a row ending
    ''' 30 days before the sickness start lends its StartPIW, but one ending 60 days before does
    ''' not.
    ''' </summary>
    Public Function SetPIWForPaySick(ByVal vobjPaySick As clsPaySick) As Boolean

        Const ErrorSource As String = "SetPIWForPaySick"

        Dim vcolPaySicks As New clsPaySicks
        Dim objPaySick As clsPaySick
        Dim blnDBAccessed As Boolean

        On Error GoTo L0

        blnDBAccessed = gobjCYRITO.TorteTecSelectPaySickForEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), vcolPaySicks)

        If blnDBAccessed Then
            'newPIW
            vobjPaySick.StartPIW = vobjPaySick.SickStartDate
            vobjPaySick.EndPIW = vobjPaySick.SickEndDate

            For Each objPaySick In vcolPaySicks.CollectionObj
                If objPaySick.EndPIW < vobjPaySick.SickStartDate And Date.FromOADate(vobjPaySick.SickStartDate.ToOADate - objPaySick.EndPIW.ToOADate) <= Date.FromOADate(57) Then

                    vobjPaySick.StartPIW = objPaySick.StartPIW
                    vobjPaySick.EndPIW = vobjPaySick.SickEndDate

                End If
            Next
        End If

        SetPIWForPaySick = True

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

#Region "Other SAP - SAL/SPL functions"

    ''' <summary>
    ''' Returns BFKITDays plus KITDays from the last SAP or SMP row of the current employee, chosen
    ''' by vstrAbsenceType. Any other type, or no rows, gives 0.
    ''' </summary>
    Public Function KITDaysTaken(ByVal vstrAbsenceType As String) As Long

        Const ErrorSource As String = "KITDaysTaken"

        Dim objPaySAPs As clsPaySAPs
        Dim objPaySMPs As clsPaySMPs
        Dim dblBFKITDays As Double
        Dim dblKITDays As Double
        Dim dblTotalKITDays As Double = 0.0
        Dim lngIndex As Long

        On Error GoTo L0

        Select Case vstrAbsenceType
            Case "SAP"
                objPaySAPs = New clsPaySAPs
                If gobjCYRITO.TorteTecSelectPaySAPForEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objPaySAPs) Then
                    lngIndex = objPaySAPs.Count
                    If lngIndex > 0 Then
                        dblKITDays = objPaySAPs(lngIndex).KITDays
                        dblBFKITDays = objPaySAPs(lngIndex).BFKITDays
                        dblTotalKITDays = dblBFKITDays + dblKITDays
                    End If
                End If

            Case "SMP"
                objPaySMPs = New clsPaySMPs
                If gobjCYRITO.TorteTecSelectPaySMPForEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objPaySMPs) Then
                    lngIndex = objPaySMPs.Count
                    If lngIndex > 0 Then
                        dblKITDays = objPaySMPs(lngIndex).KITDays
                        dblBFKITDays = objPaySMPs(lngIndex).BFKITDays
                        dblTotalKITDays = dblBFKITDays + dblKITDays
                    End If
                End If
        End Select

        ' CLng rounds halves to even, so 2.5 days give 2 and 3.5 days give 4.
        KITDaysTaken = CLng(dblTotalKITDays)

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Returns BFSplitDaysTaken plus SplitDaysTakenThisPeriod from the last PaySharedPL row of the
    ''' current employee, or 0 when there are no rows. CLng rounds halves to even.
    ''' </summary>
    Public Function SplitDaysTaken(ByVal vstrAbsenceType As String) As Long

        Const ErrorSource As String = "SplitDaysTaken"

        Dim objPayShPPs As clsPaySharedPLs
        Dim dblBFSplitDaysTaken As Double
        Dim dblSplitDaysTakenThisPeriod As Double
        Dim dblTotalSplitDaysTaken As Double = 0.0
        Dim lngIndex As Long

        On Error GoTo L0

        objPayShPPs = New clsPaySharedPLs
        If gobjCYRITO.TorteTecSelectPayshPPforEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objPayShPPs) Then
            lngIndex = objPayShPPs.Count
            If lngIndex > 0 Then
                dblSplitDaysTakenThisPeriod = objPayShPPs(lngIndex).SplitDaysTakenThisPeriod
                dblBFSplitDaysTaken = objPayShPPs(lngIndex).BFSplitDaysTaken
                dblTotalSplitDaysTaken = dblBFSplitDaysTaken + dblSplitDaysTakenThisPeriod
            End If
        End If

        SplitDaysTaken = CLng(dblTotalSplitDaysTaken)

        Exit Function

L0:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = mstr_MODULE_NAME & "." & ErrorSource
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
#End Region

End Module
