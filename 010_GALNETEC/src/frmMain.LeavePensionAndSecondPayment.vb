' Handles several payroll steps for the current employee on the main form. For statutory leave in
' bulk processing, it dispatches by period to a first-period or after-end employer pension update,
' and each one writes a pay anomaly record and raises the ERPensionContributionWarning flag. It
' also checks whether a second payment is allowed, rebuilds the pay AEO list from stored employee
' AEOs against the current pay date, and checks the director start date against the pay period. A
' bureau-only routine realigns brought-forward loan balances with the previous pay. State is
' shared through gobjGlobalData.CurrentEmployee, mObjPay and mcolPayAEOs. Errors are either shown
' and swallowed in Try/Catch, or re-raised with a renamed source through On Error handlers.
Imports ADODB
Imports BackupAndRestore.BusinessLogicLayer
Imports GovGateway
Imports Microsoft.Office.Interop
Imports Microsoft.Reporting.WinForms
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports GALNETEC.clsContractorPayEntry
Imports GALNETEC.clsLetterOutput
Imports IXVENOR.Datasets.Standard
Imports VALDEVEL.Datasets
Imports GarveRio.BusinessLogicLayer
Imports GalneRen.Generic.CommonUtils
Imports GalneRen.Generic.Constants
Imports GalneRen.Payroll
Imports GalneRen.Payroll.CommonUtils
Imports GalneRen.Payroll.Constants
Imports GalneRen.Payroll.Enums
Imports BraneLia.BusinessLogicLayer
Imports System.Data.SqlClient
Imports System.IO

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "QMsg methods"

    '30/03/2021 Added
    Private Sub StatutoryLeaveErPensionContributionsForBulkProcess(ByVal lngenmAbsenceType As AbsenceType, ByVal lngenmStatutoryPeriod As StatutoryPeriod, _
                                                                   ByVal dtmStartDate As DateTime, ByVal dtmEndDate As DateTime)

        ' Any exception from either branch is shown and swallowed, so a bulk run carries on;
        ' StatutoryPeriod values other than the two tested do nothing.
        Try

            If (lngenmStatutoryPeriod = StatutoryPeriod.FirstPeriod) Then
                SetERPensionForFirstPeriodStatutoryLeaveForBulkProcess(lngenmAbsenceType, dtmStartDate, dtmEndDate)

            ElseIf (lngenmStatutoryPeriod = StatutoryPeriod.PeriodAfterEnd) Then
                SetERPensionForPeriodAfterEndOfStatutoryLeaveForBulkProcess(lngenmAbsenceType, dtmStartDate, dtmEndDate)

            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    '30/03/2020 Added
    Private Sub SetERPensionForPeriodAfterEndOfStatutoryLeaveForBulkProcess(ByVal lngenmAbsenceType As AbsenceType, ByVal dtmStartDate As DateTime, ByVal dtmEndDate As DateTime)

        ' Filled by the lookup below; only its first row is ever used.
        Dim dtbEmployeeAbsence As New dstEmployeeAbsence.tblEmployeeAbsenceDataTable
        Dim drEmployeeAbsence As dstEmployeeAbsence.tblEmployeeAbsenceRow
        Dim objEmployeeAbsence As New VALRAVAN.clsEmployeeAbsence

        Dim lsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)
        Dim objEmployeePensionFund As New VALRAVAN.clsEmployeePensionFund

        Try

            ' The True branch reads row 0 straight away, so it relies on the lookup having filled
            ' at least one row whenever it returns True. If no absence is found, nothing is
            ' updated, no anomaly is written and the warning flag is left as it was.
            If (objEmployeeAbsence.GetEmployeeAbsenceByDateRangeandEmployeeAndAbsenceType(gobjGlobalData.CurrentEmployee.PKEmployee, _
                                                                                          lngenmAbsenceType, _
                                                                                          dtmStartDate, dtmEndDate, _
                                                                                          dtbEmployeeAbsence)) Then

                drEmployeeAbsence = dtbEmployeeAbsence(0)
                ' Any messages added to lsBLLMessage here are read by the anomaly method. An empty
                ' list is treated as a successful restore.
                objEmployeePensionFund.UpdateERPensionFromEmployeeAbsence(drEmployeeAbsence, _
                                                                          gobjGlobalData.CurrentEmployee.PKEmployee, _
                                                                          lsBLLMessage)

                ' Called only after an absence row was found, so the restored contribution text
                ' can be read from that same row.
                SetAnomaliesReportForAfterEndOfStatutoryLeave(drEmployeeAbsence, lsBLLMessage)

            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    '30/03/2021 Added
    Private Sub SetAnomaliesReportForAfterEndOfStatutoryLeave(ByVal drEmployeeAbsence As dstEmployeeAbsence.tblEmployeeAbsenceRow, ByVal lsBLLMessage As List(Of VALRAVAN.clsBLLMessage))

        Dim strWarningMessage As String

        Try
            ' An empty message list gives a message quoting the contribution text taken from the
            ' absence row. One or more messages gives a generic prompt to check the contribution.
            If (lsBLLMessage.Count = 0) Then
                strWarningMessage = "Parental leave has now ended. Employer contribution will be set back to " & VALRAVAN.clsEmployeeAbsence.GetPensionContributionTextFromEmployeeAbsence(drEmployeeAbsence) & "."
            Else
                strWarningMessage = "Parental leave has now ended. Employer pension contribution should be checked."
            End If

            ' Written in both cases, keyed by the employee's full name and staff number plus the
            ' company name and client number.
            InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname, gobjGlobalData.CurrentEmployee.StaffNo, _
                                         strWarningMessage, _
                                         gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

            ' Set after every successful insert and never cleared here, so it stays True for the
            ' rest of the run.
            gobjGlobalData.ERPensionContributionWarning = True
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    '29/03/2021 Added
    Private Sub SetERPensionForFirstPeriodStatutoryLeaveForBulkProcess(ByVal lngenmAbsenceType As AbsenceType, ByVal dtmStartDate As DateTime, ByVal dtmEndDate As DateTime)

        Dim dblERPensionContribution As Double
        Dim objEmployeePensionFund As New VALRAVAN.clsEmployeePensionFund
        Dim lsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)

        Try

            ' A result of zero or less is taken to mean there is no employer contribution to fix
            ' for the leave.
            dblERPensionContribution = VALRAVAN.clsEmployeePensionFund.GetLatestEmployerAEPensionContribution(gobjGlobalData.CurrentEmployee.PKEmployee)
            If (dblERPensionContribution > 0) Then
                ' The save runs only for a positive amount. Otherwise lsBLLMessage stays empty.
                objEmployeePensionFund.SaveERPensionForStatutoryLeave(dblERPensionContribution, lngenmAbsenceType, dtmStartDate, dtmEndDate, gobjGlobalData.CurrentEmployee.PKEmployee, lsBLLMessage)
            End If

            ' Called whether or not a save happened, so a first-period anomaly is always recorded.
            SetAnomaliesReportForFirstPeriodStatutoryLeave(dblERPensionContribution, lsBLLMessage)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    '29/03/2021 Added
    Private Sub SetAnomaliesReportForFirstPeriodStatutoryLeave(ByVal dblERPensionContribution As Double, ByVal lsBLLMessage As List(Of VALRAVAN.clsBLLMessage))
        Dim strWarningMessage As String

        Try
            ' Only a positive contribution with no messages gives the fixed-amount message, with
            ' the amount formatted by mstr_CURRENCY_FORMAT. Zero, or a positive amount whose save
            ' returned messages, gives the same "should be configured" text.
            If (dblERPensionContribution > 0) Then
                If (lsBLLMessage.Count = 0) Then
                    strWarningMessage = "Fixed employer pension contribution of £" & dblERPensionContribution.ToString(mstr_CURRENCY_FORMAT) & " applied for the duration of the parental leave."
                Else
                    strWarningMessage = "First period of employer pension contribution should be configured to pay full contribution for duration of parental leave."
                End If
            Else
                strWarningMessage = "First period of employer pension contribution should be configured to pay full contribution for duration of parental leave."
            End If

            InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname, gobjGlobalData.CurrentEmployee.StaffNo, _
                                         strWarningMessage, _
                                         gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

            gobjGlobalData.ERPensionContributionWarning = True

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    '27/03/2021
    Private Sub OpenfrmStatutoryLeaveErPensionContributions(ByVal lngenmAbsenceType As AbsenceType, ByVal lngenmStatutoryPeriod As StatutoryPeriod, _
                                                            ByVal dtmStartDate As DateTime, ByVal dtmEndDate As DateTime, _
                                                            ByRef blnErPensionContributionsAdjusted As Boolean)
        ' The dialog gets the absence type, period and date range before it is shown, then reports
        ' back through ErPensionContributionsAdjusted.
        Dim objStatutoryLeaveErPensionContributions As New frmStatutoryLeaveErPensionContributions

        Try

            With objStatutoryLeaveErPensionContributions
                .AbsenceType = lngenmAbsenceType
                .StatutoryPeriod = lngenmStatutoryPeriod
                .StartDate = dtmStartDate
                .EndDate = dtmEndDate
                .ShowDialog()

                ' Any non-zero value counts as adjusted, so both 1 and -1 give True for the ByRef
                ' flag.
                blnErPensionContributionsAdjusted = (Not .ErPensionContributionsAdjusted = 0)

                ' Disposed only after the result has been read from the form.
                .Dispose()
            End With

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub


