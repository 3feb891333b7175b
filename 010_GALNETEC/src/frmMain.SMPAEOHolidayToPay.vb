Imports QPAYE1819
Imports CYRITO
Imports IXVENOR.Datasets.Standard.dstEmployeeHoliday
Imports IXVENOR.Datasets.Standard.dstEmployeeAbsence
Imports IXVENOR.Datasets.Standard.dstPayHoliday
Imports GalneRen.Generic.Constants.clsDefaultColumnValues

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


    Public Function CopyEmpSMPToPaySMP(ByVal vobjEmployeeSMP As clsEmployeeSMP) As Boolean
        On Error GoTo PROC_ERR

        CopyEmpSMPToPaySMP = True

        Dim Paye As New PAYEX

        Dim objEmployeeSMP As clsEmployeeSMP
        Dim dbl_averageWeeklyEarnings As Object
        Dim dblSMPPayout As Double
        Dim dblSMPWeeklyRate As Double
        Dim dblSMPHigherRate As Double
        Dim dblSMPLowerRate As Double
        Dim dblSMPHigherBand As Double
        Dim dblSMPLowerBand As Double
        Dim dblLower As Double
        Dim dblHigher As Double
        Dim dblAdjustor As Double

        Dim dtmStartDate As Date
        Dim dtmEndDate As Date
        Dim dtmAgreedWeekStartDate As Date
        Dim dtmAgreedWeekEndDate As Date
        Dim dtmWeekEndDate As Date
        Dim dtmPayStartDate As Date
        Dim dtmPayEndDate As Date

        Dim i As Integer
        Dim intTaxWeek As Integer
        Dim intSMPWeeks As Integer
        Dim dblAverageWeeklyEarnings As Double

        Dim blnUsed As Boolean

        objEmployeeSMP = vobjEmployeeSMP

        'if alter leave date is 01/01/1900 dont set the
        If gobjGlobalData.CurrentEmployee.LeaveDate > dtm_DEFAULT_VALUE_CHECKING Then
            ' SMP is cut short at the leave date if that comes before SMPStop, or if SMPStop is
            ' unset.
            If (gobjGlobalData.CurrentEmployee.LeaveDate < objEmployeeSMP.SMPStop) Or objEmployeeSMP.SMPStop < dtm_DEFAULT_VALUE_CHECKING Then
                objEmployeeSMP.SMPStop = gobjGlobalData.CurrentEmployee.LeaveDate
            End If
        End If

        If objEmployeeSMP.ExpectedDate > dtm_DEFAULT_VALUE_CHECKING Then

            'find the Sunday on or before the expected date and store it in the date "dtmEndDate"
            dtmEndDate = objEmployeeSMP.ExpectedDate
            ' Walking back a day at a time takes at most 6 steps.
            Do While Weekday(dtmEndDate) <> vbSunday
                dtmEndDate = DateAdd(DateInterval.Day, -1, dtmEndDate)
            Loop

            'process the start of the pay week
            If objEmployeeSMP.PRIstart <= dtm_DEFAULT_VALUE_CHECKING Or CStr(objEmployeeSMP.PRIstart) = DateEmpty() Then

                'Added IF on 09/02/2009
                If ((objEmployeeSMP.ActualDate <= dtm_DEFAULT_VALUE_CHECKING) Or (objEmployeeSMP.ActualDate >= objEmployeeSMP.NotifiedLeaveStart)) And objEmployeeSMP.NotifiedLeaveStart > dtm_DEFAULT_VALUE_CHECKING Then

                    'move the start of the pay tax week to the next Sunday
                    dtmPayStartDate = objEmployeeSMP.NotifiedLeaveStart
                    ' Moves forward to the Sunday on or after the notified start, at most 6 steps.
                    Do While Weekday(dtmPayStartDate) <> vbSunday
                        dtmPayStartDate = DateAdd(DateInterval.Day, 1, dtmPayStartDate)
                    Loop
                Else
                    If objEmployeeSMP.NotifiedLeaveStart <= dtm_DEFAULT_VALUE_CHECKING And objEmployeeSMP.ActualDate <= dtm_DEFAULT_VALUE_CHECKING Then
                        dtmPayStartDate = objEmployeeSMP.ExpectedDate
                    End If
                End If
                'End Added on 09/02/2009
                'It appears that the if statement needs the or condition when an SMP Actual Date is found.
                If objEmployeeSMP.ActualDate < objEmployeeSMP.NotifiedLeaveStart And objEmployeeSMP.ActualDate > dtm_DEFAULT_VALUE_CHECKING Then

                    'set the start of the pay tax week to the Actual Start Date of SMP if that is before the 
                    'Notified Leving Start Date
                    dtmPayStartDate = objEmployeeSMP.ActualDate
                Else
                    ' For expected dates on or after the cut-off, the Sunday alignment above is
                    ' replaced by the notified leave start itself.
                    If objEmployeeSMP.ExpectedDate >= "01/04/2007" And objEmployeeSMP.NotifiedLeaveStart > dtm_DEFAULT_VALUE_CHECKING Then
                        dtmPayStartDate = objEmployeeSMP.NotifiedLeaveStart
                    End If
                End If
                If objEmployeeSMP.ActualDate > dtm_DEFAULT_VALUE_CHECKING And objEmployeeSMP.NotifiedLeaveStart <= dtm_DEFAULT_VALUE_CHECKING Then
                    dtmPayStartDate = DateAdd(DateInterval.Day, 1, objEmployeeSMP.ActualDate)
                End If
            Else
                ' set the start of the pay tax week to the PRI start date
                dtmPayStartDate = objEmployeeSMP.PRIstart
                If objEmployeeSMP.ActualDate > dtm_DEFAULT_VALUE_CHECKING Then
                    ' ActualDate only moves the start when it is more than a day before PRIstart;
                    ' the start then becomes the day after ActualDate.
                    If objEmployeeSMP.ActualDate < DateAdd(DateInterval.Day, -1, objEmployeeSMP.PRIstart) Then
                        dtmPayStartDate = DateAdd(DateInterval.Day, 1, objEmployeeSMP.ActualDate)
                    End If
                End If
            End If

            'add 6 days to the dtmpaystartate and store it in the "dtmpayEnddate"
            dtmPayEndDate = DateAdd(DateInterval.Day, 6, dtmPayStartDate)

            'go back 15 weeks from the end of the tax week in which the employee is expected to go on leave
            'and store it in the date "dtmAgreedWeekStartDate"
            dtmAgreedWeekStartDate = DateAdd(DateInterval.Day, -105, dtmEndDate)

            If objEmployeeSMP.AverageWeeklyEarnings > 0.0# Then
                AverageWeeklyEarningsSMP = objEmployeeSMP.AverageWeeklyEarnings
            Else
                AverageWeeklyEarningsSMP = 0.0#
            End If

        End If

        objEmployeeSMP = Nothing


        'loop through the tax weeks outputing the payment records
        With mcolPaySMPs

            'calculate the latest eligibible SMP week end date
            dtmWeekEndDate = mObjPay.PayDate
            dtmWeekEndDate = DateAdd(DateInterval.Day, -1, dtmWeekEndDate)
            Call FindPreviousPayDate(dtmWeekEndDate, mObjPay.FKEmployee)
            ' A date at or below the default is treated as no earlier pay found this year. The
            ' code then falls back to last year's latest pay, and after that to one pay interval
            ' before PayDate.
            If dtmWeekEndDate <= dtm_DEFAULT_VALUE_CHECKING Then
                Dim objLastYearPays As New clsLastYearPays

                'Find the date of the last pay from the previous tax year ie last year pays
                If gobjCYRITO.TorteTecSelectLastYearPaysLatestbyEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, objLastYearPays) Then
                    ' The collection is 1-based here, so Item(Count) is the latest pay returned.
                    dtmWeekEndDate = objLastYearPays.Item(objLastYearPays.Count).PayDate
                End If

                If dtmWeekEndDate <= dtm_DEFAULT_VALUE_CHECKING Then

                    'Retrieve the current employees pay frequency
                    Dim objLUPayFrequencys As New clsLUPayFrequencys
                    If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", gobjGlobalData.CurrentEmployee.FKLUPayFrequency, objLUPayFrequencys) Then

                        ' A frequency not listed leaves the date at the default, so every week
                        ' ending by PayDate becomes eligible.
                        Select Case UCase$(objLUPayFrequencys.Item(1).PayFrequency)
                            Case "MONTHLY" 'Monthy
                                dtmWeekEndDate = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -1, mObjPay.PayDate)
                            Case "WEEKLY"
                                dtmWeekEndDate = DateAdd(DateInterval.Day, -7, mObjPay.PayDate)
                            Case "2-WEEKLY"
                                dtmWeekEndDate = DateAdd(DateInterval.Day, -14, mObjPay.PayDate)
                            Case "4-WEEKLY"
                                dtmWeekEndDate = DateAdd(DateInterval.Day, -28, mObjPay.PayDate)
                            Case "QUARTERLY"
                                dtmWeekEndDate = DateAdd(DateInterval.Month, -3, mObjPay.PayDate)
                            Case "HALF-YEARLY"
                                dtmWeekEndDate = DateAdd(DateInterval.Month, -6, mObjPay.PayDate)
                        End Select

                    End If

                End If
            End If

            intSMPWeeks = 38

            ' The inclusive bound gives 39 passes, i = 0 to 38, which become WeekNo 1 to 39.
            For i = 0 To (intSMPWeeks)
                'If the end of the pay week for the tax week is <= the payroll week end date
                If (dtmPayEndDate <= mObjPay.PayDate) And (dtmPayEndDate > dtmWeekEndDate) Then

                    ' Weeks starting before the Sunday of the fixed boundary date are priced with
                    ' the previous tax year's rates, so one pay run can mix two years' SMP rates.
                    ReturnSundayInWeek(CDate("06/04/2018"), dtmStartDate)

                    If dtmPayStartDate < dtmStartDate Then
                        With Paye
                            ' Rates are reloaded only when the tax year changes, so dblLower
                            ' carries over between weeks of the same year. SMPHigher and
                            ' SMPWeeksatHigherRate are read later from whichever year was loaded
                            ' last.
                            If .TaxYear <> CInt(LeftString(gobjGlobalData.TaxYear, 4)) - 1 Then
                                .TaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4)) - 1
                                ' PAYErr is set non-zero before NIC and SMPRATES, so the check
                                ' below raises unless those calls clear it.
                                .PAYErr = 32767
                                .PayDate = 0
                                .NIC() 'Go to Paye program to get the SMPLower rate
                                .SMPRATES()
                                If .PAYErr Then
                                    Err.Raise(vbObjectError + 1, "frmMain.CopyEmpSMPToPaySMP", "Error " & CStr(.PAYErr) & " occurred in PAYE1819.DLL")
                                End If
                                dblLower = CDbl(Paye.SMPLower)
                            End If
                        End With
                    Else
                        With Paye
                            If .TaxYear <> CInt(LeftString(gobjGlobalData.TaxYear, 4)) Then
                                .TaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4))
                                .PAYErr = 32767
                                .PayDate = 0
                                .NIC() 'Go to Paye program to get the SMPLower rate
                                .SMPRATES()
                                If .PAYErr Then
                                    Err.Raise(vbObjectError + 1, "frmMain.CopyEmpSMPToPaySMP", "Error " & CStr(.PAYErr) & " occurred in PAYE1819.DLL")
                                End If
                                dblLower = CDbl(Paye.SMPLower)
                            End If
                        End With
                    End If

                    'insert a PaySMP record for the week
                    .Add("")
                    .Item(.Count).FKPay = mObjPay.PKPay

                    BasicPayAdjustment = vobjEmployeeSMP.BasicAdjustment

                    'if the current employees average weekly earnings has not been set
                    If AverageWeeklyEarningsSMP = 0.0# Then

                        'get employees average weekly earnings from the latest elligible absence (last absence record) which may be sick with SMP
                        'to the end of the tax week immediatelky prior to the tax week in which the employee expects to go on leave
                        If CalculateAverageWeeklyEarnings(dblAverageWeeklyEarnings, DateAdd(DateInterval.Day, 6, dtmAgreedWeekStartDate), mObjPay.FKEmployee, mObjPay.TaxWM, intTaxWeek, False) = False Then

                            'if the average weekly earnings cannot be calculated automatically, go to the user
                            Dim frmAverageWeeklyEarningsInstance As New frmAverageWeeklyEarnings
                            With frmAverageWeeklyEarningsInstance
                                .SearchDate = DateAdd(DateInterval.Day, 6, dtmAgreedWeekStartDate)
                                .ShowDialog()
                                AverageWeeklyEarningsSMP = .AverageWeeklyEarnings
                                frmAbsenceRecording.PopulateAverageWeeklyEarnings(frmAverageWeeklyEarningsInstance, blnUsed)
                                .Dispose()
                            End With

                            'if an average weekly earnings value is returned use it
                        ElseIf AverageWeeklyEarningsSMP <> -1.0# Then
                            AverageWeeklyEarningsSMP = dblAverageWeeklyEarnings
                        End If

                    End If

                    'if the average weekly earnings is < LEL set SMPAmount = 0
                    If AverageWeeklyEarningsSMP < vobjEmployeeSMP.LEL Then
                        .Item(.Count).SMPAmount = 0.0#
                        .Item(.Count).SMPNotDueReason = "Employee's average weekly earnings are less than the LEL"
                        .Item(.Count).SMPNotDue = True
                        .Item(.Count).SMPStartDate = dtmPayStartDate
                        .Item(.Count).SMPEndDate = dtmPayEndDate
                        'if the average weekly earns is >= to LEL
                    Else
                        'work out the amount for the first 6 weeks
                        dblSMPPayout = Math.Round(((AverageWeeklyEarningsSMP * (Paye.SMPHigher / 100)) + 0.005), 2)

                        'if under 6 weeks then the SMPAmount is the higher band
                        If i < Paye.SMPWeeksatHigherRate Then
                            If AverageWeeklyEarningsSMP > 0.0# Then
                                .Item(.Count).SMPAmount = dblSMPPayout
                            Else
                                .Item(.Count).SMPAmount = 0.0#
                            End If
                            .Item(.Count).FirstSixWeeks = True

                        Else
                            'else use the lower of the payout and the lower rate
                            If dblSMPPayout > dblLower Then
                                .Item(.Count).SMPAmount = dblLower
                            Else
                                .Item(.Count).SMPAmount = dblSMPPayout
                            End If

                            .Item(.Count).FirstSixWeeks = False

                        End If
                        .Item(.Count).SMPNotDue = False
                        .Item(.Count).SMPNotDueReason = ""
                        .Item(.Count).SMPStartDate = dtmPayStartDate
                        .Item(.Count).SMPEndDate = dtmPayEndDate
                    End If

                    'remove any SMPs greater than the smp stop date
                    'if not the default db date
                    If vobjEmployeeSMP.SMPStop > dtm_DEFAULT_VALUE_CHECKING Then
                        ' A week ending after SMPStop is dropped again straight after being added,
                        ' and is not counted into mObjPay.SMP.
                        If vobjEmployeeSMP.SMPStop < dtmPayEndDate Then
                            .Remove(.Count)
                        Else
                            'update the total statutory maternity pay
                            mObjPay.SMP = mObjPay.SMP + .Item(.Count).SMPAmount
                        End If
                        'default db date
                    Else
                        'update the total statutory maternity pay
                        mObjPay.SMP = mObjPay.SMP + .Item(.Count).SMPAmount
                    End If
                    ' The removal above can leave the collection empty, so there may be no item to
                    ' number.
                    If .Count > 0 Then
                        .Item(.Count).WeekNo = i + 1
                    End If
                End If
                ' Both dates move on 7 days whether or not the week was written, so i always
                ' counts weeks from the first SMP pay week.
                dtmPayStartDate = DateAdd(DateInterval.Day, 7, dtmPayStartDate)
                dtmPayEndDate = DateAdd(DateInterval.Day, 7, dtmPayEndDate)
            Next

        End With

        If mcolPaySMPs.Count > 0 Then
            ' WeekNo 39 means the final week was paid in this run. The function then returns the
            ' result of the employee update rather than True.
            If mcolPaySMPs.Item(mcolPaySMPs.Count).WeekNo = 39 Then
                gobjGlobalData.CurrentEmployee.IrregularPayment = True
                If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 1 Then
                    gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 2
                End If
                CopyEmpSMPToPaySMP = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
            End If
        End If

        ' Writing the value back means the next run takes the AverageWeeklyEarnings > 0 branch and
        ' skips the recalculation.
        vobjEmployeeSMP.AverageWeeklyEarnings = AverageWeeklyEarningsSMP

        Exit Function

