' Works out per-pay-period deductions for AEO orders, the CMA deduction from daily earnings, the
' admin charge added per order, and whether an order's payments have finished.
' CalculateAEOByPayPeriod reads a banded lookup row for the order type and earnings and applies
' that type's formula. CalculateCMADeduction resolves the pay frequency and passes the work to
' CalculateDailyCMA, which calls DaysInMonthlyPayPeriod for month-based frequencies.
' CalculateAEODeduction combines earnings, carry-forward deficits, entitlement and earlier
' deductions into one amount. The methods read the shared pay record mObjPay and the data layer
' gobjCYRITO, return results through ByRef arguments, and re-raise errors after tagging them.
' Option Strict Off lets the Format$ strings be assigned straight back into Double variables.
Option Strict Off
Option Explicit On

Imports GalneRen.Generic
Imports GalneRen.Generic.Constants.clsDefaultColumnValues
Imports CYRITO

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when the lookup finds a row, but rdblDeductionTaken is written either way;
    ''' when no row is found it comes from the initial 0. The return value, not the amount,
    ''' therefore tells the caller whether a band was found.
    ''' </summary>
    Private Function CalculateAEOByPayPeriod( _
                            ByVal vobjPayFrequency As clsLUPayFrequency, _
                            ByVal vlngAEOType As qgAEOType, _
                            ByVal vdblAttachmentEarnings As Double, _
                            ByRef rdblDeductionTaken As Double) As Boolean
        Dim lblnOK As Boolean
        Dim ldblDeduction As Double
        Dim lobjLUAEODeduction As clsLUAEODeductions
        Dim lintNoOfWeeks As Integer
        Dim lstrType As String = ""
        Dim INTpos As Long
        Dim INTpos1 As Long
        Dim INTpos2 As Long

        On Error GoTo LocalErr

        lblnOK = False

        ' The frequency only picks the band table the lookup searches. 2-weekly and 4-weekly use
        ' "Weekly"; quarterly, half-yearly and annual use "Monthly". A frequency not listed passes
        ' an empty type to the lookup.
        Select Case vobjPayFrequency.PayFrequency
            Case "Weekly"
                lstrType = "Weekly"
                lintNoOfWeeks = CInt(mObjPay.NoWksPay)
            Case "Monthly"
                lstrType = "Monthly"
                lintNoOfWeeks = CInt(mObjPay.NoWksPay)
            Case "2-weekly"
                lstrType = "Weekly"
                lintNoOfWeeks = CInt(mObjPay.NoWksPay)
            Case "4-weekly"
                lstrType = "Weekly"
                lintNoOfWeeks = CInt(mObjPay.NoWksPay)
            Case "Quarterly"
                lstrType = "Monthly"
                lintNoOfWeeks = 4
            Case "Half-Yearly"
                lstrType = "Monthly"
                lintNoOfWeeks = 6
            Case "Annual"
                lstrType = "Monthly"
                lintNoOfWeeks = mint_RTI_UNPAID
        End Select

        ' Every formula below reads only Item(1), the first row the lookup places in the
        ' collection.
        lobjLUAEODeduction = New clsLUAEODeductions
        If gobjCYRITO.TorteTecSelectLUAEODeductionForCriteria(lstrType, CInt(vlngAEOType), vdblAttachmentEarnings, lobjLUAEODeduction) Then
            lblnOK = True
            Select Case vlngAEOType
                Case qgAEOType.qgAEOTypeCCAEOPreApr1992
                    ' Fixed DeductionAmount plus RemainderPercentage of earnings above
                    ' LowerEarnings. For example, amount 10, lower 100, remainder 50 and earnings
                    ' 140 give 10 + 40 × 50 / 100 = 30.
                    ldblDeduction = FormatString(lobjLUAEODeduction.Item(1).DeductionAmount, mstr_CURRENCY_FORMAT)
                    If lobjLUAEODeduction.Item(1).RemainderPercentage > 0 Then
                        ldblDeduction = Format$(ldblDeduction + ((vdblAttachmentEarnings - lobjLUAEODeduction.Item(1).LowerEarnings) * lobjLUAEODeduction.Item(1).RemainderPercentage / 100), mstr_CURRENCY_FORMAT)
                    End If
                Case qgAEOType.qgAEOTypeScottishArrestment
                    ' Scottish arrestment deducts only when earnings reach LowerEarnings and a
                    ' remainder percentage is set; otherwise the deduction stays 0. Subtracting
                    ' LowerEarnings − 0.01 makes the lower bound itself count as one penny of
                    ' arrestable earnings.
                    If vdblAttachmentEarnings >= lobjLUAEODeduction.Item(1).LowerEarnings And lobjLUAEODeduction.Item(1).RemainderPercentage > 0 Then
                        ' Worked 19% case: earnings 200 and lower 100 give 100.01 × 19 / 100 =
                        ' 19.0019, which "0.00" turns into 19.00. If DeductionAmount is larger,
                        ' that amount is taken instead, so it acts as a minimum.
                        If lobjLUAEODeduction.Item(1).RemainderPercentage = 19 Then
                            'IF it is 19% do not include the lowerearnings amount
                            ldblDeduction = (vdblAttachmentEarnings - (lobjLUAEODeduction.Item(1).LowerEarnings - 0.01))
                            ldblDeduction = Format$(ldblDeduction * lobjLUAEODeduction.Item(1).RemainderPercentage / 100, "0.00")
                            If (ldblDeduction < lobjLUAEODeduction.Item(1).DeductionAmount) Then
                                ldblDeduction = lobjLUAEODeduction.Item(1).DeductionAmount
                            End If
                        Else
                            '7/2/2006. Bug - previous code always *19%
                            ldblDeduction = Format$((vdblAttachmentEarnings - (lobjLUAEODeduction.Item(1).LowerEarnings - 0.01)), "0.00")
                            ' Here the percentage is added to the fixed amount. For example,
                            ' amount 20, lower 100, remainder 17 and earnings 200 give 20 + 100.01
                            ' × 0.17 = 37.0017, which keeps extra decimals for the penny step
                            ' below.
                            ldblDeduction = ldblDeduction * (lobjLUAEODeduction.Item(1).RemainderPercentage / 100)
                            ldblDeduction = lobjLUAEODeduction.Item(1).DeductionAmount + ldblDeduction
                        End If
                    End If
                    ' Penny step. CStr gives the text, InStr the 1-based position of the point,
                    ' and Substring(INTpos + 2, 1) then reads the third decimal digit. Only a
                    ' digit above 5 sends the value to FormatString; 5 or less cuts the text after
                    ' two decimals. So 37.0017 becomes 37.00, while 12.3467 goes to FormatString.
                    ' Values with two or fewer decimals skip the step.
                    INTpos = InStr(1, CStr(ldblDeduction), ".", CompareMethod.Text)
                    If INTpos > 0 AndAlso CStr(ldblDeduction).Length > (INTpos + 2) Then
                        ' bug fix to ensure that payments are to the nearest penny, rather
                        ' than using digits after 2 decimal places
                        If CDbl(CStr(ldblDeduction).Substring(INTpos + 2, 1)) > 5 Then
                            ldblDeduction = FormatString(ldblDeduction, mstr_CURRENCY_FORMAT)
                        Else
                            ldblDeduction = CDbl(CStr(ldblDeduction).Substring(0, (INTpos + 2)))
                        End If
                    End If

                ' A flat DeductionPercentage of all earnings, then the same penny step and the
                ' currency format. For example, 10% of 123.4567 is 12.34567; its third decimal, 5,
                ' is not above 5, so it is cut to 12.34.
                Case qgAEOType.qgAEOTypeDEAPercentage
                    ldblDeduction = (vdblAttachmentEarnings * (lobjLUAEODeduction.Item(1).DeductionPercentage / 100))
                    INTpos1 = InStr(1, CStr(ldblDeduction), ".", CompareMethod.Text)
                    If INTpos1 > 0 AndAlso CStr(ldblDeduction).Length > (INTpos1 + 2) Then
                        ' bug fix to ensure that payments are to the nearest penny, rather
                        ' than using digits after 2 decimal places
                        If CDbl(CStr(ldblDeduction).Substring(INTpos1 + 2, 1)) > 5 Then
                            ldblDeduction = FormatString(ldblDeduction, mstr_CURRENCY_FORMAT)
                        Else
                            ldblDeduction = CDbl(CStr(ldblDeduction).Substring(0, (INTpos1 + 2)))
                        End If
                    End If
                    ldblDeduction = Format$(ldblDeduction, mstr_CURRENCY_FORMAT)

                ' Runs the same steps as the DEA percentage case; only the DeductionPercentage in
                ' its lookup row differs.
                Case qgAEOType.qgAEOTypeDEAHigherPercentage
                    ldblDeduction = (vdblAttachmentEarnings * (lobjLUAEODeduction.Item(1).DeductionPercentage / 100))
                    INTpos2 = InStr(1, CStr(ldblDeduction), ".", CompareMethod.Text)
                    If INTpos2 > 0 AndAlso CStr(ldblDeduction).Length > (INTpos2 + 2) Then
                        ' bug fix to ensure that payments are to the nearest penny, rather
                        ' than using digits after 2 decimal places
                        If CDbl(CStr(ldblDeduction).Substring(INTpos2 + 2, 1)) > 5 Then
                            ldblDeduction = FormatString(ldblDeduction, mstr_CURRENCY_FORMAT)
                        Else
                            ldblDeduction = CDbl(CStr(ldblDeduction).Substring(0, (INTpos2 + 2)))
                        End If
                    End If
                    ldblDeduction = Format$(ldblDeduction, mstr_CURRENCY_FORMAT)

                ' When the row has a remainder percentage and earnings exceed LowerEarnings,
                ' DeductionPercentage applies only up to LowerEarnings; otherwise it applies to
                ' all earnings.
                Case Else
                    ' evaluate the deduction amount
                    If vdblAttachmentEarnings > lobjLUAEODeduction.Item(1).LowerEarnings And lobjLUAEODeduction.Item(1).RemainderPercentage > 0 Then
                        ldblDeduction = Format$((lobjLUAEODeduction.Item(1).LowerEarnings * (lobjLUAEODeduction.Item(1).DeductionPercentage / 100)), mstr_CURRENCY_FORMAT)
                    Else
                        ldblDeduction = Format$((vdblAttachmentEarnings * (lobjLUAEODeduction.Item(1).DeductionPercentage / 100)), mstr_CURRENCY_FORMAT)
                    End If

                    ' Adds RemainderPercentage of the earnings above LowerEarnings whenever that
                    ' percentage is positive. For example, lower 100, deduction 10%, remainder 50%
                    ' and earnings 160 give 10 + 60 × 0.5 = 40.
                    If lobjLUAEODeduction.Item(1).RemainderPercentage > 0 Then
                        ldblDeduction = Format$(ldblDeduction + ((vdblAttachmentEarnings - lobjLUAEODeduction.Item(1).LowerEarnings) * lobjLUAEODeduction.Item(1).RemainderPercentage / 100), mstr_CURRENCY_FORMAT)
                    End If
            End Select
        End If
        rdblDeductionTaken = FormatString(ldblDeduction, mstr_CURRENCY_FORMAT)

        CalculateAEOByPayPeriod = lblnOK
        Exit Function

' Error pattern shared by every method here: an error whose Source is "GALNETEC", in any letter
' case, is relabelled with this procedure's name. It is then raised again with the same number and
' description, so callers still receive the failure.
LocalErr:
        '   ensure that current procedure's name is logged
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CalculateAEOByPayPeriod"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Looks up the pay frequency record by id to get its name, then lets CalculateDailyCMA work
    ''' out the deduction. CalculateDecBalance runs only when that call returns True. This method
    ''' returns True unless an error is raised, so the outcome lives in the ByRef arguments; if the
    ''' frequency lookup fails, they are left untouched.
    ''' </summary>
    Private Function CalculateCMADeduction(ByRef robjPayAEO As clsPayAEO, _
                            ByRef robjEmployeeAEO As clsEmployeeAEO, _
                            ByVal vdtmPayDate As Date, _
                            ByRef rdblDeductionTaken As Double, _
                            ByVal vobjLUAEO As clsLUAEO, _
                            ByVal vdblArrestableEarnings As Double, _
                            ByVal vlngLUPayFrequency As Integer, _
                            ByVal vdblTotalAEODeductions As Double, _
                            ByRef rblnNotFullCMAPayment As Boolean, _
                            ByRef rdblCMAFullAmount As Double, _
                            ByRef rdblCMAEarnings As Double) As Boolean

        'CalculateCMADeduction We calculate CMA by calculating the earnings less EO
        'we then divide this figure by the number of days in the weekly/monthly period
        'and multiply this by the number of days in the pay period.
        'If the daily earnings are greater than the national minimum then the daily rate
        'is set equal to the national minimum. If the daily rate is less than the national
        'minimum then the rate is set equal to the national minimum

        On Error GoTo LocalErr

        Dim lobjPayFreqs As New clsLUPayFrequencys
        'Obtain the pay schedule details for the day book
        If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", vlngLUPayFrequency, lobjPayFreqs) Then
            ' CMADailyEarnings and LoanDeduction go into ByVal parameters, so the daily earnings
            ' computed there are not written back to robjPayAEO. LoanDeduction serves as the daily
            ' amount owed.
            If CalculateDailyCMA(vdblArrestableEarnings, lobjPayFreqs.Item(1).PayFrequency, vdtmPayDate, robjPayAEO.CMADailyEarnings, robjEmployeeAEO.FinishDate, robjEmployeeAEO.LoanDeduction, rdblDeductionTaken, vdblTotalAEODeductions, rblnNotFullCMAPayment, rdblCMAFullAmount, rdblCMAEarnings) Then
                Call CalculateDecBalance(robjEmployeeAEO.LoanAmount, robjPayAEO.BFLoanAmount, robjPayAEO.BFLoanDeduction, rdblDeductionTaken)
            End If
        End If
        CalculateCMADeduction = True
        Exit Function

LocalErr:
        '   ensure that current procedure's name is logged
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CalculateCMADeduction"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function


    ''' <summary>
    ''' Daily earnings are arrestable earnings minus the other deductions, divided by the days in
    ''' the period. 13.64 a day is kept back, and the daily deduction is capped at what remains.
    ''' Returns False, with rdblDeductionTaken set to 0 and the other ByRef results unchanged, when
    ''' daily earnings do not exceed 13.64. vdblArrestableEarnings is a String and is converted
    ''' implicitly in the arithmetic.
    ''' </summary>
    Private Function CalculateDailyCMA(ByVal vdblArrestableEarnings As String, _
                    ByVal vstrPayFrequency As String, _
                    ByVal vdtmPayDate As Date, _
                    ByVal vdblDailyEarnings As Double, _
                    ByVal vdtmFinishDate As Date, _
                    ByVal vdblDailyDeduction As Double, _
                    ByRef rdblDeductionTaken As Double, _
                    ByVal vdblTotalDeduction As Double, _
                    ByRef rblnNotFullCMAPayment As Boolean, _
                    ByRef rdblCMAFullAmount As Double, _
                    ByRef rdblCMAEarnings As Double) As Boolean

        Dim lintNoOfDays As Integer
        Dim ldblnetDaily As Double

        On Error GoTo LocalErr

        ' Week-based frequencies use fixed day counts. Month-based ones count calendar days back
        ' from the pay date, shortened when the finish date falls inside the period.
        Select Case vstrPayFrequency
            Case "Weekly"
                lintNoOfDays = 7
            Case "2-weekly"
                lintNoOfDays = 14
            Case "4-weekly"
                lintNoOfDays = 28
            Case "Monthly"
                lintNoOfDays = DaysInMonthlyPayPeriod(vdtmPayDate, 1, vdtmFinishDate)
            Case "Quarterly"
                lintNoOfDays = DaysInMonthlyPayPeriod(vdtmPayDate, 4, vdtmFinishDate)
            Case "Half-Yearly"
                lintNoOfDays = DaysInMonthlyPayPeriod(vdtmPayDate, 6, vdtmFinishDate)
            Case "Annual"
                lintNoOfDays = DaysInMonthlyPayPeriod(vdtmPayDate, mint_RTI_UNPAID, vdtmFinishDate)
        End Select

        ' vdblDailyEarnings is a ByVal copy reused here as a working variable.
        vdblDailyEarnings = FormatString(((vdblArrestableEarnings - vdblTotalDeduction) / lintNoOfDays), mstr_CURRENCY_FORMAT)

        If vdblDailyEarnings > FormatString(13.64, mstr_CURRENCY_FORMAT) Then
            ldblnetDaily = FormatString(vdblDailyEarnings - 13.64, mstr_CURRENCY_FORMAT)
            ' Worked weekly example: earnings 300 less other deductions 20 give 280 / 7 = 40 a
            ' day, leaving 26.36 after 13.64. A daily deduction of 30 exceeds that, so 26.36 × 7 =
            ' 184.52 is taken. The full amount 210 and the not-full flag are reported, and
            ' rdblCMAEarnings = 300 − 95.48 = 204.52.
            If vdblDailyDeduction > ldblnetDaily Then
                rdblDeductionTaken = FormatString(ldblnetDaily * lintNoOfDays, mstr_CURRENCY_FORMAT)
                rblnNotFullCMAPayment = True
                rdblCMAFullAmount = FormatString(vdblDailyDeduction * lintNoOfDays, mstr_CURRENCY_FORMAT)
                ' Unlike the daily figure, this uses arrestable earnings before vdblTotalDeduction
                ' is subtracted.
                rdblCMAEarnings = CDbl(vdblArrestableEarnings) - (13.64 * lintNoOfDays)
            Else
                ' The full daily deduction times the days is taken; rdblCMAFullAmount and
                ' rdblCMAEarnings are not updated on this path.
                rdblDeductionTaken = FormatString(vdblDailyDeduction * lintNoOfDays, mstr_CURRENCY_FORMAT)
                rblnNotFullCMAPayment = False
            End If
            CalculateDailyCMA = True
        Else
            rdblDeductionTaken = 0
            CalculateDailyCMA = False
        End If

        Exit Function
