' Payroll routines for pension deductions, SSP and long-term sickness, all on the main form and
' sharing the form's current pay (mObjPay), its sick rows (mcolPaySicks) and its pension funds.
' CalculatePensionDeductions totals one deduction per pay pension fund. CalculateSSP takes SSP off
' basic pay using the PAYE library's weekly rate. AddLongTermSicknesss splits the current pay
' period into chunks ending on Saturdays and adds one SSP row per chunk, checking LEL earnings,
' SMP overlap and the 28-week limit. It then writes the total into the additions label and the
' pay. IsAPP reports whether either of the first two pension funds is flagged IRAPP.
Imports VALDEVEL.clsConstants
Imports CYRITO
Imports CYRITO.clsPay
Imports CYRITO.clsPays
Imports CYRITO.clsEmployee

Imports IXVENOR.clsEmployees
Imports VALRAVAN.clsPayTotals

Imports CyteFen.PortalClass
Imports TelvaLia
Imports CYRITO.clsPayContractors
Imports VALRAVAN.clsTree
Imports GarveRio.clsAutoEnrolment
Imports CYRITO.clsPayRunEmployees

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form


#Region "Module Variables"

#End Region

    ''' <summary>
    ''' Sums one deduction per fund; each fund adds either a percentage of vdblPensionablePay or a
    ''' fixed amount. For example, pensionable pay 1000 with EePercent 5 adds 50.
    ''' </summary>
    Private Function CalculatePensionDeductions(ByVal vdblPensionablePay As Double, ByVal vcolPayPensionFunds As clsPayPensionFunds) As Double
        On Error GoTo LocalError

        Dim dblTmp As Double
        Dim dblPensionDeduction As Double

        Dim mobjPayPensionFund As clsPayPensionFund

        dblPensionDeduction = 0
        For Each mobjPayPensionFund In vcolPayPensionFunds.CollectionObj
            With mobjPayPensionFund
                ' Branches are tried in order, so an AE fund with the AVC percentage flag set
                ' never reaches the fixed EmpAVCValue branch. Non-AE funds use EePercent when
                ' EmployeePercentage is set and MPEE otherwise.
                If .AEPension And .EeAVCPercentage Then
                    dblTmp = vdblPensionablePay * (.EEPerAVCValue / 100)
                    dblPensionDeduction = dblPensionDeduction + dblTmp
                ElseIf mobjPayPensionFund.AEPension And .EmpAVCValue > 0 Then
                    dblPensionDeduction = dblPensionDeduction + .EmpAVCValue
                Else
                    If .EmployeePercentage Then
                        dblTmp = vdblPensionablePay * (.EePercent / 100)
                        dblPensionDeduction = dblPensionDeduction + dblTmp
                    Else
                        dblPensionDeduction = dblPensionDeduction + .MPEE
                    End If
                End If
            End With
        Next

        ' The total is formatted to two decimals as text and converted back into the Double
        ' result.
        CalculatePensionDeductions = modGeneric.FormatString(dblPensionDeduction, "#.00")
        Exit Function