PROC_ERR:
        With Err

            ' Only a Source equal to GALNETEC is renamed. A source raised by a deeper call is kept
            ' as it is when re-raised.
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmMain.CopyEmpSMPToPaySMP"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

    ''' <summary>
    ''' Copy Employee AEO record to Pay AEO record
    ''' </summary>
    Private Function CopyEmpAEOToPayAEO(ByRef robjPayAEO As clsPayAEO, ByVal vobjEmployeeAEO As clsEmployeeAEO) As Boolean

        On Error GoTo PROC_ERR

        CopyEmpAEOToPayAEO = True

        With robjPayAEO

            .PKPayAEO = -1
            .FKPay = -1
            .FKLUAEO = vobjEmployeeAEO.FKLUAEO
            .FKEmployeeAEO = vobjEmployeeAEO.PKEmployeeAEO

            ' For these LastPayStatus values with a loan outstanding, the amount is taken from
            ' this pay's existing PayAEO record, net of its admin charge, instead of
            ' LoanDeduction. If no record matches this pay, Amount is left unchanged.
            If (gobjGlobalData.CurrentEmployee.LastPayStatus = 2 _
                    Or gobjGlobalData.CurrentEmployee.LastPayStatus = 1 _
                    Or gobjGlobalData.CurrentEmployee.LastPayStatus = 8) _
                    And vobjEmployeeAEO.LoanAmount > 0 Then

                Dim objPayAEOs As New clsPayAEOs

                'get original amount
                If gobjCYRITO.TorteTecSelectEntityByFK("PayAEO", "EmployeeAEO", _
                            vobjEmployeeAEO.PKEmployeeAEO, objPayAEOs, "") Then

                    Dim intIndex As Integer

                    ' If several records match this pay, the last one wins.
                    For intIndex = 1 To objPayAEOs.Count
                        If objPayAEOs.Item(intIndex).FKPay = mObjPay.PKPay Then
                            .Amount = objPayAEOs.Item(intIndex).Amount - _
                                        objPayAEOs.Item(intIndex).AdminCharge
                        End If
                    Next intIndex

                End If

            Else
                .Amount = vobjEmployeeAEO.LoanDeduction
            End If

            .BFLoanAmount = CDbl(FormatString( _
                CStr(vobjEmployeeAEO.BFLoanAmount), mstr_CURRENCY_FORMAT))

            .BFLoanDeduction = CDbl(FormatString( _
                CStr(vobjEmployeeAEO.BFLoanDeduction), mstr_CURRENCY_FORMAT))

        End With

        Exit Function

PROC_ERR:
        With Err

            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmMain.CopyEmpAEOToPayAEO"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

    ''' <param name="vdrEmployeeHoliday">The employee holiday record to be copied to a pay holiday record</param>
    ''' <param name="vlngPayPeriod">The pay period for the holiday</param>
    ''' <returns>Returns True if successful or False otherwise</returns>
    ''' <remarks>A holiday record that is split into several pay holiday records i.e. rollover records can only
    ''' be in 1 particular pay period.  In that pay period the cBFHoliday... values (those which are for 
    ''' calculations) have to be the records start values.  For each pay period after that since entered into cashflow
    ''' the holiday record becomes a rollover.  So for each pay period after the first the cBFHoliday... values
    ''' (those which are for calculations) are the total values since the start of the rollover i.e. the totals of the
    ''' previous pay holiday record.
    ''' 
    ''' If we regard the cBFHoliday.. values as an opening balance then for each new pay period the opening balance
    ''' is the same for calculations.  So pay holiday 1 has cBFHolidayPayCreditsTaken = 0 would then have to
    ''' be the same value for pay holiday 2 as they both cover the same holiday record.
    ''' </remarks>
    Private Function CopyEmployeeHolidayToPayHoliday(ByVal vdrEmployeeHoliday As tblEmployeeHolidayRow, _
                                                     ByVal vlngPayPeriod As qgPayPeriodEnum) As Boolean
        CopyEmployeeHolidayToPayHoliday = True

        'Variable to hold the total holiday taken for the employee
        Dim dblBFHolidayTaken As Double
        'Variable to hold the total holiday payment taken for the employee
        Dim dblBFHolidayPayCreditsTaken As Double
        'Variable to hold the total holiday payment accrued for the employee
        Dim dblBFHolidayPaymentCreditsAccrued As Double
        'Variable to hold the total holiday payment adjustment for the employee
        Dim dblBFHolidayCreditsAdjustment As Double

        Dim objPayHoliday As New clsPayHoliday

        'Initialise..
        dblBFHolidayPayCreditsTaken = 0
        dblBFHolidayTaken = 0
        dblBFHolidayCreditsAdjustment = 0
        dblBFHolidayPaymentCreditsAccrued = 0

        Dim objclsPayHoliday As New VALRAVAN.clsPayHoliday
        Dim dstPayHoliday As New tblPayHolidayDataTable

        On Error GoTo PROC_ERR

        'If we already have a pay holiday for this holiday absence then we are
        'updating this pay holiday record and not creating a new one.  Therefore
        'we need to increment the holiday that has already been taken on this
        'pay holiday record.
        If mcolPayHolidays.Count > 0 _
        And vdrEmployeeHoliday.lngenmAbsenceType = 8 Then

            'Since we are updating and not creating a new record we only need to
            'change the value that was previously taken on the existing record
            Dim objPayHolidayLocal As clsPayHoliday

            objPayHolidayLocal = mcolPayHolidays.Item(1) 'only one holiday record
            objPayHolidayLocal.HolidayPayCreditsTaken = objPayHolidayLocal.HolidayPayCreditsTaken + _
                                                        vdrEmployeeHoliday.dblHolidayPayCreditsTaken

            objPayHolidayLocal = Nothing

        Else

            'We are now creating a new holiday record, therefore we need to get the total
            'holiday previously taken
            objPayHoliday = mcolPayHolidays.Add("")

            With objPayHoliday

                'Get the previous total holiday taken for the employee
                If objclsPayHoliday.GetPayHolidayByFKEmployee( _
                    gobjGlobalData.CurrentEmployee.PKEmployee, dstPayHoliday) Then

                    ' The last row is the newest pay holiday. Brought-forward is its own
                    ' brought-forward plus what it added, so 3 brought forward plus 2 taken opens
                    ' this period at 5.
                    With dstPayHoliday.Item(dstPayHoliday.Count - 1)
                        dblBFHolidayTaken = .dblBFHolidayTaken + .dblHolidayTaken
                        dblBFHolidayPayCreditsTaken = .dblBFHolidayPayCreditsTaken + .dblHolidayPayCreditsTaken
                        dblBFHolidayPaymentCreditsAccrued = .dblBFHolidayPayCreditsAccrued + _
                                                            .dblHolidayPayCreditsAccruedThisPeriod

                        dblBFHolidayCreditsAdjustment = .dblBFHolCreditsAdjustment + _
                                                        .dblHolidayCreditsAdjustment
                    End With

                End If

                ' Type 7 is recorded in hours, 6 in days and 8 as pay credits. Any other type sets
                ' only the dates and keys below.
                If vdrEmployeeHoliday.lngenmAbsenceType = 7 Then

                    .HolidayHours = True
                    .HolsAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance
                    .HolidayTaken = vdrEmployeeHoliday.dblHolidayHoursTaken
                    .BFHolidayTaken = dblBFHolidayTaken

                ElseIf vdrEmployeeHoliday.lngenmAbsenceType = 6 Then

                    .HolidayHours = False
                    .HolsAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance
                    .HolidayTaken = vdrEmployeeHoliday.dblHolidayTaken
                    .BFHolidayTaken = dblBFHolidayTaken

                ElseIf vdrEmployeeHoliday.lngenmAbsenceType = 8 Then

                    .HolidayHours = False
                    .HolsAllowance = 0
                    .HolidayTaken = 0
                    .HolidayGPPer = gobjGlobalData.CurrentEmployee.HolidayGPPer
                    .BFHolidayPayCreditsTaken = dblBFHolidayPayCreditsTaken
                    .BFHolidayPayCreditsAccrued = dblBFHolidayPaymentCreditsAccrued
                    .BFHolCreditsAdjustment = dblBFHolidayCreditsAdjustment

                    'Holiday accrued and taken now has to be calculated in payholidayexit
                    'so there is no need to do that calculation here

                    .HolidayPayCreditsTaken = vdrEmployeeHoliday.dblHolidayPayCreditsTaken

                End If

                .StartDate = vdrEmployeeHoliday.dtmStartDate
                .EndDate = vdrEmployeeHoliday.dtmEndDate
                .FKEmployeeHoliday = vdrEmployeeHoliday.lngPKEmployeeHoliday
                .FKPay = 0

            End With

        End If

        Exit Function

PROC_ERR:
        'handle exception
        With Err
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmMain.CopyEmployeeHolidayToPayHoliday"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


    ''' <summary>
    ''' There are 2 types of absence - Employee Absence (e.g. sick) and
    ''' Pay Absence (leave of absence - which is the same as non working days prior to 4.3.2013.
    ''' 
    ''' When we create a record that relates to another table (FK Relationship) we need to 
    ''' insert the PK of the FK table so that if an update needs to happen we have a 
    ''' reference to update the correct record.
    ''' 
    ''' </summary>
    Private Function CopyEmployeeAbsenceToPayAbsence(ByVal vdrEmployeeAbsence As tblEmployeeAbsenceRow) As Boolean
        CopyEmployeeAbsenceToPayAbsence = True

        'Create a new absence record...
        Dim objPayAbsence As New clsPayAbsence

        On Error GoTo PROC_ERR

        CopyEmployeeAbsenceToPayAbsence = True

        objPayAbsence = mcolPayAbsences.Add("")

        'The assocated cashflow field
        With objPayAbsence
            ' Only absence type 9 is marked authorised; every other type is unauthorised.
            .AbsenceAuthorised = If(vdrEmployeeAbsence.lngenmAbsenceType = 9, True, False)
            .AbsenceDescription = vdrEmployeeAbsence.strAbsenceDescription
            .AbsenceStartDate = vdrEmployeeAbsence.dtmAbsenceStartDate
            .AbsenceEndDate = vdrEmployeeAbsence.dtmAbsenceEndDate

            .FKEmployeeAbsence = vdrEmployeeAbsence.lngPKEmployeeAbsence
            .FKPay = 0

        End With

        Exit Function

PROC_ERR:
        'handle exception
        With Err
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmMain.CopyEmployeeAbsenceToPayAbsence"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Copy Employee deduction record to Pay deduction record
    ''' </summary>
    Private Function CopyEmpDeductionToPayDeduction(ByRef robjPayDeduction As clsPayAdditionDeduction, _
                ByVal vobjEmployeeDeduction As clsEmployeeAdditionDeduction) As Boolean
        On Error GoTo PROC_ERR
        CopyEmpDeductionToPayDeduction = True
        With robjPayDeduction
            .PKPayAdditionDeduction = -1
            .FKPay = -1
            .FKBankAccount = vobjEmployeeDeduction.FKBankAccount
            .FKLUPaymentMethod = vobjEmployeeDeduction.FKLUPaymentMethod
            .FKAdditionDeduction = vobjEmployeeDeduction.FKAdditionDeduction
            .Hours = vobjEmployeeDeduction.Hours
            .NumberOfHours = CDbl(vobjEmployeeDeduction.Hours)
            .Rate = 0
            .Amount = vobjEmployeeDeduction.Value
            .GrossedUpAmount = 0

            .BFLoanAmount = vobjEmployeeDeduction.BFLoanAmount
            .BFLoanDeduction = vobjEmployeeDeduction.BFLoanDeduction
            .PayandBillRef = vobjEmployeeDeduction.PayandBillRef
            .FKGeneralLedger = -1
            ' The department comes from the addition/deduction definition, not from the employee
            ' record.
            .FKDepartment = VALRAVAN.clsAdditionDeduction.GetFKDepartment(CInt(vobjEmployeeDeduction.FKAdditionDeduction))
        End With

        Exit Function

PROC_ERR:
        With Err

            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmMain.CopyEmpDeductionToPayDeduction"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

End Class
