Imports CYRITO
Imports GalneRen.Generic.Constants

Partial Friend Class frmMain

    Inherits System.Windows.Forms.Form

#Region "Methods to transfer data to database"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Saves AEO data to database
    ''' </summary>
    ''' <param name="rcolPayAEOs"></param>
    ''' <param name="rcolEmployeeAEOs"> the relevant collection of AEOs for transfer to the DB</param>
    ''' <param name="vlngPayPK">the key of the Pay object that is to be saved</param>
    ''' <param name="rblnCommitTransaction">flag to indicate whether the transaction should be committed
    ''' or rolled back </param>
    ''' <param name="vdblAdditions">holds the value of any additions</param>
    ''' <param name="vblnFoundPayHistory">Boolean that holds whether or not payhistory has been found</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Function SaveAEOs(ByRef rcolPayAEOs As clsPayAEOs,
                              ByRef rcolEmployeeAEOs As clsEmployeeAEOs,
                              ByVal vlngPayPK As Integer,
                              ByRef rblnCommitTransaction As Boolean,
                              ByVal vdblAdditions As Double,
                              ByVal vblnFoundPayHistory As Boolean) As Boolean

        Const S_FUNC As String = "SaveAEOs"

        Dim blnUpdateEmployeeAEO As Boolean
        Dim dblLoanDeduction As Double
        Dim dblOriginalStoredLoanDeduction As Double
        Dim blnStoreCalcValue As Boolean
        Dim dtmStartDate As Date
        Dim dtmEndDate As Date
        Dim blnClearReason As Boolean
        Dim objEmployeeAEO As clsEmployeeAEO
        Dim objPayAEO As clsPayAEO
        Dim blnEAEOExists As Boolean
        Dim objTwoWeek As clsCompanyTwoWeek
        Dim objFourWeek As clsCompanyFourWeek
        Dim objMonth As clsCompanyMonth
        Dim objWeek As clsCompanyWeek
        Dim objLUAEOs As clsLUAEOs
        Dim objLUPayrollStatuss As clsLUPayrollStatuss
        Dim ldblBasicPay As Double
        Dim lenmPayFrequency As modEnums.qgPayFrequencyEnum
        Dim objCompanyTwoWeeks As clsCompanyTwoWeeks
        Dim objCompanyFourWeeks As clsCompanyFourWeeks
        Dim objCompanyMonths As clsCompanyMonths
        Dim objCompanyWeeks As clsCompanyWeeks

        On Error GoTo ErrorHandler

        If rcolPayAEOs.Count > 0 Then

            For Each objPayAEO In rcolPayAEOs.CollectionObj

                objPayAEO.FKPay = vlngPayPK

                ' Reset for each PayAEO so an earlier AEO's decrement does not cause this one's
                ' EmployeeAEO to be written.
                blnUpdateEmployeeAEO = False 'reset to false

                ' Only an EmployeeAEO matching this PayAEO whose finish date is on or after the
                ' pay date is processed. The check is inclusive, so an order finishing on the pay
                ' date still counts. A PayAEO with no such match is never inserted.
                For Each objEmployeeAEO In rcolEmployeeAEOs.CollectionObj
                    '--- If the AEO is available and still active then try to update the EmployeeAEO
                    '    Search through the EAEOs to find a match to the current PAEO
                    If (objEmployeeAEO.PKEmployeeAEO = objPayAEO.FKEmployeeAEO) And
                        (modGeneric.CDate2Julian(objEmployeeAEO.FinishDate) >= modGeneric.CDate2Julian(mObjPay.PayDate)) Then

                        ' Must run before the deduction and reason checks below. For some order
                        ' types it puts EmployeeAEO.Value into LoanDeduction and hands back the
                        ' earlier LoanDeduction for restoring at save time.
                        Call StoreCalcValue(blnStoreCalcValue, dblOriginalStoredLoanDeduction, objEmployeeAEO)

                        'if there is a LoanDeduction on the EmployeeAEO Then store the balance before the deduction
                        'against the PayAEO

                        If (objEmployeeAEO.LoanAmount > 0) And (objPayAEO.Amount > 0) Then
                            ' A PayAEO whose BFLoanDeduction already equals the employee's
                            ' LoanAmount is not decremented, and its EmployeeAEO is not rewritten.
                            If objPayAEO.BFLoanDeduction <> objEmployeeAEO.LoanAmount Then
                                blnUpdateEmployeeAEO = True
                                'now update the LoanAmount amount field on the Employee AEO with the remaining balance
                                Call UpdateDecrementingBalance(objEmployeeAEO, objPayAEO, dblLoanDeduction)
                            End If
                        End If

                        ' The frequency comes from the current employee, not from the AEO, and the
                        ' period table is read again for each matching AEO.
                        lenmPayFrequency = ReturnPayFrequency(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), "")
                        Select Case lenmPayFrequency
                            Case modEnums.qgPayFrequencyEnum.qgPayFreqWeek

                                objCompanyWeeks = New clsCompanyWeeks

                                'get the data
                                If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany _
                                                                (CInt(gobjGlobalData.CurrentEmployee.FKCompany),
                                                                objCompanyWeeks) Then

                                    'assuming the data is in ascending sequence > 1,2,3,4
                                    'loop through the collection transiently, looking for the appropriate week
                                    For Each objWeek In objCompanyWeeks.CollectionObj
                                        ' The period is found by tax period number, not pay period
                                        ' number; the first entry whose number equals TaxWM
                                        ' supplies both dates.
                                        If objWeek.WeekNumber = Pay.TaxWM Then
                                            dtmStartDate = objWeek.WeekStartDate
                                            dtmEndDate = objWeek.WeekEndDate
                                            Exit For
                                        End If
                                    Next

                                End If

                            Case modEnums.qgPayFrequencyEnum.qgPayFreqTwoWeek

                                objCompanyTwoWeeks = New clsCompanyTwoWeeks

                                'get the data
                                If gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany _
                                                               (CInt(gobjGlobalData.CurrentEmployee.FKCompany),
                                                               objCompanyTwoWeeks) Then
                                    'assuming the data is in ascending sequence > 1,2,3,4
                                    'loop through the collection transiently, looking for the appropriate week
                                    For Each objTwoWeek In objCompanyTwoWeeks.CollectionObj
                                        If objTwoWeek.WeekNumber = Me.Pay.TaxWM Then
                                            dtmStartDate = objTwoWeek.WeekStartDate
                                            dtmEndDate = objTwoWeek.WeekEndDate
                                            Exit For
                                        End If
                                    Next

                                End If

                            Case modEnums.qgPayFrequencyEnum.qgPayFreqFourWeek

                                objCompanyFourWeeks = New clsCompanyFourWeeks

                                'get the data
                                If gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany _
                                                               (CInt(gobjGlobalData.CurrentEmployee.FKCompany),
                                                               objCompanyFourWeeks) Then

                                    'assuming the data is in ascending sequence > 1,2,3,4
                                    'loop through the collection transiently, looking for the appropriate week
                                    For Each objFourWeek In objCompanyFourWeeks.CollectionObj
                                        If objFourWeek.WeekNumber = Me.Pay.TaxWM Then
                                            dtmStartDate = objFourWeek.WeekStartDate
                                            dtmEndDate = objFourWeek.WeekEndDate
                                            Exit For
                                        End If
                                    Next

                                End If

                            ' Month, quarter, half-year and any other frequency all use the
                            ' monthly table.
                            Case Else

                                objCompanyMonths = New clsCompanyMonths

                                'get the data
                                If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany _
                                                                (CInt(gobjGlobalData.CurrentCompany.PKCompany),
                                                                objCompanyMonths) Then
                                    'assuming the data is in ascending sequence > 1,2,3,4
                                    'loop through the collection transiently, looking for the appropriate month
                                    For Each objMonth In objCompanyMonths.CollectionObj
                                        If objMonth.MonthNumber = Me.Pay.TaxWM Then
                                            dtmStartDate = objMonth.MonthStartDate
                                            dtmEndDate = objMonth.MonthEndDate
                                            Exit For
                                        End If
                                    Next

                                End If

                        End Select

                        objPayAEO.StartDate = dtmStartDate
                        objPayAEO.EndDate = dtmEndDate

                        'REM - update the reason code
                        objLUAEOs = New clsLUAEOs

                        ' Reason codes are set only for the three order types named below, and
                        ' only when the amount taken differs from the ordered LoanDeduction. None
                        ' of these three is in StoreCalcValue's lists, so LoanDeduction here has
                        ' not been replaced by Value.
                        If gobjCYRITO.TorteTecSelectEntity _
                                                        ("LUAEO",
                                                        CInt(objPayAEO.FKLUAEO),
                                                        objLUAEOs) Then
                            'check new DEO 2012 change
                            If ((objLUAEOs(1).Description = "DEO 1993 or 2003 - Deduction from Earnings Order") _
                                    Or (objLUAEOs(1).Description = "DEO 2012 - Child Maintenance Payments") _
                                    Or (objLUAEOs(1).Description = "DEA - Fixed Value")) _
                                    And (objPayAEO.Amount <> objEmployeeAEO.LoanDeduction) Then

                                blnClearReason = False
                                'first check the Payroll Status (just done once)
                                objLUPayrollStatuss = New clsLUPayrollStatuss

                                If gobjCYRITO.TorteTecSelectEntity _
                                               ("LUPayrollStatus",
                                               CInt(gobjGlobalData.CurrentEmployee.FKLUPayrollStatus),
                                               objLUPayrollStatuss) Then
                                End If

                                ' ldblBasicPay is net earnings rounded to two places by formatting
                                ' and converting back. For example, 400.00 + 0 SSP + 50.00
                                ' additions - 20.00 NI - 40.00 tax - 15.00 pension = 375.00, which
                                ' is below protected earnings of 380.00 and gives reason 05.
                                ldblBasicPay = Format(Me.Pay.BasicPay + Me.Pay.SSP + vdblAdditions - Me.Pay.NIEE - Me.Pay.Tax - Me.Pay.PensionDeductions, mstr_CURRENCY_FORMAT)
                                'left employment
                                If (objLUPayrollStatuss(1).PayrollStatus = "Left") Then
                                    If blnClearReason Then
                                        ' The first cause found writes its own code, and every
                                        ' later cause overwrites it with "12 Multiple reasons". A
                                        ' new cause must follow the same pattern and set the flag.
                                        objPayAEO.Reason = "12 Multiple reasons"
                                    Else
                                        objPayAEO.Reason = "01 Left Employment"
                                    End If
                                    blnClearReason = True
                                End If
                                'ssp > 0
                                If Me.Pay.SSP > 0 Then
                                    If blnClearReason Then
                                        objPayAEO.Reason = "12 Multiple reasons"
                                    Else
                                        objPayAEO.Reason = "02 Statutory Sick Pay"
                                    End If
                                    blnClearReason = True
                                End If
                                'smp > 0
                                If Me.Pay.SMP > 0 Then
                                    If blnClearReason Then
                                        objPayAEO.Reason = "12 Multiple reasons"
                                    Else
                                        objPayAEO.Reason = "03 Statutory Maternity Pay"
                                    End If
                                    blnClearReason = True
                                End If
                                'spp > 0
                                If Me.Pay.OSPP > 0 Then
                                    If blnClearReason Then
                                        objPayAEO.Reason = "12 Multiple reasons"
                                    Else
                                        objPayAEO.Reason = "04 Statutory Paternity Pay"
                                    End If
                                    blnClearReason = True
                                End If
                                'Reason = 05      -    Protected Earnings applies
                                If ldblBasicPay < objEmployeeAEO.ProtectedEarnings Then
                                    If blnClearReason Then
                                        objPayAEO.Reason = "12 Multiple reasons"
                                    Else
                                        objPayAEO.Reason = "05 Protected Earnings"
                                    End If
                                    blnClearReason = True
                                End If
                                '3 Rule change of income
                                If vblnFoundPayHistory Then
                                    If blnClearReason Then
                                        objPayAEO.Reason = "12 Multiple reasons"
                                    Else
                                        objPayAEO.Reason = "06 NRP Change of Income"
                                    End If
                                    blnClearReason = True
                                End If
                                'deceased
                                If objLUPayrollStatuss(1).PayrollStatus = "Deceased" Then
                                    If blnClearReason Then
                                        objPayAEO.Reason = "12 Multiple reasons"
                                    Else
                                        objPayAEO.Reason = "07 Deceased"
                                    End If
                                    blnClearReason = True
                                End If
                                'sap > 0
                                If Me.Pay.SAP > 0 Then
                                    If blnClearReason Then
                                        objPayAEO.Reason = "12 Multiple reasons"
                                    Else
                                        objPayAEO.Reason = "10 Statutory Adoption Pay"
                                    End If
                                    blnClearReason = True
                                End If
                                'Reason = 12     -    Shared Parental Pay/Shared Parental Pay (SPP/ShPP)
                                If Me.Pay.SharedPL > 0 Then
                                    If blnClearReason Then
                                        objPayAEO.Reason = "12 Multiple reasons"
                                    Else
                                        ' Shared Parental Pay uses code 12, the same code as
                                        ' multiple reasons.
                                        objPayAEO.Reason = "12 Shared Parental Pay"
                                    End If
                                    blnClearReason = True
                                End If

                            End If
                        End If
                        'insert the PayAEO
                        If Not gobjCYRITO.TorteTecInsertEntity _
                                        ("PayAEO",
                                        objPayAEO,
                                        -1) Then
                            ' A failed insert does not stop the loop; it only clears the commit
                            ' flag so the caller rolls the transaction back.
                            rblnCommitTransaction = False
                        End If
                        If blnUpdateEmployeeAEO Then
                            blnEAEOExists = False
                            ' Write the EmployeeAEO back only when the BF figures on the PayAEO
                            ' differ from those already stored, or when a calculated pay is being
                            ' saved without the employee being reloaded.
                            If (objPayAEO.BFLoanAmount <> objEmployeeAEO.BFLoanAmount) Or
                                (objPayAEO.BFLoanDeduction <> objEmployeeAEO.BFLoanDeduction) Then
                                blnEAEOExists = True
                            End If
                            ' HasBeenCalculated may just have been cleared by
                            ' UpdateDecrementingBalance for this AEO.
                            If (HasBeenCalculated = True) And (EmployeeLoaded = False) Then
                                blnEAEOExists = True
                            End If
                            If blnEAEOExists Then
                                'now have to restore the original loan deduction
                                If blnStoreCalcValue Then
                                    ' Put back the recalculated deduction that StoreCalcValue held
                                    ' aside, and clear Value. This happens only when the
                                    ' EmployeeAEO is about to be written; on other paths the
                                    ' object keeps Value in LoanDeduction.
                                    objEmployeeAEO.LoanDeduction = dblOriginalStoredLoanDeduction
                                    objEmployeeAEO.Value = 0
                                End If
                                ' dblLoanDeduction is assigned only in UpdateDecrementingBalance,
                                ' and this branch is reached only after that call in the same
                                ' pass, so it is this AEO's deduction.
                                If Not UpdateEmployeeAEO(dblLoanDeduction _
                                                         , objEmployeeAEO) Then
                                    rblnCommitTransaction = False
                                End If
                            End If

                        End If

                    End If ' active AEO found

                Next

            Next

        End If

        ' Leave before the handler so a normal run does not re-raise.
        Exit Function

        '-----------------------------------------------------------------
        ' On Error GOTO
        '-----------------------------------------------------------------