LocalErr:
        '   ensure that current procedure's name is logged
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CalculateDailyCMA"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function


    ' This function splits the pay into correct deduction periods in order to calculate the
    ' number of days in the scottish weekly / monthly period. We need to split into 7 or
    ' month+1 day period. We are assuming that the monthly period begins one day after the
    ' previous pay date.

    Private Function DaysInMonthlyPayPeriod(ByVal vdtmPayDate As Date, ByVal vlngMonthsInPayPeriod As Integer, ByVal vdtmFinishDate As Date) As Integer
        ' Counts the days from the same day N months before the pay date up to the pay date.
        ' DateAdd moves to the last day of a shorter month when that day does not exist there. For
        ' example, one month back from the 15th gives the prior month's length, 30 or 31.
        On Error GoTo LocalErr

        Dim ldtmActualStartDate As Date
        Dim ldtmActualEndDate As Date
        Dim lintDaysInPeriod As Integer
        Dim lintDaysToRemove As Integer

        ' calculate the start and end days of the period
        ' we only want upto one day before the start of the pay period
        ldtmActualStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Month, (-vlngMonthsInPayPeriod), vdtmPayDate)
        ldtmActualEndDate = vdtmPayDate
        ' work out total days to pay date
        lintDaysInPeriod = DateDiff(Microsoft.VisualBasic.DateInterval.Day, ldtmActualStartDate, ldtmActualEndDate)

        ' remove days from the count if employee termination date has occured during the pay period.
        If vdtmFinishDate < vdtmPayDate Then
            ' A finish date before the pay date removes the days between them; a finish 5 days
            ' earlier turns a 31-day count into 26. A finish date on or after the pay date changes
            ' nothing.
            lintDaysToRemove = DateDiff(Microsoft.VisualBasic.DateInterval.Day, vdtmFinishDate, vdtmPayDate)
            lintDaysInPeriod = lintDaysInPeriod - lintDaysToRemove
        End If

        DaysInMonthlyPayPeriod = lintDaysInPeriod

        Exit Function

