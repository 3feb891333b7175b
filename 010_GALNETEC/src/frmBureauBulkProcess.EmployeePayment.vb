' Runs the per-employee steps of a bureau bulk pay run: checking an employee before payment,
' calculating and saving their pay, closing their pay period, and reporting the batch totals. Each
' method works on the employee and company held in gobjGlobalData and reaches the main form
' through Application.OpenForms to call its Calculate, SavePay and CloseEmployeePayPeriod
' routines. Rejections and warnings are written through InsertReportPayAnomalyRecord and counted
' in ByRef counters that the caller carries from one employee to the next. RunAnomalyReport turns
' those counters into a summary message and opens the anomaly report. PayAllEmployeesInCompany
' drives a whole company through ProcessCompany with the bulk flag raised.
Option Strict Off
Option Explicit On

Imports GalneRen
Imports GalneRen.CommonVariables
Imports GalneRen.Constants
Imports GalneRen.Enums
Imports GalneRen.Payroll
Imports GalneRen.Payroll.Enums
Imports GalneRen.Messages
Imports GalneRen.CommonSub
Imports VALDEVEL
Imports VALDEVEL.Enums
Imports CYRITO
Imports QPAYE1819
Imports CyteFen.clsSchedularSettings
Imports CyteFen.clsSchedularSettings.EnmAutomateschedularFiedName
Imports TALMEVIKReportsApi.Configuration
Imports TALMEVIKReportsApi.Data
Imports BriteLix
Imports GarveRio
Imports Microsoft.Office.Interop
Imports System.Security.Permissions
Imports System.ServiceProcess
Imports IXVENOR
Imports GalneRen.Sub_and_Functions
Imports BackupAndRestore.frmBackupOneToOneCompany