LocalError:
        With Err
            ' Errors keep their original source unless it is the bare project name, which is
            ' replaced with this routine's name before the error is re-raised to the caller.
            If (UCase(.Source) = "GALNETEC") Then
                .Source = "frmMain.CalculatePensionDeductions"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Returns False only when the PAYE library reports an error, after showing its message;
    ''' rdblBasicPay and rdblSSP are changed only on the success path.
    ''' </summary>
    Private Function CalculateSSP(ByRef robjPAYEX As QPAYE1819.PAYEX, _
                                 ByRef rdblBasicPay As Double, _
                                 ByRef rdblSSP As Double) _
                                 As Boolean
        On Error GoTo LocalError

        CalculateSSP = True

        Dim dblSSPDayRate As Double
        Dim dblSSPDue As Double
        Dim dblBasicPay As Double
        Dim dblSSP As Double
        Dim lngSSPBasicAdjust As Long

        dblSSPDayRate = 0
        dblSSPDue = 0
        dblBasicPay = 0
        dblSSP = 0

        'no need to calculate the SSP
        If mObjPay.SSPDays = 0 Then
            dblSSP = mObjPay.SSP
        Else
            With robjPAYEX
                ' PAYErr is preset before SSPRATES; any nonzero value left afterwards is treated
                ' as failure.
                .PAYErr = 32767
                'get the weekly/daily rate
                .SSPRATES()
                If .PAYErr Then
                    modGeneric.DisplayPAYEDLLErrorMessage(.PAYErr)
                    CalculateSSP = False
                Else
                    dblSSPDayRate = .SSPWklyRate
                    'calculate the SSP from the days
                    dblSSPDue = mObjPay.SSPDays / mObjPay.SSPStdDays * dblSSPDayRate
                    dblSSPDue = Math.Round(dblSSPDue, 2)
                    'deduct it from the basic pay
                    dblBasicPay = rdblBasicPay
                    lngSSPBasicAdjust = mObjPay.SSPBasicAdj
                    ' SSPBasicAdj 0 subtracts the SSP from basic pay, 1 zeroes basic pay, and 2
                    ' leaves it unchanged; any other value also leaves it unchanged.
                    Select Case lngSSPBasicAdjust
                        Case 0
                            dblBasicPay = dblBasicPay - dblSSPDue
                        Case 1
                            dblBasicPay = 0
                        Case 2
                    End Select
                    rdblBasicPay = dblBasicPay
                    rdblSSP = dblSSPDue
                End If
            End With
        End If

        Exit Function