#End Region

#Region "Pay details methods"

    ''' <summary>
    ''' Returns False without further checks when the employee's last pay is not closed. Otherwise
    ''' it returns the result of loading the employee's pays, whether or not a second payment is
    ''' entered.
    ''' </summary>
    Public Function PerformSecondPayment() As Boolean

        'This function checks the current employee for a second payment.

        Dim objPays As CYRITO.clsPays
        Dim objPay As CYRITO.clsPay
        Dim blnReturn As Boolean
        Dim objPayAdditionDeduction As CYRITO.clsPayAdditionDeduction
        Dim objPayAdditionDeductions As CYRITO.clsPayAdditionDeductions
        Dim objAdditionDeductions As CYRITO.clsAdditionDeductions
        Dim blnPaymentAlreadyMade As Boolean


        'If the employee is not closed, we don't need to check anything else...
        If Not (gobjGlobalData.CurrentEmployee.LastPayStatus = GalneRen.Payroll.Enums.PayStatus.Closed) Then
            PerformSecondPayment = False
            ' In bureau bulk pay the message box is suppressed and only the False result is
            ' returned.
            If Not (gobjGlobalData.BureauBulkPay) Then
                DisplayValidationMessage("Employee must be closed to do a second payment.")
            End If
            Exit Function
        End If

        ' The closed-status guard above runs before this, so errors from here on go to PROC_ERR
        ' and are re-raised to the caller.
        On Error GoTo PROC_ERR
        'For second payment, we need to load the employee first...
        SecondPayment = 0
        ' Only an "ALREADY PAID" line on the latest open pay sets this, and that stops the
        ' second-payment dialog from opening.
        blnPaymentAlreadyMade = False

        objPays = New CYRITO.clsPays
        ' blnReturn becomes the function result. It is kept even when the employee has no pays.
        blnReturn = gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, objPays)
        If Not (objPays.Count > 0) Then
            'no pays done for this employee just yet
        Else
            'There are closed pays - so second payment possible.
            'Check the status of the latest pay.....
            If Not (objPays(objPays.Count).PayStatus = GalneRen.Payroll.Enums.PayStatus.Closed) Then
                'Get the latest pay period and check if a second payment already done.
                objPay = GetLatestPayPeriodObject(objPays)
                objPay.FKRTILog = -1
                objPayAdditionDeductions = New CYRITO.clsPayAdditionDeductions
                ' Each addition or deduction on the latest pay is resolved to its definition. The
                ' loop stops at the first one whose description is "ALREADY PAID" in any letter
                ' case.
                If gobjCYRITO.TorteTecSelectPayAdditionDeductions(objPay.PKPay, objPayAdditionDeductions) Then
                    For Each objPayAdditionDeduction In objPayAdditionDeductions.CollectionObj
                        objAdditionDeductions = New CYRITO.clsAdditionDeductions
                        If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", _
                                                            objPayAdditionDeduction.FKAdditionDeduction, _
                                                            objAdditionDeductions) Then
                            'check the description
                            If UCase(objAdditionDeductions(1).Description) = "ALREADY PAID" Then
                                blnPaymentAlreadyMade = True
                                Exit For
                            End If
                        End If
                    Next
                End If

            End If
        End If

        ' The dialog opens only in interactive mode and only when no already-paid line was found.
        If Not (gobjGlobalData.BureauBulkPay) AndAlso Not blnPaymentAlreadyMade Then
            Dim objfrmSecondPayment As New frmSecondPayment()
            With objfrmSecondPayment
                .ShowDialog()
                ' A zero value leaves SecondPayment at 0 and skips the reload. A non-zero value is
                ' stored first so that LoadEmployee recalculates the employee with it.
                If Not (.SecondPaymentValue = 0) Then
                    SecondPayment = .SecondPaymentValue

                    'reload and recalculate employee
                    LoadEmployee()

                End If
                .Dispose()
            End With
        End If

        'return
        PerformSecondPayment = blnReturn

PROC_EXIT:
        Exit Function
' The error source is replaced only when it still has the project's default name, so a more
' specific source set by a deeper routine is kept. Raise passes the error on to the caller.
PROC_ERR:
        Dim objError As ErrObject
        objError = Err()
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.PerformSecondPayment"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
        GoTo PROC_EXIT

    End Function

#End Region

#Region "PAYE AEO methods"

    ''' <summary>
    ''' Rebuilds mcolPayAEOs for the current pay in this order: clear the list, adjust finish dates
    ''' on the in-memory employee AEOs, reload the employee's AEOs from storage, drop those no
    ''' longer valid for the pay date, then copy each remaining one into a new pay AEO.
    ''' </summary>
    Public Function PopulateAEOs() As Boolean

        Dim colEmployeeAEOs As CYRITO.clsEmployeeAEOs
        Dim objEmployeeAEO As CYRITO.clsEmployeeAEO
        Dim objPayAEO As CYRITO.clsPayAEO
        Dim blnReturn As Boolean

        On Error GoTo PROC_ERR
        ' Set first so the function reports success up to the reload. It is then replaced by the
        ' reload's result.
        PopulateAEOs = True

        'first clear the pay AEO list
        mcolPayAEOs.Clear()

        'Set the pay AEO start and end dates where needed
        For Each objEmployeeAEO In mcolEmployeeAEOs.CollectionObj
            ' Runs on the AEOs already in memory against mObjPay.PayDate, before the fresh copy is
            ' loaded below.
            CheckAEOFinishDate(objEmployeeAEO, mObjPay.PayDate)
        Next

        colEmployeeAEOs = New CYRITO.clsEmployeeAEOs
        ' A new collection is used, so the stored rows for the employee are read by the employee
        ' key rather than taken from mcolEmployeeAEOs.
        blnReturn = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeAEO", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, colEmployeeAEOs, "")
        PopulateAEOs = blnReturn

        'now remove any AEOs that are no longer valid
        Call RemoveAEOs(colEmployeeAEOs, mObjPay.PayDate)

        'now recreate the pay AEOs
        For Each objEmployeeAEO In colEmployeeAEOs.CollectionObj
            ' Each surviving employee AEO gets one new pay AEO, added with an empty key and then
            ' filled by the copy.
            objPayAEO = mcolPayAEOs.Add("")
            Call CopyEmpAEOToPayAEO(objPayAEO, objEmployeeAEO)
        Next

PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objError As ErrObject

        objError = Err()

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.PopulateAEOs"
        End If

        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

        GoTo PROC_EXIT
    End Function

#End Region

#Region "Employee General"

    ''' <summary>
    ''' Returns True unless the user declines to clear the director details or the employee update
    ''' fails.
    ''' </summary>
    Public Function CheckDirectorStartDate() As Boolean
        Dim dtmDateBeforeIsThePayDate As Date
        Dim dtmDateAfterIsThePaydate As Date
        Dim blnContinue As Boolean
        On Error GoTo PROC_ERR

        blnContinue = True

        ' Skipped in QPay mode or when the director start date field does not hold a valid date,
        ' and blnContinue then stays True.
        If Not gobjGlobalData.CurrentEmployee.QPayMode And IsDate(mecDirectorStartDate.Text) Then


            Dim objPayFreq As DataItem
            Dim intPayFreq As qgPayFrequencyEnum
            Dim intPayWM As Integer

            ' The pay frequency comes from the item selected in the MDI form's combo. If nothing
            ' is selected, the index is -1, the Items lookup raises, and the handler below
            ' re-raises the error.
            objPayFreq = CType(My.Forms.frmMDI.cboPayFrequency.Items(My.Forms.frmMDI.cboPayFrequency.SelectedIndex), DataItem)
            intPayFreq = objPayFreq.ID
            intPayWM = Pay.PayWM

            ' Only the two ByRef dates filled by this call are used. The If body is empty.
            If IsDateWithinPayPeriod(CDate(mecDirectorStartDate.Text), intPayWM, intPayFreq, dtmDateBeforeIsThePayDate, dtmDateAfterIsThePaydate) Then

            End If

            ' Compares the start date field with the second date returned above, so a director
            ' start date after that date triggers the prompt.
            If mecDirectorStartDate.Text > dtmDateAfterIsThePaydate Then

                Dim strPrompt As String = "The employee director start date is later than the payslip date. " & vbNewLine _
                         & "If you continue you need to reinstate the director information. " & vbNewLine _
                         & "Do you wish to continue? "
                Dim intReturn As Integer = _
                    MsgBox(strPrompt, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)
                ' Yes clears the director details. No returns False and changes nothing.
                If intReturn = MsgBoxResult.Yes Then
                    blnContinue = True
                Else
                    blnContinue = False
                End If

                If blnContinue = True Then

                    ' The director flag and date are reset on both the pay and the current
                    ' employee, the NI director rules are switched off, and the form's date and
                    ' check box are cleared to match.
                    Pay.Director = False
                    Pay.DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                    gobjGlobalData.CurrentEmployee.Director = False
                    gobjGlobalData.CurrentEmployee.DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                    gobjGlobalData.CurrentEmployee.ApplyDirectorNIRules = False
                    mecDirectorStartDate.Text = DateEmpty()
                    chkDirector.CheckState = CheckState.Unchecked

                    ' An employee linked to the portal is re-marked as modified by payroll, so the
                    ' change is flagged for that side.
                    If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = EmployeePortalRowStatus.LinkedToEmployee Then
                        gobjGlobalData.CurrentEmployee.enmPortalRowStatus = EmployeePortalRowStatus.ModifiedByPayroll
                    End If

                    ' The result of saving the employee becomes the return value.
                    blnContinue = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                End If

            End If
        End If

        Return blnContinue

PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objError As ErrObject

        objError = Err()

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.CheckDirectorStartDate"
        End If

        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
        GoTo PROC_EXIT
    End Function

#End Region


#Region "Decementing Balance Fix for Bureau"

    ''' <summary>
    ''' Does work only when a particular local directory exists, and otherwise just returns True.
    ''' For each current deduction with a positive brought-forward loan amount, it finds the same
    ''' deduction on the latest pay from the previous period onward. When the formatted amounts
    ''' differ, it copies that pay's brought-forward amount and deduction onto the current line and
    ''' writes an audit record.
    ''' </summary>
    Public Function CheckDecBalforBureau(ByVal vcolPayDeductions As CYRITO.clsPayAdditionDeductions, ByVal vobjPay As CYRITO.clsPay) As Boolean
        On Error GoTo PROC_ERR

        Dim objPayAdditionDeductions As New CYRITO.clsPayAdditionDeductions
        Dim objPays As New CYRITO.clsPays
        Dim blnOK As Boolean
        Dim objCurPayDeduction As CYRITO.clsPayAdditionDeduction
        Dim objPrevPayDeduction As CYRITO.clsPayAdditionDeduction

        If Directory.Exists("C:\TALMEVIK Developer") = True Then
            For Each objCurPayDeduction In vcolPayDeductions.CollectionObj
                ' The period test uses the form's mObjPay, while the lookup below uses the passed
                ' vobjPay. In period 1 nothing is compared.
                If objCurPayDeduction.BFLoanAmount > 0 And mObjPay.PayWM > 1 Then
                    ' For example, when vobjPay.PayWM is 5 this selects pays from period 4 onward,
                    ' and the last pay in that collection is the one compared.
                    If gobjCYRITO.TorteTecSelectPayForSelectedPeriodandLater(vobjPay.FKEmployee, vobjPay.PayWM - 1, objPays) Then
                        If gobjCYRITO.TorteTecSelectEntityByFK("PayAdditionDeduction", _
                                                                "Pay", objPays(objPays.Count).PKPay, objPayAdditionDeductions, "") Then
                            For Each objPrevPayDeduction In objPayAdditionDeductions.CollectionObj
                                If objPrevPayDeduction.FKAdditionDeduction = objCurPayDeduction.FKAdditionDeduction Then
                                    ' Comparing the values as formatted currency strings ignores
                                    ' differences that disappear once formatted.
                                    If FormatString(objCurPayDeduction.BFLoanAmount, mstr_CURRENCY_FORMAT) _
                                        <> FormatString(objPrevPayDeduction.BFLoanAmount, mstr_CURRENCY_FORMAT) Then
                                        objCurPayDeduction.BFLoanAmount = FormatString(objPrevPayDeduction.BFLoanAmount, mstr_CURRENCY_FORMAT)
                                        objCurPayDeduction.BFLoanDeduction = FormatString(objPrevPayDeduction.BFLoanDeduction, mstr_CURRENCY_FORMAT)
                                        ' An audit row is written for each deduction that is
                                        ' realigned. Its result in blnOK is not checked.
                                        blnOK = InsertAuditRecord(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentEmployee.PKEmployee, _
                                                                  "Decrementing balance is fixed.", "", "", gobjGlobalData.CurrentUser.UserName, False)
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        End If

        Return True


PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objError As ErrObject

        objError = Err()

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.CheckDecBalforBureau"
        End If

        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
        GoTo PROC_EXIT
    End Function

#End Region

End Class
