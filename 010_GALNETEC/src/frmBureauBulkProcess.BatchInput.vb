' Applies one row of user-selected batch input to the bureau bulk pay run. The caller keeps the
' running state for the employee in progress in the ByRef parameters and passes it back on every
' call. When a row names a different employee, the previous one is saved if dirty, run through
' ProcessEmployee and its pending pay-history record inserted before the new employee is loaded
' and its pay status checked. The row is then applied as an addition/deduction, an extra input
' type or a payment date. Rejections are written through InsertReportPayAnomalyRecord and counted
' in rlngAnomaliesCount, and those found before the row is applied end the call with False.
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports CYRITO
Imports GALNETECCommonBLL.clsAvailableType
Imports GALNETECCommonBLL.clsCommon
Imports GalneRen.modShared
Imports GALNETECCommonBLL.clsRTI
Imports QPAYE1819.modPayCalculation
Imports QPAYE1819.modPayGlobals
Imports GALNETEC.GlobalVariables
Imports GALNETEC.modMain
Imports GALNETEC.modDeclarations
Imports GALNETECCommonBLL.modCommonGlobals
Imports VALDEVEL.modPayrollExport
Imports TelreNia.ModCommon

Partial Friend Class frmBureauBulkProcess
	Inherits System.Windows.Forms.Form
	
	'Processing a single user selection of input
	
	Private Function ProcessBatchInput(ByVal vobjTempBatchInput As clsTempBatchInput, ByRef rlngPKEmployee As Integer, ByRef rblnEmployeeDirty As Boolean, ByRef rdblStdHours As Double, ByRef rblnStdHoursChanged As Boolean, ByRef rlngAnomaliesCount As Integer, ByRef rlngPaidCount As Integer, ByRef rdblBasicPay As Double, ByRef rblnBasicPayChanged As Boolean, ByRef rblnPayhistory As Boolean, ByRef robjPayHistory As clsPayHistory, ByRef rlngWarningsCount As Integer) As Boolean
		
		Dim strAO2 As String
		
		Dim blnInsertAnomalyRecord As Boolean
		
        Dim strPayFreq As String, strPayFrequency As String
		Dim objPayHistory As clsPayHistory
		
		Dim frmMain As GALNETEC.frmMain
        Dim frmMainColl As Windows.Forms.FormCollection

        Dim strErrMsg As String

        Dim lngPayFrequency As Integer, dtToday As Date, intPayWeekMonthTemp As Integer

        Dim blnSuccess As Boolean
        Dim blnPaidToday As Boolean
        Dim blnRecordAlreadyAdded As Boolean = False

        Dim intPayPeriod As Integer

        Try
            ' Today's date is read once here and is used only by the payment-date branch at the
            ' end, where the pay week or month can be derived from it.
            dtToday = DateAndTime.Today

            frmMainColl = System.Windows.Forms.Application.OpenForms
            ' The main form is found among the open forms by name. Its LoadEmployee,
            ' OpenandPayEmployee and AbortCalculationForNextCheck members drive the pay
            ' calculation, so if the form is not open the lookup gives Nothing, the first call on
            ' it throws, and the Catch records that as an anomaly.
            frmMain = frmMainColl.Item(mstr_MODULE_NAME) '"frmMain"

            strErrMsg = ""

            If vobjTempBatchInput.BatchExtraInputType = PayInputTypeAllocation.PAYMENT_DATE Then
                'best to do this check here first before messing about with lots of other variables.

                If rlngPKEmployee = 0 Then
                    'this check normally performed when SetCurrentEmployee is run, but that process occurs after this check is made when batch
                    'input file being processed.
                    SetCurrentEmployee(vobjTempBatchInput.FKEmployee)
                    ' With no employee yet in progress, the already-paid flag is cleared so it
                    ' cannot carry over before the pay frequency and last pay period are read.
                    gobjGlobalData.EmployeeAlreadyPaid = False
                End If
                gobjGlobalData.PayFrequency =
                    ReturnPayFrequency(gobjGlobalData.CurrentEmployee.PKEmployee, "")

                ' A payment-date row's Amount is treated as a pay week/month and may not fall
                ' behind the employee's last paid period. Example: with LastPayWM 6, Amount 5 is
                ' rejected, while 6 or 7 passes.
                If vobjTempBatchInput.Amount < gobjGlobalData.CurrentEmployee.LastPayWM Then
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    blnInsertAnomalyRecord =
                        InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname & ", " & _
                        gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo,
                        "Pay Period has already been processed.", gobjGlobalData.CurrentCompany.CompanyName, _
                        gobjGlobalData.CurrentCompany.ClientNumber, "")
                    ProcessBatchInput = False
                    Exit Function

                End If
                ' mdblAccruedHPay is reset to 0 only after a payment date has been accepted.
                mdblAccruedHPay = 0
            End If

            ' A key of 0 means no employee has been handled yet in this batch, so the row's
            ' employee is loaded directly and there is nothing earlier to close off.
            If rlngPKEmployee = 0 Then
                'employee will have been read in a previous day.
                If Len(gobjGlobalData.EmployeeList) = 0 Then gobjGlobalData.EmployeeList = ","

                SetCurrentEmployee(vobjTempBatchInput.FKEmployee)
                ClearfrmMainCollections()
                ' EmployeeList is comma-delimited with a leading and trailing comma. Employees 12
                ' and then 34 give ",12,34,", and the lone-comma seed above makes the first append
                ' follow that shape.
                rlngPKEmployee = vobjTempBatchInput.FKEmployee
                gobjGlobalData.PaySelectionTaxWm = 0
                With gobjGlobalData.CurrentEmployee
                    'ADD TO EMPLOYEE LIST
                    gobjGlobalData.EmployeeList =
                        gobjGlobalData.EmployeeList & rlngPKEmployee & ","
                    'DOWNLOAD EMPLOYEE RECORD
                    If EmpChangesOnly = False Then

                        ' EmployeePaidToday is read before the status checks because the status 3
                        ' branch with UseSystemDate depends on it.
                        blnPaidToday = EmployeePaidToday(rlngPKEmployee)

                        If vobjTempBatchInput.BatchExtraInputType = PayInputTypeAllocation.COMBINED_PAYMENT Then
                            ' A combined payment is allowed only when LastPayStatus is 3. Any
                            ' other status rejects the row before anything is loaded or paid.
                            If .LastPayStatus <> 3 Then
                                'only warning as he should be able to re-try using the extra payment option anyway.
                                'cannot have information on a payment already made.
                                rlngAnomaliesCount = rlngAnomaliesCount + 1
                                blnInsertAnomalyRecord =
                              InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname & ", " & _
                              gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo,
                              "Employee must have been paid and closed to perform a second payment.", _
                              gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                ProcessBatchInput = False
                                Exit Function
                            Else
                                ' SecondPayment is never cleared by this function, so it stays set
                                ' for the following rows.
                                SecondPayment = True
                            End If
                        Else
                            ' Statuses 1, 2, 5, 6, 7 and 8 reload the employee in the main form.
                            ' Status 3 counts as already paid when UseSystemDate is on and a
                            ' payment was made today, or when it is off and LastPayWM equals the
                            ' selected pay period. Every other case opens and pays the employee.
                            If .LastPayStatus = 1 Or .LastPayStatus = 2 Or .LastPayStatus = 5 Or _
                       .LastPayStatus = 6 Or .LastPayStatus = 7 Or .LastPayStatus = 8 Then
                                frmMain.LoadEmployee()
                            ElseIf .LastPayStatus = 3 And gobjGlobalData.CurrentConfiguration.UseSystemDate _
                       And blnPaidToday Then 'need 3 for UseSystemDate to work
                                gobjGlobalData.EmployeeAlreadyPaid = True
                            ElseIf .LastPayStatus = 3 And .LastPayWM = gobjGlobalData.PaySelectionTaxWm _
                        And gobjGlobalData.CurrentConfiguration.UseSystemDate = False Then
                                gobjGlobalData.EmployeeAlreadyPaid = True
                            Else
                                frmMain.OpenandPayEmployee()
                            End If

                        End If
                    End If

                End With
            Else
                ' A row for another employee closes off the one in progress. An employee is
                ' therefore closed off here only when a row for a different employee arrives, and
                ' rows for the same employee are grouped only as far as they come one after
                ' another.
                If rlngPKEmployee <> vobjTempBatchInput.FKEmployee Then
                    'carry out process for previous employee if data requires it
                    If rblnEmployeeDirty Then
                        ' Pending edits are written back while CurrentEmployee still holds the
                        ' previous employee, before PrepareNewEmployee below replaces it.
                        blnSuccess = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                    End If

                    If EmpChangesOnly = False Then

                        'PROCESS employee

                        blnSuccess = ProcessEmployee(rblnStdHoursChanged, rdblStdHours, rlngPKEmployee, rlngAnomaliesCount, rlngPaidCount, rdblBasicPay, rblnBasicPayChanged, rlngWarningsCount, blnRecordAlreadyAdded)
                    End If

                    ' An abort flagged by the main form is cleared, and the call returns False
                    ' before the pending pay history is stored or the new employee is taken on.
                    ' rlngPKEmployee therefore still holds the previous employee.
                    If frmMain.AbortCalculationForNextCheck Then
                        ProcessBatchInput = False
                        frmMain.AbortCalculationForNextCheck = False

                        Exit Function
                    End If


                    If rblnPayhistory Then
                        ' A pay-history record built up by earlier rows is inserted only after the
                        ' previous employee has been processed. It is then replaced with an empty
                        ' object and the flag is cleared, so it cannot be written twice.
                        blnSuccess = gobjCYRITO.TorteTecInsertEntity("PayHistory", robjPayHistory, -1)
                        robjPayHistory = New clsPayHistory
                        rblnPayhistory = False
                    End If


                    rlngPKEmployee = vobjTempBatchInput.FKEmployee
                    'ADD TO EMPLOYEE LIST
                    gobjGlobalData.EmployeeList =
                        gobjGlobalData.EmployeeList & rlngPKEmployee & ","
                    ' The already-paid flag is cleared for the incoming employee, and the status
                    ' checks below may set it again.
                    gobjGlobalData.EmployeeAlreadyPaid = False
                    blnSuccess =
                  PrepareNewEmployee(vobjTempBatchInput.FKEmployee, rblnEmployeeDirty, rblnStdHoursChanged, rblnBasicPayChanged)

                    gobjGlobalData.PayFrequency =
                        ReturnPayFrequency(gobjGlobalData.CurrentEmployee.PKEmployee, "")

                    'New code to pass below checks where using a previous HMRC file. 
                    strPayFrequency = ""
                    objPayHistory = New clsPayHistory
                    ' The frequency name comes from the employee's current pay-history record
                    ' through the LUPayFrequency lookup. If either read fails, intPayPeriod keeps
                    ' its default of 0 and the range check below rejects nothing.
                    If GetCurrentPayHistoryRecord(objPayHistory, vobjTempBatchInput.FKEmployee) Then
                        lngPayFrequency = objPayHistory.FKPayFrequency
                        Dim objLUPayFrequency As New clsLUPayFrequencys

                        If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", lngPayFrequency,
                                                            objLUPayFrequency) Then

                            strPayFrequency = objLUPayFrequency.Item(1).PayFrequency
                            strPayFreq = UCase(strPayFrequency)
                            ' The name is compared in upper case, so "Weekly" and "WEEKLY" both
                            ' map to 2. Names not listed map to 0.
                            If strPayFreq = "MONTHLY" Then
                                intPayPeriod = 1
                            ElseIf strPayFreq = "WEEKLY" Then
                                intPayPeriod = 2
                            ElseIf strPayFreq = "2-WEEKLY" Then
                                intPayPeriod = 3
                            ElseIf strPayFreq = "4-WEEKLY" Then
                                intPayPeriod = 4
                            ElseIf strPayFreq = "QUARTERLY" Then
                                intPayPeriod = 5
                            ElseIf strPayFreq = "HALF-YEARLY" Then
                                intPayPeriod = 6
                            ElseIf strPayFreq = "ANNUAL" Then
                                intPayPeriod = 7
                            Else
                                intPayPeriod = 0
                            End If
                        End If
                    End If

                    ' Only a TAXWM input's Amount is a pay period, so only it is range-checked.
                    If vobjTempBatchInput.BatchExtraInputType = PayInputTypeAllocation.COMBINED_PAYMENT Then
                        SecondPayment = True
                    ElseIf vobjTempBatchInput.BatchExtraInputType = QTACMPLPAYROLL_EXTRAINPUTTYPE_TAXWEEK Then

                        ' Upper limits by frequency are 12 for monthly, quarterly, half-yearly and
                        ' annual, 53 for weekly, 54 for 2-weekly and 56 for 4-weekly. Example: a
                        ' weekly employee with Amount 54 is rejected, while a 4-weekly one with 56
                        ' passes.
                        If (vobjTempBatchInput.Amount > 12 And (intPayPeriod = 1 Or intPayPeriod = 5 Or intPayPeriod = 6 Or intPayPeriod = 7)) Or _
                                    (vobjTempBatchInput.Amount > 53 And intPayPeriod = 2) Or  _
                                    (vobjTempBatchInput.Amount > 54 And intPayPeriod = 3) Or  _
                                    (vobjTempBatchInput.Amount > 56 And intPayPeriod = 4) Then
                            rlngAnomaliesCount = rlngAnomaliesCount + 1
                            blnInsertAnomalyRecord =
                          InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname & ", " & _
                          gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo,
                          "Pay period is greater than allowed for pay frequency", _
                          gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                            ProcessBatchInput = False
                            Exit Function
                        End If

                    End If


                    'New code to pass above checks where using a previous HMRC file. 

                    With gobjGlobalData.CurrentEmployee
                        'DOWNLOAD EMPLOYEE RECORD
                        If EmpChangesOnly = False Then

                            ' The status checks repeat those for the first employee, except that
                            ' statuses 6 and 7 fall through to OpenandPayEmployee here rather than
                            ' LoadEmployee. A combined payment skips the checks entirely.
                            blnPaidToday = EmployeePaidToday(rlngPKEmployee)

                            If vobjTempBatchInput.BatchExtraInputType = PayInputTypeAllocation.COMBINED_PAYMENT Then
                            Else
                                If .LastPayStatus = 1 Or .LastPayStatus = 2 Or _
                                            .LastPayStatus = 5 Or _
                                                    .LastPayStatus = 8 Then
                                    frmMain.LoadEmployee()
                                ElseIf .LastPayStatus = 3 And gobjGlobalData.CurrentConfiguration.UseSystemDate _
                                            And blnPaidToday Then
                                    gobjGlobalData.EmployeeAlreadyPaid = True

                                ElseIf .LastPayStatus = 3 And .LastPayWM = gobjGlobalData.PaySelectionTaxWm _
                                            And gobjGlobalData.CurrentConfiguration.UseSystemDate = False Then
                                    gobjGlobalData.EmployeeAlreadyPaid = True

                                Else
                                    frmMain.OpenandPayEmployee()


                                    ' IndexOf returning 0 means the anomaly text starts with the
                                    ' NI-code message. Only then is it logged and the report
                                    ' cleared, so a report that contains the phrase further in is
                                    ' left as it is.
                                    If Len(gobjGlobalData.AnomalyReport) > 0 And (gobjGlobalData.AnomalyReport.IndexOf("NI Code may need to be changed") = 0) Then
                                        rlngAnomaliesCount = rlngAnomaliesCount + 1
                                        blnSuccess = InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname & ", " & _
                                                                   gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo, gobjGlobalData.AnomalyReport, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                        gobjGlobalData.AnomalyReport = ""
                                    End If
                                End If
                            End If
                        End If

                    End With

                End If
            End If

            With vobjTempBatchInput
                'user data for one employee only is modified here. If for a different employee, process has been carried out above. If continuing to modify data for same employee, process data for one employee is done here.
                'PAY TEMPLATES

                If .ShortCode Is Nothing Then
                    ' A missing ShortCode becomes an empty string so the Length test below cannot
                    ' throw on Nothing.
                    strAO2 = ""
                Else
                    strAO2 =  .ShortCode
                End If

                ' Addition/deduction handling takes precedence. A key other than -1 or 0 counts
                ' only when EmpChangesOnly is off, but any non-empty ShortCode sends the row to
                ' ProcessAddDed even when EmpChangesOnly is on.
                If (.FKAdditionDeduction <> -1 And .FKAdditionDeduction <> 0 And EmpChangesOnly = False) Or strAO2.Length > 0 Then
                    blnSuccess = ProcessAddDed(vobjTempBatchInput, rlngAnomaliesCount)
                    'TEMPLATES ON THE EMPLOYEE SCREENS
                ElseIf .BatchExtraInputType <> -1 And .BatchExtraInputType <> PayInputTypeAllocation.PAYMENT_DATE Then
                    ' A failed extra input is logged with the message ProcessExtraInputType wrote
                    ' into strErrMsg. The row then reports the result of that log insert rather
                    ' than False.
                    If Not ProcessExtraInputType(vobjTempBatchInput, rblnEmployeeDirty, rdblStdHours, rblnStdHoursChanged, strErrMsg, rdblBasicPay, rblnBasicPayChanged, rblnPayhistory, robjPayHistory) Then
                        rlngAnomaliesCount = rlngAnomaliesCount + 1
                        blnSuccess =
                        InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname & ", " & _
                        gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo,
                        strErrMsg, gobjGlobalData.CurrentCompany.CompanyName, _
                        gobjGlobalData.CurrentCompany.ClientNumber, "")
                    Else
                        blnSuccess = True
                    End If
                ElseIf vobjTempBatchInput.BatchExtraInputType = PayInputTypeAllocation.PAYMENT_DATE Then
                    ' With UseSystemDate on, the selected period is derived from today's date and
                    ' the pay frequency set earlier, returned through intPayWeekMonthTemp.
                    ' Otherwise the row's Amount is taken as the period.
                    If gobjGlobalData.CurrentConfiguration.UseSystemDate Then
                        Call GetPayWMFromPayslipDate(dtToday, gobjGlobalData.PayFrequency, intPayWeekMonthTemp)
                        gobjGlobalData.PaySelectionTaxWm = intPayWeekMonthTemp
                    Else
                        gobjGlobalData.PaySelectionTaxWm = vobjTempBatchInput.Amount
                    End If
                End If

            End With 'vobjTempbatchInput

            ' The result is the last value written to blnSuccess. A payment-date row therefore
            ' returns whatever earlier steps in this call left there, or False if nothing assigned
            ' it.
            ProcessBatchInput = blnSuccess
            frmMain = Nothing

        Catch ex As Exception
            ' An exception is logged against whichever employee is current when it occurs, which
            ' can still be the previous one if the failure comes before the switch above.
            rlngAnomaliesCount = rlngAnomaliesCount + 1
            blnInsertAnomalyRecord =
                      InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname & ", " & _
                      gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo,
                      ex.Message, gobjGlobalData.CurrentCompany.CompanyName, _
                      gobjGlobalData.CurrentCompany.ClientNumber, "")
            ProcessBatchInput = False
        End Try
    End Function

End Class