LocalErr:
        '   ensure that current procedure's name is logged
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.DaysInPayPeriod"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function

    ''' <summary>
    ''' Returns True only on the path where earnings cover the carry-forward deficit and a deduction
    ''' is set. On the shortfall path it stores carry-forward amounts on robjPayAEO and returns
    ''' False. When earnings fall below the deficit otherwise, nothing is written and
    ''' rdblDeductionTaken keeps the caller's value. rdblTotalAEODeductions is only read.
    ''' </summary>
    Private Function CalculateAEODeduction(ByRef robjPayAEO As clsPayAEO, _
        ByRef robjEmployeeAEO As clsEmployeeAEO, _
        ByVal vdtmPayDate As Date, _
        ByRef rdblDeductionTaken As Double, _
        ByVal vobjLUAEO As clsLUAEO, _
        ByVal vdblAttachmentEarnings As Double, _
        ByRef rdblTotalAEODeductions As Double, _
        ByVal vlngPayFreqMultiplier As Integer, _
        ByVal vdblSLoan As Double) As Boolean


        ' The procedure is used to get the consolidated deductions for a specific set of
        ' AEOs which share a common order number
        ' line overide variables
        Dim ldblEntitlement As Double
        Dim ldblAEODeduction As Double
        Dim ldblCFDeficit As Double
        Dim ldblRunningDeficit As Double

        On Error GoTo LocalErr

        'Adjust the EO Amount for EOs Carry-over Deficit and EO Deficit
        Call AdjustForAEOCFs(ldblCFDeficit, ldblRunningDeficit, robjEmployeeAEO, vobjLUAEO.CFDeficit, robjPayAEO, vlngPayFreqMultiplier, vobjLUAEO.Description, vdblAttachmentEarnings, ldblEntitlement)

        ' The deficits and entitlement tested here come from the AdjustForAEOCFs call above; this
        ' method sets these locals nowhere else. The shortfall test is earnings × multiplier below
        ' deficit × multiplier + entitlement. VB's And evaluates both sides.
        If vobjLUAEO.CFDeficit And vdblAttachmentEarnings * vlngPayFreqMultiplier < ldblCFDeficit * vlngPayFreqMultiplier + ldblEntitlement Then

            'Adjust entitlement for next period
            If Not (vobjLUAEO.Description = "DEO 1993 or 2003 - Deduction from Earnings Order") And _
                            Not (vobjLUAEO.Description = "DEO 2012 - Child Maintenance Payments") And _
                            Not (vobjLUAEO.Description = "DEA - Fixed Value") Then
                ' Next-period entitlement is (deficit − earnings) × multiplier + entitlement;
                ' deficit 50, earnings 30, multiplier 1 and entitlement 100 give 120. For the
                ' three DEO/DEA descriptions it is set only when the reference length equals
                ' mint_RTI_OFF and the reference starts with 1, 2 or 7; otherwise CFPERAmount
                ' keeps its value.
                robjPayAEO.CFPERAmount = FormatString(((ldblCFDeficit - vdblAttachmentEarnings) * vlngPayFreqMultiplier) + ldblEntitlement, mstr_CURRENCY_FORMAT)

            ElseIf (vobjLUAEO.Description = "DEO 1993 or 2003 - Deduction from Earnings Order" Or vobjLUAEO.Description = "DEO 2012 - Child Maintenance Payments" Or vobjLUAEO.Description = "DEA - Fixed Value") And Len(robjEmployeeAEO.AEOReferenceNumber) = mint_RTI_OFF And _
                (LeftString(robjEmployeeAEO.AEOReferenceNumber, 1) = "1" Or LeftString(robjEmployeeAEO.AEOReferenceNumber, 1) = "2" Or _
                LeftString(robjEmployeeAEO.AEOReferenceNumber, 1) = "7") Then

                robjPayAEO.CFPERAmount = FormatString(((ldblCFDeficit - vdblAttachmentEarnings) * vlngPayFreqMultiplier) + ldblEntitlement, mstr_CURRENCY_FORMAT)
            Else
                'Entitlement has increased or has stayed the same
            End If

            ' The running deficit is rescaled by NoWksPay over the multiplier before it is stored.
            robjPayAEO.CFDeficitAmount = FormatString(ldblRunningDeficit * mObjPay.NoWksPay / vlngPayFreqMultiplier, mstr_CURRENCY_FORMAT)

        ElseIf vdblAttachmentEarnings >= ldblCFDeficit Then
            ' DEDUCTION AMOUNT
            ldblAEODeduction = FormatString((vdblAttachmentEarnings - ldblCFDeficit) * vlngPayFreqMultiplier - ldblEntitlement - rdblTotalAEODeductions * (vlngPayFreqMultiplier / mObjPay.NoWksPay) - vdblSLoan, mstr_CURRENCY_FORMAT)

            ' The amount here is (earnings − deficit) × multiplier − entitlement − earlier AEO
            ' deductions × (multiplier / NoWksPay) − SLoan, floored at 0. For example, earnings
            ' 400, deficit 0, multiplier 1, entitlement 250, earlier deductions 50, NoWksPay 1 and
            ' SLoan 20 give 80.
            If ldblAEODeduction < 0 Then
                ldblAEODeduction = 0
            End If

            ' The running deficit caps what is taken. With a running deficit of 100, the 80 is
            ' taken and 20, scaled by NoWksPay over the multiplier, is stored as the remaining
            ' deficit. With a running deficit of 60, only 60 is taken.
            If vobjLUAEO.CFDeficit Then
                If ldblAEODeduction < ldblRunningDeficit Then

                    ' DEDUCTION AMOUNT
                    rdblDeductionTaken = FormatString(ldblAEODeduction, mstr_CURRENCY_FORMAT)
                    robjPayAEO.CFDeficitAmount = FormatString(((ldblRunningDeficit - ldblAEODeduction) * mObjPay.NoWksPay / vlngPayFreqMultiplier), mstr_CURRENCY_FORMAT)
                Else
                    ' DEDUCTION AMOUNT
                    rdblDeductionTaken = FormatString(ldblRunningDeficit, mstr_CURRENCY_FORMAT)
                End If
            Else
                ' Without carry-forward the same cap applies, but no deficit amount is stored.
                If ldblAEODeduction < ldblRunningDeficit Then
                    If ldblAEODeduction < 0 Then
                        rdblDeductionTaken = 0
                    Else
                        rdblDeductionTaken = FormatString(ldblAEODeduction, mstr_CURRENCY_FORMAT)
                    End If
                Else
                    ' DEDUCTION AMOUNT
                    rdblDeductionTaken = FormatString(ldblRunningDeficit, mstr_CURRENCY_FORMAT)
                End If
            End If

            CalculateAEODeduction = True
        Else
            ' does not apply to the earnings
        End If

        Exit Function
