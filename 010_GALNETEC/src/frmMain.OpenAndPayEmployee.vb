' Prepares the current employee's next pay run on the main payroll form. It loads the employee's
' pay history, finds the pay or tax period number and payslip date from the company calendar for
' the employee's frequency, and checks join date, calendar acceptance, NI code and payroll status
' before the period is opened. After taking the employee lock it resets the form's per-pay
' collections, then chooses a first, current or next period through PopulateEmployeesPayPeriod
' based on the last pay status. It finishes by settling the payslip date and running age, minimum
' wage and NI checks. Most work reads or writes form fields and the shared gobjGlobalData, so the
' order of steps matters.
#Region "Option Explicit statements"
Option Explicit On
Imports GALNETEC.modGeneric
Imports GALNETEC.modConstants
Imports GALNETEC.modMain
Imports GALNETEC.modEnums
Imports System.Data.SqlClient
Imports CYRITO
Imports GalneRen.Generic
Imports GalneRen.Generic.Constants
Imports GALNETEC.modDeclarations

#End Region

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Open and Pay Procedures"

#Region "OpenandPayEmployee"

    ''' <summary>
    ''' The result is whatever lblnSuccess last held, and several database calls overwrite it along
    ''' the way. Paths that leave through Exit Function never set the function's own return value,
    ''' so they return False. Paths through PROC_EXIT return lblnSuccess.
    ''' </summary>
    Public Function OpenandPayEmployee() As Boolean
        'This subroutine is called when a user chooses to open and pay an employee. It sets the pay period to the last pay period entered for the employee.

        Dim lcolPays As clsPays 'collection of all payrecords the employee has
        Dim lblnAdd As Boolean
        Dim lblnSuccess As Boolean
        Dim lblnEmployeeNotTerminated As Boolean
        Dim ldtmPayDate As Date
        Dim ldtmPayslipDate As Date
        Dim lblnLeaving As Boolean
        Dim lblnDeceased As Boolean
        Dim lblnDeceasedLeave As Boolean
        Dim lblnFinalPay As Boolean
        Dim lintTaxYear As Integer
        Dim lintPayPeriodFrequency As Integer
        Dim lintNewPayFrequency As Integer
        Dim lintRTI_NIC As Integer
        Dim lintNICode As Integer
        Dim lstrFrequency As String
        Dim ldtmToday As Date
        Dim ldblNMW As Double
        Dim ldblRate As Double
        Dim lintAgeOnPayPeriodEnd As Integer
        Dim lblnOver21 As Boolean
        Dim ldtmLastPayDate As Date
        Dim lfrmFinalPayment As frmFinalPayment
        Dim lcolLUNICode As clsLUNICodes
        Dim lstrPayPeriodType As String
        Dim lstrNICode As String
        Dim lstrNICodeDetails As String
        Dim lintPrevPayFrequency As Integer
        Dim lstrName As String
        Dim lfrmNIC As frmNICRebate
        Dim lobjTotals As clsEOYTotals
        Dim lintOriginalNICode As Integer
        Dim lstrOriginalCurTaxCode As String
        Dim lblnOriginalCumulativeTaxBasis As Boolean
        Dim lblnPayDateTesting As Boolean
        Dim lstrpaystatuschange As String
        Dim lintCurrentRecord As Integer
        Dim lintEmployee As Integer
        Dim lintMessageValue As Integer
        Dim lblnTerminateMidPayPeriod As Boolean
        Dim lblnPopulating As Boolean
        Dim lstrMessage As String
        Dim lstrScheme As String

        ' Starts empty and is passed to ReturnPayFrequency and SetNewTaxWM.
        Dim healthcashplanUserID As String = ""

        ' Starts at the default setting value, so the later test against
        ' dtm_DEFAULT_VALUE_CHECKING only passes once a real PayDate has been copied in from a pay
        ' record.
        ldtmLastPayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        ldblRate = 0
        lstrOriginalCurTaxCode = ""
        lblnOriginalCumulativeTaxBasis = False
        lintOriginalNICode = 0

        ' Any runtime error from here on jumps to PROC_ERR, which raises the error again to the
        ' caller.
        On Error GoTo PROC_ERR

        ' The warning, RTI and note controls are hidden first so nothing shown for a previously
        ' opened employee stays visible; the note button comes back only when this employee has
        ' notes and the user is in QPayMode.
        Me.lblWarning.Visible = False
        Me.cmdRTI.Visible = False
        Me.cmdViewNote.Visible = False

        If Len(gobjGlobalData.CurrentEmployee.Notes) > 0 And gobjGlobalData.CurrentUser.QPayMode = True Then
            Me.cmdViewNote.Visible = True
        End If

        ' Drops the pension fund collection held for any previously opened employee.
        mcolEmployeePensionFunds = Nothing

        ' SkipEmployee can be set later during bulk processing; when it is, the method exits early
        ' with False.
        SkipEmployee = False

        EmployeeLoaded = False
        SecondPayment = 0
        ldtmToday = Today

        ' The first four characters of TaxYear give the year used for the minimum wage cutoff and
        ' the GetNationalMinimumWage call; CInt raises if they are not numeric, and control then
        ' goes to PROC_ERR.
        lintTaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4))

        ' This first reading of the frequency is also stored globally. In the branch below that
        ' has pay history, it is read again after SetPayfrequencyFromPayHistory.
        lintPayPeriodFrequency = ReturnPayFrequency(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), healthcashplanUserID)
        gobjGlobalData.PayFrequency = CType(lintPayPeriodFrequency, qgPayFrequencyEnum)

        'get the last record for the employee and pass it to the get latest pay period object function
        lcolPays = New clsPays
        ' All pay records for the employee are loaded here. The same collection decides later
        ' whether a first period is opened (empty) or the latest record is reused.
        lblnSuccess = gobjCYRITO.TorteTecSelectPayForEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), lcolPays)

        If lcolPays.Count > 0 Then
            'if no records exist then the pay period will default to the first record of the tax year.

            mObjPay = Me.GetLatestPayPeriodObject(lcolPays)

            Call ClearID(mObjPay)

            ' In bureau bulk processing the frequency is taken from the period after the last one
            ' paid; otherwise it is taken from the current period.
            If gobjGlobalData.BureauBulkPay = True And gobjGlobalData.BulkProcess = True Then
                SetPayfrequencyFromPayHistory(CInt(mObjPay.TaxWM), qgPayPeriodEnum.qgPayPeriodnext, True)
            Else
                SetPayfrequencyFromPayHistory(CInt(mObjPay.TaxWM), qgPayPeriodEnum.qgPayPeriodCurrent, True)
            End If

            ' Read again after SetPayfrequencyFromPayHistory, so the mismatch test further down
            ' compares against the frequency as it stands after that call.
            lintPayPeriodFrequency = ReturnPayFrequency(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), healthcashplanUserID)

            Dim lcolLUPayFrequencys As New clsLUPayFrequencys
            ' Looks up the frequency of the latest pay record. The text is upper-cased so the
            ' match ignores case. For example, "2-Weekly" becomes "2-WEEKLY", which gives 3, with
            ' lintRTI_NIC set to 52. If the lookup fails, lintNewPayFrequency keeps its default 0,
            ' and the global PayFrequency keeps the value set earlier.
            If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", CInt(mObjPay.FKLUPayFrequency), lcolLUPayFrequencys) Then
                lstrFrequency = UCase(lcolLUPayFrequencys.Item(1).PayFrequency)
                Select Case lstrFrequency

                    Case "MONTHLY"
                        lintNewPayFrequency = 1 'Monthly pay period 
                        lintRTI_NIC = mint_RTI_UNPAID

                    Case "WEEKLY"
                        lintNewPayFrequency = 2 'Weekly pay period
                        lintRTI_NIC = 52

                    Case "2-WEEKLY"
                        lintNewPayFrequency = 3 'Two weekly pay period
                        lintRTI_NIC = 52

                    Case "4-WEEKLY"
                        lintNewPayFrequency = 4 'Four weekly pay period dates
                        lintRTI_NIC = 52

                    Case "QUARTERLY"
                        lintNewPayFrequency = 5 'Quarterly table
                        lintRTI_NIC = mint_RTI_UNPAID

                    Case "HALF-YEARLY"
                        lintNewPayFrequency = 6 'Six monthly table
                        lintRTI_NIC = mint_RTI_UNPAID

                    Case "ANNUAL"
                        lintNewPayFrequency = 7 'Annual table
                        lintRTI_NIC = mint_RTI_UNPAID

                    Case Else
                        lintNewPayFrequency = 0
                        lintRTI_NIC = mint_RTI_UNPAID
                End Select
                gobjGlobalData.PayFrequency = CType(lintNewPayFrequency, qgPayFrequencyEnum)
            End If
            ' The frequency on the last pay record differs from the employee's current frequency.
            ' LastPayStatus is set to 6 so that the status switch further down reopens the current
            ' period. SetNewTaxWM converts the period number, and the converted number is copied
            ' into PayWM, TaxWM and the employee's LastPayWM, LastTaxWM and StartPayWM.
            If lintNewPayFrequency <> lintPayPeriodFrequency Then

                gobjGlobalData.CurrentEmployee.LastPayStatus = 6

                With mObjPay
                    mObjPay.PayWM = SetNewTaxWM(mObjPay.PayWM, lcolLUPayFrequencys.Item(1).PayFrequency, healthcashplanUserID)
                    mObjPay.TaxWM = mObjPay.PayWM
                    gobjGlobalData.CurrentEmployee.LastPayWM = mObjPay.PayWM
                    gobjGlobalData.CurrentEmployee.LastTaxWM = mObjPay.PayWM
                    gobjGlobalData.CurrentEmployee.StartPayWM = mObjPay.PayWM
                End With

            End If

        Else

            ' With no pay history, the frequency comes from the employee record instead of a past
            ' pay. The mapping is the same as in the branch above.
            Dim lcolLUPayFrequencys As New clsLUPayFrequencys
            If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", CInt(gobjGlobalData.CurrentEmployee.FKLUPayFrequency), lcolLUPayFrequencys) Then
                lstrFrequency = UCase(lcolLUPayFrequencys.Item(1).PayFrequency)
                Select Case lstrFrequency

                    Case "MONTHLY"
                        lintNewPayFrequency = 1 'Monthly pay period 
                        lintRTI_NIC = mint_RTI_UNPAID

                    Case "WEEKLY"
                        lintNewPayFrequency = 2 'Weekly pay period
                        lintRTI_NIC = 52

                    Case "2-WEEKLY"
                        lintNewPayFrequency = 3 'Two weekly pay period
                        lintRTI_NIC = 52

                    Case "4-WEEKLY"
                        lintNewPayFrequency = 4 'Four weekly pay period dates
                        lintRTI_NIC = 52

                    Case "QUARTERLY"
                        lintNewPayFrequency = 5 'Quarterly table
                        lintRTI_NIC = mint_RTI_UNPAID

                    Case "HALF-YEARLY"
                        lintNewPayFrequency = 6 'Six monthly table
                        lintRTI_NIC = mint_RTI_UNPAID

                    Case "ANNUAL"
                        lintNewPayFrequency = 7 'Annual table
                        lintRTI_NIC = mint_RTI_UNPAID

                    Case Else
                        lintNewPayFrequency = 0
                        lintRTI_NIC = mint_RTI_UNPAID
                End Select

                gobjGlobalData.PayFrequency = CType(lintNewPayFrequency, qgPayFrequencyEnum)
            End If
        End If


        ' Employees who joined after a fixed cutoff date, who have no recorded tax period (0 or
        ' -1) and who have no positive StartPayWM have their period found from the calendar row
        ' that contains their join date. Otherwise the row is matched on LastPayWM.
        If CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) > CDate2Julian("06/04/2018") Then
            If gobjGlobalData.CurrentEmployee.LastTaxWM = 0 Or gobjGlobalData.CurrentEmployee.LastTaxWM = -1 Then
                If gobjGlobalData.CurrentEmployee.StartPayWM < 1 Then
                    lblnPayDateTesting = True
                End If
            Else
            End If
        End If


        ' Each frequency reads its own company calendar: weekly (2), two-weekly (3), four-weekly
        ' (4), and the monthly calendar for every other value, including quarterly, half-yearly,
        ' annual and 0. The first loop fixes PayWM. The second loop takes that row's end date as
        ' the payslip date. The letter in lstrPayPeriodType is used only in the join-date warning.
        Select Case lintPayPeriodFrequency
            Case 2

                Dim lobjCompanyWeeks As New clsCompanyWeeks

                lstrPayPeriodType = "W"
                If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lobjCompanyWeeks) Then

                    For Each lobjCompanyWeeks1 As clsCompanyWeek In lobjCompanyWeeks.CollectionObj

                        ' In join-date mode, the week whose start and end dates both bracket the
                        ' join date is chosen, with both ends inclusive. A join date equal to a
                        ' week's end date therefore selects that week. The same number is written
                        ' to the pay and tax period and to the employee's LastPayWM and
                        ' StartPayWM.
                        If lblnPayDateTesting = True Then
                            If CDate2Julian(lobjCompanyWeeks1.WeekStartDate) <= CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) And CDate2Julian(lobjCompanyWeeks1.WeekEndDate) >= CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) Then
                                mObjPay.PayWM = lobjCompanyWeeks1.WeekNumber
                                mObjPay.TaxWM = lobjCompanyWeeks1.WeekNumber
                                gobjGlobalData.CurrentEmployee.LastPayWM = lobjCompanyWeeks1.WeekNumber
                                gobjGlobalData.CurrentEmployee.StartPayWM = lobjCompanyWeeks1.WeekNumber
                                Exit For
                            End If
                        Else
                            ' Otherwise PayWM is set to the week matching the employee's
                            ' LastPayWM. If no week matches, PayWM keeps the value it already had.
                            If gobjGlobalData.CurrentEmployee.LastPayWM = lobjCompanyWeeks1.WeekNumber Then
                                mObjPay.PayWM = lobjCompanyWeeks1.WeekNumber
                                Exit For

                            End If
                        End If
                    Next

                    ' If no calendar week carries PayWM, ldtmPayslipDate keeps the Date default of
                    ' midnight. The join-date check below excludes that value.
                    For Each lobjCompanyWeeks2 As clsCompanyWeek In lobjCompanyWeeks.CollectionObj
                        If lobjCompanyWeeks2.WeekNumber = mObjPay.PayWM Then
                            ldtmPayslipDate = lobjCompanyWeeks2.WeekEndDate
                            Exit For
                        End If
                    Next

                End If

            Case 3

                lstrPayPeriodType = "T"
                Dim lobjCompanyTwoWeek As New clsCompanyTwoWeeks
                If gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lobjCompanyTwoWeek) Then

                    For Each lobjCompanyTwoWeek1 As clsCompanyTwoWeek In lobjCompanyTwoWeek.CollectionObj
                        If lblnPayDateTesting = True Then
                            If CDate2Julian(lobjCompanyTwoWeek1.WeekStartDate) <= CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) And CDate2Julian(lobjCompanyTwoWeek1.WeekEndDate) >= CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) Then
                                mObjPay.PayWM = lobjCompanyTwoWeek1.WeekNumber
                                mObjPay.TaxWM = lobjCompanyTwoWeek1.WeekNumber
                                gobjGlobalData.CurrentEmployee.LastPayWM = lobjCompanyTwoWeek1.WeekNumber
                                gobjGlobalData.CurrentEmployee.StartPayWM = lobjCompanyTwoWeek1.WeekNumber
                                Exit For
                            End If
                        Else
                            If gobjGlobalData.CurrentEmployee.LastPayWM = lobjCompanyTwoWeek1.WeekNumber Then
                                mObjPay.PayWM = lobjCompanyTwoWeek1.WeekNumber
                                Exit For
                            End If
                        End If
                    Next

                    ' A two-weekly period still at 0 is forced to 2 before the end-date lookup, so
                    ' a row numbered 2, if the calendar has one, supplies the payslip date.
                    If mObjPay.PayWM = 0 Then
                        mObjPay.PayWM = 2
                    End If

                    For Each lobjCompanyTwoWeek2 As clsCompanyTwoWeek In lobjCompanyTwoWeek.CollectionObj
                        If lobjCompanyTwoWeek2.WeekNumber = mObjPay.PayWM Then
                            ldtmPayslipDate = lobjCompanyTwoWeek2.WeekEndDate
                            Exit For
                        End If
                    Next
                End If

            Case 4

                lstrPayPeriodType = "F"
                Dim lobjCompanyFourWeeks As New clsCompanyFourWeeks
                If gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lobjCompanyFourWeeks) Then
                    For Each lobjCompanyFourWeek As clsCompanyFourWeek In lobjCompanyFourWeeks.CollectionObj

                        If lblnPayDateTesting = True Then
                            If CDate2Julian(lobjCompanyFourWeek.WeekStartDate) <= CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) And CDate2Julian(lobjCompanyFourWeek.WeekEndDate) >= CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) Then
                                mObjPay.PayWM = lobjCompanyFourWeek.WeekNumber
                                mObjPay.TaxWM = lobjCompanyFourWeek.WeekNumber
                                gobjGlobalData.CurrentEmployee.LastPayWM = lobjCompanyFourWeek.WeekNumber
                                gobjGlobalData.CurrentEmployee.StartPayWM = lobjCompanyFourWeek.WeekNumber
                                Exit For
                            End If
                        Else
                            If gobjGlobalData.CurrentEmployee.LastPayWM = lobjCompanyFourWeek.WeekNumber Then
                                mObjPay.PayWM = lobjCompanyFourWeek.WeekNumber
                                Exit For
                            End If
                        End If
                    Next

                    For Each lobjCompanyfourWeek2 As clsCompanyFourWeek In lobjCompanyFourWeeks.CollectionObj
                        ' For four-weekly pay, any PayWM below 4 matches the first row in the
                        ' calendar collection whatever its number. PayWM 0 or 1 therefore takes
                        ' the first row's end date, while PayWM 8 needs an exact match.
                        If lobjCompanyfourWeek2.WeekNumber = mObjPay.PayWM Or mObjPay.PayWM < 4 Then
                            ldtmPayslipDate = lobjCompanyfourWeek2.WeekEndDate
                            Exit For
                        End If
                    Next
                End If

            Case Else
                Dim lobjCompanyMonths As New clsCompanyMonths
                lstrPayPeriodType = "M"
                If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lobjCompanyMonths) Then
                    For Each lobjCompanyMonth As clsCompanyMonth In lobjCompanyMonths.CollectionObj

                        If lblnPayDateTesting = True Then
                            If CDate2Julian(lobjCompanyMonth.MonthStartDate) <= CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) And CDate2Julian(lobjCompanyMonth.MonthEndDate) >= CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) Then
                                mObjPay.PayWM = lobjCompanyMonth.MonthNumber
                                mObjPay.TaxWM = lobjCompanyMonth.MonthNumber
                                gobjGlobalData.CurrentEmployee.LastPayWM = lobjCompanyMonth.MonthNumber
                                gobjGlobalData.CurrentEmployee.StartPayWM = lobjCompanyMonth.MonthNumber
                                Exit For
                            End If
                        Else
                            ' An employee with a start month but no paid month takes StartPayWM
                            ' directly, on the first row, without checking that the month exists
                            ' in the calendar. For example, StartPayWM 3 with LastPayWM 0 gives
                            ' PayWM 3.
                            If gobjGlobalData.CurrentEmployee.StartPayWM > 0 And gobjGlobalData.CurrentEmployee.LastPayWM = 0 Then
                                mObjPay.PayWM = gobjGlobalData.CurrentEmployee.StartPayWM
                                Exit For
                            Else
                                If gobjGlobalData.CurrentEmployee.LastPayWM = lobjCompanyMonth.MonthNumber Then
                                    mObjPay.PayWM = lobjCompanyMonth.MonthNumber
                                    Exit For
                                End If
                            End If

                        End If
                    Next

                    ' The payslip date is the end date of the month whose number equals PayWM. If
                    ' none matches, it stays at the Date default.
                    For Each lobjCompanyMonth1 As clsCompanyMonth In lobjCompanyMonths.CollectionObj
                        If lobjCompanyMonth1.MonthNumber = mObjPay.PayWM Then
                            ldtmPayslipDate = lobjCompanyMonth1.MonthEndDate
                            Exit For
                        End If
                    Next
                End If


        End Select

        ' The cutoff is built from fixed day and month text plus the tax year, and CDate reads it
        ' in the current culture's date order. A payslip date never set stays at the Date default,
        ' which is earlier than any cutoff, so lblnOver21 is True.
        If ldtmPayslipDate < CDate("01/10/" & lintTaxYear) Then
            lblnOver21 = True 'Set lblnOver21 so Minimum Wage rate does not apply
        Else
            lblnOver21 = False
        End If

        ' OpenAndPaying stays True until PROC_EXIT. Passing lblnAdd as True to SetEmployeeLock
        ' takes the lock. Later refusals pass False with "Cancel" to release it.
        mblnFinalPayment = False
        OpenAndPaying = True
        lblnAdd = True

        ' When the lock cannot be taken the method returns False. The period numbers and global
        ' frequency changed above are not rolled back.
        If Me.SetEmployeeLock(lblnAdd, "Open and Pay Employee") = False Then

            lblnSuccess = False
            GoTo PROC_EXIT

        End If

        'Need to check if employee is being added at the end of this pay period
        If CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) > CDate2Julian(ldtmPayslipDate) And gobjGlobalData.BureauBulkPay = False And ldtmPayslipDate <> CDate("#12:00:00 AM#") Then
            If gobjGlobalData.BulkProcess = True Then
                gobjGlobalData.AnomalyReport = "Employee start date after pay period."
            Else
                ' The date in this message comes from the form field mdtmCurrentPeriodEndDate, not
                ' from the payslip date compared above. IIf prints "Month" only for type M and
                ' "Week" for W, T and F.
                Call DisplayWarningMessage("The employee start date (" & gobjGlobalData.CurrentEmployee.JoinDate & ") is after the end of this pay period (" & lstrPayPeriodType & mObjPay.PayWM & " - " & mdtmCurrentPeriodEndDate & ")." & _
                Environment.NewLine & Environment.NewLine & "Please change your Start at Pay " & IIf(lstrPayPeriodType = "M", "Month", "Week") & " within Employee Maintenance.")
                Dim lfrmEmployeeChanges As New frmEmployeeChanges

                With lfrmEmployeeChanges
                    .StartPKEmployee = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                    .StartTabIndex = qgEmployeeTabNumberEnum.qgTabSearch
                    .ShowDialog()
                End With

            End If
            lblnSuccess = False
            GoTo PROC_EXIT
        End If

        ' In QPayMode, a company whose calendar dates have not been accepted cannot be paid. The
        ' user is sent to the calendar tab of company maintenance and the method returns False.
        If gobjGlobalData.CurrentCompany.PayPeriodsAccepted = False And gobjGlobalData.CurrentUser.QPayMode = True Then
            lblnSuccess = False

            DisplayWarningMessage("Payslip Dates and Pay Period End Dates have not been accepted" & vbCrLf & vbCrLf & "Please check then Accept all Dates in the Calendar tab of the Company maintenance form before performing a calculation")
            Call frmMDI.mnuCompanyMaintenance(qgCompanyTabNumberEnum.qgTabCalendar)
            GoTo PROC_EXIT

        End If

        ' From here the form works in open-and-pay calculation mode with the per-period NI and
        ' rebate state reset. The NI refund code starts as the employee's current NI code.
        Call Me.DisableButtons()
        CalculationMode = qgCalculationModeEnum.qgCalculationModeOpenAndPay
        NIApplicableFromPeriod = 0
        gobjGlobalData.NICCodeforRefund = ""

        mblnRestartExistingPayPeriod = False

        mblnTaxRebateDue = False


        mlngNIRefundCode = CInt(gobjGlobalData.CurrentEmployee.FKLUNICode)
        HasBeenCalculated = False

        'Open all the employee AEO records and add them to the collection. 
        lintEmployee = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
        ' The employee's AEO and deduction records are reloaded for this employee.
        ' DeleteDeductionsWithNoBalance runs after the period has been chosen, so it receives the
        ' mObjPay set above.
        mcolEmployeeAEOs = New clsEmployeeAEOs
        lblnSuccess = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeAEO", "Employee", lintEmployee, mcolEmployeeAEOs, "")

        mcolEmployeeDeductions = New clsEmployeeAdditionDeductions
        lblnSuccess = gobjCYRITO.TorteTecSelectEmployeeDeductions(lintEmployee, mcolEmployeeDeductions)
        DeleteDeductionsWithNoBalance(mcolEmployeeDeductions, gobjGlobalData.CurrentEmployee, mObjPay)

        ' Builds the name used in messages below. It is "Surname, Forenames" when the company
        ' displays forenames, "Surname, " followed by initials from GetInitialsFromName when it
        ' does not, and the surname alone when there are no forenames.
        lstrName = ""
        With gobjGlobalData.CurrentEmployee

            If .Forenames <> "" Then
                If gobjGlobalData.CurrentCompany.DisplayForenames = True Then
                    lstrName = .Surname & ", " & .Forenames
                Else
                    lstrName = .Surname & ", " & GetInitialsFromName(.Forenames)
                End If
            Else
                lstrName = .Surname
            End If
        End With

        ' The NI letter is the first character of the employee's NI code from the lookup. An
        ' employee with no NI code key cannot be opened: a warning is shown, the lock is released
        ' and the method returns False.
        If gobjGlobalData.CurrentEmployee.FKLUNICode > 0 Then
            lcolLUNICode = New clsLUNICodes
            lblnSuccess = gobjCYRITO.TorteTecSelectEntity("LUNICode", CInt(gobjGlobalData.CurrentEmployee.FKLUNICode), lcolLUNICode)

            lstrNICode = LeftString((lcolLUNICode.Item(1)).NICode, 1)
        Else
            DisplayWarningMessage("Final payment after leaving should be entered in the first pay period of the following tax year")
            lblnSuccess = False
            lblnAdd = False
            Call Me.SetEmployeeLock(lblnAdd, "Cancel")
            GoTo PROC_EXIT
        End If

        lblnLeaving = False
        lblnEmployeeNotTerminated = False

        Dim lcolLUPayrollStatuss As clsLUPayrollStatuss
        Dim lobjLUPayrollStatus As clsLUPayrollStatus

        ' Matches the employee's payroll status key against the lookup rows described exactly as
        ' "Left", "On-hold" and "Deceased". Each sets its own flag, and any other status sets
        ' none.
        lcolLUPayrollStatuss = New clsLUPayrollStatuss
        Call SelectLUPayrollStatusRecords(lcolLUPayrollStatuss)
        For Each lobjLUPayrollStatus In lcolLUPayrollStatuss.CollectionObj

            With lobjLUPayrollStatus

                If .PayrollStatus = "Left" Then
                    If gobjGlobalData.CurrentEmployee.FKLUPayrollStatus = .PKLUPayrollStatus Then
                        lblnLeaving = True
                    End If
                ElseIf .PayrollStatus = "On-hold" Then
                    If gobjGlobalData.CurrentEmployee.FKLUPayrollStatus = .PKLUPayrollStatus Then
                        lblnEmployeeNotTerminated = True
                    End If
                ElseIf .PayrollStatus = "Deceased" Then
                    If gobjGlobalData.CurrentEmployee.FKLUPayrollStatus = .PKLUPayrollStatus Then
                        lblnDeceased = True
                    End If
                End If

            End With

        Next


        If lblnLeaving = True Then


            ' A leaver is refused when the tax period equals lintRTI_NIC and the last pay status
            ' is 3. For weekly-based frequencies lintRTI_NIC is 52, so TaxWM 52 with status 3 is
            ' refused. Any other leaver goes through CheckLeaveDate with the number of existing
            ' pay records.
            If mObjPay.TaxWM = lintRTI_NIC And gobjGlobalData.CurrentEmployee.LastPayStatus = 3 Then
                DisplayWarningMessage("Final payment after leaving should be entered in the first pay period of the following tax year")
                lblnSuccess = False
                lblnAdd = False
                Call Me.SetEmployeeLock(lblnAdd, "Cancel")
                GoTo PROC_EXIT
            Else
                Call Me.CheckLeaveDate(lblnLeaving, lcolPays.Count)
            End If
        End If

        ' For a deceased employee with a P45 status recorded and an NI letter other than X, tax
        ' switches to BR on a non-cumulative basis before the leave date is checked.
        If lblnDeceased = True Then
            If gobjGlobalData.CurrentEmployee.P451Status.Length > 0 And lstrNICode <> "X" Then
                gobjGlobalData.CurrentEmployee.CurTaxCode = "BR"
                gobjGlobalData.CurrentEmployee.CumulativeTaxBasis = False
            End If
            Call Me.CheckLeaveDate(lblnDeceasedLeave, lcolPays.Count)

        End If

        ' lblnAdd is back to True after the leaver checks. From here it only turns False when the
        ' user declines or cancels below, or when the period falls in the next tax year.
        lblnAdd = True

        mblnFinalPayment = False
        lblnFinalPay = False

        BonusArrears = False
        FinalWage = False

        ' The final-payment prompts only run interactively for leavers and deceased employees.
        ' Bulk processing carries on with lblnAdd True.
        If (lblnLeaving Or lblnDeceased) And gobjGlobalData.BulkProcess = False Then


            ' For a deceased employee whose last pay status is 7, the date of the last paid record
            ' is found. The last record is tried first, then the one before it, and each must have
            ' PayStatus 3.
            If lblnDeceased = True And gobjGlobalData.CurrentEmployee.LastPayStatus = 7 Then
                Dim lcolPays1 As New clsPays

                If gobjCYRITO.TorteTecSelectPayForEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), lcolPays1) Then

                    If lcolPays1.Count > 0 Then
                        If lcolPays1.Item(lcolPays.Count).PayStatus = 3 Then
                            ldtmLastPayDate = lcolPays.Item(lcolPays.Count).PayDate
                        Else
                            If lcolPays1.Count > 1 Then
                                If lcolPays1.Item(lcolPays.Count - 1).PayStatus = 3 Then
                                    ldtmLastPayDate = lcolPays.Item(lcolPays.Count - 1).PayDate
                                End If
                            End If
                        End If

                    End If

                End If

                ' A real paid date later than the leave date means the employee is treated as
                ' terminated part-way through the pay period.
                If ldtmLastPayDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    If CDate2Julian(ldtmLastPayDate) > CDate2Julian(gobjGlobalData.CurrentEmployee.LeaveDate) Then
                        lblnTerminateMidPayPeriod = True
                    End If
                End If
            End If


            ' In the mid-period case, answering Yes to the P45 question moves the employee to
            ' non-cumulative tax with code 0T, or leaves NT as it is. Either answer then sets the
            ' NI code to the lookup row whose code starts with X; if several do, the last one
            ' wins. The final payment flags are set without showing the final payment dialog.
            If lblnTerminateMidPayPeriod = True Then
                If MsgBox("Have you completed a P45 for this employee?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then
                    gobjGlobalData.CurrentEmployee.CumulativeTaxBasis = False
                    If gobjGlobalData.CurrentEmployee.CurTaxCode = "NT" Then
                        gobjGlobalData.CurrentEmployee.CurTaxCode = "NT"
                    Else
                        gobjGlobalData.CurrentEmployee.CurTaxCode = "0T"
                    End If

                Else

                End If
                lcolLUNICode = New clsLUNICodes
                Call SelectLUNICodeRecords(lcolLUNICode)
                For Each lobjLUNICode As Object In lcolLUNICode.CollectionObj
                    If LeftString(CStr(lobjLUNICode.NICode), 1) = "X" Then
                        gobjGlobalData.CurrentEmployee.FKLUNICode = CLng(lobjLUNICode.PKLUNICode)
                    End If
                Next

                FinalWage = True
                mblnFinalPayment = True
                lblnFinalPay = True
            Else

                ' Answering Yes saves the current tax code, basis and NI code first, so they can
                ' be put back on the employee after population. Cancelling the final payment
                ' dialog makes lblnAdd False, and nothing is opened.
                If MsgBox("Is this a Final Payment ?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then

                    lstrOriginalCurTaxCode = gobjGlobalData.CurrentEmployee.CurTaxCode
                    lblnOriginalCumulativeTaxBasis = gobjGlobalData.CurrentEmployee.CumulativeTaxBasis
                    lintOriginalNICode = CInt(gobjGlobalData.CurrentEmployee.FKLUNICode)
                    mblnFinalPayment = True
                    lblnFinalPay = True
                    lfrmFinalPayment = New frmFinalPayment
                    lfrmFinalPayment.ShowDialog()
                    lblnAdd = Not (lfrmFinalPayment.CancelForm)

                    If lfrmFinalPayment.BonusArrears = True Then
                        BonusArrears = True
                    End If

                    If lfrmFinalPayment.FinalWage = True Then
                        FinalWage = True
                    End If

                    lfrmFinalPayment = Nothing

                Else
                    ' Declining stops the open and tells the user that the status must be changed
                    ' to ACTIVE. The wording depends on the status flag that was set.
                    lblnAdd = False
                    If lblnLeaving = True Then

                        lstrpaystatuschange = lstrName & " has left. Status must be changed to ACTIVE to process."

                    Else
                        If lblnDeceased = True Then

                            lstrpaystatuschange = lstrName & " is Deceased. Status must be changed to ACTIVE to process."

                        Else

                            lstrpaystatuschange = lstrName & " is On-Hold. Status must be changed to ACTIVE to process."

                        End If
                    End If

                    DisplayInformationMessage(lstrpaystatuschange)

                End If
            End If

        End If

        ' Everything from here runs only when no check above refused or cancelled the open.
        If lblnAdd = True Then

            Calculated = False

            ' Outside bureau bulk pay, the per-pay NI, addition, deduction, pension and holiday
            ' collections are created or emptied so nothing from another employee or period
            ' carries into this one. Bureau bulk pay leaves them as they are.
            If gobjGlobalData.BureauBulkPay = False Then
                If mcolPayNIs Is Nothing Then
                    mcolPayNIs = New clsPayNIs
                Else
                    mcolPayNIs.Clear()
                End If

                If mcolPayAdditions Is Nothing Then
                    mcolPayAdditions = New clsPayAdditionDeductions
                Else
                    mcolPayAdditions.Clear()
                End If

                If mcolPayDeductions Is Nothing Then
                    mcolPayDeductions = New clsPayAdditionDeductions
                Else
                    mcolPayDeductions.Clear()
                End If

                If mcolPayPensionFunds Is Nothing Then
                    mcolPayPensionFunds = New clsPayPensionFunds
                Else
                    mcolPayPensionFunds.Clear()
                End If

                If mcolPayHolidays Is Nothing Then
                    mcolPayHolidays = New clsPayHolidays
                Else
                    mcolPayHolidays.Clear()
                End If
            End If

            mobjPayNIRebate = Nothing

            If lcolPays.Count > 0 Then

                ' The working pay object is taken again from the pay records loaded at the start,
                ' and it is flagged as a final payment or not before the period is populated.
                mObjPay = GetLatestPayPeriodObject(lcolPays)
                mObjPay.FinalPayment = lblnFinalPay

                If mObjPay Is Nothing Then
                    Call PopulateEmployeesPayPeriod(qgPayPeriodEnum.qgPayPeriodFirst)

                Else
                    ' The last pay status decides which period is opened. Statuses 1, 3 and 5 to 8
                    ' open the current or next period, 2 offers a restart, 0 opens the first
                    ' period, and 9 opens the next. Any other value populates nothing.
                    Select Case gobjGlobalData.CurrentEmployee.LastPayStatus

                        Case 1, 3, 5 To 8

                            ' Gives the last period number of a tax year for the frequency: 53
                            ' weekly, 54 two-weekly, 56 four-weekly, and mint_RTI_UNPAID
                            ' otherwise. A frequency of 0 matches no case, so the value stays 0.
                            Select Case gobjGlobalData.PayFrequency

                                Case 2 'Weekly
                                    lintPrevPayFrequency = 53
                                Case 3 'Two Weekly
                                    lintPrevPayFrequency = 54
                                Case 4
                                    lintPrevPayFrequency = 56
                                Case 1 'Monthly
                                    lintPrevPayFrequency = mint_RTI_UNPAID
                                Case 5 'Quarterly
                                    lintPrevPayFrequency = mint_RTI_UNPAID
                                Case 6 'Half-Yearly
                                    lintPrevPayFrequency = mint_RTI_UNPAID
                                Case 7 'Annual
                                    lintPrevPayFrequency = mint_RTI_UNPAID

                            End Select

                            ' An employee already paid (status 3) in that last period is told so,
                            ' and no period is populated. Otherwise statuses 1, 5, 6, 7 and 8
                            ' reopen the current period and status 3 moves on to the next. Status
                            ' 6 is set earlier when the frequency changed, so a frequency change
                            ' reopens the current period at the converted number.
                            If gobjGlobalData.CurrentEmployee.LastPayWM = lintPrevPayFrequency And gobjGlobalData.CurrentEmployee.LastPayStatus = 3 Then

                                DisplayInformationMessage(lstrName & " has already been paid for the last pay period in the current tax year")

                            Else
                                If gobjGlobalData.CurrentEmployee.LastPayStatus = 1 Or gobjGlobalData.CurrentEmployee.LastPayStatus = 5 Or gobjGlobalData.CurrentEmployee.LastPayStatus = 6 Or gobjGlobalData.CurrentEmployee.LastPayStatus = 7 Or gobjGlobalData.CurrentEmployee.LastPayStatus = 8 Then
                                    Call PopulateEmployeesPayPeriod(qgPayPeriodEnum.qgPayPeriodCurrent)

                                Else
                                    Call PopulateEmployeesPayPeriod(qgPayPeriodEnum.qgPayPeriodnext)
                                End If
                            End If

                            ' At tax period 53, 54 or 56, PayDateInNextTaxYear decides whether the
                            ' pay date falls in the following tax year. If it does, the lock is
                            ' released, controls are disabled and save-and-next is cleared. Bulk
                            ' processing then sets SkipEmployee, and the method exits further
                            ' down.
                            If mObjPay.TaxWM = 53 Or mObjPay.TaxWM = 54 Or mObjPay.TaxWM = 56 Then

                                mblnPayDateinNextYear = False
                                mblnPayDateinNextYear = PayDateInNextTaxYear()

                                If mblnPayDateinNextYear = True Then

                                    lblnAdd = False
                                    Call Me.SetEmployeeLock(lblnAdd, "Cancel")
                                    Call Me.EnableControls(False, False, False)
                                    SaveAndNext = False
                                    SaveAndNextPayPeriod = 0

                                    Calculated = False

                                    If gobjGlobalData.BulkProcess = True Then
                                        SkipEmployee = True
                                    End If

                                End If

                            End If

                        ' Status 2 means the last period was left open. On Yes (MsgBox returns 6),
                        ' if the employee's last tax period differs from the record's, the
                        ' employee takes the record's numbers and the next period is opened;
                        ' otherwise the current period is opened again. On No, the form switches
                        ' to load mode and shows the existing period unchanged.
                        Case 2

                            lstrpaystatuschange = lstrName & " has not been closed for this pay period." & vbCrLf & "Do you want to start the pay period again for this employee ?"

                            lintMessageValue = CInt(MsgBox(lstrpaystatuschange, MsgBoxStyle.YesNo Or vbQuestion, gobjGlobalData.CurrentVariant.ApplicationTitle))

                            If lintMessageValue = 6 Then 'Yes

                                If gobjGlobalData.CurrentEmployee.LastTaxWM <> mObjPay.TaxWM Then
                                    gobjGlobalData.CurrentEmployee.LastTaxWM = mObjPay.TaxWM
                                    gobjGlobalData.CurrentEmployee.LastPayWM = mObjPay.PayWM
                                    Call PopulateEmployeesPayPeriod(qgPayPeriodEnum.qgPayPeriodnext)

                                Else
                                    Call PopulateEmployeesPayPeriod(qgPayPeriodEnum.qgPayPeriodCurrent)
                                End If

                            Else

                                CalculationMode = qgCalculationModeEnum.qgCalculationModeLoad
                                mblnRestartExistingPayPeriod = False
                                Call PopulateEmployeesLastPayPeriod()

                            End If

                        Case 0  ' No Pay Status

                            Call PopulateEmployeesPayPeriod(qgPayPeriodEnum.qgPayPeriodFirst)

                        Case 9

                            Call PopulateEmployeesPayPeriod(qgPayPeriodEnum.qgPayPeriodnext)

                    End Select

                End If

            Else

                ' With no pay history the first period of the tax year is opened. The final
                ' payment flag is set after the call, on whatever mObjPay holds once it returns.
                Call PopulateEmployeesPayPeriod(qgPayPeriodEnum.qgPayPeriodFirst)
                mObjPay.FinalPayment = lblnFinalPay

            End If

            ' Interactively, a NEST change found by NESTCalculationChecks sets
            ' AbortCalculationForNextCheck, resets the form and exits with False. Pension worker
            ' changes are fetched when the last sync is more than seven days old; a sync eight
            ' days ago triggers a fetch, one six days ago does not.
            If gobjGlobalData.BulkProcess = False Then
                'Check to see if a NEST change was required.
                If NESTCalculationChecks(mObjPay.PayDate, mObjPay.FKLUPayFrequency, mObjPay.TaxWM) = True Then
                    AbortCalculationForNextCheck = True
                    Reset_Renamed()
                    Exit Function
                End If

                If gobjGlobalData.CurrentCompany.LastSyncedWithPensionProvider < Date.Now.AddDays(-7) Then
                    RetrieveWorkerChangesFromPensionSync()
                End If

            End If


            lcolPays = Nothing

            ' A skipped bulk employee leaves here with the result False, after the local
            ' references are released.
            If SkipEmployee = True Then

                lcolPays = Nothing
                lcolLUNICode = Nothing
                lobjLUPayrollStatus = Nothing
                lcolLUPayrollStatuss = Nothing
                Exit Function
            End If

            ' For a subcontractor opened interactively, the company's year-end totals row for the
            ' current month is checked, and the user is warned if its CIS monthly return is marked
            ' "S". Only the exact texts "Monthly", "Quarterly", "Half-Yearly" and "Annual" set the
            ' row index, to PayWM. Weekly frequencies leave it at 0, so the check is skipped; for
            ' example, monthly PayWM 4 checks the fourth row.
            If gobjGlobalData.BulkProcess = False Then
                If gobjGlobalData.CurrentEmployee.Subcontractor = True Then

                    lobjTotals = New clsEOYTotals

                    If gobjCYRITO.TorteTecSelectEntityByFK("EOYTotal", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), lobjTotals, "") Then

                        Dim lcolLUPayFrequencys As New clsLUPayFrequencys
                        If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", CInt(gobjGlobalData.CurrentEmployee.FKLUPayFrequency), lcolLUPayFrequencys) Then

                            lstrFrequency = lcolLUPayFrequencys.Item(1).PayFrequency
                            Select Case lstrFrequency

                                Case "Monthly", "Quarterly", "Half-Yearly", "Annual"
                                    lintCurrentRecord = CInt(mObjPay.PayWM)

                                Case "Weekly", "2-weekly", "4-weekly"

                            End Select
                        End If

                        If lintCurrentRecord > 0 Then
                            If lobjTotals.Item(lintCurrentRecord).CISMRStatus = "S" Then
                                DisplayWarningMessage("The CIS Monthly Return has already been submitted for this company.")
                            End If
                        End If

                    End If

                End If
            End If

            ' Populated is held False while the payslip date field is filled and validated, then
            ' put back to its earlier value.
            lblnPopulating = Populated
            Populated = False
            ' An empty payslip field, or one holding a date at or before the default checking
            ' value, takes the pay record's date. Any other date the user typed is kept as the pay
            ' date.
            If mecPayslipDate.Text = DateEmpty() Then
                ldtmPayDate = CDate(FormatString(mObjPay.PayDate, "dd/MM/yyyy"))
                mecPayslipDate.Text = FormatString(mObjPay.PayDate, "dd/MM/yyyy")
            Else
                ' Fix for Bureau for the rare event the user modifies the Slip Date instead of Process Date
                If CDate(mecPayslipDate.Text) <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    ldtmPayDate = CDate(FormatString(mObjPay.PayDate, "dd/MM/yyyy"))
                    mecPayslipDate.Text = FormatString(mObjPay.PayDate, "dd/MM/yyyy")
                Else
                    ldtmPayDate = CDate(FormatString(mecPayslipDate.Text, "dd/MM/yyyy"))
                End If
            End If

            ' When the configuration says to use the system date, today's date replaces whatever
            ' was chosen above, both in the field and as the pay date.
            If gobjGlobalData.CurrentConfiguration.UseSystemDate = True Then
                Me.mecPayslipDate.Text = FormatString(CStr(ldtmToday), "dd/MM/yyyy")
                ldtmPayDate = CDate(FormatString(Me.mecPayslipDate.Text, "dd/MM/yyyy"))
            End If

            ' An employee of retirement age on the pay date whose NI letter is not c, C, S or X
            ' gets a notice that the NI code may need changing. In bureau bulk pay the notice goes
            ' to the anomaly report instead.
            If IsEmployeeARetiree(gobjGlobalData.CurrentEmployee, ldtmPayDate) And InStr(1, "cCSX", lstrNICode) = 0 Then
                lstrpaystatuschange = "Employee has reached retirement age." & vbCrLf & vbCrLf & "NI Code may need to be changed."
                If gobjGlobalData.BureauBulkPay = False Then
                    DisplayInformationMessage(lstrpaystatuschange)
                Else
                    gobjGlobalData.AnomalyReport = lstrpaystatuschange
                End If
            End If

            ' In bulk processing, a real date on the pay record overwrites the field. Otherwise
            ' the record takes the field's date, so the two agree before validation.
            If gobjGlobalData.BulkProcess = True Then
                If mObjPay.PayDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    mecPayslipDate.Text = FormatString(mObjPay.PayDate, "dd/MM/yyyy")
                Else
                    mObjPay.PayDate = CDate(FormatString(mecPayslipDate.Text, "dd/MM/yyyy"))
                End If
            End If

            ' Validation of the payslip date and the holiday credit anniversary check run while
            ' Populated is still False.
            Call Me.ValidateControl("mecPayslipDate")

            Call CheckHolCredAnniversary()

            Populated = lblnPopulating


            ' Age is measured at the pay record's date, but the minimum wage lookup uses the
            ' calendar payslip date and the lblnOver21 flag worked out above.
            lintAgeOnPayPeriodEnd = Age(gobjGlobalData.CurrentEmployee.DOB, mObjPay.PayDate, 0)

            ldblNMW = GetNationalMinimumWage(lintTaxYear, lintAgeOnPayPeriodEnd, lblnOver21, gobjGlobalData.CurrentEmployee.Apprentice, ldtmPayslipDate)

            ' A basic rate that is not numeric is treated as 0 when compared with the minimum
            ' wage. For example, an empty rate box gives 0.
            If IsNumeric(txtBasicRate.Text) = True Then
                ldblRate = CDbl(txtBasicRate.Text)
            End If
            Call RateLessThanNMW(ldblRate, ldblNMW, True)
            lstrNICodeDetails = ""
            ' When an age- or apprenticeship-related NI change applies, the new letter goes to the
            ' NI combo box. The employee record is saved with the new NI code key, and its portal
            ' status is marked updated unless it already had one. The first pay NI row and the NI
            ' refund code follow the change, and an audit record notes the old and new letters.
            If ChangeAgeRelatedNICodes(lstrNICode, lintNICode, gobjGlobalData.CurrentEmployee.DOB, qgNICodeAgeCheckOperation.qgOpenAndPay, lstrScheme, lstrNICodeDetails, mObjPay.PayDate, gobjGlobalData.CurrentEmployee.Apprentice, gobjGlobalData.CurrentEmployee.ApprenticeshipEndDate) = True Then
                Me.cboNICCode.Text = lstrScheme
                gobjGlobalData.CurrentEmployee.FKLUNICode = lintNICode
                If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgRowStatusNone Then
                    gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgRowStatusUpdated
                End If

                If gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee) Then
                End If

                If mcolPayNIs.Count > 0 Then
                    mcolPayNIs(1).FKLUNICode = lintNICode
                End If

                mlngNIRefundCode = CInt(gobjGlobalData.CurrentEmployee.FKLUNICode)

                lstrMessage = "NI code letter has changed from " & lstrNICode & " to " & lstrScheme
                lblnSuccess = InsertAuditRecord(CInt(gobjGlobalData.CurrentCompany.PKCompany), CInt(gobjGlobalData.CurrentEmployee.PKEmployee), lstrMessage, "", "", gobjGlobalData.CurrentUser.UserName, False)

            End If

            ' A non-director on letter J, L, S or Z whose latest pay record was under a different
            ' NI letter gets NI band figures recalculated by frmNICRebate for the current letter.
            ' This needs more than one pay record. The form is never shown; only its computed band
            ' values are copied into the form's fields for the first and second code.
            If gobjGlobalData.CurrentEmployee.Director = False Then
                If cboNICCode.Text = "J" Or cboNICCode.Text = "L" Or cboNICCode.Text = "S" Or cboNICCode.Text = "Z" Then
                    lcolPays = New clsPays
                    lblnSuccess = gobjCYRITO.TorteTecSelectPayForEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), lcolPays)
                    If lcolPays.Count > 1 Then

                        If gobjCYRITO.TorteTecSelectEntity("LUNICode", CInt(lcolPays.Item(lcolPays.Count).FKLUNICode), lcolLUNICode) Then
                            If lcolLUNICode.Item(1).NICode.StartsWith(cboNICCode.Text) = False Then
                                lfrmNIC = New frmNICRebate
                                With lfrmNIC
                                    .txtNICode.Text = cboNICCode.Text
                                    .Recalc(1)
                                    mlngNICode1LUNICode = .NICode1LUNICode
                                    mdblNICode1UptoLEL = .NICode1UptoLEL
                                    mdblNICode1LELtoET = .NICode1LELtoET
                                    mdblNICode1ETtoUAP = .NICode1ETtoUAP
                                    mdblNICode1UAPtoUEL = .NICode1UAPtoUEL
                                    mdblNICode1AboveUEL = .NICode1AboveUEL
                                    mdblNICode1NIEE = .NICode1NIEE
                                    mdblNICode1NIER = .NICode1NIER
                                    mdblNICode1NITotal = .NICode1NITotal
                                    mdblNICode1LELtoST = .NICode1LELtoST
                                    mdblNICode1STtoPT = .NICode1SecTtoPriT
                                    mdblNICode1PTtoUAP = .NICode1PriTtoUAP
                                    mdblNICode1LELtoPT = .NICode1LELtoPT
                                    mdblNICode1PTtoST = .NICode1PriTtoSecT
                                    mdblNICode1STtoUEL = .NICode1SecTtoUEL


                                    mdblNICode2UptoLEL = .NICode2UptoLEL
                                    mdblNICode2LELtoET = .NICode2LELtoET
                                    mdblNICode2ETtoUAP = .NICode2ETtoUAP
                                    mdblNICode2UAPtoUEL = .NICode2UAPtoUEL
                                    mdblNICode2AboveUEL = .NICode2AboveUEL
                                    mdblNICode2NIEE = .NICode2NIEE
                                    mdblNICode2NIER = .NICode2NIER
                                    mdblNICode2NITotal = .NICode2NITotal
                                    mdblNICode2LELtoST = .NICode2LELtoST
                                    mdblNICode2STtoPT = .NICode2SecTtoPriT
                                    mdblNICode2PTtoUAP = .NICode2PriTtoUAP
                                    mdblNICode2LELtoPT = .NICode2LELtoPT
                                    mdblNICode2PTtoST = .NICode2PriTtoSecT
                                    mdblNICode2STtoUAP = .NICode2SecTtoUAP
                                    mdblNICode2LELtoPT = .NICode2LELtoPT
                                    mdblNICode2PTtoST = .NICode2PriTtoSecT
                                    mdblNICode2STtoUEL = .NICode2SecTtoUEL

                                End With
                            End If
                        End If
                    End If
                End If
            End If

        End If

        ' When FinalPayment is True, the tax code, basis and NI code saved before the final
        ' payment dialog are put back on the employee after population.
        If FinalPayment = True Then

            gobjGlobalData.CurrentEmployee.CurTaxCode = lstrOriginalCurTaxCode
            gobjGlobalData.CurrentEmployee.CumulativeTaxBasis = lblnOriginalCumulativeTaxBasis
            gobjGlobalData.CurrentEmployee.FKLUNICode = lintOriginalNICode

        End If

        ' The current number of weeks' pay is stored as the starting value for both additions and
        ' deductions.
        mlngOriginalNoPayWksAdd = CInt(Me.Pay.NoWksPay)
        mlngOriginalNoPayWksDed = CInt(Me.Pay.NoWksPay)


        'Call to remove any menu items associated with Csv/Report menus
        frmMDI.DisableButtons()

        lcolPays = Nothing
        lcolLUNICode = Nothing
        lobjLUPayrollStatus = Nothing
        lcolLUPayrollStatuss = Nothing

' Every path through PROC_EXIT clears OpenAndPaying and returns lblnSuccess, including the early
' refusals above.
PROC_EXIT:
        OpenAndPaying = False

        Return lblnSuccess

' The error is raised again to the caller. When its source is the application name, in any case,
' it is replaced with this method's name.
PROC_ERR:
        Dim lobjError As ErrObject

        lobjError = Err()
        If UCase(lobjError.Source) = "GALNETEC" Then
            lobjError.Source = "frmMain.OpenandPayEmployee"
        End If

        lobjError.Raise(Err.Number, lobjError.Source, Err.Description)
        lobjError = Nothing
        Exit Function

    End Function

#End Region

#End Region

End Class
