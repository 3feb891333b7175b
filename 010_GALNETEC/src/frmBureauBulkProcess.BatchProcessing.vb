' Runs the bulk processing of payroll batches for the current company from this form. The Continue
' click saves the chosen options to the global company and flags, disables the buttons and calls
' BulkProcess, then makes the original employee current again. A batch is claimed by moving its
' processing record from Unprocessed to Locked and stamping the user and start time, after which
' its temp batch inputs are loaded. A locked or empty batch is logged as an anomaly line instead.
' BulkProcessBatch walks one batch's inputs through ProcessBatchInput, marking each input
' processed and saving it, then finishes the last employee through ProcessEmployee and writes an
' audit record.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports IXVENOR.Datasets.Standard.dstBatchProcessing
Imports System.Collections.Generic

Partial Friend Class frmBureauBulkProcess
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region


#Region "Deprecated procedures"

    ''' <summary>
    ''' Returns True only when the lock succeeded and the inputs were retrieved. Both anomaly paths
    ''' fall through to the end without a Return, so the Boolean default False comes back after the
    ''' count in lngAnomaliesCount has been raised by one.
    ''' </summary>
    Private Function ReturnTempBatchInputByPKBatchProcess(ByVal objBatchProcessingKeyAndNumber As GalneRen.Payroll.clsBatchProcessingKeyAndNumber, ByRef colTempBatchInputs As CYRITO.clsTempBatchInputs, ByRef lngAnomaliesCount As Integer) As Boolean

        ' ***************************************************************************************************
        ' Description:  This code returns the collection of TempBatchInputs for the passed BatchProcessing ID
        '               It should not be called from your code. To process all the batches for a particular
        '               company the procedure BulkProcess should be called instead
        ' ***************************************************************************************************
        Dim objBatchProcessing As VALRAVAN.clsBatchProcessing


        ' Guard checks return False before any database work and leave the anomaly count unchanged
        ' for a missing key object, a non-positive key or a non-positive batch number.
        If objBatchProcessingKeyAndNumber Is Nothing Then
            Return (False)
        End If

        If objBatchProcessingKeyAndNumber.intPKBatchProcessing < 1 Then
            Return (False)
        End If

        If objBatchProcessingKeyAndNumber.intBatchNumber < 1 Then
            Return (False)
        End If

        objBatchProcessing = New VALRAVAN.clsBatchProcessing

        Try

            ' First we try and lock the batchprocessing record by writing 
            ' to it the Status field value of Processing           

            If (objBatchProcessing.UpdateBatchProcessingBatchStatus(GalneRen.Payroll.Enums.BatchStatus.Locked, _
                                                                    GalneRen.Payroll.Enums.BatchStatus.Unprocessed, objBatchProcessingKeyAndNumber.intPKBatchProcessing) = True) Then


                ' Set BatchProcessing.ProcessingUser to user's PK and the ProcessingStartDate to the
                ' current date and time
                UpdateBatchProcessingAtStart(objBatchProcessingKeyAndNumber.intPKBatchProcessing)

                ' Second we retrieve the companies Batch Inputs
                If (gobjCYRITO.TorteTecSelectTempBatchInputByBatchCode(objBatchProcessingKeyAndNumber.intBatchNumber, colTempBatchInputs) = False) Then

                    ' A False result from the retrieval is treated as a batch with nothing in it,
                    ' so it costs one anomaly, just as a lock failure does.
                    CreateNoTempBatchInputRecordsAnomalyRecord(objBatchProcessingKeyAndNumber.intBatchNumber)
                    lngAnomaliesCount = lngAnomaliesCount + 1

                Else
                    ' This is the only exit that returns True. colTempBatchInputs is then filled
                    ' for the caller.
                    Return (True)
                End If

            Else

                ' The update has failed therefore the BatchType record is locked by another user
                ' We need to create an anomaly record to log the fact that the batch was locked
                ' and as such not processed

                CreateBatchLockedAnomalyRecord(objBatchProcessingKeyAndNumber.intPKBatchProcessing, objBatchProcessingKeyAndNumber.intBatchNumber)
                ' The count is raised even if CreateBatchLockedAnomalyRecord writes nothing, which
                ' happens when it cannot find the locking user.
                lngAnomaliesCount = lngAnomaliesCount + 1
            End If

        Catch ex As Exception

            Throw


        Finally


        End Try

    End Function

#End Region

    ''' <summary>
    ''' Writes one anomaly line naming the batch number, the user holding the lock and that user's
    ''' processing start time, tagged with the current company name and client number. If the
    ''' locking-user lookup returns False, no line is written.
    ''' </summary>
    Private Sub CreateBatchLockedAnomalyRecord(ByVal lngPKBatchProcess As Integer, ByVal lngBatchNumber As Integer)
        Dim dtLockingUser As IXVENOR.Datasets.Extended.dstxSelectBatchProcessingLockingUser.spxSelectBatchProcessingLockingUserDataTable
        Dim objBatchProcessing As VALRAVAN.clsBatchProcessing

        ' A non-positive key or batch number returns silently, with no anomaly line.
        If lngPKBatchProcess < 1 Then
            Exit Sub
        End If

        If lngBatchNumber < 1 Then
            Exit Sub
        End If

        objBatchProcessing = New VALRAVAN.clsBatchProcessing
        dtLockingUser = New IXVENOR.Datasets.Extended.dstxSelectBatchProcessingLockingUser.spxSelectBatchProcessingLockingUserDataTable

        Try

            ' Log which user holds the lock on the batch and since when
            If objBatchProcessing.GetBatchProcessingLockingUserByPK(lngPKBatchProcess, dtLockingUser) = True Then
                ' Only the first row of the lookup result is read, so it relies on the lookup
                ' returning at least one row whenever it reports True.
                InsertReportPayAnomalyRecord("", "", "Batch number " & CStr(lngBatchNumber) & " was locked by user " & dtLockingUser(0).strUserName & " at " & CStr(dtLockingUser(0).dtmProcessingStartDate), _
                    gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Writes a single anomaly line saying the batch has no records, for the current company. A
    ''' batch number below 1 writes nothing.
    ''' </summary>
    Private Sub CreateNoTempBatchInputRecordsAnomalyRecord(ByVal lngBatchNumber As Integer)

        If lngBatchNumber < 1 Then
            Exit Sub
        End If

        Try

            InsertReportPayAnomalyRecord("", "", "Batch number " & CStr(lngBatchNumber) & " has no records to process.", _
                gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Loads the processing record by key, stamps the current user's key and the current date and
    ''' time as the start, and saves the row. The row count and messages returned by SaveRow are not
    ''' inspected. A key below 1 returns False without touching the database.
    ''' </summary>
    Private Function UpdateBatchProcessingAtStart(ByVal lngPKBatchProcess As Integer) As Boolean
        Dim rowBatchProcessing As tblBatchProcessingRow
        Dim dtBatchProcessing As tblBatchProcessingDataTable
        Dim intRowsAffected As Integer
        Dim colMessages As List(Of VALRAVAN.clsBLLMessage)
        Dim objBatchProcessing As VALRAVAN.clsBatchProcessing

        If lngPKBatchProcess < 1 Then
            Return (False)
        End If

        objBatchProcessing = New VALRAVAN.clsBatchProcessing
        dtBatchProcessing = New tblBatchProcessingDataTable
        colMessages = New List(Of VALRAVAN.clsBLLMessage)

        Try

            If objBatchProcessing.GetBatchProcessingRow(lngPKBatchProcess, dtBatchProcessing) = True Then
                ' The first row of the filled table is taken as the record for this key.
                rowBatchProcessing = dtBatchProcessing(0)
                rowBatchProcessing.lngFKProcessingUser = CInt(gobjGlobalData.CurrentUser.PKUser)
                rowBatchProcessing.dtmProcessingStartDate = Now
                objBatchProcessing.SaveRow(rowBatchProcessing, intRowsAffected, colMessages)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Mirrors UpdateBatchProcessingAtStart, but it stamps the end date and sets the status field
    ''' as well as the processing user.
    ''' </summary>
    Private Function UpdateBatchProcessingWhenFinshed(ByVal lngPKBatchProcess As Integer) As Boolean
        Dim rowBatchProcessing As tblBatchProcessingRow
        Dim dtBatchProcessing As tblBatchProcessingDataTable
        Dim intRowsAffected As Integer
        Dim colMessages As List(Of VALRAVAN.clsBLLMessage)
        Dim objBatchProcessing As VALRAVAN.clsBatchProcessing

        If lngPKBatchProcess < 1 Then
            Return (False)
        End If

        objBatchProcessing = New VALRAVAN.clsBatchProcessing
        dtBatchProcessing = New tblBatchProcessingDataTable
        colMessages = New List(Of VALRAVAN.clsBLLMessage)

        Try

            If objBatchProcessing.GetBatchProcessingRow(lngPKBatchProcess, dtBatchProcessing) = True Then
                rowBatchProcessing = dtBatchProcessing(0)
                rowBatchProcessing.lngFKProcessingUser = CInt(gobjGlobalData.CurrentUser.PKUser)
                rowBatchProcessing.dtmProcessingEndDate = Now
                ' The status is written here as the raw value 2, not through the BatchStatus enum
                ' used by the locking call.
                rowBatchProcessing.lngenmBatchStatus = 2
                objBatchProcessing.SaveRow(rowBatchProcessing, intRowsAffected, colMessages)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Function


    ''' <summary>
    ''' Employee-changes-only mode can never be combined with paying all employees or closing the
    ''' batch. Ticking it clears and disables both boxes. Unticking re-enables them but leaves them
    ''' cleared.
    ''' </summary>
    Private Sub chkEmpChanges_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEmpChanges.CheckStateChanged
        On Error GoTo ErrorHandler


        If chkEmpChanges.CheckState = System.Windows.Forms.CheckState.Checked Then
            chkPayAllEmployees.Enabled = False
            chkCloseBatch.Enabled = False
            chkPayAllEmployees.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkCloseBatch.CheckState = System.Windows.Forms.CheckState.Unchecked
            EmpChangesOnly = True
        Else
            chkPayAllEmployees.Enabled = True
            chkCloseBatch.Enabled = True
            EmpChangesOnly = False


        End If

        Exit Sub

' The error source is rewritten only when the error came from the application itself, so the
' message names the form procedure. Errors raised by other components keep their own source.
ErrorHandler:

        Dim vErrObject As ErrObject
        vErrObject = Err()

        If UCase(vErrObject.Source) = "GALNETEC" Then
            vErrObject.Source = mstr_MODULE_NAME & ".chkEmpChanges_Click"
        End If

        Call DisplayErrorMessage(Err)
        vErrObject = Nothing
    End Sub

    ''' <summary>
    ''' This is the single entry point for a run. It copies the form options into globals and flags,
    ''' saves the company, runs BulkProcess and then leaves the form able only to close.
    ''' </summary>
    Private Sub cmdContinue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdContinue.Click
        On Error GoTo ErrorHandler

        Dim Proceed As Boolean
        Dim DateToday As Date
        Dim intEmployeeNumber As Integer

        DateToday = Today

        'Check the licence expiry unless the licence is for BUREAU
        If LeftString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 1) <> 9 Then
            ' Year and month are compared separately. With expiry in March of this year and today
            ' in April, the year test (equal) and the month test (4 > 3) both pass, so the run
            ' stops before anything changes. With expiry in March of next year, the year test
            ' fails and the run goes ahead.
            If Year(DateToday) >= Year(gobjGlobalData.RegistrationDetails.LicenseExpiryDate) And Month(Today) > Month(gobjGlobalData.RegistrationDetails.LicenseExpiryDate) Then
                LicenseExpiredMessage()
                Exit Sub
            End If
        End If

        ' The cursor in use is kept so that it can be put back after the wait cursor shown during
        ' the run.
        Dim strCurrentCursor As System.Windows.Forms.Cursor
        strCurrentCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The current employee's key is saved now so that SetCurrentEmployee can restore that
        ' employee after the run, because batch processing works through
        ' gobjGlobalData.CurrentEmployee.
        intEmployeeNumber = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)

        gobjGlobalData.EmployeeAlreadyPaid = False

        If EmpChangesOnly = True Then
            lblTitle2.Text = "Processing Employee Data only. "
        Else
            lblTitle2.Text = "Processing all Batches. "
        End If

        If chkPayAllEmployees.CheckState = System.Windows.Forms.CheckState.Checked Then
            gobjGlobalData.PayAllEmployees = True
        Else
            gobjGlobalData.PayAllEmployees = False
        End If

        If chkCloseBatch.CheckState = System.Windows.Forms.CheckState.Checked Then
            CloseBatch = True
        Else
            CloseBatch = False
        End If

        If chkExcludeOnHold.CheckState = System.Windows.Forms.CheckState.Checked Then
            gobjGlobalData.CurrentCompany.ExcludeOnHold = True
        Else
            gobjGlobalData.CurrentCompany.ExcludeOnHold = False
        End If

        ' The company is saved with the on-hold exclusion before processing starts. The result
        ' held in Proceed is not checked before the run continues.
        Proceed = gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany)


        ' Both buttons stay disabled while the run goes on, because the DoEvents calls in
        ' BulkProcessBatch keep the form responsive to clicks.
        cmdContinue.Enabled = False
        cmdCancel.Enabled = False

        If BulkProcess() = True Then
            lblTitle2.Text = "All Batches Processed " & vbCrLf & "for Company " & gobjGlobalData.CurrentCompany.CompanyName & "."
        Else
            lblTitle2.Text = "No Batches were Processed " & vbCrLf & "for Company " & gobjGlobalData.CurrentCompany.CompanyName & "."
        End If

        ' The employee list is reset to a single comma once the run ends.
        gobjGlobalData.EmployeeList = ","

        SetCurrentEmployee(intEmployeeNumber)
        ' After a completed run, Continue stays disabled and Cancel becomes Close, so each opening
        ' of the form allows one run.
        cmdContinue.Enabled = False
        cmdCancel.Text = "&Close"
        cmdCancel.Enabled = True

        System.Windows.Forms.Cursor.Current = strCurrentCursor

        Exit Sub