ErrorHandler:
        With Err()
            ' Only errors whose source is GALNETEC are relabelled with this form and method name.
            ' Errors from other sources keep their own source, and both are raised again to the
            ' caller.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain." & S_FUNC
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        '-----------------------------------------------------------------

    End Function

    ''' <summary>
    ''' Update EmployeeAEO Object the Decrementing Balance
    ''' </summary>
    ''' <param name="robjEmployeeAEO"></param>
    ''' <param name="robjPayAEO"></param>
    ''' <param name="rdblLoanDeduction"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UpdateDecrementingBalance(ByRef robjEmployeeAEO As clsEmployeeAEO,
                                               ByRef robjPayAEO As clsPayAEO,
                                               ByRef rdblLoanDeduction As Double) As Boolean

        Const S_FUNC As String = "UpdateDecrementingBalance"

        'VARIABLE DECLARATIONS
        Dim colPays As clsPays
        Dim colPayCurrentPAY As clsPays
        Dim dblPayBalance As Double
        Dim objPayCurrentPAY As clsPay

        'INITIALISE VARIABLES
        colPays = New clsPays
        colPayCurrentPAY = New clsPays
        objPayCurrentPAY = New clsPay

        On Error GoTo ErrorHandler

        'reduce the AEO Loan Amount by the loan amount
        '23.04.07 - deduction now matches amount
        '18.04.07 now deduct Admin charge to add back in later

        rdblLoanDeduction = robjPayAEO.Amount - robjPayAEO.AdminCharge

        'if no values are present
        'do this on first loop through only
        If robjPayAEO.BFLoanAmount = 0 And robjPayAEO.BFLoanDeduction = 0 Then

            'store the before balance against the PayAEO Object
            robjPayAEO.BFLoanAmount = robjEmployeeAEO.LoanAmount

        End If
        ' The deduction taken off the balance is Amount less AdminCharge, e.g. 55.00 - 1.00 =
        ' 54.00. BFLoanAmount is seeded from the employee's LoanAmount only while both BF fields
        ' are still zero, so a PayAEO already carrying BF values keeps them. If the deduction
        ' exceeds the brought-forward balance it is capped at that balance: BF 30.00 against 54.00
        ' gives -24.00, so only 30.00 is deducted.
        dblPayBalance = robjPayAEO.BFLoanAmount - rdblLoanDeduction
        'if negative
        If dblPayBalance < 0 Then
            'deduct everything
            rdblLoanDeduction = robjPayAEO.BFLoanAmount
        End If

        '------------------START------------------------------'
        ' When user does Save Payperiod, the HasBeenCalculated is set True because System
        ' will recalculate and update EmployeeAEO with new balance. When user performs
        ' GROSSTONET with Save & Recalc (which automatically doing Save Payperiod and
        ' GET NET), the gboolMainLoadPayData is set FALSE. This will cause the system to
        ' load the saved payperiod data and when it attempted to update BFLoanAmount and
        ' BFLoanDeduction again Then the EmployeeAEO BFLoanAmount will get duplicated.

        If gobjCYRITO.TorteTecSelectPayForEmployee _
                             (CInt(gobjGlobalData.CurrentEmployee.PKEmployee),
                             colPays) Then

            ' Only checked when the employee has exactly one pay row; with none or several,
            ' HasBeenCalculated keeps its current value.
            If colPays.Count = 1 Then

                ' Loads every pay row for the employee to find the one at PAY status.
                If gobjCYRITO.TorteTecSelectEntityByFK _
                                ("Pay",
                                "Employee",
                                CInt(gobjGlobalData.CurrentEmployee.PKEmployee),
                                colPayCurrentPAY,
                                "") Then

                    For Each objPayCurrentPAY In colPayCurrentPAY.CollectionObj

                        ' Match a pay at PAY status in the same pay period as colPays(1);
                        ' collections here are indexed from 1.
                        If objPayCurrentPAY.PayStatus = modEnums.qgPayStatusEnum.qgPayStatusPAY And
                                objPayCurrentPAY.PayWM = colPays(1).PayWM Then

                            ' Clearing the form-level HasBeenCalculated stops the BF values below
                            ' being decremented a second time. It also changes the
                            ' HasBeenCalculated test that SaveAEOs makes after this call returns.
                            HasBeenCalculated = False

                            Exit For

                        End If

                    Next

                End If

            End If

        End If

        ' When not calculated the BF values stay exactly as they are; the two assignments below
        ' change nothing.
        If Not HasBeenCalculated Then
            robjPayAEO.BFLoanAmount = robjPayAEO.BFLoanAmount
            robjPayAEO.BFLoanDeduction = robjPayAEO.BFLoanDeduction
        Else
            'enter the loan amount
            robjPayAEO.BFLoanAmount = robjPayAEO.BFLoanAmount - rdblLoanDeduction
            ' Carry the balance forward: BF 500.00 with a 54.00 deduction leaves BFLoanAmount at
            ' 446.00 and adds 54.00 to BFLoanDeduction.
            robjPayAEO.BFLoanDeduction = robjPayAEO.BFLoanDeduction + rdblLoanDeduction
        End If

        '------------------END------------------------------'

        Return True
        '-----------------------------------------------------------------
        ' On Error GOTO
        '-----------------------------------------------------------------
ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain." & S_FUNC
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        '-----------------------------------------------------------------

    End Function

    ''' <summary>
    ''' '2dp rounding to correct for .5sd
    ''' This should really be sent to the DB but 
    ''' the logic is also required at UI to set
    ''' and calc item.
    ''' </summary>
    ''' <param name="rblnStoreCalcValue"></param>
    ''' <param name="rdblStoredLoandeduction"></param>
    ''' <param name="robjEmployeeAEO"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function StoreCalcValue(ByRef rblnStoreCalcValue As Boolean,
                                    ByRef rdblStoredLoandeduction As Double,
                                    ByRef robjEmployeeAEO As clsEmployeeAEO) As Boolean

        Const S_FUNC As String = "StoreCalcValue"

        'VARIABLE DECLARATIONS
        Dim objLUAEOs As clsLUAEOs

        On Error GoTo ErrorHandler

        'INITIALISE VARIABLES
        objLUAEOs = New clsLUAEOs

        ' If the lookup fails, neither ByRef value is touched, so the caller keeps whatever flag
        ' and stored deduction it passed in.
        If gobjCYRITO.TorteTecSelectEntity("LUAEO", CInt(robjEmployeeAEO.FKLUAEO), objLUAEOs) Then
            ' Matched on exact description text; a type whose description changes falls to Case
            ' Else and is not swapped.
            Select Case objLUAEOs(1).Description
                Case "SEA - Scottish Earnings Arrestment Order",
                     "CCAEO - Community Charge AEO",
                     "CTAEO - Council Tax AEO",
                     "FAEO - Magistrates Courts Fines",
                     "DEA - Percentage",
                     "DEA - Higher Rate Percentage"
                    rblnStoreCalcValue = True
                Case "SCAO - Scottish Conjoined Arrestment Order",
                     "SCMA - Scottish Current Maintenance Arrestment Order"
                    rblnStoreCalcValue = True
                Case Else
                    rblnStoreCalcValue = False
            End Select
            'we don't need to store orig value for AEOs like the above so we simply store the currently displayed
            'value in the EmployeeAEO.LoanDeduction and set the PayAEO.Amount to the "real" value
            'which is stored in EmployeeAEO.Value
            If rblnStoreCalcValue Then
                'store the current value of the Loan Deduction which contains the recalculated amount
                'prior to it being updated on the DB
                rdblStoredLoandeduction = robjEmployeeAEO.LoanDeduction
                'set the value associated with this AEO on those that need "special calculation to match the user caluls.
                robjEmployeeAEO.LoanDeduction = robjEmployeeAEO.Value
            End If
        End If

        ' Return here keeps a normal run out of the handler below.
        Return True
        '-----------------------------------------------------------------
        ' On Error GOTO
        '-----------------------------------------------------------------
ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain." & S_FUNC
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        '-----------------------------------------------------------------

    End Function

#End Region

#Region "Methods to set default form values"

    ''' <summary>
    ''' Populates the Pay object with default values before popluating with calculated values 
    ''' </summary>
    ''' <param name="vlngPayPeriod">Payperiod number</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PopulatePayObject(ByVal vlngPayPeriod As qgPayPeriodEnum) As Boolean
        Const S_FUNC As String = "PopulatePayObject"

        'VARIABLE DECLARATIONS
        Dim intNumberOfWeeks As Integer
        Dim colCurrencies As clsEmployeePayFrequencyCurrs
        Dim colPays As clsPays
        Dim colPreviousEmployments As clsPreviousEmployments
        Dim dtmSignOn As Date
        Dim intOrigPayID As Integer
        Dim lngResponse As Integer
        Dim objPay As clsPay
        Dim strPayPeriodName As String = ""
        Dim strStaffNo As String = ""

        On Error GoTo ErrorHandler

        'INITIALISE VARIABLES
        dtmSignOn = Today

        With mObjPay
            ' Taken before PKPay may be reset to -1, so AssignBFValues can still read the record
            ' being replaced.
            intOrigPayID = .PKPay

            'PKPAY.VB
            Select Case vlngPayPeriod
                ' To and Add start a new pay record; Current keeps and refills the existing one.
                Case qgPayPeriodEnum.qgPayPeriodTo : .PKPay = -1 : .FKRTILog = 0
                Case qgPayPeriodEnum.qgPayPeriodAdd : .PKPay = -1 : .FKRTILog = 0
                Case qgPayPeriodEnum.qgPayPeriodCurrent
            End Select

            ' Have new pay object if we are re-opening Employee who has left
            If gobjGlobalData.CurrentEmployee.LastPayStatus = modEnums.qgPayStatusEnum.qgPayStatusLeft Then
                ' A leaver being reopened always gets a new record, whatever period was chosen.
                .PKPay = -1
            End If

            'FKEMPLOYEE.VB        
            .FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
            'FKDIVISION.VB
            .FKDivision = gobjGlobalData.CurrentEmployee.FKDivision
            'FKDEPARTMENT.VB
            .FKDepartment = gobjGlobalData.CurrentEmployee.FKDepartment
            'FKLOCATION.VB
            .FKLocation = gobjGlobalData.CurrentEmployee.FKLocation
            'FKPAYROLLGROUP.VB
            .FKPayrollGroup = gobjGlobalData.CurrentEmployee.FKPayrollGroup
            'FKLUTAXYEAR.VB
            .FKLUTaxYear = gobjGlobalData.PKLUTaxYear
            'FKLUPAYFREQUENCY.VB
            .FKLUPayFrequency = gobjGlobalData.CurrentEmployee.FKLUPayFrequency
            'FKLUNICODE.VB
            .FKLUNICode = gobjGlobalData.CurrentEmployee.FKLUNICode
            'FKLUPAYMENTMETHOD.VB
            .FKLUPaymentMethod = gobjGlobalData.CurrentEmployee.FKLUPaymentMethod

            ' set flag for Bureau users to say which mode Employee is being processed in
            .QPayMode = gobjGlobalData.CurrentUser.QPayMode

            ' intNumberOfWeeks is the step between periods in the frequency's own unit, weeks or
            ' months, and it also becomes NoWksPay. A frequency not listed leaves it at 0, so Add
            ' would not advance the period.
            Select Case gobjGlobalData.PayFrequency
                Case modEnums.qgPayFrequencyEnum.qgPayFreqWeek
                    intNumberOfWeeks = 1
                    strPayPeriodName = "Week"
                Case modEnums.qgPayFrequencyEnum.qgPayFreqTwoWeek
                    intNumberOfWeeks = 2
                    strPayPeriodName = "Week"
                Case modEnums.qgPayFrequencyEnum.qgPayFreqFourWeek
                    intNumberOfWeeks = 4
                    strPayPeriodName = "Week"
                Case modEnums.qgPayFrequencyEnum.qgPayFreqMonth
                    intNumberOfWeeks = 1
                    strPayPeriodName = "Month"
                Case modEnums.qgPayFrequencyEnum.qgPayFreqQuarter
                    intNumberOfWeeks = 3
                    strPayPeriodName = "Month"
                Case modEnums.qgPayFrequencyEnum.qgPayFreqHalfYear
                    intNumberOfWeeks = 6
                    strPayPeriodName = "Month"
                Case modEnums.qgPayFrequencyEnum.qgPayFreqRTIUnpaidPayment
                    intNumberOfWeeks = mint_RTI_UNPAID
                    strPayPeriodName = "Month"
            End Select

            ' Both TaxWM and PayWM are set in every branch, and PayDate below is derived from
            ' PayWM, so this must come first.
            Select Case vlngPayPeriod
                Case qgPayPeriodEnum.qgPayPeriodTo
                    If gobjGlobalData.CurrentEmployee.StartPayWM > 0 Then
                        .TaxWM = gobjGlobalData.CurrentEmployee.StartPayWM
                        .PayWM = gobjGlobalData.CurrentEmployee.StartPayWM
                    Else
                        ' With no start period, the first period is one step in: 2 for two-weekly,
                        ' 4 for four-weekly, 3 for quarterly.
                        .TaxWM = intNumberOfWeeks
                        .PayWM = intNumberOfWeeks
                    End If
                Case qgPayPeriodEnum.qgPayPeriodAdd
                    ' After a COTE or CoTR status the next pay stays in the same period instead of
                    ' advancing.
                    If gobjGlobalData.CurrentEmployee.LastPayStatus = modEnums.qgPayStatusEnum.qgPayStatusCOTE _
                                                    Or gobjGlobalData.CurrentEmployee.LastPayStatus = modEnums.qgPayStatusEnum.qgPayStatusCoTR Then
                        .TaxWM = gobjGlobalData.CurrentEmployee.LastTaxWM
                        .PayWM = gobjGlobalData.CurrentEmployee.LastPayWM
                    Else
                        ' For example, two-weekly with a last period of 10 gives 12.
                        .TaxWM = gobjGlobalData.CurrentEmployee.LastTaxWM + intNumberOfWeeks
                        .PayWM = gobjGlobalData.CurrentEmployee.LastPayWM + intNumberOfWeeks
                    End If
                Case qgPayPeriodEnum.qgPayPeriodCurrent
                    .TaxWM = gobjGlobalData.CurrentEmployee.LastTaxWM
                    .PayWM = gobjGlobalData.CurrentEmployee.LastPayWM
                    ' Current with no previous pay starts at period 1.
                    If .TaxWM = 0 Then
                        .TaxWM = 1
                    End If
                    If .PayWM = 0 Then
                        .PayWM = 1
                    End If
            End Select

            'Allow Bureau bulk payment on payweek selected
            If gobjGlobalData.BureauBulkPay And gobjGlobalData.PaySelectionTaxWm > 0 Then
                ' Bulk pay forces both period numbers to the selected tax period, overriding
                ' everything above.
                .TaxWM = gobjGlobalData.PaySelectionTaxWm
                .PayWM = gobjGlobalData.PaySelectionTaxWm
            End If

            'NOOFWKSPAY.VB
            .NoWksPay = intNumberOfWeeks
            'PAYDATE.VB
            ' stops the system date from populating the pay date with the system date
            If gobjGlobalData.CurrentConfiguration.UseSystemDate Then
                ' The pay date is today; otherwise it is derived from PayWM.
                .PayDate = FormatString(dtmSignOn, "dd/MM/yyyy")
            Else
                .PayDate = modMain.GetPayDate(.PayWM)
            End If
            'TAXCODE.VB
            .TaxCode = gobjGlobalData.CurrentEmployee.CurTaxCode
            'CUMULATIVETAXBASIS.VB
            .CumulativeTaxBasis = gobjGlobalData.CurrentEmployee.CumulativeTaxBasis
            'DIRECTOR.VB
            .Director = gobjGlobalData.CurrentEmployee.Director
            .DirectorDate = gobjGlobalData.CurrentEmployee.DirectorDate

            'P45GP.VB
            .P45GP = gobjGlobalData.CurrentEmployee.P45GP

            colPreviousEmployments = New clsPreviousEmployments

            If gobjCYRITO.TorteTecSelectEntityByFK _
                            ("PreviousEmployment",
                            "Employee",
                            CInt(gobjGlobalData.CurrentEmployee.PKEmployee),
                            colPreviousEmployments,
                            "") Then
                'P45TAX.VB
                .P45Tax = colPreviousEmployments(1).P11Tax
            Else
                ' Otherwise P45Tax is taken from the first previous employment's P11Tax.
                .P45Tax = 0.0#
            End If

            'ASSIGN PERIOD BF & PAY VALUES TO PAY
            If vlngPayPeriod <> qgPayPeriodEnum.qgPayPeriodCurrent _
                                    Or gobjGlobalData.CurrentEmployee.LastPayStatus = modEnums.qgPayStatusEnum.qgPayStatusLeft Then
                ' BF values are brought forward only for new records and reopened leavers; a
                ' Current pay keeps its own.
                AssignBFValues(intOrigPayID)
            End If

            'POPULATE BASICPAY
            PopulateBasicPay(intNumberOfWeeks)
            'USED TO STORE THE NUMBER OF DAYSWORKED FOR PROCESSING TAX/NIC ON A PRORATA BASIS
            'PRORATADAYSWORKED.VB
            .ProRataDaysWorked = 0
            'PRORATADAYSINPERIOD.VB
            .ProRataDaysInPeriod = 0
            'SSPDAYS.VB - HOLDS THE NO. OF DAYS USED IN SSP CALCULATION
            .SSPDays = 0
            'SSPAMOUNT.VB - PAY AT SSP RATE
            .SSPAmount = 0
            'SSPSTDDAYS.VB - HOLDS THE SSP QUALIFYING DAYS PER WEEK (DEFAULT=6)
            'SSPSTDDAYS can now be changed on employee object, populate s/t employees are green+enabled fields
            .SSPStdDays = gobjGlobalData.CurrentEmployee.SSPQualifyingDays
            'SSPBASCIADJ.VB - HOLDS OFFSET TO BASIC PAY AFTER SSP CALC
            .SSPBasicAdj = 0
            'SSP.VB - HOLDS VALUE OF SSP PAID TO EMPLOYEE
            .SSP = 0
            'SMP.VB - HOLDS VALUE OF SMP PAID TO EMPLOYEE
            .SMP = 0
            .SPP = 0
            'SHPPL.VB - HOLDS VALUE OF . PAID TO EMPLOYEE
            .SharedPL = 0

            'SAP - HOLDS VALUE OF SAP PAID TO EMPLOYEE
            .SAP = 0

            'SMPRECLAIM.VB - DIFF BET NET VALUE OF SMP AND . PAID OUT
            .SMPReclaim = 0
            'SAPRECLAIM.VB
            'held net Statutory Adoption Pay Reclaim amount
            .SAPReclaim = 0
            'SPPRECLAIM - DIFF BET NET VALUE OF SPP AND  PAID OUT
            .SPPReclaim = 0
            'SHPPLRECLAIM.VB - DIFF BET NET VALUE OF SHPP AND SHPPL PAID OUT
            .SharedPLReclaim = 0

            'HOLDAYS.VB - HOLDS THE CALCULATED HOLIDAY VALUE
            .HolDays = 0

            'CALCULATESTUDENTLOAN.VB
            .CalculateStudentLoan = gobjGlobalData.CurrentEmployee.StudentLoan

            'SLOANDEDN.VB
            .SLoanDedn = 0

            'NICARS.VB - HOLDS THE NIC ON ALL TAXABLE BENEFITS
            .NICars = 0

            'TAXGRS.VB
            .TaxGrs = 0

            '  populate NIC fields
            'NIEE.VB
            .NIEE = 0
            'NIER.VB
            .NIER = 0
            'NIEEREBATE.VB
            .NIEeRebate = 0
            'NIERREBATE.VB
            .NIErRebate = 0

            'TAX.VB - HOLDS THE TAX VALUE
            .Tax = 0

            'NIEEREFUND.VB - HOLDS THE ERNIC REFUND PAID ONLY IF ERRNIC REFUND MADE
            .NIEeRefund = 0
            'NIERREFUND.VB - HOLDS THE ERRNIC REFUND AMOUNT PAID ONLY IF ER REFUND MADE
            .NIErRefund = 0
            'BIRTHDAYROLLOVER
            .NIRefundNICode = ""

            'ERNICSAVING.VB - HOLDS THE ERNIC SAVING
            .ErNICSaving = 0
            'ERNICREINVESTMENT.VB
            .ErNICReinvestment = 0
            'EENICREINVESTMENT.VB
            .EENICReinvestment = 0
            'EETAXREINVESTMENT.VB
            .EETaxReinvestment = 0
            'SMARTPENSIONREINVESTMENT.VB
            .SmartPensionReinvestment = 0

            'NETPAY.VB - HOLDS THE FINAL NET PAY VALUE
            If gobjGlobalData.CurrentEmployee.CalculationType = modEnums.qgCalculationType.qgCalculationTypeGrossToNet _
                    Or gobjGlobalData.CurrentEmployee.CalculationType = modEnums.qgCalculationType.qgCalculationTypeHybridCalculations Then
                .NetPay = 0
            Else
                ' For net calculation, the figure PopulateBasicPay put in BasicPay is moved to
                ' NetPay. PopulateBasicPay must therefore run first, and CalculatePensionablePay
                ' further down sees the moved value.
                .NetPay = .BasicPay
                .BasicPay = 0
            End If
            'PAYFORPERIOD.VB
            .PayForPeriod = 0
            'PAYCF.VB - HOLDS THE PAY CF VALUE
            .PayCF = 0
            'CFPERIODS.VB - HOLDS THE NO. OF PAY PERIODS TAX IS CARRIED FORWARD (IF PAY FALLS BELOW LEL)
            .CFPeriods = -1
            'KTAXUNPAID.VB - HOLDS THE TOTAL TAX TO BE CARRIED FORWARD FOR THIS EMPLOYEE
            .KTaxUnpaid = 0
            'GROSSPAY.VB - HOLDS THE TOTAL PAY VALUE
            .GrossPay = 0

            'TAXCREDITS.VB - HOLDS SMP,SSP,ERNIC REFUND...
            ' NEED TO BE PAID TO REDUCE TAX
            .TaxCredits = 0

            ''''PENSIONABLEPAY.VB - HOLDS THE PAY ON  CAN CALC PENSION
            ' Set IF employee has an objLUPension that has contribution as Percentage "P"
            ' then set Pensionable Pay
            ' Set IF employee has an objLUPension that has contribution NOT as Percentage "P"
            ' then set PensionablePay = BasicPay or NetPay whichever is not zero depend on CalcType
            .PensionablePay = CalculatePensionablePay()
            'PENSIONDEDUCTIONS.VB
            .PensionDeductions = 0
            'OTHERDEDUCTIONS.VB
            'DYNAMICALLY POPULATE AND CALCULATE GRAND OTHER DEDN TOTAL
            .OtherDeductions = 0

            'CFROUND.VB - HOLDS CF NET UNPAID
            .CFRound = 0

            'IS PAY GROSS TO NET OR NET?
            If gobjGlobalData.CurrentEmployee.CalculationType = modEnums.qgCalculationType.qgCalculationTypeGrossToNet _
                    Or gobjGlobalData.CurrentEmployee.CalculationType = modEnums.qgCalculationType.qgCalculationTypeHybridCalculations Then
                .GrossToNet = True
            Else
                .GrossToNet = False
            End If

            'EXACTNICMETHOD.VB
            If gobjGlobalData.CurrentCompany.NICMethod = modEnums.qgCalculationMethod.qgCalculationMethodExact Then
                .ExactNICMethod = True
            Else
                .ExactNICMethod = False
            End If

            'P11COMBOPRINTED.VB - INDICATES THAT ITEM HAS BEEN PRINTED
            .P11ComboPrinted = False
            'P11NIPRINTED.VB - INDICATES THAT ITEM HAS BEEN PRINTED
            .P11NIPrinted = False
            'P11TAXPRINTED.VB - INDICATES THAT ITEM HAS BEEN PRINTED
            .P11TaxPrinted = False
            'P45PRINTED.VB - INDICATES THAT ITEM HAS BEEN PRINTED
            .P45Printed = False
            'PAYSLIPPRINTED.VB - INDICATES THAT ITEM HAS BEEN PRINTED
            .PayslipPrinted = False
            ' tracks whether the Payslip Report has been emailed
            .DatePayslipEmailed = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

            'PAYSTATUS.VB
            .PayStatus = -1
            'FKPAYBACKPROCESSFIRST.VB
            .FKPayBackProcessFirst = -1
            'PKPAYBACKPROCESSPREVIOUS.VB
            .FKPayBackProcessPrevious = -1
            'FKPAYBACKPROCESSNEXT.VB
            .FKPayBackProcessNext = -1
            'CREATIONDATE.VB
            .CreationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

            'FKRTILOG.VB
            If .PKPay = -1 Then
                ' New records end with FKRTILog -1, replacing the 0 set at the start.
                .FKRTILog = -1
            End If

            ' In Save and Next, a skipped employee is signalled through SkipEmployee.
            If SaveAndNext Then
                If SaveAndNextPayPeriod > 0 Then
                    ' An employee behind the target period is offered to the user, one ahead of it
                    ' is skipped silently, and one exactly on it is processed.
                    If .PayWM < SaveAndNextPayPeriod Then
                        If Len(gobjGlobalData.CurrentEmployee.StaffNo) > 0 Then
                            strStaffNo = " (" & gobjGlobalData.CurrentEmployee.StaffNo & ")"
                        End If
                        ' For example, "<forenames> <surname> (<staff no>) is at Pay Week 5"; the
                        ' staff number part is left out when it is empty.
                        lngResponse = MsgBox(gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname & strStaffNo & " is at Pay " & strPayPeriodName & " " & .PayWM & vbCrLf & vbCrLf & "Do you wish to process this Employee?", MsgBoxStyle.YesNo)
                        If lngResponse = vbNo Then
                            PopulatePayObject = False
                            SkipEmployee = True
                            Exit Function
                        End If
                    Else
                        If .PayWM > SaveAndNextPayPeriod Then
                            PopulatePayObject = False
                            SkipEmployee = True
                            Exit Function
                        End If
                    End If
                End If
            End If

        End With

        colCurrencies = Nothing
        colPays = Nothing
        objPay = Nothing

        Exit Function

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain." & S_FUNC
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

End Class