LocalErr:
        '   ensure that current procedure's name is logged
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CalculateAEODeduction"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function


    ''' <summary>
    ''' Adds a charge of 1 to rdblDeductionTaken for each order description in either list; any
    ''' other description gets 0. Descriptions must match exactly, including spacing. The charge is
    ''' stored on robjPayAEO and added to rdblAdminCharge, which therefore totals charges across
    ''' calls.
    ''' </summary>
    Private Function TakeAdminChargeForAEO(ByRef robjPayAEO As clsPayAEO, ByVal vstrOrderType As String, ByRef rdblDeductionTaken As Double, ByRef rdblAdminCharge As Double) As Boolean
        Dim ldblAdminCharge As Double

        On Error GoTo LocalErr

        Select Case vstrOrderType
            Case "PAEO -Priority AEO", "CPAEO - Consolidated Priority AEO", "DEO 2012 - Child Maintenance Payments", "DEO 1993 or 2003 - Deduction from Earnings Order", "CCAEO - Community Charge AEO", "CTAEO - Council Tax AEO", "NPAEO - Non-Priority AEO", "CNPAEO - Consolidated non-priority AEO", "AE on AOS - Attachment of Earnings on an Admin Order", _
                    "FAEO - Magistrates Courts Fines", "DEA - Fixed Value", "DEA - Percentage", "DEA - Higher Rate Percentage"
                ldblAdminCharge = 1
                rdblDeductionTaken = rdblDeductionTaken + 1
            Case "SCAO - Scottish Conjoined Arrestment Order", "SEA - Scottish Earnings Arrestment Order", "SCMA - Scottish Current Maintenance Arrestment Order"
                ldblAdminCharge = 1
                rdblDeductionTaken = rdblDeductionTaken + 1
        End Select

        ' Written on every call, so a description that is not listed sets the record's AdminCharge
        ' to 0.
        robjPayAEO.AdminCharge = ldblAdminCharge
        rdblAdminCharge = rdblAdminCharge + ldblAdminCharge

        TakeAdminChargeForAEO = True
        Exit Function
