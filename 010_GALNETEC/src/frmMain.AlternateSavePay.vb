Imports CYRITO.clsEnumerators
Imports GALNETEC.modEnums

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the current pay and all its child rows in one transaction. It returns the commit
    ''' result on success and False after a rollback or a lock failure. Runtime errors are raised
    ''' again to the caller.
    ''' </summary>
    Public Function SavePay2(ByVal vlngPayStatus As qgPayStatus) As Boolean
        Dim lobjPayNI As CYRITO.clsPayNI
        Dim lblnRecordsUpdatedOK As Boolean
        Dim lblnTransactionStarted As Boolean
        Dim llngErrNumber As Integer
        Dim lstrErrSource As String
        Dim lstrErrDescription As String
        Dim lblnStatus As Boolean
        Dim lblnPayWeekToBeUpdated As Boolean
        Dim llngPayID As Integer
        Dim lblnNewPayInstanceToBeCreated As Boolean
        Dim lobjCompanyExtensions As CYRITO.clsCompanyExtensions
        Dim lobjEmployees As CYRITO.clsEmployees
        Dim lobjLUPayFrequencys As New CYRITO.clsLUPayFrequencys
        Dim lobjPays As CYRITO.clsPays
        Dim lobjTaxCredits As CYRITO.clsTaxCredits
        Dim lblnUpdateOK As Boolean
        Dim ldblCurrentPeriodHolidayPay As Double
        Dim ldblCurrentPeriodHolidayPayCredits As Double
        Dim ldblCurrentPeriodHolidayCreditsTaken As Double
        Dim ldblCurrentPeriodHolidayCreditsAccrued As Double
        Dim ldblTempBFHolidayCredits As Double
        Dim lintCount As Integer
        Dim lintOriginalPKPay As Integer
        Dim ldblTotalAdditions As Double
        Dim llngEmployeeID As Integer
        Dim lintWorkFrequency As Integer
        Dim lobjEmployeeAdditionDeduction As CYRITO.clsEmployeeAdditionDeduction
        Dim lobjEmployeePayFrequencyCurr As CYRITO.clsEmployeePayFrequencyCurr
        Dim lfcForms As System.Windows.Forms.FormCollection
        Dim frmMDIForm As frmMDI
        Dim lobjPayAbsence As CYRITO.clsPayAbsence
        Dim lobjPayAdditionDeduction As CYRITO.clsPayAdditionDeduction
        Dim lobjPayASPP As CYRITO.clsPayASPP
        Dim lobjPayHoliday As CYRITO.clsPayHoliday
        Dim lobjPayPensionFund As CYRITO.clsPayPensionFund
        Dim lobjPay As CYRITO.clsPay
        Dim lobjPaySAP As CYRITO.clsPaySAP
        Dim lobjPaySick As CYRITO.clsPaySick
        Dim lobjPaySMP As CYRITO.clsPaySMP
        Dim lobjPaySPP As CYRITO.clsPaySPP
        Dim lobjPayTaxCredit As CYRITO.clsPayTaxCredit
        Dim lobjUserEmployee As CYRITO.clsUserEmployee
        Dim lstrEmployeeLastName As String

        On Error GoTo PROC_ERR

        lfcForms = System.Windows.Forms.Application.OpenForms
        ' frmMDIForm is Nothing if no open form is named frmMDI. It is only read for the tax year
        ' below.
        frmMDIForm = lfcForms.Item("frmMDI")

        'If this is a UK multi employee payroll (non bureau) then we are on our own - we must get a lock
        If gobjGlobalData.CurrentEmployee.QPayMode = True And gobjGlobalData.PaySelection = False Then
            Dim lblnLockStatus As Boolean
            lblnLockStatus = False
            ' The lock is needed only for QPay mode outside pay selection. On failure the function
            ' returns False before any transaction starts.
            If SetEmployeeLock(lblnLockStatus, "Saving Pay Record") = False Then
                SavePay2 = False
                Exit Function
            End If
        End If

        'Start a transaction - this gives us the ability to rollback if necessary
        lblnStatus = gobjCYRITO.TorteTecBeginTransaction
        lblnTransactionStarted = True

        'Deletion of original entity records should only be done when the confirmation box in the main
        'update fct. - ie cmdSave is pressed. Otherwise commit of multiple payroll submit in ee sel fct will
        'erase date for all employeees

        'Start with the assumption that everything will work

        lblnRecordsUpdatedOK = True

        'ALERT_07/08/2014: figure out what NIEE typeCode2PayNI object should be based on whether NI Applicable from Period flag is set or not
        If NIApplicableFromPeriod > 0 Then
            ' -1 means no NI recalculation period applies.
            mObjPay.NIRecalcFromPeriod = NIApplicableFromPeriod
        Else
            mObjPay.NIRecalcFromPeriod = -1
        End If

        'Round off objects just before insert - this will prevent rounding differences
        'by moving rounding procedure to this point 26/05/2003
        RoundPayObjectValues()

        'NEW - build in allowance here for new records which have been zapped for the 'never paid' codes
        'within the input screen
        'If the employee record has a no record in the db and p_pay is 0 then we need to set
        'extra flags and insert a new employee record
        If gobjGlobalData.CurrentEmployee.QPayMode = False And gobjGlobalData.CurrentEmployee.PKEmployee = -1 Then


            ' PKPay -1 sends the save down the insert branch.
            mObjPay.PKPay = -1
            mObjPay.PrintAssistantRecord = True

            'We need to get round the MSWEB entries line below - make a copy of the surname so that
            'this doesn't get zapped by the get taxinfo record function
            lstrEmployeeLastName = gobjGlobalData.CurrentEmployee.Surname

            'UPDATE 2002-01-16: If the code has got into here without a default Employee record having been
            'created then no company will have been allocated to the employee and the software's just not able
            'to function. Therefore, call a routine to set the company to the one attached to the report
            'record - this will be zero if the code has come from the Calculation (wizard) screen.
            If gobjGlobalData.CurrentEmployee.FKCompany = 0 Then
                SetCyneTecDefaultEmployee()
            End If

            ' The surname is restored after the default-employee setup, whether or not that setup
            ' ran.
            gobjGlobalData.CurrentEmployee.Surname = lstrEmployeeLastName

            If SelectLUPayFrequencyRecords(lobjLUPayFrequencys) = True Then
                ' If the lookup fails, the employee's pay frequency is set from whatever
                ' lintWorkFrequency holds.
                lblnStatus = IdentifyLUPayFrequencyRecord(frmMDI.cboPayFrequency.Text, lobjLUPayFrequencys, lintWorkFrequency)

                gobjGlobalData.CurrentEmployee.FKLUPayFrequency = lintWorkFrequency
            End If

            'Take the directors data from nI tab and save to employee rec.
            If chkDirector.CheckState = System.Windows.Forms.CheckState.Checked Then
                gobjGlobalData.CurrentEmployee.Director = True
                gobjGlobalData.CurrentEmployee.ApplyDirectorNIRules = True
                If CStr(mecDirectorStartDate.Text) <> DateEmpty() Then
                    gobjGlobalData.CurrentEmployee.DirectorDate = CDate(mecDirectorStartDate.Text)
                End If
            Else
                gobjGlobalData.CurrentEmployee.Director = False
                gobjGlobalData.CurrentEmployee.ApplyDirectorNIRules = False
            End If

            If gobjCYRITO.TorteTecInsertEntity("Employee", gobjGlobalData.CurrentEmployee, llngEmployeeID) = True Then
                ' The employee and pay pick up the new key only when the insert succeeds.
                gobjGlobalData.CurrentEmployee.PKEmployee = llngEmployeeID
                mObjPay.FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee

                'Create a user - employee link row to allow records to be saved/recovered in getdefaultemployeerecord
                lobjUserEmployee = New CYRITO.clsUserEmployee
                With lobjUserEmployee
                    .FKEmployee = llngEmployeeID
                    .FKUser = gobjGlobalData.CurrentUser.PKUser
                End With

                ' A failed link insert marks the save as failed but the remaining steps still run,
                ' and the rollback at the end undoes them.
                If gobjCYRITO.TorteTecInsertEntity("UserEmployee", lobjUserEmployee) = False Then
                    lblnRecordsUpdatedOK = False
                End If
            Else
                lblnRecordsUpdatedOK = False
            End If

        End If

        With mObjPay
            .Director = gobjGlobalData.CurrentEmployee.Director
            ' This flag forces directors' NI as applied, regardless of the employee setting.
            If mblnCalcDirForLastPeriodNotAppDirNI Then
                .DirectorsNIApplied = True
            Else
                .DirectorsNIApplied = gobjGlobalData.CurrentEmployee.ApplyDirectorNIRules
            End If

            .PayStatus = vlngPayStatus
            .CreationDate = Now
        End With

        ' A re-done pay keeps the original key for later and forces the insert branch with PKPay
        ' -1. The original row is then marked Deferred once the new pay row is saved.
        If SecondPayment > 0 Then
            lintOriginalPKPay = mObjPay.PKPay
            mObjPay.PKPay = -1
        End If

        lblnUpdateOK = True

        ' Existing pay: update the row, then delete every child table by pay key. The sections
        ' below re-insert children only from the in-memory collections, so those collections must
        ' hold the complete set. Delete results are not checked, so a failed delete does not block
        ' the commit.
        If mObjPay.PKPay <> -1 Then

            mObjPay.OSPP = mObjPay.SPP
            mObjPay.BFOSPP = mObjPay.BFSPP
            mObjPay.OSPPReclaim = mObjPay.SPPReclaim

            If gobjCYRITO.TorteTecUpdateEntity("Pay", mObjPay) = False Then
                lblnRecordsUpdatedOK = False
                lblnUpdateOK = False
            End If

            'Update child entities of the actual pay entity
            lblnStatus = gobjCYRITO.TorteTecDeleteEntityByFK("PayNI", "Pay", mObjPay.PKPay)
            lblnStatus = gobjCYRITO.TorteTecDeleteEntityByFK("PayAdditionDeduction", "Pay", mObjPay.PKPay)

            lblnStatus = gobjCYRITO.TorteTecDeleteEntityByFK("PayAEO", "Pay", mObjPay.PKPay)

            lblnStatus = gobjCYRITO.TorteTecDeleteEntityByFK("PayPensionFund", "Pay", mObjPay.PKPay)
            lblnStatus = gobjCYRITO.TorteTecDeleteEntityByFK("PayHoliday", "Pay", mObjPay.PKPay)
            lblnStatus = gobjCYRITO.TorteTecDeleteEntityByFK("PaySAP", "Pay", mObjPay.PKPay)
            lblnStatus = gobjCYRITO.TorteTecDeleteEntityByFK("PaySMP", "Pay", mObjPay.PKPay)
            lblnStatus = gobjCYRITO.TorteTecDeleteEntityByFK("PaySPP", "Pay", mObjPay.PKPay)
            lblnStatus = gobjCYRITO.TorteTecDeleteEntityByFK("PayASPP", "Pay", mObjPay.PKPay)
            lblnStatus = gobjCYRITO.TorteTecDeleteEntityByFK("PaySharedPL", "Pay", mObjPay.PKPay)
            lblnStatus = gobjCYRITO.TorteTecDeleteEntityByFK("PaySick", "Pay", mObjPay.PKPay)
            lblnStatus = gobjCYRITO.TorteTecDeleteEntityByFK("PayAbsence", "Pay", mObjPay.PKPay)
        Else

            'RESET the OSPP value to the SPP value since we should be able to reclaim the
            'full value again - mod 31/12/02
            mObjPay.OSPP = mObjPay.SPP
            mObjPay.BFOSPP = mObjPay.BFSPP
            mObjPay.OSPPReclaim = mObjPay.SPPReclaim

            'Need to reset the bacs reference since this will now cause the import file
            'to error 1/4/2007
            mObjPay.BACSReference = ""
            If gobjCYRITO.TorteTecInsertEntity("Pay", mObjPay, llngPayID) = False Then
                lblnRecordsUpdatedOK = False
                lblnUpdateOK = False
            Else

                lblnUpdateOK = True

                'We are missing the post transaction stuff from gold - need to
                'carry that forward in which case the record is reselected via its
                'primary key - need to get the pkay from the insert transaction.
                ' The new key is adopted so every child row below is written with it.
                mObjPay.PKPay = llngPayID

            End If

        End If

        ' Child rows are written only when the pay row saved. Otherwise control goes straight to
        ' the employee update and the rollback.
        If lblnUpdateOK = True Then

            'UPDATE THE EMPLOYEE NI TABLE/ PENSION FUND/ AEO TABLES FROM THE CONVERSION TABLE
            'AFTER THE PAYMENT DATA IS COMING INTO THE CONVERSION TABLES
            If UpdateEmployeeObject(lblnPayWeekToBeUpdated, lblnNewPayInstanceToBeCreated) = False Then
                lblnRecordsUpdatedOK = False
            End If


            'If this is a re-do of a lost pay after the system has crashed then we must
            'update the pay status of the incoming record since it will have been captured
            'as incomplete unless the pay Status has been set to Deferred.
            If SecondPayment > 0 Then

                lobjPays = New CYRITO.clsPays

                ' If the original pay cannot be read, the whole save rolls back.
                If gobjCYRITO.TorteTecSelectEntity("Pay", lintOriginalPKPay, lobjPays) Then
                    lobjPay = lobjPays(1)
                    lobjPay.PayStatus = enmPayStatus.Deferred

                    If gobjCYRITO.TorteTecUpdateEntity("Pay", lobjPay) = False Then
                        lblnRecordsUpdatedOK = False
                    End If

                Else
                    lblnRecordsUpdatedOK = False
                End If

            End If

            'Create Employee NI object for each of the national insurance records
            'Allocate values to this table depending upon the NI object values

            'added 'count' condition to convert the number of NI records (1 now)
            If mcolPayNIs.Count > 0 Then

                'decide whether to allocate against Director NI record or to select appropriate
                'NI code using the employee record if different types of ni are being paid.
                If gobjGlobalData.CurrentEmployee.Director Then
                    ' Directors always use the first NI row. Other employees use the row whose
                    ' code matches the pay's NI code.
                    lobjPayNI = mcolPayNIs.item(1)

                Else
                    'Need to pick out the appropriate record for the current NI type
                    If mcolPayNIs.Count = 1 Then
                        'We've already found the right NI code in this case
                        lobjPayNI = mcolPayNIs.item(1)
                    Else
                        For lintCount = 1 To mcolPayNIs.Count
                            If mObjPay.FKLUNICode = mcolPayNIs.item(lintCount).FKLUNICode Then
                                lobjPayNI = mcolPayNIs.item(lintCount)
                                Exit For
                            End If
                        Next lintCount
                    End If
                    If lobjPayNI Is Nothing Then
                        lobjPayNI = mcolPayNIs.item(1)
                    End If
                End If

                With lobjPayNI
                    .FKPay = mObjPay.PKPay
                    .FKLUNICode = mObjPay.FKLUNICode
                    ' Refund amounts are copied only when NIRefundCode matches the employee's NI
                    ' code. The rebate bands below are added only when it matches this row's code,
                    ' which was just set from the pay.
                    If NIRefundCode = gobjGlobalData.CurrentEmployee.FKLUNICode Then
                        .NIEeRefund = mObjPay.NIEeRefund
                        .NIErRefund = mObjPay.NIErRefund
                    Else
                    End If


                    If NIRefundCode = .FKLUNICode Then

                        ' Rebate band earnings are added to this row, not stored as a separate
                        ' row.
                        If mobjPayNIRebate Is Nothing = False Then
                            .AboveUELEarn = .AboveUELEarn + mobjPayNIRebate.AboveUELEarn
                            .UP2LELEarn = .UP2LELEarn + mobjPayNIRebate.UP2LELEarn
                            .LEL2ETEarn = .LEL2ETEarn + mobjPayNIRebate.LEL2ETEarn
                            .ET2UAP = .ET2UAP + mobjPayNIRebate.ET2UAP
                            .UAP2UEL = .UAP2UEL + mobjPayNIRebate.UAP2UEL

                            .LELToSecTEarn = .LELToSecTEarn + mobjPayNIRebate.LELToSecTEarn
                            .SecTToPriTEarn = .SecTToPriTEarn + mobjPayNIRebate.SecTToPriTEarn
                            .PriTToUAPEarn = .PriTToUAPEarn + mobjPayNIRebate.PriTToUAPEarn
                            .LELToPriTEarn = .LELToPriTEarn + mobjPayNIRebate.LELToPriTEarn
                            .PriTToSecTEarn = .PriTToSecTEarn + mobjPayNIRebate.PriTToSecTEarn
                            .SecTToUAPEarn = .SecTToUAPEarn + mobjPayNIRebate.SecTToUAPEarn


                        End If

                    End If
                End With


                'ALERT_07/08/2014: Add any NIductions to the Pay NI object
                If NIApplicableFromPeriod > 0 Then
                    With lobjPayNI
                        .UP2LELEarn = .UP2LELEarn + mdblNICode2UptoLEL
                        .LEL2ETEarn = .LEL2ETEarn + mdblNICode2LELtoET
                        .ET2UAP = .ET2UAP + mdblNICode2ETtoUAP
                        .UAP2UEL = .UAP2UEL + mdblNICode2UAPtoUEL
                        .AboveUELEarn = .AboveUELEarn + mdblNICode2AboveUEL
                        .NIEE = .NIEE + mdblNICode2NIEE
                        .NIER = .NIER + mdblNICode2NIER
                        ' NITotal is recomputed from the combined figures so it stays equal to
                        ' NIER + NIEE. For example, 15+3 employer and 10+2 employee give 30.
                        .NITotal = .NIER + .NIEE

                        .LELToSecTEarn = .LELToSecTEarn + mdblNICode2LELtoST
                        .SecTToPriTEarn = .SecTToPriTEarn + mdblNICode2STtoPT
                        .PriTToUAPEarn = .PriTToUAPEarn + mdblNICode2PTtoUAP
                        .LELToPriTEarn = .LELToPriTEarn + mdblNICode2LELtoPT
                        .PriTToSecTEarn = .PriTToSecTEarn + mdblNICode2PTtoST
                        .SecTToUAPEarn = .SecTToUAPEarn + mdblNICode2STtoUAP
                    End With
                End If

                'Finally, round the numeric columns to the nearest 2 decimal places
                RoundPayNIObjectValues(lobjPayNI)

                'CHANGED: previously we did the inserting of the pay NI obj and associated pay obj all as one big chuck in which
                'case if the NI insert failed the pay insert would not get rolled back.  Now we do it all as separate things
                'and at the end if any failures we rollback everything.
                If gobjCYRITO.TorteTecInsertEntity("PayNI", lobjPayNI) = False Then
                    lblnRecordsUpdatedOK = False
                End If

            End If

            'DEAL WITH DIRECTOR >> LEL ZERO RULES
            'Ensure that the rebate will always be recorded against a normal NI code
            'even if this happens to be the last period and they are directors - we force it because
            'clsDirectorNI returns the DEFERRED CODE as the NI Code for the refund which is correct
            'for ALL purposes except for the ones where we want to ensure that the
            'refund is added to the normal NI code for the last period before the
            'change was made. 24/04/2006

            Dim lblnLastPeriodFromNICode1ToCode2 As Boolean

            lblnLastPeriodFromNICode1ToCode2 = False

            If NIApplicableFromPeriod > 0 Then

                If mObjPay.Director = True Then
                    lblnLastPeriodFromNICode1ToCode2 = True
                End If

                'Insert the PayNI object for the ORIGINALNIREFUNDCODE if it is not null.
                'should only not be null for Employee not dir last period where they also have
                'run the Director NI with a rebate
                '18/06/2011
                If mobjOriginalNIRefundCode Is Nothing = False Then
                    mobjOriginalNIRefundCode.FKPay = mObjPay.PKPay
                    RoundPayNIObjectValues(mobjOriginalNIRefundCode)

                    If gobjCYRITO.TorteTecInsertEntity("PayNI", mobjOriginalNIRefundCode) = False Then
                        lblnRecordsUpdatedOK = False
                    End If
                End If

            End If

            'Create a new record if the NI code has just been changed to a Deferred Code
            'Insert the PayNI object for the NICodeJustChangedToDeferredNICode if code is 1 or 2
            '19/07/2006
            If mObjPay.Director = True And mblnNICodeJustChangedToDeferredCode = True Then
                ' A separate NI row records the code the director was just moved to deferred from.
                If Not mobjNICodeJustChangedToDeferredNICode Is Nothing Then
                    mobjNICodeJustChangedToDeferredNICode.FKPay = mObjPay.PKPay
                    RoundPayNIObjectValues(mobjNICodeJustChangedToDeferredNICode)

                    If gobjCYRITO.TorteTecInsertEntity("PayNI", mobjNICodeJustChangedToDeferredNICode) = False Then
                        lblnRecordsUpdatedOK = False
                    End If
                End If
            End If

            'Create Employee Pension Fund objects for each pension fund record
            If mcolPayPensionFunds.Count > 0 Then

                'Loop through the collection later and alter any instance of the primary key if we
                'we created a new record.
                For Each lobjPayPensionFund In mcolPayPensionFunds.CollectionObj

                    lobjPayPensionFund.FKPay = mObjPay.PKPay

                    If gobjCYRITO.TorteTecInsertEntity("PayPensionFund", lobjPayPensionFund) = False Then
                        lblnRecordsUpdatedOK = False
                    End If
                Next

            End If

            'Process Additions and Deductions

            If mcolPayAdditions.Count > 0 Then

                'Loop through the collection later and alter any instance of the primary key if we
                'we created a new record.

                For Each lobjPayAdditionDeduction In mcolPayAdditions.CollectionObj

                    With lobjPayAdditionDeduction
                        .FKPay = mObjPay.PKPay
                        ' Each amount is rounded before it is summed, so ldblTotalAdditions equals
                        ' the stored values. For example, 12.3456 and 7.6543 are stored and
                        ' totalled as 12.35 + 7.65 = 20.00.
                        .Amount = Math.Round(.Amount, 2)
                        ldblTotalAdditions = ldblTotalAdditions + .Amount
                        .BFLoanAmount = Math.Round(.BFLoanAmount, 2)
                        .BFLoanDeduction = Math.Round(.BFLoanDeduction, 2)
                        .GrossedUpAmount = Math.Round(.GrossedUpAmount, 2)
                    End With

                    If gobjCYRITO.TorteTecInsertEntity("PayAdditionDeduction", lobjPayAdditionDeduction) = False Then
                        lblnRecordsUpdatedOK = False
                    End If
                Next
            End If

            ' This runs after additions so it receives the complete additions total.
            SaveAEOs(mcolPayAEOs, mcolEmployeeAEOs, mObjPay.PKPay, lblnRecordsUpdatedOK, ldblTotalAdditions, lblnNewPayInstanceToBeCreated)

            SaveDeductions(mcolPayDeductions, mcolEmployeeDeductions, mObjPay.PKPay, lblnRecordsUpdatedOK)

            'Create Employee Holiday objects for each holiday record if necessary

            ReturnHolidayPay(ldblCurrentPeriodHolidayPay, ldblCurrentPeriodHolidayPayCredits, ldblCurrentPeriodHolidayCreditsTaken)

            Dim ldblWorkGrossPayExHolPay As Double

            'We've already worked out the Statutory Payments totals so now we just work out the
            'holiday pay credits that we might need to deduct from them in holiday statutory payment period

            'IF WE HAVE THE HOL DEDUCTED FROM STAT LIMIT POLICY, THEN WE INCLUDE THE ACCRUED
            'OR IF THE ACCRUED ARE RELEASED IMMEDIATELY, THEN WE WORK AS....., IF COMPANY IS
            'PRORATA COMPANY THEN WE DEDUCT THE STAT PAY BECAUSE WE HAVE ALREADY INCLUDED THEM
            'IN THE GROSS AMOUNT
            If gobjGlobalData.CurrentCompany.HolCreditsIncStatPayments = True Then
                ldblWorkGrossPayExHolPay = mObjPay.GrossPay - ldblTotalAdditions
            Else
                ' The tax year is read from the first four characters of the MDI tax-year text.
                ' Non-numeric text raises an error and goes to PROC_ERR. From 2011, and in QPay
                ' mode, OSPP and SharedPL are subtracted instead of SPP.
                If gobjGlobalData.CurrentEmployee.QPayMode = False And CDbl(LeftString(frmMDIForm.cboTaxYear.Text, 4)) < 2011 Then
                    ldblWorkGrossPayExHolPay = mObjPay.GrossPay - ldblTotalAdditions - mObjPay.SSP - mObjPay.SAP - mObjPay.SMP - mObjPay.SPP
                Else
                    ldblWorkGrossPayExHolPay = mObjPay.GrossPay - ldblTotalAdditions - mObjPay.SSP - mObjPay.SAP - mObjPay.SMP - mObjPay.OSPP - mObjPay.SharedPL
                End If
            End If

            'Amend the gross pay exholiday pay for any holiday pay if the paymode is holiday pay credit
            'or any repayment of holiday pay if the paymode is holiday pay acceptance 15/03/06
            ldblWorkGrossPayExHolPay = ldblWorkGrossPayExHolPay + ldblCurrentPeriodHolidayPayCredits - ldblCurrentPeriodHolidayCreditsTaken

            For Each lobjPayHoliday In mcolPayHolidays.CollectionObj

                lobjPayHoliday.FKPay = mObjPay.PKPay
                ' Currency values go through FormatString, so they are stored at currency
                ' precision.
                lobjPayHoliday.BFHolidayPayCreditsAccrued = FormatString(lobjPayHoliday.BFHolidayPayCreditsAccrued, mstr_CURRENCY_FORMAT)
                lobjPayHoliday.HolidayPayCreditsAccruedThisPeriod = FormatString(lobjPayHoliday.HolidayPayCreditsAccruedThisPeriod, mstr_CURRENCY_FORMAT)

                'This is only going to iterate once - but if an employee takes holidays part way
                'through the pay period and then has holidays available we will find out here
                ldblTempBFHolidayCredits = lobjPayHoliday.BFHolidayPayCreditsAccrued
                ' This sums the accrual over every holiday row, for use by the release rule.
                ldblCurrentPeriodHolidayCreditsAccrued = ldblCurrentPeriodHolidayCreditsAccrued + FormatString(lobjPayHoliday.HolidayPayCreditsAccruedThisPeriod, mstr_CURRENCY_FORMAT)

                'Update bfholcreds and bfholcredstaken to the global object if this is the first pay
                'period in which case we know that this field would default to zero anyway
                If gobjGlobalData.CurrentEmployee.ResetHolidayCredits = True Then

                    'and set holcredits accrued and taken to cfholcredits accrued and taken
                    '16/10/2006
                    lobjPayHoliday.BFHolidayPayCreditsAccrued = FormatString(gobjGlobalData.CurrentEmployee.CFHolidayCreditsAccrued, mstr_CURRENCY_FORMAT)
                    lobjPayHoliday.BFHolidayPayCreditsTaken = FormatString(gobjGlobalData.CurrentEmployee.CFHolidayCreditsTaken, mstr_CURRENCY_FORMAT)
                    lobjPayHoliday.BFHolCreditsAdjustment = 0
                End If

                ' Each holiday row is inserted inside this loop, so any later change to
                ' mcolPayHolidays.item(1) never reaches the PayHoliday table. It only feeds the
                ' employee carry-forward figures worked out below.
                If gobjCYRITO.TorteTecInsertEntity("PayHoliday", lobjPayHoliday) = False Then
                    lblnRecordsUpdatedOK = False
                End If

            Next

            If mcolPayHolidays.Count > 0 Then

                If gobjGlobalData.CurrentEmployee.HolidayGPPer > 0 And HasBeenCalculated = False And gobjGlobalData.CurrentEmployee.ResetHolidayCredits = False Then
                    ' This runs after the insert and only changes the in-memory first row.
                    ' ldblTempBFHolidayCredits was captured before any reset and holds the last
                    ' row's own brought-forward value, so the carry-forward below starts from that
                    ' and not from the stored row.
                    mcolPayHolidays.item(1).BFHolidayPayCreditsAccrued = ldblTempBFHolidayCredits
                End If

                'Update the global employee record if this is the first period and we have
                'just added a holiday credits accrued here
                If gobjGlobalData.CurrentEmployee.ResetHolidayCredits = True Then
                    ' The flag is cleared before the employee update below so it is persisted.
                    ' Later saves then keep their own brought-forward values.
                    gobjGlobalData.CurrentEmployee.ResetHolidayCredits = False
                End If

                'Seem to be having a rounding error here mod 20/02/2004

                With gobjGlobalData.CurrentEmployee
                    .BFHolidayCreditsTaken = FormatString(mcolPayHolidays.item(1).BFHolidayPayCreditsTaken, mstr_CURRENCY_FORMAT)
                    ' Carry-forward taken is brought-forward taken plus taken this period.
                    .CFHolidayCreditsTaken = FormatString(mcolPayHolidays.item(1).BFHolidayPayCreditsTaken + mcolPayHolidays.item(1).HolidayPayCreditsTaken, mstr_CURRENCY_FORMAT)
                    .BFHolidayCreditsAccrued = FormatString(mcolPayHolidays.item(1).BFHolidayPayCreditsAccrued, mstr_CURRENCY_FORMAT)
                    ' CalculationType 2 with the user in QPay mode uses the accrual stored on the
                    ' holiday row.
                    If gobjGlobalData.CurrentCompany.CalculationType = 2 And gobjGlobalData.CurrentUser.QPayMode = True Then
                        .CFHolidayCreditsAccrued = FormatString(mcolPayHolidays.item(1).BFHolidayPayCreditsAccrued + mcolPayHolidays.item(1).HolidayPayCreditsAccruedThisPeriod, mstr_CURRENCY_FORMAT)
                    Else
                        ' Carry-forward accrued is the brought-forward amount plus the working
                        ' gross times HolidayGPPer percent. For example, BF 100, gross 840 and
                        ' 12.07 percent give 100 + 101.39 = 201.39.
                        .CFHolidayCreditsAccrued = FormatString(mcolPayHolidays.item(1).BFHolidayPayCreditsAccrued + (ldblWorkGrossPayExHolPay * (gobjGlobalData.CurrentEmployee.HolidayGPPer / 100)), mstr_CURRENCY_FORMAT)
                    End If
                    .BFHolidayCreditsAdjustment = FormatString(mcolPayHolidays.item(1).BFHolCreditsAdjustment, mstr_CURRENCY_FORMAT)
                    .CFHolidayCreditsAdjustment = FormatString(mcolPayHolidays.item(1).BFHolCreditsAdjustment + mcolPayHolidays.item(1).HolidayCreditsAdjustment, mstr_CURRENCY_FORMAT)

                    lobjCompanyExtensions = New CYRITO.clsCompanyExtensions

                    If gobjCYRITO.TorteTecSelectEntityByFK("CompanyExtension", "company", gobjGlobalData.CurrentCompany.PKCompany, lobjCompanyExtensions, "") = True Then
                        ' This overrides the value just computed. The AllowHolAccRelease block
                        ' below overrides it again, so the last applicable rule wins. For example,
                        ' CalculationType 2 with retained pay hidden gives 0 here, unless release
                        ' is allowed.
                        If gobjGlobalData.CurrentCompany.CalculationType = 2 And lobjCompanyExtensions(1).ShowRetainedHolidayPay = False Then
                            .CFHolidayCreditsAccrued = 0
                        End If
                    End If

                    '13/05/2011: Reinstate use of allowholaccrelease for i7 transfer/u10 and P32LP
                    If gobjGlobalData.CurrentCompany.AllowHolAccRelease = True Then
                        ' Release replaces the accrued figure with brought-forward plus everything
                        ' accrued this period across all holiday rows.
                        .CFHolidayCreditsAccrued = FormatString(.BFHolidayCreditsAccrued + ldblCurrentPeriodHolidayCreditsAccrued, mstr_CURRENCY_FORMAT)
                    End If

                    'Update employee HolsTaken with working value if we are not running
                    'the bureau bulk pay facility.
                    If gobjGlobalData.BureauBulkPay = False Then
                        ' Outside bureau bulk pay the pay's holidays-taken value goes to the
                        ' employee. In bulk pay the employee's value goes to the pay.
                        .HolsTaken = mObjPay.CFHolsTaken
                    Else
                        mObjPay.CFHolsTaken = .HolsTaken
                    End If

                    'Set rowstatus to 2 on the employee record because we are updating the
                    'employee record even if there has been no update to it (6/11/2007)
                    If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.Unaffected Then
                        gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.Updated
                    End If

                    If gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee) = False Then
                        lblnRecordsUpdatedOK = False
                    End If
                End With
            End If

            If mcolPayAbsences.Count > 0 Then
                For Each lobjPayAbsence In mcolPayAbsences.CollectionObj

                    With lobjPayAbsence
                        .FKPay = mObjPay.PKPay

                        If gobjCYRITO.TorteTecInsertEntity("PayAbsence", lobjPayAbsence) = False Then
                            lblnRecordsUpdatedOK = False
                        End If
                    End With
                Next
            End If

            If mcolPaySicks.Count > 0 Then
                For Each lobjPaySick In mcolPaySicks.CollectionObj
                    With lobjPaySick
                        ' SSPNotDueReason is cut to at most 60 characters before insert.
                        .SSPNotDueReason = LeftString(.SSPNotDueReason, 60)
                        .FKPay = mObjPay.PKPay

                        If gobjCYRITO.TorteTecInsertEntity("PaySick", lobjPaySick) = False Then
                            lblnRecordsUpdatedOK = False
                        End If
                    End With
                Next
            End If

            If mcolPaySAPs.Count > 0 Then
                For Each lobjPaySAP In mcolPaySAPs.CollectionObj

                    With lobjPaySAP
                        .FKPay = mObjPay.PKPay

                        If gobjCYRITO.TorteTecInsertEntity("PaySAP", lobjPaySAP) = False Then
                            lblnRecordsUpdatedOK = False
                        End If
                    End With
                Next
            End If


            If mcolPaySMPs.Count > 0 Then
                For Each lobjPaySMP In mcolPaySMPs.CollectionObj

                    With lobjPaySMP
                        .FKPay = mObjPay.PKPay

                        If gobjCYRITO.TorteTecInsertEntity("PaySMP", lobjPaySMP) = False Then
                            lblnRecordsUpdatedOK = False
                        End If
                    End With
                Next
            End If

            If mcolPaySPPs.Count > 0 Then
                For Each lobjPaySPP In mcolPaySPPs.CollectionObj

                    With lobjPaySPP
                        .FKPay = mObjPay.PKPay

                        If gobjCYRITO.TorteTecInsertEntity("PaySPP", lobjPaySPP) = False Then
                            lblnRecordsUpdatedOK = False
                        End If
                    End With
                Next
            End If

            If mcolPayASPPs.Count > 0 Then
                For Each lobjPayASPP In mcolPayASPPs.CollectionObj

                    With lobjPayASPP
                        .FKPay = mObjPay.PKPay

                        If gobjCYRITO.TorteTecInsertEntity("PayASPP", lobjPayASPP) = False Then
                            lblnRecordsUpdatedOK = False
                        End If
                    End With
                Next
            End If

        End If

        ' These employee fields are set on every path, including after a failed pay save. The
        ' rollback undoes the database write but not the in-memory employee.
        gobjGlobalData.CurrentEmployee.FKLUPayFrequency = mObjPay.FKLUPayFrequency
        gobjGlobalData.CurrentEmployee.LastPayWM = mObjPay.PayWM
        gobjGlobalData.CurrentEmployee.LastTaxWM = mObjPay.TaxWM


        gobjGlobalData.CurrentEmployee.FPSSubmitted = False
        'Set rowstatus to 2 (updated) if rowstatus is 1
        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.Unaffected Then
            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.Updated
        End If
        ' The result of this update is overwritten by the commit or rollback, so it does not
        ' affect the commit decision.
        lblnStatus = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

        'We now check the value of the current transaction status to decide whether to commit or rollback
        'all of our updates and inserts
        If lblnRecordsUpdatedOK = True Then
            'Write out an update entry to the audit file
            Dim lstrPayFrequencyText As String
            'Alter the description of the audit entry to include the actual week/month number
            If InStr(1, UCase(frmMDI.cboPayFrequency.Text), "WEEK") > 0 Then
                lstrPayFrequencyText = "Week"
            Else
                lstrPayFrequencyText = "Month"
            End If
            'UPDATE 11/12/2003 Include the payirn in the audit table so we can find the right audit record
            Dim lstrPayIRN As String
            ' For example, weekly period 5 gives "Week 5".
            lstrPayIRN = lstrPayFrequencyText & " " & mObjPay.PayWM
            WriteAuditPayment(gobjGlobalData.CurrentCompany, gobjGlobalData.CurrentEmployee, "EMPLOYEE", lstrPayIRN, mObjPay.PKPay)

            'fCommit - update changes to database
            lblnStatus = gobjCYRITO.TorteTecCommitTransaction
        Else
            'UPDATE 01/04/2005
            '2 possible reasons for Row not being updated OK
            'lock failure or update failure. will alter message to support
            'with simplifying msg if the lock failure or someone had locked the record.
            If Not gobjGlobalData.CurrentEmployee.LockedBy = gobjGlobalData.CurrentUser.UserName _
            And Not gobjGlobalData.CurrentEmployee.LockedBy = "" Then

                DisplayWarningMessage("Update for employee: " & gobjGlobalData.CurrentEmployee.Surname & " " _
                    & gobjGlobalData.CurrentEmployee.Forenames & " could not be performed because " _
                    & gobjGlobalData.CurrentEmployee.LockedBy & " has locked the record." & vbNewLine & vbNewLine _
                    & "Please try again.")

                'fRollback - revert back to original status
                lblnStatus = gobjCYRITO.TorteTecRollbackTransaction
                lblnStatus = False
            Else

                DisplayWarningMessage("Update for employee: " & gobjGlobalData.CurrentEmployee.Surname & " " _
                    & gobjGlobalData.CurrentEmployee.Forenames & " could not be performed." & vbNewLine & vbNewLine _
                    & "Please try again.")

                'fRollback - revert back to original status
                lblnStatus = gobjCYRITO.TorteTecRollbackTransaction
                lblnStatus = False
            End If
        End If


        ' This is reset on every non-error exit so the next save is not treated as a re-do.
        SecondPayment = 0

        lobjPayNI = Nothing
        lobjPayAdditionDeduction = Nothing
        lobjPayPensionFund = Nothing
        lobjPayTaxCredit = Nothing
        lobjUserEmployee = Nothing
        lobjEmployeePayFrequencyCurr = Nothing
        lobjEmployeeAdditionDeduction = Nothing
        lobjEmployees = Nothing
        lobjLUPayFrequencys = Nothing
        lobjTaxCredits = Nothing
        SavePay2 = lblnStatus
        Exit Function

PROC_ERR:
        llngErrNumber = Err.Number
        lstrErrSource = Err.Source
        lstrErrDescription = Err.Description
        If lblnTransactionStarted Then lblnStatus = gobjCYRITO.TorteTecRollbackTransaction
        With Err
            ' Only a source of GALNETEC is renamed. The error number and description pass through
            ' unchanged.
            If UCase(lstrErrSource) = "GALNETEC" Then lstrErrSource = "frmMain.SavePay2"
            .Raise(llngErrNumber, lstrErrSource, lstrErrDescription)
        End With
    End Function
End Class
