Imports CYRITO
Imports IXVENOR.Datasets.Standard

Partial Friend Class frmMain
    Inherits Form

#Region "PopulateEmployeesLastPayPeriod"

    ''' <summary>
    ''' Rebuilds every in-memory pay collection from the employee's latest pay, so it can be used as
    ''' the starting point for a new pay run. It returns True or raises an error; it never returns
    ''' False.
    ''' </summary>
    Public Function PopulateEmployeesLastPayPeriod() As Boolean

        'CR2401 Added boolean to store whether employee has left
        'with valid AE cessation reason (Other Appropriate Pension)
        Dim blnLeftWithEmployeeActiveInAEPension As Boolean = False

        ' Reset to 0 for each salary exchange AE fund in the loop below and accumulates that
        ' fund's deductions.
        Dim sngTotalAVCReinvestment As Double
        Dim lngFKSecondPaymentAdditionDeduction, lngFKAlreadyPaidDeductionAdditionDeduction As Integer
        Dim lngFKBlankBankAccount, lngFKPaymentMethod As Integer
        Dim blnOk, blnFound As Boolean
        Dim objAdditionDeductions As New clsAdditionDeductions
        Dim objBankAccounts As New clsBankAccounts
        Dim objPaymentMethods As New clsLUPaymentMethods
        Dim objPayAdditionDeduction As New clsPayAdditionDeduction
        Dim objPayAdditionDeductions As clsPayAdditionDeductions
        Dim objEmployeeAdditiondeductions As clsEmployeeAdditionDeductions
        Dim objEmployeePensionFunds As clsEmployeePensionFunds
        Dim objPayAEOs As clsPayAEOs
        Dim objPays As clsPays
        Dim objPensionFunds As clsPensionFunds
        Dim objAutoEnrolHistorys As clsAutoEnrolHistorys
        Dim sngBasicPayRate As Double
        Dim intIndex As Integer
        Dim objPayAdditionDeductionNew As clsPayAdditionDeduction
        Dim objEmployeeAdditiondeduction As clsEmployeeAdditionDeduction
        Dim objPayAEONew As clsPayAEO
        Dim objEmployeeAEO As clsEmployeeAEO
        Dim objEmployeePensionFund As clsEmployeePensionFund
        Dim objPayPensionFundNew As clsPayPensionFund

        ' Any failure jumps to the handler and is re-raised. Most blnOk results below are not
        ' checked, so a failed select leaves its collection empty rather than stopping the load.
        On Error GoTo PopulateEmployeesLastPayPeriod_Error

        'Clear AE cessation fields
        ClearAEPensionCancelFields()

        'Get the Pay NIs for the employee
        If mcolPayNIs Is Nothing Then
            mcolPayNIs = New clsPayNIs
        Else
            mcolPayNIs.Clear()
        End If

        'Clear Pay Addition and Deductions collections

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

        'Clear other related records
        If mcolPayPensionFunds Is Nothing Then
            mcolPayPensionFunds = New clsPayPensionFunds
        Else
            mcolPayPensionFunds.Clear()
        End If
        If mcolPayAEOs Is Nothing Then
            mcolPayAEOs = New clsPayAEOs
        Else
            mcolPayAEOs.Clear()
        End If
        If mdtPayBenefitInKind Is Nothing Then
            mdtPayBenefitInKind = New dstPayBenefitInKind.tblPayBenefitInKindDataTable
        Else
            mdtPayBenefitInKind.Clear()
        End If
        If mcolPayHolidays Is Nothing Then
            mcolPayHolidays = New clsPayHolidays
        Else
            mcolPayHolidays.Clear()
        End If
        If mcolPaySAPs Is Nothing Then
            mcolPaySAPs = New clsPaySAPs
        Else
            mcolPaySAPs.Clear()
        End If
        If mcolPaySMPs Is Nothing Then
            mcolPaySMPs = New clsPaySMPs
        Else
            mcolPaySMPs.Clear()
        End If
        If mcolPaySPPs Is Nothing Then
            mcolPaySPPs = New clsPaySPPs
        Else
            mcolPaySPPs.Clear()
        End If

        If mcolPayASPPs Is Nothing Then
            mcolPayASPPs = New clsPayASPPs
        Else
            mcolPayASPPs.Clear()
        End If

        If mcolPaySharedPLs Is Nothing Then
            mcolPaySharedPLs = New clsPaySharedPLs
        Else
            mcolPaySharedPLs.Clear()
        End If
        If mcolPaySicks Is Nothing Then
            mcolPaySicks = New clsPaySicks
        Else
            mcolPaySicks.Clear()
        End If
        If mcolPayAbsences Is Nothing Then
            mcolPayAbsences = New clsPayAbsences
        Else
            mcolPayAbsences.Clear()
        End If
        If mcolPayHolidays Is Nothing Then
            mcolPayHolidays = New clsPayHolidays
        Else
            mcolPayHolidays.Clear()
        End If

        'Clear AEHistory collection
        If mcolAutoEnrolHistorys Is Nothing Then
            mcolAutoEnrolHistorys = New clsAutoEnrolHistorys
        Else
            mcolAutoEnrolHistorys.Clear()
        End If

        'Clear total of salary exchange pension
        SalaryExchangePension = 0

        'Get the current Employee AEO records
        mcolEmployeeAEOs = New clsEmployeeAEOs
        blnOk = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeAEO", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, mcolEmployeeAEOs, "")

        'Get the current employee's addition deductions
        mcolEmployeeDeductions = New clsEmployeeAdditionDeductions
        ' Deductions are then trimmed by RemoveDeductionsBeforeStartDate against mObjPay.PayDate,
        ' which is read before mObjPay is reloaded.
        blnOk = gobjCYRITO.TorteTecSelectEmployeeDeductions(gobjGlobalData.CurrentEmployee.PKEmployee, mcolEmployeeDeductions)
        'Remove any deductions  before the start date
        RemoveDeductionsBeforeStartDate(mcolEmployeeDeductions, mObjPay.PayDate)

        'Get the last pay period record for the employee
        objPays = New clsPays
        blnOk = gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, objPays)
        ' mObjPay is replaced here. Every later lookup keyed on mObjPay.PKPay or PayDate uses this
        ' latest pay.
        mObjPay = GetLatestPayPeriodObject(objPays)
        'Get the basic pay rate for the calculation routine
        BasicPayAdjustment = mObjPay.SSPBasicAdj


        'Reset field on employee to highlight this is a second payment for this employee
        If SecondPayment > 0 Then
            ' FKRTILog -1 marks this copy as a second payment for the employee.
            mObjPay.FKRTILog = -1
        End If

        'Update fields for employee changes
        Call EmployeeDataChanged()

        'Get the employee's pay NICs for the COMPLETED record
        blnOk = gobjCYRITO.TorteTecSelectPayNIs(mObjPay.PKPay, mcolPayNIs)

        'Get the last pay period Addition Deductions for the employee
        objPayAdditionDeductions = New clsPayAdditionDeductions
        blnOk = gobjCYRITO.TorteTecSelectPayAdditionDeductions(mObjPay.PKPay, objPayAdditionDeductions)

        For Each objPayAdditionDeduction In objPayAdditionDeductions.CollectionObj
            'Get the Addition Deduction object associated with the Pay
            objAdditionDeductions = New clsAdditionDeductions
            blnOk = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", objPayAdditionDeduction.FKAdditionDeduction, objAdditionDeductions)

            ' The copied line is routed by the Addition flag on its addition type: additions to
            ' mcolPayAdditions, everything else to mcolPayDeductions.
            If objAdditionDeductions(1).Addition Then
                'add a new pay addition object within mcolPayAdditions
                objPayAdditionDeductionNew = mcolPayAdditions.Add("")
            Else
                'Or add a new pay deduction object within mcolPayDeductions
                objPayAdditionDeductionNew = mcolPayDeductions.Add("")
            End If
            With objPayAdditionDeductionNew
                ' Key -1, as for every new pay record built in this routine. The source row's key
                ' is not carried over.
                .PKPayAdditionDeduction = -1
                .FKAdditionDeduction = objPayAdditionDeduction.FKAdditionDeduction
                .FKBankAccount = objPayAdditionDeduction.FKBankAccount
                .FKLUPaymentMethod = objPayAdditionDeduction.FKLUPaymentMethod
                ' FKPay still points at the copied pay; the AEO records below use -1 instead.
                .FKPay = objPayAdditionDeduction.FKPay
                .Hours = objPayAdditionDeduction.Hours
                .NumberOfHours = objPayAdditionDeduction.NumberOfHours
                ' Rates are held as 4 dp formatted values; amounts use mstr_CURRENCY_FORMAT.
                .Rate = Format(objPayAdditionDeduction.Rate, "###################0.0000")
                .Amount = objPayAdditionDeduction.Amount
                .GrossedUpAmount = objPayAdditionDeduction.GrossedUpAmount
                .BFLoanAmount = objPayAdditionDeduction.BFLoanAmount
                .BFLoanDeduction = objPayAdditionDeduction.BFLoanDeduction
                .CISDedn = objPayAdditionDeduction.CISDedn
                .PayandBillRef = objPayAdditionDeduction.PayandBillRef
                .UmbrellaExp = objPayAdditionDeduction.UmbrellaExp
                .FKDepartment = objPayAdditionDeduction.FKDepartment
                .FKGeneralLedger = objPayAdditionDeduction.FKGeneralLedger
                'CR13008 Added in
                .SalaryExchange = objPayAdditionDeduction.SalaryExchange
                .OriginalRateForVar = objPayAdditionDeduction.OriginalRateForVar

                'Is this addition deduction line a basic pay rate line?
                'Deduction line - hourly not rate based
                If objAdditionDeductions(1).OptionalRate = 0 And .Hours = True Then
                    'Check whether the employee is set up with an additiondeduction line
                    'which is not overridden
                    objEmployeeAdditiondeductions = New clsEmployeeAdditionDeductions
                    ' This is a basic pay line (no optional rate and hours based). The rate is
                    ' recalculated from the employee's current pay rate only if the employee has a
                    ' matching addition with Rate 0, or has no additions at all. A matching line
                    ' with a non-zero rate is an override and keeps the copied rate.
                    blnOk = gobjCYRITO.TorteTecSelectEmployeeAdditions(gobjGlobalData.CurrentEmployee.PKEmployee, objEmployeeAdditiondeductions)
                    For Each objEmployeeAdditiondeduction In objEmployeeAdditiondeductions.CollectionObj
                        ' Skips employee lines for other addition types without ending the search.
                        If Not objEmployeeAdditiondeduction.FKAdditionDeduction = objAdditionDeductions(1).PKAdditionDeduction Then
                            GoTo nextemployeeadddedn:
                        End If
                        If objEmployeeAdditiondeduction.Rate = 0 Then
                            blnFound = True
                            Exit For
                        End If
nextemployeeadddedn:
                    Next
                    'exit if no records found
                    If objEmployeeAdditiondeductions.Count = 0 Then
                        blnFound = True
                    End If

                    If blnFound = True Then
                        ' Rate = pay rate (4 dp) × multiplier. For example, 12.5000 × 1.5 =
                        ' 18.7500, and with 8 hours the amount is 150.00.
                        .Rate = FormatString(FormatString(gobjGlobalData.CurrentEmployee.PayRate, "###################0.0000") * objAdditionDeductions(1).Multiplier, "###################0.0000")
                        .Amount = FormatString(.Rate * .NumberOfHours, mstr_CURRENCY_FORMAT)
                        ' Reset so the next copied line starts its search unfound.
                        blnFound = False
                    End If
                End If
            End With
        Next

        'To prevent the deduction of the personal pension amount again if re-doing pay for an employee
        'checks for the existence of the deduction - repeats for already paid deduction below
        If SecondPayment > 0 Then
            ' A second payment adds an addition for SecondPayment and a deduction for the previous
            ' NetPay. For example, SecondPayment 200.00 and NetPay 850.00 give +200.00 and
            ' -850.00, so the earlier pay is not deducted again.
            objPayAdditionDeductionNew = mcolPayAdditions.Add("")
            With objPayAdditionDeductionNew
                .PKPayAdditionDeduction = -1
                'Is the Second Payment Addition present? If not insert it
                If Not CheckForSecondPaymentAddition(lngFKSecondPaymentAdditionDeduction) Then
                    Call InsertSecondPaymentAddition()
                    objAdditionDeductions = New clsAdditionDeductions
                    ' After the insert, the newest addition deduction is fetched to get its key.
                    ' This relies on the inserted row being the latest one.
                    blnOk = gobjCYRITO.TorteTecSelectEntityLatest("AdditionDeduction", 0, objAdditionDeductions)
                    If blnOk Then
                        lngFKSecondPaymentAdditionDeduction = objAdditionDeductions(1).PKAdditionDeduction
                    End If
                Else
                    'Get the PK for the added record
                    objAdditionDeductions = New clsAdditionDeductions
                    blnOk = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", lngFKSecondPaymentAdditionDeduction, objAdditionDeductions)
                    If blnOk Then
                        lngFKSecondPaymentAdditionDeduction = objAdditionDeductions(1).PKAdditionDeduction
                    End If

                End If
                ' Both generated lines use the blank bank account and the "N/A" payment method,
                ' with no department or ledger (-1).
                .FKAdditionDeduction = lngFKSecondPaymentAdditionDeduction
                Call SelectBankAccountRecords(objBankAccounts)
                Call IdentifyBlankBankAccountRecord(objBankAccounts, lngFKBlankBankAccount)
                .FKBankAccount = lngFKBlankBankAccount
                Call SelectLUPaymentMethodRecords(objPaymentMethods)
                Call IdentifyLUPaymentMethodRecord("N/A", objPaymentMethods, lngFKPaymentMethod)
                .FKLUPaymentMethod = lngFKPaymentMethod
                ' The generated lines point at the latest pay, like the copied lines above.
                .FKPay = mObjPay.PKPay
                .Hours = False
                .NumberOfHours = 0
                .Rate = 0
                .Amount = SecondPayment
                .GrossedUpAmount = 0
                .BFLoanAmount = 0
                .BFLoanDeduction = 0
                .CISDedn = False
                .FKDepartment = -1
                .FKGeneralLedger = -1
                .PayandBillRef = ""
                .UmbrellaExp = False
                'Variable additions or Optional rate overrides
                If objAdditionDeductions(1).Var Then
                    .Rate = Format(objPayAdditionDeduction.Rate, "###################0.0000")
                ElseIf objAdditionDeductions(1).OptionalRate = 0 Then
                    If objAdditionDeductions(1).Multiplier = 0 Then
                        'leave rate set to zero but is a basic pay adjustment
                    ElseIf gobjGlobalData.CurrentEmployee.PayRate > 0 Then
                        'Standard basic pay adjsutment using employee pay rate
                        If gobjGlobalData.CurrentEmployee.Salaried Then
                            sngBasicPayRate = gobjGlobalData.CurrentEmployee.PayRate
                            .Rate = Format(sngBasicPayRate, "###################0.0000")
                        Else
                            .Rate = Format(gobjGlobalData.CurrentEmployee.PayRate, "#0.0000")
                        End If
                    End If
                Else
                    'This is an override of a basic pay element so show the override rate
                    .Rate = Format(objAdditionDeductions(1).OptionalRate, "###################0.0000")
                End If

                If objPayAdditionDeductionNew.Hours = True Then
                    'This is a number of Hours based record

                    If objPayAdditionDeductionNew.NumberOfHours = 0 Then
                        'Could be a basic pay adjustment
                    Else
                        'NumberOfHours value must be present
                        .NumberOfHours = Format(objPayAdditionDeductionNew.NumberOfHours, mstr_CURRENCY_FORMAT)
                        'Recalculate the amount on the basis of NumberOfHours and Rate
                        .Amount = Format(Format(.Rate * objAdditionDeductions(1).Multiplier, "###################0.0000") * .NumberOfHours, mstr_CURRENCY_FORMAT)
                        If Not objAdditionDeductions(1).Multiplier = 1 Then
                            'Multiply the rate by the multiplier for the display
                            .Rate = Format(.Rate * objAdditionDeductions(1).Multiplier, "###################0.0000")
                        End If
                    End If

                Else
                    'This is an amount based record
                    If objPayAdditionDeductionNew.Amount = 0 Then
                        'Could be a basic pay adjustment - assume none entered yet
                    Else
                        'Amount value must be present
                        .Amount = Format(.Amount, mstr_CURRENCY_FORMAT)
                    End If
                End If
            End With

            'CR10666
            objPayAdditionDeductionNew = mcolPayDeductions.Add("")
            With objPayAdditionDeductionNew
                .PKPayAdditionDeduction = -1
                If Not CheckForAlreadyPaidDeduction(lngFKAlreadyPaidDeductionAdditionDeduction) Then
                    Call InsertAlreadyPaidDeduction()
                    objAdditionDeductions = New clsAdditionDeductions
                    ' Same rule as the second payment addition: the newest row after the insert
                    ' supplies the key.
                    blnOk = gobjCYRITO.TorteTecSelectEntityLatest("AdditionDeduction", 0, objAdditionDeductions)
                    If blnOk Then
                        lngFKAlreadyPaidDeductionAdditionDeduction = objAdditionDeductions(1).PKAdditionDeduction
                    End If
                End If
                .FKAdditionDeduction = lngFKAlreadyPaidDeductionAdditionDeduction
                Call SelectBankAccountRecords(objBankAccounts)
                Call IdentifyBlankBankAccountRecord(objBankAccounts, lngFKBlankBankAccount)
                .FKBankAccount = lngFKBlankBankAccount
                Call SelectLUPaymentMethodRecords(objPaymentMethods)
                Call IdentifyLUPaymentMethodRecord("N/A", objPaymentMethods, lngFKPaymentMethod)
                .FKLUPaymentMethod = lngFKPaymentMethod
                .FKPay = mObjPay.PKPay
                .Hours = False
                .NumberOfHours = 0
                .Rate = 0
                ' The already paid deduction carries the latest pay's full net pay.
                .Amount = mObjPay.NetPay
                .GrossedUpAmount = 0
                .BFLoanAmount = 0
                .BFLoanDeduction = 0
                .PayandBillRef = ""

                .FKDepartment = -1
                .FKGeneralLedger = -1

            End With
        End If


        'Get the employee's AEO items
        Call RemoveAEOs(mcolEmployeeAEOs, mObjPay.PayDate)
        ' RemoveAEOs has already filtered the employee AEOs against the latest pay date, so only
        ' the remaining ones are copied.
        For Each objEmployeeAEO In mcolEmployeeAEOs.CollectionObj
            'add a new pay AEO object within mcolPayAEOs
            objPayAEONew = mcolPayAEOs.Add("")

            With objPayAEONew
                .PKPayAEO = -1
                ' AEO copies are not linked to any pay yet (-1).
                .FKPay = -1
                .FKLUAEO = objEmployeeAEO.FKLUAEO
                .FKEmployeeAEO = objEmployeeAEO.PKEmployeeAEO
                ' For last pay statuses 1, 2 or 8 with an outstanding loan, the amount comes from
                ' the PayAEO of the latest pay, less its admin charge: 105.00 - 5.00 gives 100.00.
                ' If no PayAEO matches, Amount is left unset.
                If CBool(gobjGlobalData.CurrentEmployee.LastPayStatus = 2 Or gobjGlobalData.CurrentEmployee.LastPayStatus = 1 _
                    Or gobjGlobalData.CurrentEmployee.LastPayStatus = 8) And objEmployeeAEO.LoanAmount > 0 Then
                    objPayAEOs = New clsPayAEOs
                    blnOk = gobjCYRITO.TorteTecSelectEntityByFK("PayAEO", "EmployeeAEO", objEmployeeAEO.PKEmployeeAEO, objPayAEOs, "")
                    If blnOk Then
                        For intIndex = 1 To objPayAEOs.Count
                            If objPayAEOs(intIndex).FKPay = mObjPay.PKPay Then
                                .Amount = objPayAEOs(intIndex).Amount - objPayAEOs(intIndex).AdminCharge
                            End If
                        Next
                    End If
                Else
                    ' Otherwise the employee's standing loan deduction is used.
                    .Amount = objEmployeeAEO.LoanDeduction
                End If
                .BFLoanAmount = objEmployeeAEO.BFLoanAmount
                .BFLoanDeduction = objEmployeeAEO.BFLoanDeduction
            End With
        Next

        'When copying pay - always take the basic values 
        blnOk = gobjCYRITO.TorteTecSelectPayPensionFunds(mObjPay.PKPay, mcolPayPensionFunds)

        'CR818 check if AEPension value changed
        objAutoEnrolHistorys = New clsAutoEnrolHistorys
        ' The AE history is read for the latest pay only; an empty result skips both the
        ' cancellation and the type 7 handling.
        blnOk = gobjCYRITO.TorteTecSelectEntityByFK("AutoEnrolHistory", "Pay", mObjPay.PKPay, objAutoEnrolHistorys, "")
        If blnOk Then
            ' Only the last history row for the pay is checked, because the collection is 1-based
            ' and indexed by Count. Type 0 triggers the cancellation reversal and type 7 only sets
            ' the flag.
            If objAutoEnrolHistorys(objAutoEnrolHistorys.Count).AutoEnrolType = 0 Then
                ' The cancelled history row, AE category and active flag are kept in form-level
                ' fields, together with the restore flag, so the AE pension can be restored later.
                mobjAutoEnrolHistoryCancel = objAutoEnrolHistorys(objAutoEnrolHistorys.Count)
                mintAECategoryCancel = gobjGlobalData.CurrentEmployee.AECategory
                mblnActiveAEPensionCancel = gobjGlobalData.CurrentEmployee.ActiveAEPension
                mblnRestoreDeletedAEPensionAfterCancel = True

                'Remove the auto enrolment history entry for the cancelled ae entry
                If gobjCYRITO.TorteTecDeleteEntity("AutoEnrolHistory", objAutoEnrolHistorys(objAutoEnrolHistorys.Count)) Then
                    'Activate the employee to remove the AE pension
                    gobjGlobalData.CurrentEmployee.ActiveAEPension = False
                    ' The history row is deleted and the employee is updated in the database
                    ' before the copy finishes. A later FinalPayment clear does not undo this.
                    If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 1 Then
                        gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 2
                    End If
                    blnOk = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                    'Remove the ae pay pension item
                    For intFundIndex As Integer = mcolPayPensionFunds.Count To 1 Step -1
                        ' The loop runs backwards so that Remove(index) does not shift items still
                        ' to be visited. If several AE funds are present, mobjPayPensionCancel
                        ' ends up holding the one with the lowest index.
                        If mcolPayPensionFunds(intFundIndex).AEPension = True Then
                            mobjPayPensionCancel = mcolPayPensionFunds(intFundIndex)
                            mcolPayPensionFunds.Remove(intFundIndex)
                        End If
                    Next

                End If
                'CR2401 if employee has left with Other appropriate reason then don't
                'cancel the AE pension
            ElseIf objAutoEnrolHistorys(objAutoEnrolHistorys.Count).AutoEnrolType = 7 Then
                'CR2401 store the fact that the employee has left with other appropriate pension
                'so that the AE pension can be restored if the employee was active.
                blnLeftWithEmployeeActiveInAEPension = True
            End If
        End If

        For Each objPayPensionFundNew In mcolPayPensionFunds.CollectionObj
            'CR13008 Salary Exchange Pension record identified
            If objPayPensionFundNew.MainPension Then
                ' The last fund of each kind wins. These saved values feed later net pay
                ' calculation and are scaled below.
                mdblSavePensionMainEeValue = objPayPensionFundNew.MPEE
                mdblSavePensionMainErValue = objPayPensionFundNew.MPER
            ElseIf objPayPensionFundNew.MainPension = False And objPayPensionFundNew.AEPension = True Then
                ' Salary exchange AE fund: employer value = MPER - ErNICReinvestment + total
                ' salary exchange deductions matched to this fund. For example, 100.00 - 13.80 +
                ' 50.00 gives 136.20.
                If objPayPensionFundNew.SalaryExchange And objPayPensionFundNew.AEPension Then
                    'CR13008 Adjust the net pay by the reinvestment figure - should be added to employers nic
                    'Get the reinvestment figure for the pay period. Add to the employers nic figure and reinvest to employee
                    'to ensure the AVC is grossed up. The figure will be transferred to the employee as a grossed up amount. Not subject to tax!
                    sngTotalAVCReinvestment = 0
                    objPensionFunds = New clsPensionFunds
                    If gobjCYRITO.TorteTecSelectEntity("PensionFund", objPayPensionFundNew.FKPensionFund, objPensionFunds) Then
                    End If

                    'need to deduct reinvestment amount from er value to get the correct amount and then
                    'add reinvestment amount to employee pensionfundruleamount
                    For Each objPayAdditionDeduction In objPayAdditionDeductions.CollectionObj
                        'check whether a salary exchange deduction for a pension
                        If objPayAdditionDeduction.SalaryExchange Then
                            objAdditionDeductions = New clsAdditionDeductions
                            blnOk = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", objPayAdditionDeduction.FKAdditionDeduction, objAdditionDeductions)
                            If blnOk Then
                                ' Deductions are matched to the fund by text: an exact fund name
                                ' takes the reinvestment, and the name followed by " AVC" is only
                                ' added to the total.
                                If objAdditionDeductions(1).Description = objPensionFunds(1).PensionFundName Then
                                    'CR13008 Add smart pension reinvestment to deduction
                                    objPayAdditionDeduction.Amount = objPayAdditionDeduction.Amount + mObjPay.SmartPensionReinvestment
                                    'Use the deduction amount less tax for the total for all pensions
                                    sngTotalAVCReinvestment = sngTotalAVCReinvestment + objPayAdditionDeduction.Amount
                                ElseIf objAdditionDeductions(1).Description = objPensionFunds(1).PensionFundName & " AVC" Then
                                    'Use the deduction amount less tax for the total for all pensions
                                    sngTotalAVCReinvestment = sngTotalAVCReinvestment + objPayAdditionDeduction.Amount
                                End If
                            End If
                        End If
                    Next

                    'Gross the amount up by the tax and nic figures
                    objPayPensionFundNew.MPER = Format(objPayPensionFundNew.MPER - mObjPay.ErNICReinvestment + sngTotalAVCReinvestment, mstr_CURRENCY_FORMAT)
                Else
                    'This occurs when the pension reason assigned to the employee (usually AEO) isn't present in the pay
                    If objPayPensionFundNew.AEPension Then
                        'PayAEsPensions created above but current Pension reason for the Employee is no longer AE then
                        'reset the optedout status
                        If (objPayPensionFundNew.MPEE < 0 Or objPayPensionFundNew.MPER < 0) And blnLeftWithEmployeeActiveInAEPension Then
                            'also check whether the employee has left with an active AE pension
                            objEmployeePensionFunds = New clsEmployeePensionFunds
                            ' Only reached when a copied AE fund has a negative employee or
                            ' employer value and the last history row was type 7. Every AE
                            ' employee pension fund is then saved back with OptedOut False.
                            blnOk = gobjCYRITO.TorteTecSelectEmployeePensionFunds(gobjGlobalData.CurrentEmployee.PKEmployee, objEmployeePensionFunds)
                            For Each objEmployeePensionFund In objEmployeePensionFunds.CollectionObj

                                If objEmployeePensionFund.AEPension Then
                                    objEmployeePensionFund.OptedOut = False
                                    blnOk = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", objEmployeePensionFund)
                                End If
                            Next
                        End If
                    End If
                End If
                'CR818 make a note of the AE Pension value from the rollover employee pension record
                mdblSaveAEPensionEeValue = objPayPensionFundNew.MPEE
                mdblSaveAEPensionErValue = objPayPensionFundNew.MPER

                'store employee AVC pension EE value
                mdblSaveAEAVCPenEeValue = objPayPensionFundNew.EmpAVCValue
            Else

                If objPayPensionFundNew.MainPension = False And objPayPensionFundNew.AEPension = False Then
                    mdblSavePensionAddEeValue = objPayPensionFundNew.MPEE
                    mdblSavePensionAddErValue = objPayPensionFundNew.MPER
                End If
            End If
        Next

        ' In load mode, a pay covering more weeks than the frequency's normal span is reduced to
        ' one period's value. Weekly with NoWksPay 3 gives 60.00 / 3 = 20.00.
        If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly Then

            If CalculationMode = qgCalculationModeEnum.qgCalculationModeLoad And Pay.NoWksPay > 1 Then
                'For weekly global pensions need to be adjusted before the netpay is calculated.
                mdblSavePensionMainEeValue = mdblSavePensionMainEeValue / Pay.NoWksPay
                mdblSavePensionMainErValue = mdblSavePensionMainErValue / Pay.NoWksPay
                mdblSavePensionAddEeValue = mdblSavePensionAddEeValue / Pay.NoWksPay
                mdblSavePensionAddErValue = mdblSavePensionAddErValue / Pay.NoWksPay
                'CR818 Also adjust the AE figures here
                mdblSaveAEPensionEeValue = mdblSaveAEPensionEeValue / Pay.NoWksPay
                mdblSaveAEPensionErValue = mdblSaveAEPensionErValue / Pay.NoWksPay
                mdblSaveAEAVCPenEeValue = mdblSaveAEAVCPenEeValue / Pay.NoWksPay
            End If

        ElseIf gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly Then

            ' The divisor is the number of two-week periods. NoWksPay 6 gives 90.00 / (6 / 2) =
            ' 30.00; NoWksPay 2 or fewer is left unscaled.
            If CalculationMode = qgCalculationModeEnum.qgCalculationModeLoad And Pay.NoWksPay > 2 Then
                'For weekly global pensions need to be adjusted before the netpay is calculated.
                mdblSavePensionMainEeValue = mdblSavePensionMainEeValue / (Pay.NoWksPay / 2)
                mdblSavePensionMainErValue = mdblSavePensionMainErValue / (Pay.NoWksPay / 2)
                mdblSavePensionAddEeValue = mdblSavePensionAddEeValue / (Pay.NoWksPay / 2)
                mdblSavePensionAddErValue = mdblSavePensionAddErValue / (Pay.NoWksPay / 2)
                'CR818 Also adjust the AE figures here
                mdblSaveAEPensionEeValue = mdblSaveAEPensionEeValue / (Pay.NoWksPay / 2)
                mdblSaveAEPensionErValue = mdblSaveAEPensionErValue / (Pay.NoWksPay / 2)
                mdblSaveAEAVCPenEeValue = mdblSaveAEAVCPenEeValue / (Pay.NoWksPay / 2)
            End If
        ElseIf gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly Then

            ' NoWksPay 8 divides by 2, so 120.00 becomes 60.00. Other frequencies are never
            ' scaled.
            If CalculationMode = qgCalculationModeEnum.qgCalculationModeLoad And Pay.NoWksPay > 4 Then
                'For weekly global pensions need to be adjusted before the netpay is calculated.
                mdblSavePensionMainEeValue = mdblSavePensionMainEeValue / (Pay.NoWksPay / 4)
                mdblSavePensionMainErValue = mdblSavePensionMainErValue / (Pay.NoWksPay / 4)
                mdblSavePensionAddEeValue = mdblSavePensionAddEeValue / (Pay.NoWksPay / 4)
                mdblSavePensionAddErValue = mdblSavePensionAddErValue / (Pay.NoWksPay / 4)
                'CR818 Also adjust the AE figures here
                mdblSaveAEPensionEeValue = mdblSaveAEPensionEeValue / (Pay.NoWksPay / 4)
                mdblSaveAEPensionErValue = mdblSaveAEPensionErValue / (Pay.NoWksPay / 4)
                mdblSaveAEAVCPenEeValue = mdblSaveAEAVCPenEeValue / (Pay.NoWksPay / 4)
            End If
        End If

        'Get the employee's payholidays
        blnOk = gobjCYRITO.TorteTecSelectPayHolidays(mObjPay.PKPay, mcolPayHolidays)

        'Get the employee's SMP
        blnOk = gobjCYRITO.TorteTecSelectEntityByFK("PaySMP", "Pay", mObjPay.PKPay, mcolPaySMPs, "")

        'CR9093 SAP
        blnOk = gobjCYRITO.TorteTecSelectEntityByFK("PaySAP", "Pay", mObjPay.PKPay, mcolPaySAPs, "")

        'CR10023 SPP
        blnOk = gobjCYRITO.TorteTecSelectEntityByFK("PaySPP", "Pay", mObjPay.PKPay, mcolPaySPPs, "")

        'CR10023 SharedPL
        blnOk = gobjCYRITO.TorteTecSelectEntityByFK("PaySharedPL", "Pay", mObjPay.PKPay, mcolPaySharedPLs, "")

        'Get the employee's PaySicks
        blnOk = gobjCYRITO.TorteTecSelectEntityByFK("PaySick", "Pay", mObjPay.PKPay, mcolPaySicks, "")

        'Get the employee's PayAbsences
        blnOk = gobjCYRITO.TorteTecSelectEntityByFK("PayAbsence", "Pay", mObjPay.PKPay, mcolPayAbsences, "")

        'Set the current pay dates tax year and display, but only if not QPay
        'This is to prevent the Current tax year reverting to show pay date year if the user chose a different tax year 
        If gobjGlobalData.CurrentUser.QPayMode = False Then _
        frmMDI.cboTaxYear.Text = GetTaxYear(mObjPay.PayDate)

        ' A final payment discards everything copied above except pay NIs and mObjPay. The saved
        ' pension values and any database updates made above remain.
        If FinalPayment Then
            'When copying pay for a final payroll - never copy associated records
            'Clear Pay Addition and Deductions collections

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

            'Clear other related records
            If mcolPayPensionFunds Is Nothing Then
                mcolPayPensionFunds = New clsPayPensionFunds
            Else
                mcolPayPensionFunds.Clear()
            End If
            If mcolPayAEOs Is Nothing Then
                mcolPayAEOs = New clsPayAEOs
            Else
                mcolPayAEOs.Clear()
            End If
            If mdtPayBenefitInKind Is Nothing Then
                mdtPayBenefitInKind = New dstPayBenefitInKind.tblPayBenefitInKindDataTable
            Else
                mdtPayBenefitInKind.Clear()
            End If
            If mcolPayHolidays Is Nothing Then
                mcolPayHolidays = New clsPayHolidays
            Else
                mcolPayHolidays.Clear()
            End If
            If mcolPaySAPs Is Nothing Then
                mcolPaySAPs = New clsPaySAPs
            Else
                mcolPaySAPs.Clear()
            End If
            If mcolPaySMPs Is Nothing Then
                mcolPaySMPs = New clsPaySMPs
            Else
                mcolPaySMPs.Clear()
            End If
            If mcolPaySPPs Is Nothing Then
                mcolPaySPPs = New clsPaySPPs
            Else
                mcolPaySPPs.Clear()
            End If

            If mcolPayASPPs Is Nothing Then
                mcolPayASPPs = New clsPayASPPs
            Else
                mcolPayASPPs.Clear()
            End If

            If mcolPaySharedPLs Is Nothing Then
                mcolPaySharedPLs = New clsPaySharedPLs
            Else
                mcolPaySharedPLs.Clear()
            End If
            If mcolPaySicks Is Nothing Then
                mcolPaySicks = New clsPaySicks
            Else
                mcolPaySicks.Clear()
            End If
            If mcolPayAbsences Is Nothing Then
                mcolPayAbsences = New clsPayAbsences
            Else
                mcolPayAbsences.Clear()
            End If

            'Clear AEHistorys
            If mcolAutoEnrolHistorys Is Nothing Then
                mcolAutoEnrolHistorys = New clsAutoEnrolHistorys
            Else
                mcolAutoEnrolHistorys.Clear()
            End If

        End If

        ' Bulk processing skips the screen refresh; the collections are still populated.
        If gobjGlobalData.BulkProcess = False Then
            'Allow populate of the current screen
            Call PopulateCalculationControls()

        End If

        objPays = Nothing
        objPayAdditionDeductions = Nothing
        objPayAdditionDeduction = Nothing
        objAdditionDeductions = Nothing
        objPayAdditionDeductionNew = Nothing

        PopulateEmployeesLastPayPeriod = True
        Exit Function

PopulateEmployeesLastPayPeriod_Error:
        With Err
            ' Errors raised with the default project source are relabelled with this routine's
            ' name before being re-raised, so callers can see where they came from.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.PopulateEmployeesLastPayPeriod"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

End Class