LocalError:
        With Err
            If (UCase(.Source) = "GALNETEC") Then
                .Source = "frmMain.CalculateSSP"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Adds SSP rows for the current pay period while the employee is on long-term sickness. It
    ''' returns the success flag of the last select or update call, and it adds the SSP total to the
    ''' additions label and mObjPay.SSP.
    ''' </summary>
    Public Function AddLongTermSicknesss(ByVal vblnMultiPeriodCalc As Boolean) As Boolean
        Dim blnFoundPay As Boolean
        Dim dblAverageWeeklyEarnings As Double
        Dim lngErr As Integer
        Dim intQualifyingDays1 As Long
        Dim intPayDay As Long

        Dim intNICBand As Integer
        Dim intBroughtFoward As Integer, intOutstanding As Integer, intNotDueThisPayPeriod As Integer
        Dim blnCeased As Boolean

        Dim ObjPaySicks As New clsPaySicks
        Dim dllPAYE As New QPAYE1819.PAYEX
        Dim blnNotDueToEarnings As Boolean
        Dim objrfmPayAdditionDeductions As frmPayAdditionDeductions
        Dim dblTotalSsp As Double
        Dim lngPerviousPay As Long

        ' Three week counters: 1 keeps the previous pay's total weeks, 2 accumulates weeks through
        ' this run, and 3 keeps counter 2's value from before its latest increase.
        Dim lngKeepNumberOfWeeks1 As Double
        Dim lngKeepNumberOfWeeks2 As Double
        Dim lngKeepNumberOfWeeks3 As Double
        Dim dtePayIntervalStartDate As Date

        Dim dtetmppayintervalstartdate As Date
        Dim dtetmppayintervalenddate As Date

        Dim dayssick As Long

        Dim PaySick As clsPaySick
        Dim blnSucces As Boolean
        Dim booKeepGoing As Boolean
        Dim booFirstLoop As Boolean
        Dim dlStartDatetmp As Date
        Dim dlEndDatetmp As Date

        blnNotDueToEarnings = False
        objrfmPayAdditionDeductions = New frmPayAdditionDeductions

        booFirstLoop = True

        Dim blnSundayWorked As Boolean
        Dim blnSaturdayWorked As Boolean
        Dim blnFridayWorked As Boolean
        Dim blnThursdayWorked As Boolean
        Dim blnWednesdayWorked As Boolean
        Dim blnTuesdayWorked As Boolean
        Dim blnMondayWorked As Boolean

        Dim strPayFrequency As String = ""

        On Error GoTo LocalError

        'set flag to exit once the pay interval start date is more than the pay interval end date
        ReturnPayPeriodStartAndEnd(CInt(mObjPay.TaxWM), CInt(mObjPay.FKEmployee), dtetmppayintervalstartdate, dtetmppayintervalenddate, 0, GalneRen.AutoEnrolment.Enums.PayPeriodPRPType.PayPeriod)
        dlEndDatetmp = dtetmppayintervalenddate
        dlStartDatetmp = dtetmppayintervalstartdate

        ' When the sickness ends before the pay period starts, booKeepGoing is set here and the
        ' loop never runs. No SSP rows are then added and the total stays 0.
        If CDate2Julian(gobjGlobalData.CurrentEmployee.LongTermSicknessenddate) < CDate2Julian(dlStartDatetmp) Then
            dlEndDatetmp = gobjGlobalData.CurrentEmployee.LongTermSicknessenddate
            booKeepGoing = True
        End If

        Dim objPayFrequency As New clsLUPayFrequencys
        If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", CInt(mObjPay.FKLUPayFrequency), objPayFrequency) Then
            strPayFrequency = objPayFrequency.Item(1).PayFrequency
        End If
        Do While booKeepGoing = False

            ' EndPIW for the chunk defaults to the pay period end, unless the sickness ends inside
            ' this chunk.
            dtePayIntervalStartDate = dtetmppayintervalenddate
            dlEndDatetmp = dlStartDatetmp

            ' Weekday with vbSunday as first day returns 7 for Saturday, so each chunk runs up to
            ' the next Saturday. A start date that is already a Saturday gives a one-day chunk.
            Do While Not Weekday(dlEndDatetmp, vbSunday) = 7 'always get the next sunday

                dlEndDatetmp = DateAdd(DateInterval.Day, 1, dlEndDatetmp)
            Loop

            ' The chunk end is clipped to the pay period end and then to the sickness end;
            ' reaching the sickness end also stops the outer loop after this pass.
            If CDate2Julian(dlEndDatetmp) > CDate2Julian(dtetmppayintervalenddate) Then
                dlEndDatetmp = dtetmppayintervalenddate
            End If

            If CDate2Julian(gobjGlobalData.CurrentEmployee.LongTermSicknessenddate) < CDate2Julian(dlEndDatetmp) Then
                dlEndDatetmp = gobjGlobalData.CurrentEmployee.LongTermSicknessenddate
                dtePayIntervalStartDate = dlEndDatetmp
                booKeepGoing = True
            End If
            dayssick = 0

            ' A row is added for every chunk, including chunks later marked as not due.
            PaySick = mcolPaySicks.Add()

            With PaySick
                ' For weekly pay, the brought-forward count is reset for each chunk; for other
                ' frequencies, the value left by the previous CalculateSSPDue call carries into
                ' the next chunk.
                If strPayFrequency = "Weekly" Then
                    intBroughtFoward = 0
                End If

                .PKPaySick = -1
                .FKPay = mObjPay.PKPay
                .AverageWeeklyEarnings = 0
                .SickStartDate = dlStartDatetmp
                .SickEndDate = dlEndDatetmp
                .TotalNumberOfWeeks = 0
                .QualifyingDays = gobjGlobalData.CurrentEmployee.SSPQualifyingDays

                Dim pcolPays As New clsPays
                blnSucces = gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, pcolPays)


                ' Either way the last pay in the employee's list is taken; its last sick row gives
                ' the starting week counts and the PIW and earnings to carry forward.
                If pcolPays.Count > 0 Then
                    If vblnMultiPeriodCalc Then
                        lngPerviousPay = pcolPays(pcolPays.Count).PKPay
                    Else
                        lngPerviousPay = pcolPays(pcolPays.Count).PKPay
                    End If

                    If gobjCYRITO.TorteTecSelectEntityByFK("PaySick", "Pay", lngPerviousPay, ObjPaySicks) Then
                        ' The week counters are seeded only on the first chunk, so later chunks
                        ' build on this run's own accumulation.
                        If booFirstLoop Then
                            lngKeepNumberOfWeeks2 = ObjPaySicks(ObjPaySicks.Count).TotalNumberOfWeeks
                            lngKeepNumberOfWeeks1 = ObjPaySicks(ObjPaySicks.Count).TotalNumberOfWeeks
                            lngKeepNumberOfWeeks3 = ObjPaySicks(ObjPaySicks.Count).TotalNumberOfWeeks
                        End If

                        .StartPIW = ObjPaySicks(ObjPaySicks.Count).StartPIW
                        .EndPIW = dtePayIntervalStartDate
                        .AverageWeeklyEarnings = ObjPaySicks(ObjPaySicks.Count).AverageWeeklyEarnings
                    End If

                    ' Average weekly earnings are recalculated only when nothing usable was
                    ' carried from the previous pay's sick row.
                    If .AverageWeeklyEarnings = 0 Then
                        blnFoundPay = CalculateAverageWeeklyEarnings(dblAverageWeeklyEarnings, mObjPay.PayDate, _
                         mObjPay.FKEmployee, CInt(mObjPay.TaxWM), lngErr, True)
                        If blnFoundPay Then
                            .AverageWeeklyEarnings = dblAverageWeeklyEarnings
                        End If
                    End If


                    If .AverageWeeklyEarnings > 0 Then
                        '                                /* Check earnings against the LEL */
                        With dllPAYE
                            ' The LEL check uses the NIC bands of the year before the tax year,
                            ' taken from the first four characters of the global tax year; the
                            ' 28-week limit below uses the current year.
                            .TaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4)) - 1
                            .PAYErr = 32767
                            .PayDate = 0
                            .NIC()
                            If (.PAYErr) Then
                                Err.Raise(vbObjectError + 1, "frmMain.AddLongTermSicknesss", "Error " & .PAYErr & " occurred in PAYE1819.DLL")
                            End If
                        End With
                        intNICBand = dllPAYE.NICBandW(0)
                        If .AverageWeeklyEarnings < intNICBand Then
                            .SSPNotDueReason = "Average weekly earnings are less than the LEL"
                            .SSPDue = 0
                            .SSPNotDue = True
                            blnNotDueToEarnings = True
                        Else
                            ' A row that earlier failed only on the LEL is cleared once earnings
                            ' meet it; other not-due reasons are left alone.
                            If .SSPNotDueReason = "Average weekly earnings are less than the LEL" Then
                                .SSPNotDueReason = ""
                                .SSPDue = 0
                                .SSPNotDue = False
                                blnNotDueToEarnings = False
                            End If
                        End If
                    End If
                End If
                '                        /* Check that this SSP period is not within 39 weeks from an SMP80 start date */
                If WithinSMP26Weeks(gobjGlobalData.CurrentEmployee.PKEmployee, .SickStartDate) Then
                    .SSPNotDue = True
                    .SSPDue = 0
                    .SSPNotDueReason = "Cannot take SSP within 39 Weeks from an SMP start date"
                    blnNotDueToEarnings = True
                End If

                ' The SSP1 message appears at most once per chunk, and the flag is reset so the
                ' next chunk decides afresh.
                If blnNotDueToEarnings Then
                    Call DisplayInformationMessage("An SSP1 Form should be filled out for this employee." & _
                                                               vbNewLine & .SSPNotDueReason)
                    blnNotDueToEarnings = False
                End If
                If Not .SSPNotDue Then

                    intQualifyingDays1 = gobjGlobalData.CurrentEmployee.SSPQualifyingDays

                    ' SSPQualifyingDays is a bitmask with bit 0 for Sunday through bit 6 for
                    ' Saturday, read from high bit to low. For example, 62 (32+16+8+4+2) marks
                    ' Monday to Friday and gives dayssick 5.
                    intPayDay = 6
                    Do
                        If intQualifyingDays1 >= (2 ^ intPayDay) Then
                            dayssick = dayssick + 1
                            intQualifyingDays1 = intQualifyingDays1 - (2 ^ intPayDay)
                            Select Case intPayDay
                                Case 0
                                    blnSundayWorked = True
                                Case 1
                                    blnMondayWorked = True
                                Case 2
                                    blnTuesdayWorked = True
                                Case 3
                                    blnWednesdayWorked = True
                                Case 4
                                    blnThursdayWorked = True
                                Case 5
                                    blnFridayWorked = True
                                Case 6
                                    blnSaturdayWorked = True
                            End Select
                        End If
                        intPayDay = intPayDay - 1
                    Loop Until intPayDay = -1
                    ' The helper form shares this form's sick rows, so CalculateSSPDue sees every
                    ' row added so far, including this one. The extra parentheses pass PaySick as
                    ' an expression, so the call cannot rebind the local variable.
                    objrfmPayAdditionDeductions.mcolPaySicks = mcolPaySicks
                    .SSPDue = objrfmPayAdditionDeductions.CalculateSSPDue((PaySick), intBroughtFoward, intOutstanding, intNotDueThisPayPeriod, blnCeased, True, False)

                    If PaySick.SSPDue > 0 Then
                        lngKeepNumberOfWeeks3 = lngKeepNumberOfWeeks2

                        ' Weeks grow by the brought-forward day count over qualifying days per
                        ' week; 5 days with dayssick 5 adds one week.
                        lngKeepNumberOfWeeks2 = lngKeepNumberOfWeeks2 + (intBroughtFoward / dayssick)
                    End If

                    PaySick.TotalNumberOfWeeks = Format$((lngKeepNumberOfWeeks2), "0.00")
                    ' At 29 or more accumulated weeks, or when the previous pay already reached
                    ' 28, no SSP is due. Between 28 and 29 exclusive, only the remainder up to 28
                    ' weeks is paid; exactly 28 falls to the normal branch.
                    If ((lngKeepNumberOfWeeks2 >= 29) Or (lngKeepNumberOfWeeks1 >= 28)) Then
                        .SSPNotDue = True
                        .SSPDue = 0
                        .SSPNotDueReason = "Cannot have more than 28 weeks Sick Leave"
                    ElseIf lngKeepNumberOfWeeks2 > 28 And lngKeepNumberOfWeeks1 < 28 Then


                        ' A fresh PAYE object is loaded with the current tax year so that SSPRATES
                        ' returns this year's weekly rate.
                        dllPAYE = New QPAYE1819.PAYEX
                        With dllPAYE
                            .TaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4))
                            .PAYErr = 32767
                            .PayDate = 0
                            .NIC()
                            If (.PAYErr) Then
                                Err.Raise(vbObjectError + 1, "frmMain.AddLongTermSicknesss", "Error " & .PAYErr & " occurred in PAYE1819.DLL")
                            End If
                        End With
                        dllPAYE.SSPRATES()


                        ' The remainder counts from the previous pay's weeks for weekly pay and
                        ' from the pre-increase counter otherwise. For example, 27.4 weeks at a
                        ' weekly rate R pays R × 0.6, rounded up to the penny.
                        If strPayFrequency = "Weekly" Then
                            PaySick.SSPDue = FormatString(RoundUpToNearestPenny(Convert.ToDouble(dllPAYE.SSPWklyRate) * (28 - lngKeepNumberOfWeeks1)), mstr_CURRENCY_FORMAT)

                        Else
                            PaySick.SSPDue = FormatString(RoundUpToNearestPenny(Convert.ToDouble(dllPAYE.SSPWklyRate) * (28 - lngKeepNumberOfWeeks3)), mstr_CURRENCY_FORMAT)
                        End If
                        PaySick.SSPNotDueReason = "28 week limit reached"
                        'Update empployee IrregularPayment
                        gobjGlobalData.CurrentEmployee.IrregularPayment = True
                        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = GalneRen.Portal.Enums.PortalRecordState.Current Then
                            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = GalneRen.Portal.Enums.PortalRecordState.Changed
                        End If
                        blnSucces = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

                        PaySick.TotalNumberOfWeeks = 28

                        If PaySick.SSPDue > 0 Then
                            dblTotalSsp = dblTotalSsp + PaySick.SSPDue
                        End If
                    Else
                        dblTotalSsp = dblTotalSsp + PaySick.SSPDue
                    End If
                End If
            End With

            ' A chunk ending on or after the pay period end stops the loop; otherwise the next
            ' chunk starts the day after this one ends.
            If Not (CDate2Julian(dlEndDatetmp) < CDate2Julian(dtetmppayintervalenddate)) Then
                dlEndDatetmp = dtetmppayintervalenddate
                booKeepGoing = True
            Else
                dlStartDatetmp = DateAdd("d", 1, dlEndDatetmp)
            End If
            booFirstLoop = False
        Loop

        ' The SSP total is added to any amount already shown, which is parsed from the label text
        ' with CDbl.
        If lblAdditions.Text = "" Then
            lblAdditions.Text = FormatString(dblTotalSsp, mstr_CURRENCY_FORMAT)
        Else

            lblAdditions.Text = FormatString(CDbl(lblAdditions.Text) + dblTotalSsp, mstr_CURRENCY_FORMAT)
        End If

        mObjPay.SSP = dblTotalSsp

        AddLongTermSicknesss = blnSucces
        objrfmPayAdditionDeductions = Nothing
        Exit Function

LocalError:
        With Err
            If (UCase(.Source) = "GALNETEC") Then
                .Source = "frmMain.AddLongTermSicknesss"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Looks up the pension fund behind the first pay pension fund and, if that fund is not IRAPP
    ''' and exactly two funds exist, the second fund as well. The result is False when there are no
    ''' funds or when a lookup fails.
    ''' </summary>
    Private Function IsAPP() As Boolean
        On Error GoTo LocalError

        Dim vobjPensionFund As clsPensionFunds
        Dim blnSucces As Boolean
        Dim blnIRAPP As Boolean
        Dim obj As Object

        blnIRAPP = False

        If Me.mcolPayPensionFunds.Count > 0 Then
            vobjPensionFund = New clsPensionFunds
            ' The lookup is passed through an Object variable and then cast back to the typed
            ' collection.
            obj = vobjPensionFund
            blnSucces = gobjCYRITO.TorteTecSelectEntity("PensionFund", Me.mcolPayPensionFunds(1).FKPensionFund, obj)

            vobjPensionFund = obj
            If blnSucces = True Then
                blnIRAPP = vobjPensionFund(1).IRAPP
            End If

            If Me.mcolPayPensionFunds.Count = 2 Then
                If blnIRAPP = False Then
                    vobjPensionFund = New clsPensionFunds
                    obj = vobjPensionFund
                    blnSucces = gobjCYRITO.TorteTecSelectEntity("PensionFund", Me.mcolPayPensionFunds(2).FKPensionFund, obj)
                    vobjPensionFund = obj
                    If blnSucces = True Then
                        blnIRAPP = vobjPensionFund(1).IRAPP
                    End If
                End If
            End If
        End If

        IsAPP = blnIRAPP
        Exit Function

LocalError:
        With Err
            If (UCase(.Source) = "GALNETEC") Then
                .Source = "frmMain.CalculatePensionConts"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
