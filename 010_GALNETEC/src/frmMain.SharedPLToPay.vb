' Builds the shared parental leave rows for the pay being processed, one row for each seven-day
' week that ends inside the current pay period, from an employee's shared PL record. It first sets
' a stop date, a reference date for average weekly earnings and the first week's start and end,
' then steps forward up to 39 weeks. Each week in range is appended to the form's mcolPaySharedPLs
' collection and priced from the LEL figure and average weekly earnings. A week may be marked not
' due with a reason; otherwise its amount is added to mObjPay.SharedPL. The form's
' AverageWeeklyEarningsSharedPL is set at most once, reused for every later week, and copied back
' onto the passed record at the end.
Option Strict Off
Option Explicit On

Imports BackupAndRestore.modDeclarations
Imports BriteLix.modDeclarations
Imports TelvaLia
Imports GarveRio
Imports GalneRen.Generic.ClsUserMessages
Imports CyteFen
Imports GalneRen
Imports GalneRen.Generic.Classes
Imports GalneRen.Generic.Constants
Imports VALDEVEL
Imports IXVENOR
Imports VALRAVAN
Imports TelreNia
Imports GalneRen.Generic
Imports CYRITO
Imports QPAYE1819

Partial Friend Class frmMain
    Inherits Form

    ''' <summary>
    ''' Returns False when the start-date check for Gender 0 fails, or when the employee save at the
    ''' end fails. It returns True when no week falls in the period or when the loop stops for a
    ''' missing actual date. Runtime errors are raised to the caller, not returned.
    ''' </summary>
    Public Function CopyEmpSharedPLToPaySharedPL(ByVal vobjEmployeeSharedPL As clsEmployeeSharedPL) As Boolean
        On Error GoTo CatchAllErrors

        Dim intCount As Integer
        Dim dtmStopEndDate As Date

        Dim dtmCurrentStartDate As Date
        Dim dtmCurrentEndDate As Date

        Dim lngMaxWeeks As Long
        Dim dblAverageWeeklyEarnings As Double
        Dim dblSharedPLThisPeriod As Double
        Dim strMessage As String

        Dim dtmLastYearPayDate As Date

        Dim dblSplitDaysTaken As Double

        Dim blnContinue As Boolean = True
        Dim blnNoActualDate As Boolean

        Dim dtmDate As Date
        Dim objPAYEX As New PAYEX
        Dim objEmployeeSharedPL As clsEmployeeSharedPL
        Dim dtmDateDuePrev As Date

        Dim dblPeriodSharedPL As Double
        Dim dtmPLStartDateTmp As Date

        Dim blnChristmas As Boolean


        objEmployeeSharedPL = vobjEmployeeSharedPL

        ' A leave date on the employee caps the shared PL stop date. It replaces a later stop date
        ' or an unset one, so weeks ending after the employee left are marked stopped in the loop.
        If gobjGlobalData.CurrentEmployee.LeaveDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
            If gobjGlobalData.CurrentEmployee.LeaveDate < objEmployeeSharedPL.LeaveStopDate Or objEmployeeSharedPL.LeaveStopDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                objEmployeeSharedPL.LeaveStopDate = gobjGlobalData.CurrentEmployee.LeaveDate
            End If
        End If

        ' dtmDateDuePrev is the reference week for the earnings lookup. For adoption it is the
        ' Sunday on or before the certificate date, and blnChristmas selects the placement wording
        ' of the missing-date message. Weekday returns 1 for Sunday, so each loop walks back a day
        ' at a time.
        If objEmployeeSharedPL.Adoption Then
            If objEmployeeSharedPL.DOBorAdoptionCertIssued > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                dtmDateDuePrev = objEmployeeSharedPL.DOBorAdoptionCertIssued
                'Find Sunday in week of DOB
                Do Until Weekday(dtmDateDuePrev) = 1
                    dtmDateDuePrev = DateAdd(DateInterval.Day, -1, dtmDateDuePrev)
                Loop
            End If
            blnChristmas = True
        Else
            ' For a birth, the reference date is taken from the Sunday on or before the expected
            ' date. For example, a Wednesday steps back 3 days to its Sunday and then 105 more,
            ' 108 days in all.
            If objEmployeeSharedPL.ExpectedDateofBirthOrAdoption > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                dtmDate = objEmployeeSharedPL.ExpectedDateofBirthOrAdoption
                'Find Sunday in week of DOB
                Do Until Weekday(dtmDate) = 1
                    dtmDate = DateAdd(DateInterval.Day, -1, dtmDate)
                Loop
                ' 105 days is exactly 15 weeks, so dtmDateDuePrev also lands on a Sunday.
                dtmDateDuePrev = DateAdd(DateInterval.Day, -105, dtmDate)
            End If
        End If

        ' The first week starts on the leave start date if one is set, else on the actual date,
        ' and always spans start plus 6 days. With an actual date but no expected date, both dates
        ' stay unset and the loop adds no rows.
        If objEmployeeSharedPL.ActualDateofBirthOrAdoption > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
            If objEmployeeSharedPL.ExpectedDateofBirthOrAdoption > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                If objEmployeeSharedPL.LeaveStartDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    dtmCurrentStartDate = objEmployeeSharedPL.LeaveStartDate
                Else
                    'changes start date for shared pl based on actual date of birth
                    dtmCurrentStartDate = objEmployeeSharedPL.ActualDateofBirthOrAdoption
                End If

                dtmCurrentEndDate = DateAdd(DateInterval.Day, 6, dtmCurrentStartDate)
            End If
        Else
            ' With no actual date the expected date is used only to find the weeks.
            ' blnNoActualDate makes the first in-range week end the loop with a message instead of
            ' adding a row.
            dtmCurrentStartDate = objEmployeeSharedPL.ExpectedDateofBirthOrAdoption
            dtmCurrentEndDate = DateAdd(DateInterval.Day, 6, dtmCurrentStartDate)
            blnNoActualDate = True
        End If

        ' A stored positive figure is reused for every week. Zero or a negative figure leaves the
        ' form value at zero, so it is looked up or entered once inside the loop.
        If objEmployeeSharedPL.AverageWeeklyEarnings > 0 Then
            Me.AverageWeeklyEarningsSharedPL = objEmployeeSharedPL.AverageWeeklyEarnings
        Else
            Me.AverageWeeklyEarningsSharedPL = 0
        End If

        With mcolPaySharedPLs
            ' This sets the lower bound of the current pay period. The search for the previous pay
            ' starts one day before this pay's date.
            dtmLastYearPayDate = mObjPay.PayDate
            dtmLastYearPayDate = DateAdd(DateInterval.Day, -1, dtmLastYearPayDate)

            'Has view already pos so find close of period pdate
            Call FindPreviousPayDate(dtmLastYearPayDate, mObjPay.FKEmployee)

            ' If no earlier pay is found, the latest last-year pay for the employee is used, taken
            ' as the last item of the returned collection.
            If dtmLastYearPayDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                Dim clsLastYearPays As New clsLastYearPays
                If gobjCYRITO.TorteTecSelectLastYearPaysLatestbyEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, clsLastYearPays) Then
                    dtmLastYearPayDate = clsLastYearPays.Item(clsLastYearPays.Count).PayDate
                End If
            End If

            'if the last year pay is not entered, use pay frequency
            If dtmLastYearPayDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                Dim colLUPayFrequencys = New clsLUPayFrequencys
                If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", gobjGlobalData.CurrentEmployee.FKLUPayFrequency, colLUPayFrequencys) Then
                    Select Case UCase(colLUPayFrequencys(1).PayFrequency)
                        Case "MONTHLY"
                            dtmLastYearPayDate = DateAdd(DateInterval.Month, -1, mObjPay.PayDate)
                        Case "WEEKLY"
                            dtmLastYearPayDate = DateAdd(DateInterval.Day, -7, mObjPay.PayDate)
                        Case "2-WEEKLY"
                            dtmLastYearPayDate = DateAdd(DateInterval.Day, -14, mObjPay.PayDate)
                        Case "4-WEEKLY"
                            dtmLastYearPayDate = DateAdd(DateInterval.Day, -28, mObjPay.PayDate)
                        Case "QUARTERLY"
                            dtmLastYearPayDate = DateAdd(DateInterval.Month, -3, mObjPay.PayDate)
                        Case "HALF-YEARLY"
                            dtmLastYearPayDate = DateAdd(DateInterval.Month, -6, mObjPay.PayDate)
                    End Select
                End If
            End If
            ' The loop runs intCount from 0 to 38, which is 39 weeks. Rows store intCount + 1, so
            ' 39 is the highest week number a row can hold.
            lngMaxWeeks = 38

            ' The count is read once before the loop, so every week stores and tests the same
            ' split-day total.
            dblSplitDaysTaken = SplitDaysTaken("SharedPL")

            ' Every pass with a set start date moves the week on by seven days, whether or not
            ' that week produced a row. WeekNo therefore counts weeks from the first week, not
            ' rows added.
            For intCount = 0 To lngMaxWeeks
                'Changed for Shared PL. Start and end dates for weeks are not static

                If dtmCurrentStartDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    ' Only weeks whose end falls after the lower bound and on or before the pay
                    ' date produce a row. With a weekly pay the bound is 7 days back, so exactly
                    ' one week end falls inside that window.
                    If dtmCurrentEndDate <= mObjPay.PayDate And dtmCurrentEndDate > dtmLastYearPayDate Then
                        ReturnSundayInWeek("06/04/2018", dtmStopEndDate)
                        ' The message is both shown and logged as a pay anomaly. No row is added
                        ' for this week.
                        If blnNoActualDate Then
                            If blnChristmas Then
                                strMessage = "To pay Shared PL, an actual Placement Date is required"
                                DisplayInformationMessage(strMessage)
                                InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname & ", " & gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo, strMessage, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                            Else
                                strMessage = "To pay Shared PL, an actual Date of Birth is required"
                                DisplayInformationMessage(strMessage)
                                InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname & ", " & gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo, strMessage, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                            End If
                            Exit For
                        End If

                        ' An empty row is appended, and every write below goes to the last item,
                        ' addressed by Count.
                        .Add("")
                        Me.BasicPayAdjustment = vobjEmployeeSharedPL.BasicPayAdjustmentType
                        'Have just calculated AverageWeeklyEarningsSharedPL so use it
                        If Me.AverageWeeklyEarningsSharedPL = 0 Then
                            dtmPLStartDateTmp = DateAdd(DateInterval.Day, 6, dtmDateDuePrev)
                            If Not SharedPLCalculateAverageWeeklyEarnings(dblAverageWeeklyEarnings, dtmPLStartDateTmp, mObjPay, False) Then
                                'have not found AWE so get one entered manually
                                Dim frmAWE As New frmAverageWeeklyEarnings
                                'now passing the week commencing 
                                frmAWE.SearchDate = DateAdd(DateInterval.Day, 6, dtmDateDuePrev)
                                frmAWE.ShowDialog()
                                Me.AverageWeeklyEarningsSharedPL = frmAWE.AverageWeeklyEarnings
                                frmAWE.Dispose()
                            Else
                                'AWE exists
                                If AverageWeeklyEarningsSharedPL <> -1 Then
                                    Me.AverageWeeklyEarningsSharedPL = dblAverageWeeklyEarnings
                                End If
                            End If

                        End If
                        mcolPaySharedPLs(mcolPaySharedPLs.Count).FKPay = mObjPay.PKPay
                        ' The split days taken so far are carried on each row, and this period's
                        ' own count starts at zero.
                        mcolPaySharedPLs(mcolPaySharedPLs.Count).BFSplitDaysTaken = dblSplitDaysTaken
                        mcolPaySharedPLs(mcolPaySharedPLs.Count).SplitDaysTakenThisPeriod = 0

                        ' The LEL figure also serves as the weekly rate. If earnings are below it,
                        ' the week is not due. Otherwise the week pays the lower of that figure
                        ' and 90% of earnings.
                        dblSharedPLThisPeriod = vobjEmployeeSharedPL.LELOfCurrentTaxYear
                        If Me.AverageWeeklyEarningsSharedPL < vobjEmployeeSharedPL.LELOfCurrentTaxYear Then
                            mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodAmount = 0
                            mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDueReason = "Average weekly earnings are less than the LEL"
                            mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDue = True
                            mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodStartDate = dtmCurrentStartDate
                            mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodEndDate = dtmCurrentEndDate
                        Else
                            If (Me.AverageWeeklyEarningsSharedPL * 0.9) < dblSharedPLThisPeriod And Me.AverageWeeklyEarningsSharedPL <> 0 Then
                                ' Adding 0.005 before rounding to two places pushes a value up, so
                                ' 112.503 becomes 112.51.
                                mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodAmount = Math.Round((Me.AverageWeeklyEarningsSharedPL * 0.9) + 0.005, 2)
                            Else
                                mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodAmount = dblSharedPLThisPeriod
                            End If
                            dblPeriodSharedPL = mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodAmount
                            mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDue = False
                            mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodStartDate = dtmCurrentStartDate
                            mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodEndDate = dtmCurrentEndDate
                            mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDueReason = ""
                        End If

                        ' The checks below override the priced amount with zero and a reason, and
                        ' a later reason replaces an earlier one. A stop date before the week's
                        ' end skips every other check, and the week is not added to the pay.
                        If vobjEmployeeSharedPL.LeaveStopDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And vobjEmployeeSharedPL.LeaveStopDate < dtmCurrentEndDate Then
                            'last year pay will have set the date prev so leave it
                            mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDue = True
                            mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDueReason = "Shared PL benefits were stopped on " & FormatString(vobjEmployeeSharedPL.LeaveStopDate, DateFormat)
                            mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodAmount = 0  'Initially not due not overriding
                        Else
                            If Not vobjEmployeeSharedPL.Adoption Then
                                ' For a birth with Gender 1, the leave start must be at least 13
                                ' days after the actual date. A start 10 days after gives 10 < 13,
                                ' so the week is not due.
                                If gobjGlobalData.CurrentEmployee.Gender = 1 Then
                                    'Bug 24149. Leave start date will be 1 day after the baby is born for mothers
                                    Dim lngNumber As Long
                                    lngNumber = DateDiff(DateInterval.Day, vobjEmployeeSharedPL.ActualDateofBirthOrAdoption, vobjEmployeeSharedPL.LeaveStartDate)

                                    If lngNumber < 13 Then
                                        mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDue = True
                                        mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDueReason = "The leave start date must be 2 weeks after the day the baby was born."
                                        mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodAmount = 0  'Initially not due not overriding
                                    End If
                                ElseIf gobjGlobalData.CurrentEmployee.Gender = 0 Then
                                    'Bug 32308. leave start date should be 1 day after the baby is born for partners too as we do not pay Shared PL during the weekend.
                                    'Bug 24149. Leave start date will be 1 day after the baby is born.
                                    Dim lngNumber As Long
                                    lngNumber = DateDiff(DateInterval.Day, vobjEmployeeSharedPL.ActualDateofBirthOrAdoption, vobjEmployeeSharedPL.LeaveStartDate)

                                    ' With Gender 0, a start on or before the actual date makes
                                    ' the week not due and sets the result to False. The employee
                                    ' save at the end can still replace that result.
                                    If lngNumber < 1 Then
                                        Dim dtmOneDayAfterBabyIsBorn As Date
                                        dtmOneDayAfterBabyIsBorn = DateAdd(DateInterval.Day, 1, vobjEmployeeSharedPL.ActualDateofBirthOrAdoption)
                                        mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDue = True
                                        mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDueReason = "The leave start date must be 1 day after the day the baby was born."
                                        mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodAmount = 0  'Initially not due not overriding
                                        blnContinue = False
                                    End If
                                End If

                                ' The split-day count is fixed before the loop, so more than 20
                                ' days blocks every week in this run.
                                If dblSplitDaysTaken > 20 Then
                                    mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDue = True
                                    mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDueReason = "Employee has worked more than 20 Split days."
                                    mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodAmount = 0
                                End If

                                ' Only rows still due are added to the pay's running SharedPL
                                ' total, so several weeks in one period add up.
                                If Not mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDue Then
                                    mObjPay.SharedPL = mObjPay.SharedPL + mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodAmount
                                End If

                            Else
                                'If leave start  date less then date of the placed baby bug (100909)
                                Dim dtmLeaveStartDateTemp As Date = vobjEmployeeSharedPL.ActualDateofBirthOrAdoption

                                ' For adoption, the start must not be before the actual placement
                                ' date; a start on the same day passes.
                                If vobjEmployeeSharedPL.LeaveStartDate < dtmLeaveStartDateTemp Then
                                    mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDue = True
                                    mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDueReason = "SharedPL after the baby placed date."
                                    mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodAmount = 0  'Initially not due not overriding
                                End If

                                If dblSplitDaysTaken > 20 Then
                                    mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDue = True
                                    mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDueReason = "Employee has worked more than 20 Split days."
                                    mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodAmount = 0
                                End If

                                If Not mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLNotDue Then
                                    mObjPay.SharedPL = mObjPay.SharedPL + mcolPaySharedPLs(mcolPaySharedPLs.Count).SharedPLThisPeriodAmount
                                End If
                            End If
                        End If

                        'Changed for Shared PL
                        mcolPaySharedPLs(mcolPaySharedPLs.Count).WeekNo = intCount + 1

                    End If

                    'changed for Shared PL. Move to next period move onto the next 6 days after the end date
                    dtmCurrentStartDate = DateAdd(DateInterval.Day, 7, dtmCurrentStartDate)
                    ' Both ends move by seven days together, so each week stays start plus 6 days
                    ' long.
                    dtmCurrentEndDate = DateAdd(DateInterval.Day, 7, dtmCurrentEndDate)
                End If

            Next intCount
        End With

        'Added for Irregular Payment.
        If mcolPaySharedPLs.Count > 0 Then
            ' When the last row added is week 39, the final week the loop can reach, the employee
            ' is flagged for irregular payment and saved. A cloned portal row is first marked as
            ' updated, and the save result replaces blnContinue.
            If mcolPaySharedPLs(mcolPaySharedPLs.Count).WeekNo = lngMaxWeeks + 1 Then
                gobjGlobalData.CurrentEmployee.IrregularPayment = True
                If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = modEnums.EnumPortalRowStatus.RowCloned Then
                    'set portal status to updated
                    gobjGlobalData.CurrentEmployee.enmPortalRowStatus = modEnums.EnumPortalRowStatus.RowUpdated
                End If
                'Update employee record
                blnContinue = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
            End If
        End If

        'bug 20083. insert the avg. value in the employeeSharedPl table. 
        vobjEmployeeSharedPL.AverageWeeklyEarnings = AverageWeeklyEarningsSharedPL

        ' The earnings figure used has just been copied onto the passed record, so a positive
        ' value there is reused directly by the check near the top on a later call.
        CopyEmpSharedPLToPaySharedPL = blnContinue


Exit_CopyEmpSharedPLToPaySharedPL:

        Exit Function

CatchAllErrors:

        With Err
            ' Only errors whose source is "GALNETEC" get this method's name. Every error is raised
            ' again to the caller.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CopyEmpSharedPLToPaySharedPL"
            End If

            ' Raising again keeps the original number and description, so the caller's handler
            ' sees the same error.
            .Raise(Err.Number, .Source, .Description)
        End With

    End Function

End Class