Partial Friend Class frmBureauBulkProcess
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Decides whether the current employee may be paid for vlngPayPeriod, returning True only when
    ''' none of the rejection cases match. Each rejection adds one to rlngAnomaliesCount and writes
    ''' an anomaly record, except an on-hold employee in a company that excludes on-hold staff,
    ''' which is refused with no record and no count.
    ''' </summary>
    Private Function ValidateEmployee(ByRef rlngAnomaliesCount As Integer, ByVal vlngPayPeriod As Integer) As Boolean
        Dim lblnOK As Boolean
        Dim lobjLUNICodes As clsLUNICodes
        Dim lstrAnomalyText As String
        Dim lstrEmpNICode As String
        Dim lstrPayStatus As String
        Dim ldtPayEndDate As Date
        Dim frmMain As frmMain
        Dim lobjFormCol As System.Windows.Forms.FormCollection
        Dim lobjLUPayrollStatuss As clsLUPayrollStatuss
        Dim lcolPayMonths As clsCompanyMonths
        Dim lobjEntity As Object

        Dim lstrEmployeeName As String
        Dim lstrStaffNo As String

        On Error GoTo PROC_ERR

        With gobjGlobalData.CurrentEmployee
            lstrEmployeeName = .Surname & ", " & .Forenames
            lstrStaffNo = .StaffNo

            ' Only the first character of the employee's NI code is kept; the retiree test further
            ' down checks that character alone.
            lobjLUNICodes = New clsLUNICodes
            lblnOK = gobjCYRITO.TorteTecSelectEntity("LUNICode", gobjGlobalData.CurrentEmployee.FKLUNICode, lobjLUNICodes)
            lstrEmpNICode = LeftString(lobjLUNICodes(1).NICode, 1)

            lobjLUPayrollStatuss = New clsLUPayrollStatuss
            lblnOK = gobjCYRITO.TorteTecSelectEntity("LUPayrollStatus", gobjGlobalData.CurrentEmployee.FKLUPayrollStatus, lobjLUPayrollStatuss)
            lstrPayStatus = lobjLUPayrollStatuss(1).PayrollStatus

            ' The main form is found by name among the open forms. If it is not open, the lookup
            ' gives Nothing and the first member access raises an error into PROC_ERR.
            lobjFormCol = Application.OpenForms
            frmMain = lobjFormCol.Item(mstr_MODULE_NAME)

            ' Looks up the end date of the company month whose number equals the main form's
            ' current pay month. If no month matches or the lookup fails, ldtPayEndDate keeps its
            ' default Date value.
            lcolPayMonths = New clsCompanyMonths
            If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, lcolPayMonths) Then
                For Each lobjEntity In lcolPayMonths.CollectionObj
                    If lobjEntity.MonthNumber = frmMain.Pay.PayWM Then
                        ldtPayEndDate = lobjEntity.MonthEndDate
                        Exit For
                    End If
                Next
            End If

            ' Select Case True takes only the first case whose condition holds, so order sets
            ' priority. An employee who is both on hold and already paid is reported only as on
            ' hold.
            Select Case True
                Case lstrPayStatus = "On-hold"
                    If Not gobjGlobalData.CurrentCompany.ExcludeOnHold Then
                        rlngAnomaliesCount = rlngAnomaliesCount + 1
                        lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_ONHOLD, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                    End If
                    lblnOK = False
                ' Rejects an employee who joins after the pay month ends. The second condition
                ' compares the end date against a midnight-only date so that an unmatched month,
                ' with its default date, is not flagged here.
                Case (CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) > CDate2Julian(ldtPayEndDate)) And (ldtPayEndDate <> CDate("#12:00:00 AM#"))
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, "Employee start date after pay period", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                    lblnOK = False
                Case lstrPayStatus = "Trade Dispute"
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_TRADE_DISPUTE, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                    lblnOK = False
                Case lstrPayStatus = "Left"
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_LEAVER, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                    lblnOK = False
                Case lstrPayStatus = "Deceased"
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_DECEASED, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                    lblnOK = False
                ' A second payment may only go into the period already taxed. With LastTaxWM 4 and
                ' vlngPayPeriod 5 this case matches and rejects; with both at 4 it falls through
                ' to the later checks.
                Case (vlngPayPeriod > .LastTaxWM) And SecondPayment = True
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, "Second payment must be in current period.", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                    lblnOK = False
                ' A period earlier than the last one taxed is reported as already paid. With
                ' LastTaxWM 6 and vlngPayPeriod 5 the employee is rejected here.
                Case .LastTaxWM > vlngPayPeriod
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_ALREADY_PAID, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                    lblnOK = False
                ' When the configuration uses the system date, the already-paid message uses the
                ' variant text for a payment made today.
                Case (gobjGlobalData.EmployeeAlreadyPaid = True) And (SecondPayment = False)
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    If gobjGlobalData.CurrentConfiguration.UseSystemDate Then
                        lstrAnomalyText = mstr_ANOMALY_ALREADY_PAID_TODAY
                    Else
                        lstrAnomalyText = mstr_ANOMALY_ALREADY_PAID
                    End If
                    lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, lstrAnomalyText, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                    lblnOK = False
                ' A retiree is rejected unless the first NI code character is one of c, C, S or X,
                ' since InStr returns 0 only when the character is absent from that list.
                Case (IsEmployeeARetiree(gobjGlobalData.CurrentEmployee, frmMain.Pay.PayDate) = True) And (InStr(1, "cCSX", lstrEmpNICode) = 0)
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_RETIREE, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                    lblnOK = False

                ' No rejection applied, so the employee may be paid.
                Case Else
                    lblnOK = True
            End Select
        End With

        ValidateEmployee = lblnOK

PROC_EXIT:
        Exit Function

