' Runs one pay or close step for the current company's employees whose pay frequency description
' matches vstrPayFrequency and who are not in gobjGlobalData.EmployeeList. Each employee goes
' through an ordered chain of rejection checks that write anomaly records. Survivors go through a
' loop over pay periods that updates age-related NI codes, then calculates and saves pay or closes
' the period through the open frmMain. Shared state is carried in gobjGlobalData (current company,
' current employee, warning flags) and in the ByRef counters owned by the caller. In
' single-company mode it shows progress, a summary message and the anomaly report; in
' PayAllCompanies mode it alternates pay and close passes and adds its totals to the caller's
' running counts.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports ADODB
Imports System.Reflection
Imports Microsoft.Office.Interop.Outlook
Imports BackupAndRestore
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop
Imports GalneRen

Partial Module modMain

    ''' <summary>
    ''' Returns True whenever it runs to the end; any runtime error is re-raised to the caller
    ''' instead. The ByRef counters are only ever added to, never reset, so the caller must zero
    ''' them before the first call and can pass the same variables across several companies to build
    ''' totals. venmEmployeeSelectionType is handed straight to the employee selection query.
    ''' </summary>
    Public Function ProcessCompany(ByVal vlngPayPeriod As Integer, ByVal vblnPayAll As Boolean, ByVal vblnCloseAll As Boolean, ByVal vstrPayFrequency As String, ByRef rprgEmployeesProcessed As System.Windows.Forms.ProgressBar, Optional ByRef rlngAnomaliesCount As Integer = 0, Optional ByRef rlngPaidCount As Integer = 0, Optional ByRef rlngClosedCount As Integer = 0, Optional ByRef rlngWarningsCount As Integer = 0, Optional ByVal venmEmployeeSelectionType As clsQTACBL.enmEmployeeTypeSelection = clsQTACBL.enmEmployeeTypeSelection.enmAllWorkers) As Boolean
        Dim mblnSuccess As Boolean
        Dim mblnOpenandPay As Boolean
        Dim mintLUNICode As Integer
        Dim mstrNICode As String
        Dim mblnEmployeeOK As Boolean
        Dim mstrEmployee As String
        ' Per-employee rejection tally. It is reset for each employee, incremented by every
        ' rejection path, and folded into rlngAnomaliesCount either after the period loop or at
        ' the skip label.
        Dim mintEmployeeClosurePayPeriodCount As Integer
        ' Counts employees that passed the exclusion-list and frequency filters; it drives the
        ' progress bar value, so the bar can stop short of its Maximum when some rows are filtered
        ' out.
        Dim mintEmployeesProcessedCount As Integer
        Dim mintEmployeesClosed As Integer
        Dim mintEmployeesPaid As Integer
        Dim mblnSuccessfulPINGCalculation As Boolean
        Dim mblnSaved As Boolean
        Dim mintPayPeriodCounter As Integer
        Dim mintPayPeriodIncrementCounter As Integer
        Dim menmPayFrequency As modEnums.qgPayFrequencyEnum
        Dim mlngTotalEmployeesProcessed As Long
        Dim mcolCompanyFourWeeks As CYRITO.clsCompanyFourWeeks
        Dim mcolCompanyMonths As CYRITO.clsCompanyMonths
        Dim mcolCompanyTwoWeeks As CYRITO.clsCompanyTwoWeeks
        Dim mcolCompanyWeeks As CYRITO.clsCompanyWeeks
        Dim mcolEmployee As CYRITO.clsEmployees
        Dim mcolEmployeesForCompany As CYRITO.clsEmployeesForCompanys
        Dim mcolLUNICodes As CYRITO.clsLUNICodes
        Dim mdtmDisplayDateJulian As Date
        Dim menmSavePayError As GalneRen.Payroll.Enums.SaveError
        ' Number of tax periods one pay run covers for this frequency. It is the step of the
        ' period loop and the gap allowed between LastTaxWM and the period being paid.
        Dim mintPayPeriodMultiple As Integer
        ' Payslip date of the period currently being processed inside the loop, used for the NI
        ' code age check. The company date below is the end date of vlngPayPeriod, used for the
        ' start-date check.
        Dim mdtmPayslipdateForPayperiodInc As Date
        Dim mdtmCompanyPayslipdatePayPeriodInc As Date
        Dim mcompanyFortnightObj As CYRITO.clsCompanyFourWeek
        Dim mcompanyMonthObj As CYRITO.clsCompanyMonth
        Dim mcompanyTwoweekObj As CYRITO.clsCompanyTwoWeek
        Dim mcompanyWeekObj As CYRITO.clsCompanyWeek
        Dim mcolCompanysForEmployee As CYRITO.clsEmployeesForCompany
        Dim mintPayPoint As Integer
        Dim mintPayDate As Integer
        Dim mintTotalPayPeriodsToProcess As Integer
        Dim mstrApplyEmployeeNo As String
        Dim mstrApplyEmployeeName As String
        Dim mstrAnomalyReason As String
        Dim mstrWarningReason As String
        Dim mstrMessage As String
        Dim strMessageText As String
        Dim mblnOK As Boolean
        Dim mblnProcessAborted As Boolean
        Dim mintPurgedAnomaliesCount As Integer
        Dim mblnNIThresholdExceeded As Boolean
        ' Holds the seconds part of the clock (0 to 59), not a full timestamp; it only feeds the
        ' Debug.Print elapsed-time lines.
        Dim mlngTimeEmployeeProcessingStarted As Single
        ' Snapshots of the requested mode. The bulk path flips vblnPayAll and vblnCloseAll between
        ' pay and close passes, and these copies are used to put them back after an employee is
        ' rejected.
        Dim mblnPayAllRequested As Boolean = vblnPayAll
        Dim mblnCloseAllRequested As Boolean = vblnCloseAll

        mstrMessage = ""
        mstrApplyEmployeeName = ""
        mstrApplyEmployeeNo = ""
        mstrNICode = ""
        mstrAnomalyReason = ""
        mstrWarningReason = ""
        strMessageText = ""
        ' Cleared so that a save error code left from an earlier employee is never read after a
        ' later save.
        menmSavePayError = 0
        mblnNIThresholdExceeded = False

        ' From here on any runtime error jumps to ProcessCompany_Error, which re-raises it;
        ' counters already added to the ByRef arguments keep their values.
        On Error GoTo ProcessCompany_Error

        Dim mobjOpenForms As FormCollection = System.Windows.Forms.Application.OpenForms
        ' Fetches the open main form by name. The pay calculation, saving, closing, the Pay
        ' figures and the AbortBulkProcess flag all come from this instance, so the routine
        ' depends on frmMain being open.
        Dim mfrmMain As GALNETEC.frmMain = CType(mobjOpenForms.Item("frmMain"), GALNETEC.frmMain)

        mblnProcessAborted = False

        mlngTimeEmployeeProcessingStarted = Second(Now)

        ' Previous anomaly records for the current user are purged only when a single company is
        ' run. In PayAllCompanies mode nothing is purged here, so records written for earlier
        ' companies in the same bulk run are kept.
        If Not gobjGlobalData.PayAllCompanies Then
            mblnSuccess = gobjCYRITO.TorteTecPurgeAnomalies(gobjGlobalData.CurrentUser.PKUser, mintPurgedAnomaliesCount)
        End If

        Debug.Print("After purging anomalies report: " & DateAndTime.Timer)

        Debug.Print("Elapsed time: " & Second(Now) - mlngTimeEmployeeProcessingStarted)
        Debug.Print("")

        Dim menmEmployeeSortType As clsQTACBL.TorteTecSortEmployeeField

        ' Select Case True takes the first case whose condition holds. For example,
        ' SortByStaffNumber and SortByCurrentTaxPeriod both True skips the first case (tax period
        ' is set) and the second (name sort is off), and picks TaxPeriodPlusStaffNumber. If no
        ' combination matches, the enum keeps its default value.
        Select Case True
            Case gobjGlobalData.CurrentCompany.SortByStaffNumber = True And gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = False
                menmEmployeeSortType = clsQTACBL.TorteTecSortEmployeeField.qgSortStaffNumber

            Case gobjGlobalData.CurrentCompany.SortByStaffName = True And gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = False
                menmEmployeeSortType = clsQTACBL.TorteTecSortEmployeeField.qgSortStaffName

            Case gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = True And gobjGlobalData.CurrentCompany.SortByStaffNumber = True
                menmEmployeeSortType = clsQTACBL.TorteTecSortEmployeeField.qgSortTaxPeriodPlusStaffNumber

            Case gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = True And gobjGlobalData.CurrentCompany.SortByStaffName = True
                menmEmployeeSortType = clsQTACBL.TorteTecSortEmployeeField.qgSortTaxPeriodPlusStaffName

        End Select


        Dim mblnEmployeeClosed As Boolean
        ' The selection is told to fetch closed employees only when closing; this flag mirrors
        ' vblnCloseAll.
        If vblnCloseAll = True Then
            mblnEmployeeClosed = True
        Else
            mblnEmployeeClosed = False
        End If

        Debug.Print("Before selecting all companies for company or specified div/dep/loc combination: " & Second(Now))
        mlngTimeEmployeeProcessingStarted = Second(Now)

        mcolEmployeesForCompany = New clsEmployeesForCompanys

        ' Fills mcolEmployeesForCompany with employee-company rows for the current company and
        ' user. The rows are filtered by the three level field/value pairs held in global data and
        ' sorted by the order chosen above.
        mblnSuccess = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.QPayMode, mcolEmployeesForCompany, gobjGlobalData.CurrentUser.PKUser, menmEmployeeSortType, mblnEmployeeClosed, -1, -1, "", gobjGlobalData.WhereLevel1Field, gobjGlobalData.WhereLevel1Value, gobjGlobalData.WhereLevel2Field, gobjGlobalData.WhereLevel2Value, gobjGlobalData.WhereLevel3Field, gobjGlobalData.WhereLevel3Value, 0, 0, venmEmployeeSelectionType)

        Debug.Print("After selecting all companies for company or specified div/dep/loc combination: " & Second(Now))
        Debug.Print("Elapsed time: " & Second(Now) - mlngTimeEmployeeProcessingStarted)
        Debug.Print("")

        ' With no rows, the Else branch at the end writes a single "no employees" anomaly instead
        ' of entering the loop.
        If mcolEmployeesForCompany.Count > 0 Then
            mlngTotalEmployeesProcessed = 0
            mintEmployeeClosurePayPeriodCount = 0
            mintEmployeesClosed = 0
            mintEmployeesPaid = 0


            'Set up the progress bar
            If Not gobjGlobalData.PayAllCompanies Then
                ' The progress bar is only driven in single-company mode; in PayAllCompanies mode
                ' it is left untouched throughout.
                With rprgEmployeesProcessed
                    .Minimum = 0
                    .Maximum = mcolEmployeesForCompany.Count
                    .Visible = True
                    .Value = .Minimum
                End With
            End If


            'The ordering of these next check statements is very important

            For Each mcolCompanysForEmployee In mcolEmployeesForCompany.CollectionObj
                ' Inside this With block a leading dot refers to the current employee-company row,
                ' not to the Employee entity loaded further down.
                With mcolCompanysForEmployee
                    ' Both per-employee values are reset so that a rejection counted for the
                    ' previous employee is not added again.
                    mintEmployeeClosurePayPeriodCount = 0
                    mlngTotalEmployeesProcessed = 0

                    'check if they exist on the employee filter list
                    If InStr(gobjGlobalData.EmployeeList, "," & mcolCompanysForEmployee.PKEmployee & ",") = 0 Then
                        'check if the frequency matches.
                        If vstrPayFrequency = mcolCompanysForEmployee.PayFrequencyDescription Then
                            mstrApplyEmployeeName = .Surname & ", " & .Forenames
                            mstrApplyEmployeeNo = .StaffNo
                            mintEmployeesProcessedCount = mintEmployeesProcessedCount + 1
                            If Not gobjGlobalData.PayAllCompanies Then rprgEmployeesProcessed.Value = mintEmployeesProcessedCount
                            ' Lets the window repaint and handle pending messages between
                            ' employees during a long run.
                            System.Windows.Forms.Application.DoEvents()
                            Debug.Print("Before processing employee " & mstrApplyEmployeeName & ": " & Second(Now))
                            mlngTimeEmployeeProcessingStarted = Second(Now)
                            ' Frequency as an enum for this employee; it is stored in global data
                            ' and passed to the payslip-date lookups below.
                            menmPayFrequency = ReturnPayFrequency(.PKEmployee)

                            If vstrPayFrequency = .PayFrequencyDescription Then
                                ' Maps the frequency to its period multiple and looks up the
                                ' company's end date for period vlngPayPeriod. Weekly, 2-weekly
                                ' and 4-weekly use week tables; Monthly, Quarterly, Half-Yearly
                                ' and Annual all use the month table with multiples 1, 3, 6 and
                                ' 12. For example, Quarterly with vlngPayPeriod 6 takes the end
                                ' date of month 6. If no row matches, the date keeps the value it
                                ' had from an earlier employee, or the default Date for the first
                                ' one.
                                Select Case .PayFrequencyDescription
                                    Case "Weekly"
                                        mintPayPeriodMultiple = 1

                                        mcolCompanyWeeks = New CYRITO.clsCompanyWeeks
                                        If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, mcolCompanyWeeks) Then
                                            For Each mcompanyWeekObj In mcolCompanyWeeks.CollectionObj
                                                If mcompanyWeekObj.WeekNumber = vlngPayPeriod Then
                                                    mdtmCompanyPayslipdatePayPeriodInc = mcompanyWeekObj.WeekEndDate
                                                    Exit For
                                                End If
                                            Next
                                        End If

                                    Case "2-weekly"
                                        mintPayPeriodMultiple = 2
                                        mcolCompanyTwoWeeks = New CYRITO.clsCompanyTwoWeeks
                                        If gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, mcolCompanyTwoWeeks) Then
                                            For Each mcompanyTwoweekObj In mcolCompanyTwoWeeks.CollectionObj
                                                If mcompanyTwoweekObj.WeekNumber = vlngPayPeriod Then
                                                    mdtmCompanyPayslipdatePayPeriodInc = mcompanyTwoweekObj.WeekEndDate

                                                    Exit For
                                                End If
                                            Next
                                        End If


                                    Case "4-weekly"
                                        mintPayPeriodMultiple = 4
                                        mcolCompanyFourWeeks = New CYRITO.clsCompanyFourWeeks
                                        If gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, mcolCompanyFourWeeks) Then
                                            For Each mcompanyFortnightObj In mcolCompanyFourWeeks.CollectionObj
                                                If mcompanyFortnightObj.WeekNumber = vlngPayPeriod Then
                                                    mdtmCompanyPayslipdatePayPeriodInc = mcompanyFortnightObj.WeekEndDate

                                                    Exit For
                                                End If
                                            Next
                                        End If

                                    Case "Monthly"
                                        mintPayPeriodMultiple = 1
                                        mcolCompanyMonths = New CYRITO.clsCompanyMonths
                                        If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, mcolCompanyMonths) Then
                                            For Each mcompanyMonthObj In mcolCompanyMonths.CollectionObj
                                                If mcompanyMonthObj.MonthNumber = vlngPayPeriod Then
                                                    mdtmCompanyPayslipdatePayPeriodInc = mcompanyMonthObj.MonthEndDate

                                                    Exit For
                                                End If
                                            Next
                                        End If

                                    Case "Quarterly"
                                        mintPayPeriodMultiple = 3
                                        mcolCompanyMonths = New CYRITO.clsCompanyMonths
                                        If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, mcolCompanyMonths) Then
                                            For Each mcompanyMonthObj In mcolCompanyMonths.CollectionObj
                                                If mcompanyMonthObj.MonthNumber = vlngPayPeriod Then
                                                    mdtmCompanyPayslipdatePayPeriodInc = mcompanyMonthObj.MonthEndDate

                                                    Exit For
                                                End If
                                            Next
                                        End If

                                    Case "Half-Yearly"
                                        mintPayPeriodMultiple = 6
                                        mcolCompanyMonths = New CYRITO.clsCompanyMonths
                                        If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, mcolCompanyMonths) Then
                                            For Each mcompanyMonthObj In mcolCompanyMonths.CollectionObj
                                                If mcompanyMonthObj.MonthNumber = vlngPayPeriod Then
                                                    mdtmCompanyPayslipdatePayPeriodInc = mcompanyMonthObj.MonthEndDate

                                                    Exit For
                                                End If
                                            Next
                                        End If

                                    Case "Annual"
                                        mintPayPeriodMultiple = 12
                                        mcolCompanyMonths = New CYRITO.clsCompanyMonths
                                        If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, mcolCompanyMonths) Then
                                            For Each mcompanyMonthObj In mcolCompanyMonths.CollectionObj
                                                If mcompanyMonthObj.MonthNumber = vlngPayPeriod Then
                                                    mdtmCompanyPayslipdatePayPeriodInc = mcompanyMonthObj.MonthEndDate
                                                    Exit For
                                                End If
                                            Next
                                        End If


                                End Select

                                ' The employee is published through gobjGlobalData rather than
                                ' passed as an argument; every check and update below reads
                                ' CurrentEmployee from there.
                                gobjGlobalData.PayFrequency = menmPayFrequency
                                mcolEmployee = New CYRITO.clsEmployees
                                mblnSuccess = gobjCYRITO.TorteTecSelectEntity("Employee", mcolCompanysForEmployee.PKEmployee, mcolEmployee)
                                gobjGlobalData.CurrentEmployee = mcolEmployee.Item(1)

                                ' An employee with an NI code lookup key gets the first letter of
                                ' that code, which the retiree check and the age-related code
                                ' change use. mintLUNICode is zeroed so that only a replacement
                                ' chosen in this employee's period loop is written back.
                                If gobjGlobalData.CurrentEmployee.FKLUNICode > 0 Then
                                    mcolLUNICodes = New CYRITO.clsLUNICodes
                                    mblnSuccess = gobjCYRITO.TorteTecSelectEntity("LUNICode", gobjGlobalData.CurrentEmployee.FKLUNICode, mcolLUNICodes)
                                    mstrNICode = Left(mcolLUNICodes.Item(1).NICode, 1)
                                    mintLUNICode = 0
                                    mstrAnomalyReason = ""
                                Else
                                    ' Missing NI code is counted directly into rlngAnomaliesCount,
                                    ' not the per-employee tally, and the first case of the Select
                                    ' below then stops every other check for this employee.
                                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                                    mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "Employee has no NI Code.", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                End If

                                ' Rejection checks in priority order; only the first matching case
                                ' runs, and only Case Else reaches calculation. A change to the
                                ' order alters which anomaly an employee receives, and it can let
                                ' an employee through. For example, Trade Dispute is tested before
                                ' the tax-week gap checks.
                                Select Case True
                                    ' Intentionally empty: the missing NI code was already
                                    ' reported above, and matching here prevents any further
                                    ' checks or payment.
                                    Case gobjGlobalData.CurrentEmployee.FKLUNICode < 1
                                    Case mcolCompanysForEmployee.PayRollStatus = "On-hold"
                                        ' On-hold employees are never paid; they are reported only
                                        ' when ExcludeOnHold is off and are otherwise skipped
                                        ' silently.
                                        If Not gobjGlobalData.ExcludeOnHold Then
                                            rlngAnomaliesCount = rlngAnomaliesCount + 1
                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_ONHOLD, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                        End If
                                    ' Dates are compared as Julian values. An employee who joined
                                    ' after the end of the selected period is rejected and counted
                                    ' directly.
                                    Case modGeneric.CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) > modGeneric.CDate2Julian(mdtmCompanyPayslipdatePayPeriodInc)
                                        rlngAnomaliesCount = rlngAnomaliesCount + 1
                                        mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "Employee start date after pay period", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                        mblnSuccess = False

                                    Case mcolCompanysForEmployee.PayRollStatus = "Trade Dispute"
                                        mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                        mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_TRADE_DISPUTE, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                    ' Leavers and deceased employees during a close pass jump to
                                    ' skip with no anomaly and no processing. During a pay pass a
                                    ' leaver is reported by the next case, while a deceased
                                    ' employee is not caught by either and continues to the
                                    ' tax-week checks.
                                    Case ((mcolCompanysForEmployee.PayRollStatus = "Left" Or mcolCompanysForEmployee.PayRollStatus = "Deceased") And Not vblnPayAll)
                                        GoTo skip

                                    Case mcolCompanysForEmployee.PayRollStatus = "Left" And vblnPayAll

                                        mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                        mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_LEAVER, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                    ' Already paid and closed for exactly this period (LastTaxWM
                                    ' equals the period with LastPayStatus 3).
                                    Case (.LastTaxWM = vlngPayPeriod) And .LastPayStatus = 3
                                        mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                        mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "Employee closed and already paid for pay period", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                    ' A gap in pay history. For example, weekly (multiple 1) for
                                    ' period 10 rejects anyone whose LastTaxWM is below 9.
                                    ' Quarterly (multiple 3) for period 6 rejects LastTaxWM below
                                    ' 3.
                                    Case .LastTaxWM < vlngPayPeriod - mintPayPeriodMultiple
                                        'if the last paid tax week is less than the current pay period then they cannot be paid for a future pay period
                                        'and upload of the pay dataset will fail.
                                        mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                        mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_NOT_PAID_FOR_PREVIOUS_PERIOD, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                    Case .LastTaxWM > vlngPayPeriod
                                        'if the last paid tax week is greater than the current pay period then they cannot be paid for an earlier pay period (e.g. reversal)
                                        'and upload of the pay dataset will fail.
                                        mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                        mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_ALREADY_PAID, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                    ' Reached only when LastTaxWM is 0 and the earlier gap test
                                    ' failed, that is when vlngPayPeriod is no greater than the
                                    ' multiple. For example, 4-weekly with period 2 gives 0 < -2
                                    ' (false) above, then 2 <> 4 here, so it is rejected. Period 4
                                    ' passes and is treated as a first payment.
                                    Case .LastTaxWM = 0 And vlngPayPeriod <> mintPayPeriodMultiple
                                        mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                        mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_NOT_PAID_FOR_PREVIOUS_PERIOD, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                    ' Checked only in a pay pass. An employee judged a retiree on
                                    ' the form's pay date is rejected when the first letter of
                                    ' their NI code is none of c, C, S or X.
                                    Case IsEmployeeARetiree(gobjGlobalData.CurrentEmployee, mfrmMain.Pay.PayDate) And InStr(1, "cCSX", mstrNICode) = 0 And vblnPayAll

                                        mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                        mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_RETIREE, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                    ' Factored additions need a pay rate to multiply, so an
                                    ' employee with such additions and a zero PayRate is rejected
                                    ' from a pay pass.
                                    Case EmployeeHasFactoredAdditions(gobjGlobalData.CurrentEmployee.PKEmployee) _
                                            And gobjGlobalData.CurrentEmployee.PayRate = 0 And vblnPayAll

                                        mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                        mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_NO_RATE_FOR_FACTORED_ADDITION, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                    ' A pay history change inside the period is rejected from a
                                    ' pay pass only; closing is unaffected.
                                    Case PayHistoryChange(gobjGlobalData.CurrentEmployee.PKEmployee, vlngPayPeriod) And Not vblnCloseAll

                                        mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                        mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "Employee Pay Rate changes within pay period. This will not be a Pro-Rata Rate change.", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                    ' Hourly staff with no standard hours are rejected from a pay
                                    ' pass unless the company is set to pay with no hours.
                                    Case gobjGlobalData.CurrentEmployee.StdHours = 0 And Not gobjGlobalData.CurrentEmployee.Salaried And Not gobjGlobalData.CurrentCompany.PayifNoHours And vblnPayAll
                                        mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                        mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "Employee has no standard hours.", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                    Case Else

                                        ' Bulk mode walks the range from TaxPeriodStart to
                                        ' TaxPeriodEnd and runs two passes per period, pay and
                                        ' then close. Single mode handles only vlngPayPeriod with
                                        ' one pass in the current mode.
                                        If gobjGlobalData.PayAllCompanies Then
                                            '  Bulk Process All Active Companies via Menu Option
                                            mintPayPoint = gobjGlobalData.TaxPeriodStart
                                            mintPayDate = gobjGlobalData.TaxPeriodEnd
                                            mintTotalPayPeriodsToProcess = 2
                                        Else
                                            mintPayPoint = vlngPayPeriod
                                            mintPayDate = vlngPayPeriod
                                            mintTotalPayPeriodsToProcess = 1
                                        End If

                                        'NEST Feature
                                        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = qgFeatureTypeAvailabilityEnum.qgFeatureTypeCombined Then
                                            If Not mblnNIThresholdExceeded And vblnPayAll Then
                                                'Check Cumulative ELI for the Period - 1
                                                mdtmDisplayDateJulian = GetPayslipdateForPayPeriod(mintPayDate, menmPayFrequency)
                                                If NESTCalculationChecks(mdtmDisplayDateJulian, gobjGlobalData.CurrentEmployee.FKLUPayFrequency, mintPayDate) Then
                                                    mfrmMain.AbortBulkProcess = True
                                                    Exit For
                                                Else
                                                    mblnNIThresholdExceeded = True
                                                End If

                                            End If
                                        End If

                                        ' Steps through the periods by the multiple. For example,
                                        ' a weekly run from 5 to 8 visits 5, 6, 7 and 8, while a
                                        ' quarterly run from 3 to 9 visits 3, 6 and 9.
                                        For mintPayPeriodIncrementCounter = mintPayPoint To mintPayDate Step mintPayPeriodMultiple
                                            mdtmPayslipdateForPayperiodInc = GetPayslipdateForPayPeriod(mintPayPeriodIncrementCounter, menmPayFrequency)

                                            ' Cleared for every period so that a warning text from
                                            ' the previous period is not reported again.
                                            strMessageText = ""
                                            'the NICode age update needs to be performed in the PayAll stage of the pay process so that it is just saved without recalculating the pay when 
                                            'the employee is opened and paid for a future date.
                                            If ChangeAgeRelatedNICodes(mstrNICode, mintLUNICode, gobjGlobalData.CurrentEmployee.DOB, qgNICodeAgeCheckOperation.qgPayAll, mstrAnomalyReason, strMessageText, mdtmPayslipdateForPayperiodInc, gobjGlobalData.CurrentEmployee.Apprentice, gobjGlobalData.CurrentEmployee.ApprenticeshipEndDate) Then
                                                ' When the age check picks a replacement NI code,
                                                ' its key is stored on the employee. A row marked as
                                                ' cloned is re-marked as updated before the entity
                                                ' is written back, and the result of that update is
                                                ' not acted on. The change is always counted and
                                                ' reported as a warning, not a rejection.
                                                gobjGlobalData.CurrentEmployee.FKLUNICode = CLng(mintLUNICode)
                                                If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = modEnums.EnumPortalRowStatus.RowCloned Then
                                                    gobjGlobalData.CurrentEmployee.enmPortalRowStatus = modEnums.EnumPortalRowStatus.RowUpdated
                                                End If

                                                If gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee) Then
                                                    'Do Nothing
                                                End If

                                                rlngWarningsCount = rlngWarningsCount + 1
                                                mstrWarningReason = strMessageText
                                                mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstrWarningReason, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                            End If

                                            ' One pass in single mode. In bulk mode there are two:
                                            ' the bookkeeping at the end of each pass flips
                                            ' vblnPayAll and vblnCloseAll, so the first pass pays
                                            ' and the second closes the same period.
                                            For mintPayPeriodCounter = 1 To mintTotalPayPeriodsToProcess
                                                mblnEmployeeOK = True

                                                ' mblnEmployeeOK is always True here, so this
                                                ' chooses the pay branch when vblnPayAll is set and
                                                ' the close branch when vblnCloseAll is set. With
                                                ' both False, neither runs.
                                                If mblnEmployeeOK = vblnPayAll Then ' i.e. checks to see whether we're trying to pay all active employees or close all active employees
                                                    ' Only rows whose LastPayStatus is one of 1, 3, 0,
                                                    ' -1, 5, 6, 7 or 8 may be paid; any other value,
                                                    ' including 2, goes to the already-paid anomaly in
                                                    ' the Else.
                                                    If mcolCompanysForEmployee.LastPayStatus = 1 Or mcolCompanysForEmployee.LastPayStatus = 3 Or mcolCompanysForEmployee.LastPayStatus = 0 Or mcolCompanysForEmployee.LastPayStatus = -1 _
                                                        Or mcolCompanysForEmployee.LastPayStatus = 5 Or mcolCompanysForEmployee.LastPayStatus = 6 Or mcolCompanysForEmployee.LastPayStatus = 7 Or mcolCompanysForEmployee.LastPayStatus = 8 Then

                                                        ' For status 0 the in-memory LastTaxWM is moved back
                                                        ' by one so that the same period qualifies again.
                                                        ' For example, weekly with LastTaxWM 10 becomes 9,
                                                        ' and 9 + 1 matches period 10.
                                                        If (mcolCompanysForEmployee.LastPayStatus = 0) And (mcolCompanysForEmployee.LastTaxWM > 0) Then
                                                            mcolCompanysForEmployee.LastTaxWM = mcolCompanysForEmployee.LastTaxWM - 1
                                                        End If

                                                        ' Pay is attempted only for the period immediately
                                                        ' after the last one taxed. For example, weekly with
                                                        ' LastTaxWM 9 pays period 10, and quarterly with
                                                        ' LastTaxWM 3 pays period 6.
                                                        If mcolCompanysForEmployee.LastTaxWM + mintPayPeriodMultiple = mintPayPeriodIncrementCounter Then

                                                            With mfrmMain

                                                                mblnOpenandPay = True
                                                                ' In a bulk process, a False OpenandPayEmployee on
                                                                ' the form skips calculation and sends the employee
                                                                ' to the next-tax-year anomaly branch.
                                                                If Not .OpenandPayEmployee And gobjGlobalData.BulkProcess Then
                                                                    mblnOpenandPay = False
                                                                End If

                                                                If mblnOpenandPay Then
                                                                    mblnSuccessfulPINGCalculation = .Calculate

                                                                    If mblnSuccessfulPINGCalculation Then
                                                                        ' Calculation raises these global flags. Each is
                                                                        ' cleared once counted so that it is not attributed
                                                                        ' to the next employee or period. Only the NMW and
                                                                        ' no-pensionable-pay flags also write an anomaly
                                                                        ' record; the other three only raise the warning
                                                                        ' count.
                                                                        If gobjGlobalData.NMWFlag Then
                                                                            gobjGlobalData.NMWFlag = False
                                                                            rlngWarningsCount = rlngWarningsCount + 1
                                                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_LESS_THAN_NMW, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                                                        End If

                                                                        If gobjGlobalData.NoPensionablePay Then
                                                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "Enrolled but they have no pensionable pay", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                                            rlngWarningsCount = rlngWarningsCount + 1
                                                                            gobjGlobalData.NoPensionablePay = False
                                                                        End If

                                                                        If gobjGlobalData.PersAllow Then
                                                                            rlngWarningsCount = rlngWarningsCount + 1
                                                                            gobjGlobalData.PersAllow = False
                                                                        End If

                                                                        If gobjGlobalData.ERPensionContributionWarning Then
                                                                            rlngWarningsCount = rlngWarningsCount + 1
                                                                            gobjGlobalData.ERPensionContributionWarning = False
                                                                        End If

                                                                        If gobjGlobalData.InsufficientContrib Then
                                                                            rlngWarningsCount = rlngWarningsCount + 1
                                                                            gobjGlobalData.InsufficientContrib = False
                                                                        End If

                                                                        ' Zero net pay is a rejection unless the company
                                                                        ' pays with no hours.
                                                                        If .Pay.NetPay = 0 And Not gobjGlobalData.CurrentCompany.PayifNoHours Then

                                                                            mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_ZERO_NET_PAY, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                                                        End If


                                                                        If .Pay.NetPay < 0 Then

                                                                            mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1

                                                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_NEGATIVE_NET_PAY, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                                                        End If

                                                                        ' Negative gross is counted only when net is not
                                                                        ' also negative, so an employee with both gets two
                                                                        ' anomaly records but one rejection. For example,
                                                                        ' net -5 and gross -20 add 1 to the tally.
                                                                        If .Pay.GrossPay < 0 Then

                                                                            If Not .Pay.NetPay < 0 Then mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1

                                                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_NEGATIVE_GROSS_PAY, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                                                        End If


                                                                        ' Pay is saved when net pay is positive or when the
                                                                        ' company pays with no hours. Under PayifNoHours
                                                                        ' this includes zero and negative net pay, even
                                                                        ' though a negative net pay was already counted as a
                                                                        ' rejection above.
                                                                        If Not ((.Pay.NetPay = 0) Or (.Pay.NetPay < 0)) Or gobjGlobalData.CurrentCompany.PayifNoHours Then

                                                                            ' Saves as open-and-paid. On failure,
                                                                            ' menmSavePayError tells the duplicate cases apart;
                                                                            ' any other failure is reported as a record lock.
                                                                            mblnSaved = .SavePay(qgPayStatus.qgPayStatusOpenandPaid, menmSavePayError)

                                                                            If mblnSaved Then
                                                                                mintEmployeesPaid = mintEmployeesPaid + 1
                                                                            Else
                                                                                If menmSavePayError = GalneRen.Payroll.Enums.SaveError.DuplicatePayRecord Then
                                                                                    mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                                                                    mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "A duplicate pay record has been detected.", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                                                    ' Each Exit For in this block leaves the pass loop,
                                                                                    ' so in bulk mode the close pass is skipped. The
                                                                                    ' rejection counted here then ends the period loop
                                                                                    ' for this employee.
                                                                                    Exit For
                                                                                ElseIf menmSavePayError = GalneRen.Payroll.Enums.SaveError.DuplicatestrID Then
                                                                                    mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                                                                    mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "A duplicate pay strID has been detected.", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                                                    Exit For
                                                                                Else
                                                                                    mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                                                                    mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "Record Locked by another user", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                                                    Exit For
                                                                                End If

                                                                            End If
                                                                        End If


                                                                    Else
                                                                        ' A failed calculation counts as a rejection but
                                                                        ' writes no anomaly record here.
                                                                        mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1


                                                                        ' Outside a bulk process, a failed calculation with
                                                                        ' PassedDIRCheck set stops the whole company. The
                                                                        ' Exit For leaves the pass loop, the rejection count
                                                                        ' ends the period loop, and mblnProcessAborted ends
                                                                        ' the employee loop.
                                                                        If .PassedDIRCheck And Not gobjGlobalData.BulkProcess Then
                                                                            mblnProcessAborted = True
                                                                            Exit For
                                                                        End If
                                                                    End If
                                                                Else

                                                                    ' The form's AnomalyReport text is used when
                                                                    ' present; otherwise the default next-tax-year text
                                                                    ' is written. The comparison with vbNullString is
                                                                    ' true for both Nothing and an empty string.
                                                                    If gobjGlobalData.AnomalyReport = vbNullString Then
                                                                        mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "Pay date in next tax year", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                                    Else
                                                                        If gobjGlobalData.AnomalyReport.Length > 0 Then
                                                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, gobjGlobalData.AnomalyReport, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                                        Else
                                                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "Pay date in next tax year", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                                        End If
                                                                    End If
                                                                    mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                                                End If
                                                            End With
                                                        Else


                                                            ' The period is not the next one due. This is
                                                            ' reported only when the form says the pay date
                                                            ' falls in the next tax year; otherwise nothing is
                                                            ' counted for this pass.
                                                            If mfrmMain.PayDateinNextYear Then
                                                                mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1

                                                                mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_NOT_PAID_FOR_PREVIOUS_PERIOD, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                            End If
                                                        End If
                                                    Else
                                                        mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                                        If mcolCompanysForEmployee.LastPayStatus = 2 Then
                                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_ALREADY_PAID, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                        Else
                                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_ALREADY_PAID, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                        End If
                                                    End If
                                                    ' For QPayMode employees outside a pay selection,
                                                    ' SetEmployeeLock is called on the default frmMain
                                                    ' instance with False. A failure only clears
                                                    ' mblnSuccess.
                                                    If gobjGlobalData.CurrentEmployee.QPayMode And Not gobjGlobalData.PaySelection Then
                                                        mblnOK = False
                                                        If Not My.Forms.frmMain.SetEmployeeLock(mblnOK, "Anomaly Pay Record") Then
                                                            mblnSuccess = False
                                                        End If
                                                    End If

                                                ElseIf mblnEmployeeOK = vblnCloseAll Then       'Do all active employees need closing.
                                                    ' Closing applies only to a row in status 2 whose
                                                    ' LastTaxWM equals this period. A status 2 row for
                                                    ' another period is reported as already paid. Other
                                                    ' statuses report already paid when the period is at
                                                    ' or below LastTaxWM and closed when it is beyond.
                                                    If mcolCompanysForEmployee.LastPayStatus = 2 Then
                                                        If mcolCompanysForEmployee.LastTaxWM = mintPayPeriodIncrementCounter Then
                                                            ' A failed close is reported as a record lock and
                                                            ' leaves the pass loop, so no further passes run for
                                                            ' this employee.
                                                            If mfrmMain.CloseEmployeePayPeriod(False) Then
                                                                mintEmployeesClosed = mintEmployeesClosed + 1
                                                            Else
                                                                mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                                                mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "Record Locked by another user", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                                Exit For
                                                            End If

                                                        Else
                                                            mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1  'This must be when the employee has been paid for a future run and CloseAll is selected. Therefore too many pay periods have been generated or not enough Pay periods have been generated by this520.
                                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_ALREADY_PAID, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                        End If
                                                    Else
                                                        If mintPayPeriodIncrementCounter <= mcolCompanysForEmployee.LastTaxWM Then
                                                            mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_ALREADY_PAID, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

                                                        Else
                                                            mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
                                                            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, mstr_ANOMALY_CLOSED, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                                        End If

                                                    End If
                                                End If

                                                ' Bulk bookkeeping on the in-memory row. After a
                                                ' clean pay pass the row is advanced as if paid
                                                ' (LastTaxWM plus the multiple, status 2) and the
                                                ' mode flips to close. After a clean close pass,
                                                ' status becomes 3 and the mode flips back to pay.
                                                ' For example, weekly with LastTaxWM 5 pays period
                                                ' 6, becomes 6 with status 2, is closed, then status
                                                ' 3 lets period 7 pay as 6 + 1.
                                                If gobjGlobalData.PayAllCompanies Then

                                                    If mintEmployeeClosurePayPeriodCount = 0 Then
                                                        If vblnPayAll Then
                                                            mcolCompanysForEmployee.LastTaxWM = mcolCompanysForEmployee.LastTaxWM + mintPayPeriodMultiple
                                                            mcolCompanysForEmployee.LastPayWM = mcolCompanysForEmployee.LastTaxWM
                                                            mcolCompanysForEmployee.LastPayStatus = 2
                                                            ' vblnPayAll and vblnCloseAll are ByVal, so these
                                                            ' flips affect only this call. They do carry over to
                                                            ' later employees and to the Select checks that read
                                                            ' them.
                                                            vblnPayAll = False
                                                            vblnCloseAll = True
                                                        Else
                                                            vblnPayAll = True
                                                            vblnCloseAll = False
                                                            mcolCompanysForEmployee.LastPayStatus = 3
                                                        End If
                                                    End If
                                                End If

                                                ' In bulk mode, the first rejection stops any
                                                ' further pass for this period.
                                                If mintEmployeeClosurePayPeriodCount > 0 And gobjGlobalData.PayAllCompanies Then
                                                    Exit For
                                                End If

                                            Next

                                            ' A rejection ends the period loop for this employee.
                                            ' The tally is moved into rlngAnomaliesCount and
                                            ' zeroed so the skip label does not add it twice, and
                                            ' the requested mode is restored for the next
                                            ' employee.
                                            If mintEmployeeClosurePayPeriodCount > 0 Then
                                                rlngAnomaliesCount = rlngAnomaliesCount + mintEmployeeClosurePayPeriodCount
                                                mintEmployeeClosurePayPeriodCount = 0
                                                vblnPayAll = mblnPayAllRequested
                                                vblnCloseAll = mblnCloseAllRequested
                                                Exit For
                                            End If

                                        Next

                                End Select
