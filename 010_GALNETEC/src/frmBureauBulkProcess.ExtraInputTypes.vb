' Applies one bulk-process extra input row to the current employee in global data and to the pay
' open on the main form, choosing the work by the row's extra input type. The caller runs
' ProcessExtraInputType once per row and reads back ByRef values: whether the employee record
' needs saving, the standard hours or salary that were replaced, a failure message, and a pay
' history record still to be saved. The rate, salary and hours branches share one pay-history
' routine. It picks a start date, from the company's period calendar when the employee has no pays
' or from the day before the pay date otherwise. A stored history row with that start date is then
' updated in place; if none matches, a new record is handed back. Branches that touch the pay
' reach it through the main form found by name in Application.OpenForms, so that form must be
' open.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports CYRITO.clsQTACBL
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmBureauBulkProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result starts as True and a branch may clear it, with the reason in rstrMsg.
    ''' rblnEmployeeDirty is only ever set True here and never cleared, so one flag can be carried
    ''' across several rows for the same employee. robjPayHistory is created on demand and set back
    ''' to Nothing when a stored history row was updated directly. So a non-Nothing robjPayHistory
    ''' with rblnPayhistory True means a new history row is left for the caller to save.
    ''' </summary>
    Private Function ProcessExtraInputType(ByVal vobjTempBatchInput As clsTempBatchInput, ByRef rblnEmployeeDirty As Boolean, ByRef rdblStdHours As Double, ByRef rblnStdHoursChanged As Boolean, ByRef rstrMsg As String, ByRef rdblBasicPay As Double, ByRef rblnBasicPayChanged As Boolean, ByRef rblnPayhistory As Boolean, ByRef robjPayHistory As clsPayHistory) As Boolean
        '**************************************************************************************************
        'Name   : ProcessExtraInputType
        'Params : vobjTempBatchInput - Object TempBatchInput
        'Returns: True for successful run of sub
        '         False for unsuccessful run
        'Notes  : Main sub to process extra input
        'History
        '09.06.14  16295 Added the Second Payment Process.
        '************************************************************************************************

        Dim dteDate As Date
        Dim strTaxYear As String
        ' Despite its name, this holds the key of the pension fund matched in the AE pension
        ' refund branch; it stays 0 when no fund name matches.
        Dim lngBankPKey As Long
        Dim objLUBank As clsLUBank
        Dim lngAEPKey As Long
        Dim objLUPensionSchemeType As clsLUPensionSchemeType
        ' After the fund search loop this still refers to the matched fund, because the loop
        ' leaves with Exit For on a match and a failed search leaves the branch early.
        Dim objPensionFund As clsPensionFund
        Dim objPayPensionFund As clsPayPensionFund
        ' Loop variable for stored history rows being searched; kept apart from robjPayHistory,
        ' which is the record handed back to the caller.
        Dim objPayHistory As clsPayHistory
        Dim objHoliday As clsPayHoliday

        ' Any runtime error jumps to ErrHandler, which raises it again, so errors reach the caller
        ' as exceptions rather than as a False result.
        On Error GoTo ErrHandler

        Dim colforms As FormCollection
        colforms = Application.OpenForms

        Dim objMain As frmMain
        ' The pay being built lives on the main form's Pay object; if that form is not open, the
        ' first use of objMain raises an error that ErrHandler passes on.
        objMain = CType(colforms.Item(mstr_MODULE_NAME), frmMain)

        ProcessExtraInputType = True

        With vobjTempBatchInput

            ' Types with no Case here, and the weekly type, change nothing and leave the result
            ' True.
            Select Case .BatchExtraInputType
                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_HOURLY
                    ' An hourly employee whose row has 0 hours keeps the existing standard hours
                    ' when the company pays with no hours. For example, Hours 0, PayifNoHours True
                    ' and not salaried gives no change and rblnStdHoursChanged False.
                    If gobjGlobalData.CurrentCompany.PayifNoHours And Not gobjGlobalData.CurrentEmployee.Salaried And .Hours = 0 Then
                        rblnStdHoursChanged = False
                    Else
                        If Not gobjGlobalData.CurrentEmployee.Salaried Then
                            ' The replaced hours are handed back through rdblStdHours before the
                            ' overwrite; swapping these two lines would hand back the new value
                            ' instead.
                            rdblStdHours = gobjGlobalData.CurrentEmployee.StdHours
                            gobjGlobalData.CurrentEmployee.StdHours = .Hours

                            ' With EmpChangesOnly set, only the employee record changes and the
                            ' pay on the form is left as it was.
                            If EmpChangesOnly = False Then
                                objMain.Pay.BasicHrs = gobjGlobalData.CurrentEmployee.StdHours
                                objMain.Pay.BasicRate = gobjGlobalData.CurrentEmployee.PayRate
                                ' Basic pay is hours times rate formatted to two decimals, e.g.
                                ' 37.5 × 10.20 gives "382.50"; with Option Strict off, the string
                                ' is converted implicitly on assignment.
                                objMain.Pay.BasicPay = FormatString(objMain.Pay.BasicHrs * objMain.Pay.BasicRate, "################0.00")
                            End If

                            rblnEmployeeDirty = True
                            rblnStdHoursChanged = True
                        Else
                            ' Salaried employees keep their standard hours and the caller is told
                            ' nothing changed.
                            rblnStdHoursChanged = False
                        End If
                    End If

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_WEEKLY

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_HOLIDAYPAY
                    ' A False result from SetHolidayHoursPay is passed on; rstrMsg and the dirty
                    ' flag are handed through for it to fill.
                    If SetHolidayHoursPay(vobjTempBatchInput, rstrMsg, rblnEmployeeDirty) = False Then
                        ProcessExtraInputType = False
                    End If

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_HOLIDAYHOURS
                    ' Under EmpChangesOnly this whole branch is skipped, including the
                    ' holidays-taken increase.
                    If EmpChangesOnly = False Then
                        If SetHolidayHours(vobjTempBatchInput, rstrMsg, rblnEmployeeDirty) = False Then
                            ProcessExtraInputType = False
                        Else
                            gobjGlobalData.CurrentEmployee.HolDaysChanged = True
                            ' Holidays taken rise by the row's Hours only after SetHolidayHours
                            ' succeeds, e.g. 10 + 7.5 = 17.5.
                            gobjGlobalData.CurrentEmployee.HolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken + .Hours
                            rblnEmployeeDirty = True
                        End If
                    End If

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_TAXCODE
                    ' The tax code goes to both the employee and the current pay, so this pay uses
                    ' it without reloading the employee.
                    gobjGlobalData.CurrentEmployee.CurTaxCode = .Value
                    objMain.Pay.TaxCode = .Value
                    rblnEmployeeDirty = True

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_TAXBASIS
                    ' "YES" turns cumulative tax basis off; "NO" and any other text turn it on,
                    ' and the employee and the pay are always given the same setting.
                    If .Value = "YES" Then
                        gobjGlobalData.CurrentEmployee.CumulativeTaxBasis = False
                        objMain.Pay.CumulativeTaxBasis = False
                    ElseIf .Value = "NO" Then
                        gobjGlobalData.CurrentEmployee.CumulativeTaxBasis = True
                        objMain.Pay.CumulativeTaxBasis = True
                    Else
                        gobjGlobalData.CurrentEmployee.CumulativeTaxBasis = True
                        objMain.Pay.CumulativeTaxBasis = True
                    End If
                    rblnEmployeeDirty = True

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_CHANGEBANKSORTCODE

                    Dim objBankAccounts As New clsBankAccounts

                    ' The result of this account load stands only if the bank list lookup below
                    ' fails; otherwise it is replaced.
                    ProcessExtraInputType = gobjCYRITO.TorteTecSelectEntity("BankAccount", gobjGlobalData.CurrentEmployee.FKBankAccount, objBankAccounts)

                    Dim objLUBanks As New clsLUBanks
                    If gobjCYRITO.TorteTecSelectEntities("LUBank", TorteTecFieldSelectionEnum.qgFieldsAll, objLUBanks, Nothing, Nothing) Then
                        ' Cleared first and set True on a sort code match; the loop has no Exit
                        ' For, so when several banks share the code, the last one wins.
                        ProcessExtraInputType = False

                        For Each objLUBank In objLUBanks.CollectionObj
                            If objLUBank.BankSortCode = .Value Then
                                ' Only the first account in the loaded collection is changed.
                                objBankAccounts.Item(1).FKLUBank = objLUBank.PKLUBank
                                ProcessExtraInputType = True
                            End If
                        Next objLUBank

                        If ProcessExtraInputType = True Then
                            ' The account is written back only when a bank with the new sort code
                            ' was found.
                            ProcessExtraInputType = gobjCYRITO.TorteTecUpdateEntity("BankAccount", objBankAccounts.Item(1))

                            If ProcessExtraInputType = False Then
                                rstrMsg = "Failed to update Bank Account"
                            End If
                        Else
                            rstrMsg = "Failed to update Bank Account. New Sort Code doesn't already exist."
                        End If
                    End If

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_CHANGEBANKACCOUNT

                    Dim objBankAccounts As New clsBankAccounts

                    ' When the account cannot be loaded, the branch does nothing and the result
                    ' stays True.
                    If gobjCYRITO.TorteTecSelectEntity("BankAccount",
                                                        gobjGlobalData.CurrentEmployee.FKBankAccount,
                                                        objBankAccounts) Then
                        objBankAccounts.Item(1).BankAccountNo = .Value
                        ProcessExtraInputType = gobjCYRITO.TorteTecUpdateEntity("BankAccount", objBankAccounts.Item(1))

                        If ProcessExtraInputType = False Then
                            rstrMsg = "Failed to update Bank Account Number"
                        End If
                    End If

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_AMOUNTPERPAYPERIOD
                    ' The row's Amount becomes the employee's pay rate, which the pay history
                    ' record below also takes.
                    gobjGlobalData.CurrentEmployee.PayRate = .Amount
                    rblnEmployeeDirty = True
                    ' Marks a history record for the caller; cleared again below if a stored row
                    ' with the same start date is updated in place.
                    rblnPayhistory = True

                    ' Reusing an existing object lets rate, salary and hours rows handled with the
                    ' same robjPayHistory build up one history record.
                    If robjPayHistory Is Nothing Then
                        robjPayHistory = New clsPayHistory
                    End If

                    With robjPayHistory
                        .CalculationType = gobjGlobalData.CurrentEmployee.CalculationType
                        .FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                        .FKPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency
                        .PayRate = gobjGlobalData.CurrentEmployee.PayRate
                        .Salaried = gobjGlobalData.CurrentEmployee.Salaried

                        ' Salary is filled only if still zero, so a salary set by an earlier row
                        ' on the same record is kept.
                        If .Salary = 0 Then
                            .Salary = gobjGlobalData.CurrentEmployee.Salary
                        End If

                        'Check if employee has been Paid
                        Dim objPay As New clsPays
                        Dim blnZeroPayrecord As Boolean
                        ' An employee counts as never paid when the pay lookup fails or returns no
                        ' rows.
                        If gobjCYRITO.TorteTecSelectEntityByFK("Pay", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objPay, "") Then
                            If objPay.Count = 0 Then
                                blnZeroPayrecord = True
                            End If
                        Else
                            blnZeroPayrecord = True
                        End If

                        If blnZeroPayrecord = True Then
                            'Get start date for pay history
                            Dim objPayHistorys As New clsPayHistorys
                            ' If no history rows load, dteDate is left as it was and that value
                            ' becomes the start date below.
                            If gobjCYRITO.TorteTecSelectEntityByFK("PayHistory", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objPayHistorys, "") Then
                                'Get the start date of the current pay frequency (from company table)
                                Dim objFrequency As New clsLUPayFrequencys
                                Dim strFrequency As String
                                ' These lookup results replace the function's result, so a failed
                                ' frequency or calendar read returns False even though the later
                                ' steps still run.
                                ProcessExtraInputType = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", objPayHistorys.Item(1).FKPayFrequency, objFrequency)
                                strFrequency = objFrequency.Item(1).PayFrequency

                                ' Frequency names must match these strings exactly; any other name
                                ' leaves dteDate unchanged.
                                Select Case strFrequency
                                    Case "Weekly"

                                        Dim objCompanyWeeks As New clsCompanyWeeks
                                        ProcessExtraInputType = gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyWeeks)

                                        ' The start date is taken from the first row of the
                                        ' company's calendar for that frequency.
                                        dteDate = objCompanyWeeks.Item(1).WeekStartDate

                                    Case "Monthly", "Quarterly", "Half-Yearly", "Annual"

                                        Dim objCompanyMonths As New clsCompanyMonths
                                        ProcessExtraInputType = gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyMonths)

                                        dteDate = objCompanyMonths.Item(1).MonthStartDate

                                    Case "2-weekly"
                                        Dim objCompanyTwoWeeks As New clsCompanyTwoWeeks
                                        ProcessExtraInputType = gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyTwoWeeks)

                                        dteDate = objCompanyTwoWeeks.Item(1).WeekStartDate

                                    Case "4-weekly"
                                        Dim objCompanyFourWeeks As New clsCompanyFourWeeks
                                        ProcessExtraInputType = gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyFourWeeks)

                                        dteDate = objCompanyFourWeeks.Item(1).WeekStartDate
                                End Select

                            End If

                            .StartDate = dteDate
                            rblnPayhistory = True
                            Dim objPayhistory2 As New clsPayHistorys

                            ' Stored history is searched for a row with the same start date. The
                            ' first match gets the current employee values, its hours are filled
                            ' only if zero, and it is saved at once, so the caller does not add a
                            ' second row for that date.
                            If gobjCYRITO.TorteTecSelectEntityByFK("PayHistory", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objPayhistory2, "") Then
                                For Each objPayHistory In objPayhistory2.CollectionObj
                                    If objPayHistory.StartDate = .StartDate Then
                                        objPayHistory.CalculationType = gobjGlobalData.CurrentEmployee.CalculationType
                                        objPayHistory.FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                                        objPayHistory.FKPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency
                                        objPayHistory.PayRate = gobjGlobalData.CurrentEmployee.PayRate
                                        objPayHistory.Salaried = gobjGlobalData.CurrentEmployee.Salaried
                                        objPayHistory.Salary = gobjGlobalData.CurrentEmployee.Salary

                                        If objPayHistory.StdHours = 0 Then
                                            objPayHistory.StdHours = gobjGlobalData.CurrentEmployee.StdHours
                                        End If
                                        ' The flag is cleared before the update call on the same
                                        ' line, and the update's result is not checked.
                                        rblnPayhistory = False : gobjCYRITO.TorteTecUpdateEntity("PayHistory", objPayHistory)
                                        Exit For
                                    End If
                                Next objPayHistory
                            End If
                        Else 'If employee has posted pays
                            ' When the form's pay date equals this midnight literal, the start
                            ' date is taken from the last loaded pay instead of the form.
                            If objMain.Pay.PayDate = CDate("#12:00:00 AM#") Then
                                If objPay.Count > 0 Then
                                    ' Item(Count) is the last pay in load order; the start date is
                                    ' one day before its pay date.
                                    .StartDate = DateAdd(DateInterval.Day, -1, objPay.Item(objPay.Count).PayDate)
                                Else
                                    .StartDate = CDate("06/04/2010")
                                End If
                            Else
                                ' With a pay date on the form, the history starts one day before
                                ' it, so the new rate is in force for this pay.
                                .StartDate = DateAdd(DateInterval.Day, -1, objMain.Pay.PayDate)
                            End If
                            ' Only the first four characters of the global tax year are passed to
                            ' the tax-year check.
                            strTaxYear = LeftString(gobjGlobalData.TaxYear, 4)
                            If Not IsDateWithinTaxYear(strTaxYear, .StartDate) Then
                                Dim weekMonth As Integer = 4
                                ' A start date outside the tax year is replaced by one interval
                                ' (DateInterval value 4) after the pay date of the period before
                                ' the current selection; e.g. with PaySelectionTaxWM 12,
                                ' GetPayDate(11) is the base.
                                .StartDate = DateAdd(CType(weekMonth, DateInterval), 1, GetPayDate(gobjGlobalData.PaySelectionTaxWM - 1))

                            End If

                            ' Standard hours are filled from the employee only when the record has
                            ' none yet.
                            If .StdHours = 0 Then
                                .StdHours = gobjGlobalData.CurrentEmployee.StdHours
                            End If
                            rblnPayhistory = True
                            Dim objPayHistory2 As New clsPayHistorys
                            If gobjCYRITO.TorteTecSelectEntityByFK("PayHistory", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objPayHistory2, "") Then
                                For Each objPayHistory In objPayHistory2.CollectionObj
                                    If objPayHistory.StartDate = .StartDate Then

                                        objPayHistory.CalculationType = gobjGlobalData.CurrentEmployee.CalculationType
                                        objPayHistory.FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                                        objPayHistory.FKPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency
                                        objPayHistory.PayRate = gobjGlobalData.CurrentEmployee.PayRate
                                        objPayHistory.Salaried = gobjGlobalData.CurrentEmployee.Salaried
                                        objPayHistory.Salary = gobjGlobalData.CurrentEmployee.Salary

                                        If objPayHistory.StdHours = 0 Then
                                            objPayHistory.StdHours = gobjGlobalData.CurrentEmployee.StdHours
                                        End If
                                        rblnPayhistory = False : gobjCYRITO.TorteTecUpdateEntity("PayHistory", objPayHistory)
                                        Exit For
                                    End If
                                Next objPayHistory
                            End If

                        End If
                        ' A last fill of hours covers the never-paid path, which sets none on the
                        ' returned record.
                        If .StdHours = 0 Then
                            .StdHours = gobjGlobalData.CurrentEmployee.StdHours
                        End If
                    End With

                    ' An updated stored row makes the new record unneeded, so the caller receives
                    ' Nothing and saves nothing more.
                    If rblnPayhistory = False Then
                        robjPayHistory = Nothing
                    End If

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_SALARY
                    ' The row's Amount always overwrites the salary. Pay rate is filled only if
                    ' the record has none, the reverse of the per-pay-period branch.
                    gobjGlobalData.CurrentEmployee.Salary = .Amount
                    rblnEmployeeDirty = True
                    If robjPayHistory Is Nothing Then
                        robjPayHistory = New clsPayHistory
                    End If

                    With robjPayHistory
                        .CalculationType = gobjGlobalData.CurrentEmployee.CalculationType
                        .FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                        .FKPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency
                        If .PayRate = 0 Then
                            .PayRate = gobjGlobalData.CurrentEmployee.PayRate
                        End If
                        .Salaried = gobjGlobalData.CurrentEmployee.Salaried
                        .Salary = gobjGlobalData.CurrentEmployee.Salary

                        'Check if employee has been Paid
                        Dim objPay As New clsPays
                        Dim blnZeroPayrecord As Boolean
                        If gobjCYRITO.TorteTecSelectEntityByFK("Pay", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objPay, "") Then
                            If objPay.Count = 0 Then
                                blnZeroPayrecord = True
                            End If
                        Else
                            blnZeroPayrecord = True
                        End If

                        If blnZeroPayrecord = True Then
                            'Get start date for pay history
                            Dim objPayHistorys As New clsPayHistorys
                            If gobjCYRITO.TorteTecSelectEntityByFK("PayHistory", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objPayHistorys, "") Then
                                'Get the start date of the current pay frequency (from company table)
                                Dim objFrequency As New clsLUPayFrequencys
                                Dim strFrequency As String
                                ProcessExtraInputType = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", objPayHistorys.Item(1).FKPayFrequency, objFrequency)
                                strFrequency = objFrequency.Item(1).PayFrequency

                                Select Case strFrequency
                                    Case "Weekly"

                                        Dim objCompanyWeeks As New clsCompanyWeeks
                                        ProcessExtraInputType = gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyWeeks)

                                        dteDate = objCompanyWeeks.Item(1).WeekStartDate

                                    Case "Monthly", "Quarterly", "Half-Yearly", "Annual"

                                        Dim objCompanyMonths As New clsCompanyMonths
                                        ProcessExtraInputType = gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyMonths)

                                        dteDate = objCompanyMonths.Item(1).MonthStartDate

                                    Case "2-weekly"
                                        Dim objCompanyTwoWeeks As New clsCompanyTwoWeeks
                                        ProcessExtraInputType = gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyTwoWeeks)

                                        dteDate = objCompanyTwoWeeks.Item(1).WeekStartDate

                                    Case "4-weekly"
                                        Dim objCompanyFourWeeks As New clsCompanyFourWeeks
                                        ProcessExtraInputType = gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyFourWeeks)

                                        dteDate = objCompanyFourWeeks.Item(1).WeekStartDate
                                End Select

                            End If

                            .StartDate = dteDate
                            rblnPayhistory = True
                            ' This reuses the history rows loaded for the frequency lookup instead
                            ' of loading them again.
                            For Each objPayHistory In objPayHistorys.CollectionObj
                                If objPayHistory.StartDate = .StartDate Then

                                    objPayHistory.CalculationType = gobjGlobalData.CurrentEmployee.CalculationType
                                    objPayHistory.FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                                    objPayHistory.FKPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency
                                    objPayHistory.PayRate = gobjGlobalData.CurrentEmployee.PayRate
                                    objPayHistory.Salaried = gobjGlobalData.CurrentEmployee.Salaried
                                    objPayHistory.Salary = gobjGlobalData.CurrentEmployee.Salary
                                    If objPayHistory.StdHours = 0 Then
                                        objPayHistory.StdHours = gobjGlobalData.CurrentEmployee.StdHours
                                    End If

                                    rblnPayhistory = False : gobjCYRITO.TorteTecUpdateEntity("PayHistory", objPayHistory)
                                    Exit For
                                End If
                            Next objPayHistory
                        Else 'If employee has posted pays
                            ' Same start date rule as the posted-pays path for pay rate changes:
                            ' one day before the relevant pay date, moved if outside the tax year.
                            If objMain.Pay.PayDate = CDate("#12:00:00 AM#") Then
                                If objPay.Count > 0 Then
                                    .StartDate = DateAdd(DateInterval.Day, -1, objPay.Item(objPay.Count).PayDate)
                                Else
                                    .StartDate = CDate("06/04/2010")
                                End If
                            Else
                                .StartDate = DateAdd(DateInterval.Day, -1, objMain.Pay.PayDate)
                            End If
                            strTaxYear = LeftString(gobjGlobalData.TaxYear, 4)
                            If Not IsDateWithinTaxYear(strTaxYear, .StartDate) Then
                                Dim weekMonth As Integer = 4
                                .StartDate = DateAdd(CType(weekMonth, DateInterval), 1, GetPayDate(gobjGlobalData.PaySelectionTaxWM - 1))
                            End If

                            rblnPayhistory = True
                            Dim objPayHistory2 As New clsPayHistorys
                            If gobjCYRITO.TorteTecSelectEntityByFK("PayHistory", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objPayHistory2, "") Then
                                For Each objPayHistory In objPayHistory2.CollectionObj

                                    If objPayHistory.StartDate = .StartDate Then

                                        objPayHistory.CalculationType = gobjGlobalData.CurrentEmployee.CalculationType
                                        objPayHistory.FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                                        objPayHistory.FKPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency
                                        objPayHistory.PayRate = gobjGlobalData.CurrentEmployee.PayRate
                                        objPayHistory.Salaried = gobjGlobalData.CurrentEmployee.Salaried
                                        objPayHistory.Salary = gobjGlobalData.CurrentEmployee.Salary
                                        ' The flag is cleared before the update, so the caller
                                        ' drops its own record even if the save call fails.
                                        rblnPayhistory = False
                                        If objPayHistory.StdHours = 0 Then
                                            objPayHistory.StdHours = gobjGlobalData.CurrentEmployee.StdHours
                                        End If
                                        gobjCYRITO.TorteTecUpdateEntity("PayHistory", objPayHistory)
                                        Exit For
                                    End If
                                Next objPayHistory
                            End If

                        End If

                        ' Fills hours on the returned record only if no earlier row or stored
                        ' match set them.
                        If .StdHours = 0 Then
                            .StdHours = gobjGlobalData.CurrentEmployee.StdHours
                        End If
                    End With

                    If rblnPayhistory = False Then
                        robjPayHistory = Nothing
                    End If
                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_HOLIDAYPRORATE
                    'Holiday pay for advance payments
                    If EmpChangesOnly = False Then

                        ' SetHolidayPay is given mdblAccruedHPay, the same form field the accrued
                        ' holiday pay branch sets. So an accrued holiday pay row processed earlier
                        ' feeds this one. Return False leaves at once without running ExitHandler.
                        If SetHolidayPay(vobjTempBatchInput, rstrMsg, mdblAccruedHPay) = False Then
                            Return False
                        End If
                    End If

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_TAXWEEK
                    ' The row's Amount sets the tax period, and the pay period is copied from it
                    ' so the two agree.
                    objMain.Pay.TaxWM = .Amount
                    objMain.Pay.PayWM = objMain.Pay.TaxWM


                    With gobjGlobalData
                        ' The global pay selection follows the new period, which the pay history
                        ' branches then read through PaySelectionTaxWM.
                        .PaySelectionTaxWM = objMain.Pay.PayWM
                        ' Only when the employee's last pay status is 6 are the last pay, last tax
                        ' and start pay periods moved to the new period too.
                        If gobjGlobalData.CurrentEmployee.LastPayStatus = 6 Then
                            gobjGlobalData.CurrentEmployee.LastPayWM = gobjGlobalData.PaySelectionTaxWM
                            gobjGlobalData.CurrentEmployee.LastTaxWM = gobjGlobalData.PaySelectionTaxWM
                            gobjGlobalData.CurrentEmployee.StartPayWM = gobjGlobalData.PaySelectionTaxWM
                        End If
                    End With

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_HOLIDAYDAYTOPAY

                    ' Needs an employee on holiday days rather than hours and EmpChangesOnly off.
                    ' If either fails, the "not set up" message is given even when the cause is
                    ' EmpChangesOnly.
                    If Not gobjGlobalData.CurrentEmployee.HolidayHours And Not EmpChangesOnly Then
                        ' Taking the allowance exactly is allowed: allowance 20, taken 18 and
                        ' Amount 2 gives 20, accepted, while Amount 3 gives 21 and is rejected.
                        If (gobjGlobalData.CurrentEmployee.HolsTaken + vobjTempBatchInput.Amount) > gobjGlobalData.CurrentEmployee.HolsAllowance Then
                            rstrMsg = "Holiday Days taken exceeds holiday allowance."
                            ProcessExtraInputType = False

                        Else
                            ' A new holiday row on the main form records this period's days,
                            ' ending on the pay date.
                            objHoliday = objMain.PayHolidays.Add("")
                            objHoliday.HolidayHours = False
                            objHoliday.HolidayTaken = vobjTempBatchInput.Amount
                            objHoliday.HolsAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance
                            objHoliday.BFHolidayTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                            objHoliday.EndDate = objMain.Pay.PayDate
                            ' The holiday is placed to end on the pay date and start Amount days
                            ' before it, e.g. 3 days ends on the pay date and starts three days
                            ' earlier.
                            objHoliday.StartDate = DateAdd(DateInterval.Day, -vobjTempBatchInput.Amount, objMain.Pay.PayDate)

                            ' Brought-forward uses holidays taken before the increase below, so
                            ' this must stay ahead of it. For example, taken 5 and Amount 2 give
                            ' BF 5, CF 7 and a new taken total of 7.
                            objMain.Pay.BFHolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                            objMain.Pay.CFHolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken + .Amount
                            objMain.Pay.HolAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance

                            gobjGlobalData.CurrentEmployee.HolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken + vobjTempBatchInput.Amount
                            gobjGlobalData.CurrentEmployee.HolDaysChanged = True
                            rblnEmployeeDirty = True
                        End If

                    Else
                        rstrMsg = "Holiday Days has not been set up."
                        ProcessExtraInputType = False
                    End If

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_AMOUNTPERHOUR
                    ' The row's Amount becomes the employee's standard hours. Both pay rate and
                    ' salary are filled only if the record has none yet.
                    gobjGlobalData.CurrentEmployee.StdHours = .Amount
                    rblnEmployeeDirty = True
                    If robjPayHistory Is Nothing Then
                        robjPayHistory = New clsPayHistory
                    End If

                    With robjPayHistory
                        .CalculationType = gobjGlobalData.CurrentEmployee.CalculationType
                        .FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                        .FKPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency

                        If .PayRate = 0 Then
                            .PayRate = gobjGlobalData.CurrentEmployee.PayRate
                        End If
                        .Salaried = gobjGlobalData.CurrentEmployee.Salaried
                        If .Salary = 0 Then
                            .Salary = gobjGlobalData.CurrentEmployee.Salary
                        End If

                        'Check if employee has been Paid
                        Dim objPay As New clsPays
                        Dim blnZeroPayrecord As Boolean
                        If gobjCYRITO.TorteTecSelectEntityByFK("Pay", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objPay, "") Then
                            If objPay.Count = 0 Then
                                blnZeroPayrecord = True
                            End If
                        Else
                            blnZeroPayrecord = True
                        End If

                        If blnZeroPayrecord = True Then
                            'Get start date for pay history
                            Dim objPayHistorys As New clsPayHistorys
                            If gobjCYRITO.TorteTecSelectEntityByFK("PayHistory", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objPayHistorys, "") Then
                                'Get the start date of the current pay frequency (from company table)
                                Dim objFrequency As New clsLUPayFrequencys
                                Dim strFrequency As String
                                ProcessExtraInputType = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", objPayHistorys.Item(1).FKPayFrequency, objFrequency)
                                strFrequency = objFrequency.Item(1).PayFrequency

                                Select Case strFrequency
                                    Case "Weekly"

                                        Dim objCompanyWeeks As New clsCompanyWeeks
                                        ProcessExtraInputType = gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyWeeks)

                                        dteDate = objCompanyWeeks.Item(1).WeekStartDate

                                    Case "Monthly", "Quarterly", "Half-Yearly", "Annual"

                                        Dim objCompanyMonths As New clsCompanyMonths
                                        ProcessExtraInputType = gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyMonths)

                                        dteDate = objCompanyMonths.Item(1).MonthStartDate

                                    Case "2-weekly"
                                        Dim objCompanyTwoWeeks As New clsCompanyTwoWeeks
                                        ProcessExtraInputType = gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyTwoWeeks)

                                        dteDate = objCompanyTwoWeeks.Item(1).WeekStartDate

                                    Case "4-weekly"
                                        Dim objCompanyFourWeeks As New clsCompanyFourWeeks
                                        ProcessExtraInputType = gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCompanyFourWeeks)

                                        dteDate = objCompanyFourWeeks.Item(1).WeekStartDate
                                End Select

                            End If
                            .StartDate = dteDate
                            rblnPayhistory = True
                            For Each objPayHistory In objPayHistorys.CollectionObj
                                If objPayHistory.StartDate = .StartDate Then
                                    objPayHistory.CalculationType = gobjGlobalData.CurrentEmployee.CalculationType
                                    objPayHistory.FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                                    objPayHistory.FKPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency
                                    objPayHistory.PayRate = gobjGlobalData.CurrentEmployee.PayRate
                                    objPayHistory.Salaried = gobjGlobalData.CurrentEmployee.Salaried
                                    objPayHistory.Salary = gobjGlobalData.CurrentEmployee.Salary
                                    rblnPayhistory = False

                                    If objPayHistory.StdHours = 0 Then
                                        objPayHistory.StdHours = gobjGlobalData.CurrentEmployee.StdHours
                                    End If


                                    gobjCYRITO.TorteTecUpdateEntity("PayHistory", objPayHistory)
                                    Exit For
                                End If
                            Next objPayHistory

                        Else 'If employee has posted pays
                            If objMain.Pay.PayDate = CDate("#12:00:00 AM#") Then
                                If objPay.Count > 0 Then
                                    .StartDate = DateAdd(DateInterval.Day, -1, objPay.Item(objPay.Count).PayDate)
                                Else
                                    .StartDate = CDate("06/04/2010")
                                End If
                            Else
                                .StartDate = DateAdd(DateInterval.Day, -1, objMain.Pay.PayDate)
                            End If
                            strTaxYear = LeftString(gobjGlobalData.TaxYear, 4)
                            If Not IsDateWithinTaxYear(strTaxYear, .StartDate) Then
                                Dim weekMonth As Integer = 4
                                .StartDate = DateAdd(CType(weekMonth, DateInterval), 1, GetPayDate(gobjGlobalData.PaySelectionTaxWM - 1))
                            End If

                            rblnPayhistory = True
                            Dim objPayHistory2 As New clsPayHistorys
                            If gobjCYRITO.TorteTecSelectEntityByFK("PayHistory", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objPayHistory2, "") Then
                                For Each objPayHistory In objPayHistory2.CollectionObj

                                    If objPayHistory.StartDate = .StartDate Then

                                        objPayHistory.CalculationType = gobjGlobalData.CurrentEmployee.CalculationType
                                        objPayHistory.FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                                        objPayHistory.FKPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency
                                        objPayHistory.PayRate = gobjGlobalData.CurrentEmployee.PayRate
                                        objPayHistory.Salaried = gobjGlobalData.CurrentEmployee.Salaried
                                        objPayHistory.Salary = gobjGlobalData.CurrentEmployee.Salary
                                        rblnPayhistory = False

                                        If objPayHistory.StdHours = 0 Then
                                            objPayHistory.StdHours = gobjGlobalData.CurrentEmployee.StdHours
                                        End If

                                        gobjCYRITO.TorteTecUpdateEntity("PayHistory", objPayHistory)
                                        Exit For
                                    End If
                                Next objPayHistory
                            End If

                        End If
                        ' Unlike the other branches, hours are always overwritten here, so the
                        ' returned record carries the new value.
                        .StdHours = gobjGlobalData.CurrentEmployee.StdHours
                        ' A With block keeps its own reference, so setting robjPayHistory to
                        ' Nothing here does not end the block early.
                        If rblnPayhistory = False Then
                            robjPayHistory = Nothing
                        End If
                    End With

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_HOLIDAYENTITLEMENT
                    ' The replaced salary goes back through rdblBasicPay before the row's Amount
                    ' becomes the new salary, and the caller is told basic pay changed.
                    rdblBasicPay = gobjGlobalData.CurrentEmployee.Salary
                    gobjGlobalData.CurrentEmployee.Salary = .Amount
                    If EmpChangesOnly = False Then
                        objMain.Pay.BasicPay = gobjGlobalData.CurrentEmployee.Salary
                    End If
                    rblnEmployeeDirty = True
                    rblnBasicPayChanged = True

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_NUMOFWEEKS
                    ' Zero or negative amounts are ignored. Otherwise the pay and the form's
                    ' pay-weeks box both take the value, so the display matches the pay.
                    If .Amount > 0 Then
                        objMain.Pay.NoWksPay = .Amount
                        objMain.txtPayWeeks.Text = .Amount
                    End If

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_PAYMESSAGE
                    ' The row's Value text becomes the payslip message.
                    objMain.Pay.PayslipMessage = .Value
                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_ACCRUEDHOLIDAYPAY
                    rblnEmployeeDirty = True
                    ' When the form already holds holiday rows, the first row's brought-forward
                    ' credits come from the employee's carried-forward credits and this period's
                    ' value from Amount. Either way the amount is stored in mdblAccruedHPay and
                    ' the global AccruedHol flag is set.
                    If objMain.PayHolidays.Count > 0 Then

                        objMain.PayHolidays.Item(1).BFHolidayPayCreditsAccrued = gobjGlobalData.CurrentEmployee.CFHolidayCreditsAccrued
                        objMain.PayHolidays.Item(1).HolidayPayCreditsAccruedThisPeriod = .Amount
                        mdblAccruedHPay = .Amount
                    Else
                        mdblAccruedHPay = .Amount

                    End If
                    gobjGlobalData.AccruedHol = True

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_AEPENSIONREFUND

                    Dim objPensionfunds As New clsPensionFunds

                    ' The company's pension funds are searched for a name exactly equal to the
                    ' row's Value; the first match is used.
                    If gobjCYRITO.TorteTecSelectEntityByFK("PensionFund", "Company", gobjGlobalData.CurrentCompany.PKCompany, objPensionfunds, "") Then

                        For Each objPensionFund In objPensionfunds.CollectionObj
                            If objPensionFund.PensionFundName = .Value Then
                                lngBankPKey = objPensionFund.PKPensionFund
                                Exit For
                            End If
                        Next objPensionFund

                        ' A fund name that matches none of the company's funds is rejected with a
                        ' message, as an unknown sort code is, and no refund line is added.
                        If lngBankPKey = 0 Then
                            rstrMsg = "Pension Fund " & .Value & " does not exist."
                            ProcessExtraInputType = False
                            Exit Select
                        End If

                        Dim objSchemetype As New clsLUPensionSchemeTypes

                        ' Scheme types whose description starts with the given text set lngAEPKey;
                        ' without Exit For, the last match is kept.
                        If gobjCYRITO.TorteTecSelectEntities("LUPensionSchemeType", TorteTecFieldSelectionEnum.qgFieldsAll, objSchemetype, Nothing, Nothing) Then

                            For Each objLUPensionSchemeType In objSchemetype.CollectionObj

                                If objLUPensionSchemeType.Description.StartsWith("Statutory AE Pension") Then
                                    lngAEPKey = objLUPensionSchemeType.PKLUPensionSchemeType
                                End If
                            Next objLUPensionSchemeType
                        End If

                        ' A new pension fund line is added to the main form's pay, with its own
                        ' and pay keys set to -1 and the fund key set to the match found above.
                        objPayPensionFund = objMain.PayPensionFunds.Add("")

                        With objPayPensionFund
                            .PKPayPensionFund = -1
                            .FKPay = -1
                            .FKPensionFund = lngBankPKey
                            .FKLUPensionSchemeType = 9
                            .AEPension = True
                            .EmployeeSchemeRef = ""
                            ' Refund values are negated: the row's Amount becomes the employee
                            ' contribution and Hours the employer contribution. For example,
                            ' Amount 25.00 and Hours 12.50 give MPEE -25.00 and MPER -12.50.
                            .MPEE = vobjTempBatchInput.Amount * -1
                            .MPER = vobjTempBatchInput.Hours * -1
                            .MainPension = False
                            .EmployeePercentage = False
                            .EmployerPercentage = False
                            .EePercent = 0
                            .ErPercent = 0
                            .Limits = False
                            ' NI rebate, salary exchange, AE group and payment source are copied
                            ' from the matched company fund.
                            .EmployerPaysEeNIRebate = objPensionFund.ErPaysEeNIRebate
                            .AEPension = False
                            .EeAVCPercentage = False
                            .EEPerAVCValue = 0
                            .EmpAVCValue = 0
                            .SalaryExchange = objPensionFund.SalaryExchange
                            .FKAEGroup = objPensionFund.FKAEGroup
                            .FKPaymentSource = objPensionFund.FKPaymentSource
                        End With

                        ' A global flag records that a refund line was added during bulk
                        ' processing.
                        gobjGlobalData.BulkProcessAEPensionRefund = True
                    End If

                Case QTACMPLPAYROLL_EXTRAINPUTTYPE_SECONDPAY
                    ' The second payment goes ahead only when PerformSecondPayment returns True.
                    ' The amount is then stored, the employee is reloaded on the main form and
                    ' this form's SecondPayment flag is set.
                    If objMain.PerformSecondPayment() Then
                        objMain.SecondPayment = .Amount
                        objMain.LoadEmployee()
                        SecondPayment = True
                    Else
                        rstrMsg = "Employee must be closed to do a second payment."
                        ProcessExtraInputType = False
                    End If
            End Select

        End With

' The normal exit path releases the local reference to the main form.
ExitHandler:
        objMain = Nothing

        Exit Function

ErrHandler:

        With Err
            ' Errors raised with source GALNETEC are raised again under this method's name. Other
            ' sources pass through unchanged.
            If UCase(Err.Source) = "GALNETEC" Then
                .Source = "frmMain.ProcessExtraInputType"
            End If

            ' Raise passes on the original number and description, so after an error the function
            ' never returns a value to its caller.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