' An error whose source is GALNETEC, in any letter case, gets a source naming this routine before
' being raised again to the caller. Any other source is kept as it is.
PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ValidateEmployee"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Calculates and saves pay for the current employee, updating the caller's paid, rejected and
    ''' warning counters and setting rblnRunAnomaly when an item is worth reporting without being a
    ''' rejection. The route depends on LastPayStatus and LastTaxWM. The return value is whichever
    ''' assignment to lblnOK ran last, so the result of a warning record's insert can decide it when
    ''' no later step sets it.
    ''' </summary>
    Private Function PayEmployee(ByVal vlngPayPeriod As Integer, ByRef rlngPaidCount As Integer, ByRef rlngAnomaliesCount As Integer, ByVal vlngPayInterval As Integer, ByRef rblnRunAnomaly As Boolean, ByRef rlngWarningsCount As Integer) As Boolean
        Dim lblnOK As Boolean
        Dim frmMain As frmMain
        Dim lobjFormCol As System.Windows.Forms.FormCollection
        Dim lblnProceed As Boolean
        Dim lstrEmployeeName As String
        Dim lstrStaffNo As String

        On Error GoTo PROC_ERR

        lobjFormCol = Application.OpenForms
        frmMain = lobjFormCol.Item(mstr_MODULE_NAME)
        lblnOK = True

        With gobjGlobalData.CurrentEmployee
            lstrEmployeeName = .Surname & ", " & .Forenames
            lstrStaffNo = .StaffNo
            If gobjGlobalData.CurrentEmployee.PKEmployee = 11803 Then
                lstrStaffNo = lstrStaffNo
            End If

            ' Status 3 is paid only when a later period is asked for, or when a second payment is
            ' set on the main form.
            If .LastPayStatus = 3 Then
                ' Example: with LastTaxWM 4, vlngPayPeriod 5 and pay month 5, both tests hold and
                ' the pay is calculated. With LastTaxWM 5 and no second payment, the pay month is
                ' not later, so the employee is reported as already paid.
                If (vlngPayPeriod >= .LastTaxWM And frmMain.Pay.PayWM > .LastTaxWM) Or frmMain.SecondPayment > 0.0 Then
                    With frmMain
                        If .Calculate() Then
                            ' Calculate raises these warning flags in shared global data. Each
                            ' flag is cleared once counted so the next employee in the batch
                            ' starts without it.
                            If gobjGlobalData.NMWFlag Then
                                gobjGlobalData.NMWFlag = False
                                rlngWarningsCount = rlngWarningsCount + 1
                                lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_LESS_THAN_NMW, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                            End If
                            If gobjGlobalData.NoPensionablePay Then
                                lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, "Enrolled but they have no pensionable pay", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                rlngWarningsCount = rlngWarningsCount + 1
                                gobjGlobalData.NoPensionablePay = False
                            End If
                            ' These three warnings are counted and cleared but get no record from
                            ' this routine.
                            If gobjGlobalData.PersAllow Then
                                rlngWarningsCount = rlngWarningsCount + 1
                                gobjGlobalData.PersAllow = False
                            End If

                            If gobjGlobalData.InsufficientContrib Then
                                rlngWarningsCount = rlngWarningsCount + 1
                                gobjGlobalData.InsufficientContrib = False
                            End If
                            If gobjGlobalData.ERPensionContributionWarning Then
                                rlngWarningsCount = rlngWarningsCount + 1
                                gobjGlobalData.ERPensionContributionWarning = False
                            End If

                            ' Holiday year end is only a notice: it sets rblnRunAnomaly so the
                            ' report runs, but changes no counter and does not stop payment.
                            If CheckHolCredAnniversary() Then
                                rblnRunAnomaly = True
                                InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, "Employee is approaching their Holiday Year End.", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                            End If
                            ' Zero net pay is rejected unless the zero-pay box is ticked, and
                            ' negative net pay unless the allow-negative box is ticked. Otherwise
                            ' the pay is saved as Paid.
                            If (frmMain.Pay.NetPay = 0) And chkZeroPay.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                rlngAnomaliesCount = rlngAnomaliesCount + 1
                                lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_ZERO_NET_PAY, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                lblnOK = False
                            Else
                                If (frmMain.Pay.NetPay < 0) And chkAllowNeg.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                                    InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_NEGATIVE_NET_PAY, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                    lblnOK = False
                                Else
                                    ' A tax refund is still saved and counted as paid, but it also
                                    ' adds one warning and flags the report to run. A failed save
                                    ' counts as a rejection instead.
                                    If frmMain.Pay.Tax < 0 Then
                                        rblnRunAnomaly = True
                                        InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, "Employee has a Tax Refund", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                        If .SavePay(qgPayStatus.qgPayStatus_Paid, SaveError.None) Then
                                            rlngPaidCount = rlngPaidCount + 1
                                        Else
                                            rlngAnomaliesCount = rlngAnomaliesCount + 1
                                            lblnOK = False
                                        End If
                                        rlngWarningsCount = rlngWarningsCount + 1
                                    Else
                                        If .SavePay(qgPayStatus.qgPayStatus_Paid, SaveError.None) Then
                                            rlngPaidCount = rlngPaidCount + 1
                                        Else
                                            rlngAnomaliesCount = rlngAnomaliesCount + 1
                                            lblnOK = False
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            rlngAnomaliesCount = rlngAnomaliesCount + 1
                            InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, "Calculate failed.", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                            lblnOK = False
                        End If
                    End With

                Else
                    ' Reached for status 3 when neither a later period nor a second payment
                    ' applies.
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_ALREADY_PAID, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                    lblnOK = False
                End If

            ElseIf (.LastPayStatus = 1 Or .LastPayStatus = 2 Or .LastPayStatus = 5 Or .LastPayStatus = 6 Or .LastPayStatus = 7 Or .LastPayStatus = 8) And Not (vlngPayPeriod = .LastTaxWM) Then
                ' For statuses 1, 2, 5, 6, 7 and 8 the period must equal LastTaxWM. For example,
                ' status 2 with LastTaxWM 4 and vlngPayPeriod 5 is rejected as closed in an
                ' earlier period.
                rlngAnomaliesCount = rlngAnomaliesCount + 1
                lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_CLOSED_EARLIER_PERIOD, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                lblnOK = False

            ' Only reached when status 5 has a period equal to LastTaxWM, because every other
            ' status 5 case matched the branch above.
            ElseIf .LastPayStatus = 5 Then
                rlngAnomaliesCount = rlngAnomaliesCount + 1
                lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, "Employee needs to be manually processed", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                lblnOK = False

            Else
                With frmMain
                    ' Status 2 in the same period gets a warning rather than a rejection, and its
                    ' pay is still recalculated and saved below.
                    If gobjGlobalData.CurrentEmployee.LastTaxWM = vlngPayPeriod And gobjGlobalData.CurrentEmployee.LastPayStatus = 2 Then
                        rlngWarningsCount = rlngWarningsCount + 1
                        lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_ALREADY_PAID, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                    End If
                    ' Only the pension and minimum wage flags are read and cleared in this branch.
                    ' The other flags checked in the status 3 branch are left as they are.
                    If .Calculate Then
                        If gobjGlobalData.NoPensionablePay Then
                            lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, "Enrolled but they have no pensionable pay", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                            rlngWarningsCount = rlngWarningsCount + 1
                            gobjGlobalData.NoPensionablePay = False
                        End If
                        If gobjGlobalData.NMWFlag Then
                            gobjGlobalData.NMWFlag = False
                            rlngWarningsCount = rlngWarningsCount + 1
                            lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_LESS_THAN_NMW, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                        End If

                        If (frmMain.Pay.NetPay = 0) And chkZeroPay.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            rlngAnomaliesCount = rlngAnomaliesCount + 1
                            lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_ZERO_NET_PAY, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                            lblnOK = False
                        Else
                            If (frmMain.Pay.NetPay < 0) And chkAllowNeg.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                rlngAnomaliesCount = rlngAnomaliesCount + 1
                                lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_NEGATIVE_NET_PAY, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                lblnOK = False
                            Else
                                If frmMain.Pay.Tax < 0 Then
                                    rblnRunAnomaly = True
                                    InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, "Employee has a Tax Refund", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                                    If .SavePay(qgPayStatus.qgPayStatus_Paid, SaveError.None) Then
                                        rlngPaidCount = rlngPaidCount + 1
                                    Else
                                        rlngAnomaliesCount = rlngAnomaliesCount + 1
                                        lblnOK = False
                                    End If
                                    rlngWarningsCount = rlngWarningsCount + 1
                                Else
                                    If .SavePay(qgPayStatus.qgPayStatus_Paid, SaveError.None) Then
                                        rlngPaidCount = rlngPaidCount + 1
                                    Else
                                        rlngAnomaliesCount = rlngAnomaliesCount + 1
                                        lblnOK = False
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' A failed calculation here is counted as a rejection but writes no
                        ' anomaly record.
                        rlngAnomaliesCount = rlngAnomaliesCount + 1
                        lblnOK = False
                    End If
                End With
            End If

            ' For QPayMode employees the main form's lock routine is called with proceed set to
            ' False and the anomaly label, after every branch above.
            If gobjGlobalData.CurrentEmployee.QPayMode Then
                lblnProceed = False
                frmMain.SetEmployeeLock(lblnProceed, "Anomaly Pay Record")
            End If

        End With

        frmMain = Nothing
        PayEmployee = lblnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.PayEmployee"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Closes the current employee's pay period when their last status is 2. Other statuses are
    ''' reported as already paid, when the period is not after LastTaxWM, or as closed. The result
    ''' is True whenever no error is raised, so outcomes appear only in the records and in
    ''' rlngAnomaliesCount.
    ''' </summary>
    Private Function CloseEmployee(ByVal vlngPayPeriod As Integer, ByRef rlngPaidCount As Integer, ByRef rlngAnomaliesCount As Integer) As Boolean
        Dim lblnOK As Boolean
        Dim frmMain As frmMain
        Dim lobjFormCol As System.Windows.Forms.FormCollection
        Dim lstrEmployeeName As String
        Dim lstrStaffNo As String

        On Error GoTo PROC_ERR

        lobjFormCol = Application.OpenForms
        frmMain = lobjFormCol.Item(mstr_MODULE_NAME)

        With gobjGlobalData.CurrentEmployee
            lstrEmployeeName = .Surname & ", " & .Forenames
            lstrStaffNo = .StaffNo
            ' If the main form cannot close the period, a record-locked entry is written, but the
            ' anomaly count is left unchanged.
            If .LastPayStatus = 2 Then
                If Not frmMain.CloseEmployeePayPeriod(False) Then
                    lblnOK = InsertReportPayAnomalyRecord(.Surname & ", " & .Forenames, .StaffNo, "Record locked by another user", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                End If
            Else
                ' Example: with LastTaxWM 5, periods 5 and below are reported as already paid, and
                ' period 6 is reported as closed.
                If vlngPayPeriod <= .LastTaxWM Then
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_ALREADY_PAID, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                Else
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    lblnOK = InsertReportPayAnomalyRecord(lstrEmployeeName, lstrStaffNo, mstr_ANOMALY_CLOSED, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                End If
            End If

        End With

        frmMain = Nothing
        CloseEmployee = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CloseEmployee"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    ''' <summary>
    ''' Shows the batch summary and then opens the anomaly report when anything was rejected, warned
    ''' about or flagged. The counters are only read, although they are passed ByRef.
    ''' </summary>
    Private Function RunAnomalyReport(ByRef rlngAnomaliesCount As Integer, ByRef rlngPaidCount As Integer, ByRef rblnRunAnomaly As Boolean, ByRef rlngWarningsCount As Integer) As Boolean

        Dim lstrEmployee As String
        Dim lstrMessage As String
        Dim objReport As clsReportValues

        On Error GoTo PROC_ERR

        ' The singular or plural word follows the paid count, including in the maintenance
        ' message, where it follows the rejected count.
        If rlngPaidCount = 1 Then
            lstrEmployee = "employee"
        Else
            lstrEmployee = "employees"
        End If
        If Not EmpChangesOnly Then
            ' Example: 1 paid, 2 rejected and 3 warnings give "1 employee paid from Batch - 2
            ' rejected - 3 Warnings".
            lstrMessage = CStr(rlngPaidCount) & " " & lstrEmployee & " paid from Batch - " & CStr(rlngAnomaliesCount) & " rejected - " & CStr(rlngWarningsCount) & " Warning"
        Else
            lstrMessage = "Employee Maintenance Data updated. " & CStr(rlngAnomaliesCount) & " " & lstrEmployee & " rejected- " & CStr(rlngWarningsCount) & " Warning"
        End If
        ' Only counts above 1 take the plural, so a count of 0 still reads "0 Warning".
        If rlngWarningsCount > 1 Then
            lstrMessage = lstrMessage & "s"

        End If
        DisplayInformationMessage(lstrMessage)

        ' Report 50 is set up through InitReport only when there is something to show. A clean
        ' batch ends with just the message.
        If rlngAnomaliesCount > 0 Or rblnRunAnomaly Or rlngWarningsCount > 0 Then
            objReport = New clsReportValues
            objReport.ReportId = 50
            InitReport(objReport, Nothing)
            objReport = Nothing
        End If

        RunAnomalyReport = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.RunAnomalyReport"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Pays and then closes, or does either alone, every employee in the current company for
    ''' vlngPayPeriod, depending on the two check boxes. Both calls to ProcessCompany use the pay
    ''' frequency of the current employee.
    ''' </summary>
    Private Function PayAllEmployeesInCompany(ByVal vlngPayPeriod As Integer) As Boolean
        Dim lblnOK As Boolean
        Dim lblnBulkProcess As Boolean
        Dim lobjLUPayFrequencys As clsLUPayFrequencys
        Dim frmMain As frmMain
        Dim lobjFormCol As System.Windows.Forms.FormCollection

        On Error GoTo PROC_ERR

        lobjFormCol = Application.OpenForms
        frmMain = lobjFormCol.Item(mstr_MODULE_NAME)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Keeps the caller's bulk flag so it can be put back after the run, because it is forced
        ' to True while ProcessCompany works.
        lblnBulkProcess = gobjGlobalData.BulkProcess
        lobjLUPayFrequencys = New clsLUPayFrequencys
        ' The frequency lookup is keyed on the current employee, so gobjGlobalData.CurrentEmployee
        ' must be set before this is called.
        lblnOK = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", gobjGlobalData.CurrentEmployee.FKLUPayFrequency, lobjLUPayFrequencys)

        gobjGlobalData.BulkProcess = True

        If chkPayAllEmployees.CheckState = System.Windows.Forms.CheckState.Checked Then
            Call ProcessCompany(vlngPayPeriod, True, False, lobjLUPayFrequencys(1).PayFrequency, prgEmployeesProcessed, 0, 0, 0, 0, clsQTACBL.enmEmployeeTypeSelection.enmAllWorkers)
        End If

        ' When both boxes are ticked, the closing pass runs after the paying pass, so pay saved in
        ' the first pass can be closed in the second.
        If chkCloseBatch.CheckState = System.Windows.Forms.CheckState.Checked Then
            Call ProcessCompany(vlngPayPeriod, False, True, lobjLUPayFrequencys(1).PayFrequency, prgEmployeesProcessed, 0, 0, 0, 0, clsQTACBL.enmEmployeeTypeSelection.enmAllWorkers)
        End If

        ' The main form's tree is rebuilt for the company so it shows the new pay states.
        frmMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
        gobjGlobalData.BulkProcess = lblnBulkProcess

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        PayAllEmployeesInCompany = True
        frmMain = Nothing

PROC_EXIT:
        Exit Function

' On error the wait cursor and the bulk flag are not reset here. The error is raised again to the
' caller with this routine as its source when the source was GALNETEC.
PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.PayAllEmployeesInCompany"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