skip:
                                ' Adds rejections from the Select cases; anything from Case Else
                                ' has already been moved and zeroed.
                                If mintEmployeeClosurePayPeriodCount > 0 Then rlngAnomaliesCount = rlngAnomaliesCount + mintEmployeeClosurePayPeriodCount

                                ' SetEmployeeLock is called with False for every QPayMode employee
                                ' that reaches here, whether rejected or paid. Leavers skipped in
                                ' a close pass also reach here.
                                If gobjGlobalData.CurrentEmployee.QPayMode Then
                                    mblnOK = False
                                    If Not My.Forms.frmMain.SetEmployeeLock(mblnOK, "Anomaly Pay Record") Then
                                        mblnSuccess = False
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
                Debug.Print("After processing employee " & mstrApplyEmployeeName & ": " & Second(Now))
                Debug.Print("Elapsed time: " & Second(Now) - mlngTimeEmployeeProcessingStarted)
                Debug.Print("")

                ' Stops the company when the form's abort flag is set, or when a failed
                ' calculation aborted the run. Setting mblnProcessAborted also suppresses the
                ' summary and report below.
                If mfrmMain.AbortBulkProcess Or mblnProcessAborted Then
                    mblnProcessAborted = True
                    Exit For  'Leave the Code for the Company and move to the next company
                End If

            Next

            If Not gobjGlobalData.PayAllCompanies Then
                rprgEmployeesProcessed.Visible = False
                rprgEmployeesProcessed.Value = rprgEmployeesProcessed.Minimum
            End If

            If Not mblnProcessAborted Then
                If Not gobjGlobalData.PayAllCompanies Then
                    ' vblnPayAll and vblnCloseAll change only in bulk mode, so in single mode this
                    ' reflects the requested action. rlngAnomaliesCount includes any value the
                    ' caller passed in.
                    Select Case True
                        Case vblnPayAll
                            If mintEmployeesPaid = 1 Then
                                mstrEmployee = "employee"
                            Else
                                mstrEmployee = "employees"
                            End If
                            If mintEmployeeClosurePayPeriodCount > 0 Then
                                ' For example, 3 paid, 1 rejected and 2 warnings give "3 employees
                                ' paid - 1 rejected - 2 Warnings". "Warning" is pluralised only
                                ' above one, so zero reads "0 Warning".
                                mstrMessage = mintEmployeesPaid & " " & mstrEmployee & " paid - " & rlngAnomaliesCount & " rejected - " & rlngWarningsCount & " Warning"
                            Else
                                mstrMessage = mintEmployeesPaid & " " & mstrEmployee & " paid - " & rlngAnomaliesCount & " rejected - " & rlngWarningsCount & " Warning"
                            End If
                            If rlngWarningsCount > 1 Then
                                mstrMessage = mstrMessage & "s"
                            End If
                        Case vblnCloseAll
                            If mintEmployeesClosed = 1 Then
                                mstrEmployee = "employee"
                            Else
                                mstrEmployee = "employees"
                            End If
                            mstrMessage = mintEmployeesClosed & "  " & mstrEmployee & " closed - " & rlngAnomaliesCount & " rejected- " & rlngWarningsCount & " Warning"
                            If rlngWarningsCount > 1 Then
                                mstrMessage = mstrMessage & "s"
                            End If
                    End Select

                    DisplayInformationMessage(mstrMessage)
                Else
                    ' In bulk mode no message is shown; this company's paid and closed counts are
                    ' added to the caller's running totals.
                    rlngPaidCount = rlngPaidCount + mintEmployeesPaid
                    rlngClosedCount = rlngClosedCount + mintEmployeesClosed
                End If


                ' Report 50 is opened only in single-company mode and only when there is something
                ' to show.
                If (rlngAnomaliesCount > 0 Or rlngWarningsCount > 0) And Not gobjGlobalData.PayAllCompanies Then
                    Dim objReport As clsReportValues
                    objReport = New clsReportValues
                    objReport.ReportId = 50 'Anomaly Report
                    InitReport(objReport, Nothing)

                    objReport = Nothing
                End If

            End If

        Else
            ' The "no employees" anomaly record is always written, but the count reaches
            ' rlngAnomaliesCount only through the Else branch, which runs in bulk mode or when
            ' nothing was counted yet.
            mintEmployeeClosurePayPeriodCount = mintEmployeeClosurePayPeriodCount + 1
            mblnSuccess = InsertReportPayAnomalyRecord(mstrApplyEmployeeName, mstrApplyEmployeeNo, "There are no employees to process for this company", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

            If (rlngAnomaliesCount > 0 Or rlngWarningsCount > 0) And Not gobjGlobalData.PayAllCompanies Then
                Dim objReport As clsReportValues
                objReport = New clsReportValues
                objReport.ReportId = 50 'Anomaly Report

                objReport = Nothing
            Else
                rlngAnomaliesCount = rlngAnomaliesCount + mintEmployeeClosurePayPeriodCount
            End If
        End If
        mcolEmployeesForCompany = Nothing
        mcolCompanysForEmployee = Nothing
        mcolEmployee = Nothing

        ' Reached only after a run without runtime errors, including aborted runs, so True does
        ' not mean every employee was paid.
        ProcessCompany = True

        mfrmMain = Nothing

        ' Keeps the normal path from falling into the error handler.
        Exit Function

' Entered from any failing statement above through On Error GoTo; Err.Raise passes the same error
' number and description on to the caller.
ProcessCompany_Error:

        With Err()
            ' The error is re-raised to the caller. A Source of just "GALNETEC" is relabelled so
            ' the report names this routine.
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ProcessCompany"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


End Module