ErrorHandler:

        Dim vErrObject As ErrObject
        vErrObject = Err()

        If UCase(vErrObject.Source) = "GALNETEC" Then
            vErrObject.Source = mstr_MODULE_NAME & ".cmdContinue_Click"
        End If

        ' On an error both buttons are enabled again, so the user can retry or close the form.
        cmdContinue.Enabled = True
        cmdCancel.Enabled = True

        Call DisplayErrorMessage(Err)
        vErrObject = Nothing

    End Sub

    ''' <summary>
    ''' Counters, the anomaly-run flag and the progress counter are ByRef so that they accumulate
    ''' across the batches of one run. Per-employee state such as intLastEmployee, the totals and
    ''' the new-starter flag is shared with ProcessBatchInput and ProcessEmployee through ByRef
    ''' arguments.
    ''' </summary>
    Private Function BulkProcessBatch(ByVal colTempBatchInputs As CYRITO.clsTempBatchInputs, ByRef lngAnomaliesCount As Integer, ByRef lngWarningsCount As Integer, ByRef lngPaidCount As Integer, ByRef blnRunAnomaly As Boolean, ByRef intTempBatchInputCounter As Integer) As Boolean
        Dim objTempBatchInput As CYRITO.clsTempBatchInput
        Dim blnBatchInputProcessed As Boolean
        Dim blnEmployeeChanged As Boolean
        Dim objPayHistory As CYRITO.clsPayHistory
        Dim intLastEmployee As Integer
        Dim objCivilServicerEmployee As CYRITO.clsEmployee
        Dim blnMandatoryUpdate As Boolean
        Dim lngPKPayHistory As Long
        Dim blnNewStarter As Boolean
        Dim blnSecondPayChange As Boolean
        Dim curSmallEmployerNIC As Boolean
        Dim curWagesInLieuOfNoticeAmount As Double
        Dim dblTotalWPTemp As Double
        Dim dtmPayslipdate As Date

        ' ************************************************************************************
        ' Description:  This function processes the passed TempBatchInputs records of a
        '               particular Batch employee by employee.
        '               It should not be called from your code. To process all the batches for 
        '               a particular company the function BulkProcess should be 
        '               called instead
        ' ************************************************************************************

        If colTempBatchInputs Is Nothing Then
            Return (False)
        End If

        ' A missing or empty collection returns False and leaves every counter as it was.
        If colTempBatchInputs.Count = 0 Then
            Return (False)
        End If

        Try
            Dim intTotalBatches As Integer
            Dim blnEndOfBatch As Boolean
            Dim intTempEmployee As Integer
            intTotalBatches = BatchList.Count
            blnEndOfBatch = False

            objPayHistory = New CYRITO.clsPayHistory

            ' Once an input fails, the following inputs for the same employee are only marked
            ' processed and saved, never processed. For inputs ordered 5, 5, 5, 7, a failure on
            ' the first 5 skips the next two, and 7 is processed normally. Only consecutive inputs
            ' are skipped this way.
            For Each objTempBatchInput In colTempBatchInputs.CollectionObj
                Try

                    If blnEndOfBatch = True Then
                        If objTempBatchInput.FKEmployee = intTempEmployee Then
                            objTempBatchInput.Processed = True
                            gobjCYRITO.TorteTecUpdateEntity("tempbatchinput", objTempBatchInput)
                        Else
                            blnEndOfBatch = False
                        End If
                    End If

                    ' This block also runs in the same pass for the input that cleared the
                    ' end-of-batch flag above, so the first input of the next employee is not
                    ' lost.
                    If blnEndOfBatch = False Then
                        ' DoEvents keeps the form and its progress bar repainting during long
                        ' batches.
                        System.Windows.Forms.Application.DoEvents()
                        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = qgFeatureTypeAvailabilityEnum.qgFeatureTypeBureau Then

                            ' In the bureau feature set, the NEST checks run only for the first
                            ' pension-refund input. blnMandatoryUpdate is then set, so later
                            ' refund inputs in this call skip the checks. The pay frequency and
                            ' the amount, which passes through an Integer local, are written back
                            ' after GetPayslipdateForPayPeriod.
                            If blnMandatoryUpdate = False And objTempBatchInput.BatchExtraInputType = QTACMPLPAYROLL_EXTRAINPUTTYPE_AEPENSIONREFUND Then
                                With objTempBatchInput
                                    Dim intGrossSalary As Integer
                                    intGrossSalary = .Amount
                                    Dim curCurrentEmployee As CYRITO.clsEmployee
                                    Dim enuPayFrequency As qgPayFrequencyEnum

                                    curCurrentEmployee = gobjGlobalData.CurrentEmployee
                                    enuPayFrequency = curCurrentEmployee.FKLUPayFrequency
                                    dtmPayslipdate = GetPayslipdateForPayPeriod(intGrossSalary, enuPayFrequency)
                                    curCurrentEmployee.FKLUPayFrequency = enuPayFrequency
                                    .Amount = intGrossSalary
                                End With

                                ' When the checks return True, the main form, found among the open
                                ' forms by mstr_MODULE_NAME, is told to abort the bulk process.
                                ' The loop is left with the remaining inputs unprocessed, and
                                ' control goes on to the final employee handling below.
                                If NESTCalculationChecks(dtmPayslipdate, gobjGlobalData.CurrentEmployee.FKLUPayFrequency, objTempBatchInput.Amount) Then
                                    Dim col As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
                                    Dim frmMainForm As frmMain = col(mstr_MODULE_NAME)
                                    frmMainForm.AbortBulkProcess = True
                                    Exit For
                                End If

                                blnMandatoryUpdate = True
                            End If
                        End If

                        ' Inputs already marked processed are skipped but still count toward the
                        ' progress bar.
                        If objTempBatchInput.Processed = False Then
                            If ProcessBatchInput(objTempBatchInput, intLastEmployee, blnEmployeeChanged, _
                                                 curWagesInLieuOfNoticeAmount, blnNewStarter, lngAnomaliesCount, lngPaidCount, dblTotalWPTemp, _
                                                 curSmallEmployerNIC, blnSecondPayChange, objPayHistory, lngWarningsCount) = True Then
                                blnBatchInputProcessed = True
                            Else
                                blnEndOfBatch = True
                                intTempEmployee = objTempBatchInput.FKEmployee
                            End If

                            ' Each input is marked processed whether it succeeded or failed, so
                            ' that a later run does not pick it up again.
                            objTempBatchInput.Processed = True
                            gobjCYRITO.TorteTecUpdateEntity("tempbatchinput", objTempBatchInput)

                        End If

                    End If

                    ' The progress value counts every input visited, skipped ones included, and
                    ' keeps growing across batches through the ByRef counter.
                    intTempBatchInputCounter = intTempBatchInputCounter + 1
                    prgEmployeesProcessed.Value = intTempBatchInputCounter

                Catch ex As Exception
                    ' An exception on one input is handled like a failed result. The input is
                    ' marked processed, the rest of that employee's inputs are skipped, and the
                    ' loop goes on without rethrowing.
                    blnEndOfBatch = True
                    intTempEmployee = objTempBatchInput.FKEmployee

                    objTempBatchInput.Processed = True
                    gobjCYRITO.TorteTecUpdateEntity("tempbatchinput", objTempBatchInput)

                End Try
            Next

            ' The current employee is saved once, after the loop, if any input reported a change
            ' to it.
            If blnEmployeeChanged = True Then
                Call gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
            End If


            ' Have to deal with last employee record

            If blnEndOfBatch = True Then
                ' When the batch ends on a failed employee, ProcessEmployee is not run for that
                ' employee. If that employee is in QPayMode, its lock is released through the main
                ' form.
                If gobjGlobalData.CurrentEmployee.QPayMode = True Then
                    'Employee has an anomaly record - therefore unlock it
                    Dim frmMainForm1 As frmMain

                    'get reference to main form
                    Dim col As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
                    frmMainForm1 = col(mstr_MODULE_NAME)
                    frmMainForm1.SetEmployeeLock(False, "Anomaly Pay Record")
                End If
            Else

                ' Count is always above zero here because of the early exit. The condition that
                ' matters is whether at least one input succeeded. A pending second pay change is
                ' inserted as its own pay history record before the employee is finished.
                If colTempBatchInputs.Count > 0 And blnBatchInputProcessed = True Then
                    If blnSecondPayChange Then
                        lngPKPayHistory = -1
                        gobjCYRITO.TorteTecInsertEntity("PayHistory", objPayHistory, lngPKPayHistory)
                        objPayHistory = New CYRITO.clsPayHistory
                        blnSecondPayChange = False
                    End If

                    ' Only the final employee of the batch is finished here, using the values that
                    ' ProcessBatchInput left in the shared ByRef state.
                    ProcessEmployee(blnNewStarter, curWagesInLieuOfNoticeAmount, intLastEmployee, _
                    lngAnomaliesCount, lngPaidCount, dblTotalWPTemp, curSmallEmployerNIC, _
                    lngWarningsCount, blnRunAnomaly)

                    objCivilServicerEmployee = New CYRITO.clsEmployee

                    ' The audit payment is written against the company, with a new empty employee
                    ' object and the current employee's tax value passed as text.
                    Call WriteAuditPayment(gobjGlobalData.CurrentCompany, objCivilServicerEmployee, "COMPANY", _
                    CStr(gobjGlobalData.CurrentEmployee.CurTaxAtWM), "")
                Else
                    ' This message also appears when every input had already been processed or
                    ' every input failed.
                    DisplayInformationMessage("There are no Batch Input records to process for this company")
                End If

            End If
        Catch ex As Exception

            Throw ex

        Finally

        End Try

    End Function


    ''' <summary>
    ''' F1 opens help for this form. Other keys are ignored here.
    ''' </summary>
    Private Sub frmBureauBulkProcess_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case System.Windows.Forms.Keys.F1 'HELP
                ShowHelp(Me)
        End Select

    End Sub


    ''' <summary>
    ''' The form is initialised on load. A failure is reported through the same error handler
    ''' pattern, tagged as Form_Load.
    ''' </summary>
    Private Sub frmBureauBulkProcess_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler
        Initialise()
        Exit Sub

ErrorHandler:
        Dim vErrObject As ErrObject
        vErrObject = Err()

        If UCase(vErrObject.Source) = "GALNETEC" Then
            vErrObject.Source = mstr_MODULE_NAME & ".Form_Load"
        End If

        Call DisplayErrorMessage(Err)
        vErrObject = Nothing
    End Sub


    ''' <summary>
    ''' The same handler serves the Cancel caption before a run and the Close caption after it, and
    ''' in both cases it just closes the form.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

End Class