LocalErr:
        '   ensure that current procedure's name is logged
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.TakeAdminChargeForAEO"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function


    ''' <summary>
    ''' Marks the order finished and saves it when a finish date is set and the pay date is on or
    ''' after it, comparing the CDate2Julian values. The result is the save's return value. When no
    ''' finish date is set, or it is still later than the pay date, nothing is saved and False is
    ''' returned.
    ''' </summary>
    Private Function CheckAEOFinishDate(ByRef robjEmployeeAEO As clsEmployeeAEO, _
                        ByVal vdtmPayDate As Date) As Boolean
        Dim ldtmFinishDate As Date

        On Error GoTo LocalErr

        'check a finiish date is specified and whether the last payment date has past required
        If robjEmployeeAEO.FinishDate > dtm_DEFAULT_VALUE_CHECKING Then
            ldtmFinishDate = robjEmployeeAEO.FinishDate
            If Not CDate2Julian(ldtmFinishDate) > CDate2Julian(vdtmPayDate) Then
                robjEmployeeAEO.PaymentsFinished = True
                CheckAEOFinishDate = gobjCYRITO.TorteTecUpdateEntity("EmployeeAEO", robjEmployeeAEO)
            End If
        End If
        Exit Function

LocalErr:
        '   ensure that current procedure's name is logged
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CheckAEOFinishDate"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function


End Class
