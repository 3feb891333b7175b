Option Strict Off
Option Explicit On

Imports QTAC.QTACGeneric

Imports GalneRen.Generic.Constants.clsDefaultColumnValues
Imports GalneRen.Pensions.Constants.AEPhasingDates
Imports GalneRen.Pensions.Functions
Imports GalneRen.AutoEnrolment.Enums
Imports GalneRen.Payroll.Enums

Partial Module modProcessing


#Region "Transfer data"


#Region "Employee related data"
    '***************************************************************************************
    'Routine:       GetContributionRates
    '
    'Description:   Returns the contribution rates for an employee for the transfer date
    '               and the run date
    '
    'Modification history:
    '
    ' Date      Reason
    ' 21/07/09  Fault 12462 Amended function
    '***************************************************************************************
    Private Sub GetContributionRates(ByVal vlngPKPensionFund As Integer, _
                                    ByRef rdblEmployeeContributionFrom As Double, _
                                    ByRef rdblEmployeeContributionTo As Double, _
                                    ByRef rdblEmployerContributionFrom As Double, _
                                    ByRef rdblEmployerContributionTo As Double)
        '--------------------------------------------------------------------------------------
        Dim dtmPhaseDate As Date
        Dim enmPensionCalculation As PensionCalculationOperation
        Dim objPensionCalculation As New clsPension
        '--------------------------------------------------------------------------------------

        Try
            '--------------------------------------------------------------------------------------
            'Get the pension calculation operation
            enmPensionCalculation = VALRAVAN.clsPensionFund.GetPensionCalculationOperation(vlngPKPensionFund)


            'Check which selected date to use
            If (gobjGlobalData.AERateUpliftState = AERateUpliftState.Phase2) Then
                ' The uplift phase date is chosen from the global AE rate uplift state. It
                ' supplies the To rates, while the From rates always come from the phase 1 start
                ' date.
                dtmPhaseDate = dtmPhase2Start
            ElseIf (gobjGlobalData.AERateUpliftState = AERateUpliftState.Phase3) Then
                dtmPhaseDate = dtmPhase3Start
            End If


            'Get the rates for the phase 1 start date
            objPensionCalculation.GetContributionRates(dtmPhase1Start, enmPensionCalculation, rdblEmployeeContributionFrom, rdblEmployerContributionFrom)


            'Get the rates for the uplift date
            objPensionCalculation.GetContributionRates(dtmPhaseDate, enmPensionCalculation, rdblEmployeeContributionTo, rdblEmployerContributionTo)

        Catch ex As Exception
            ' Rethrows with the original stack trace. Nothing is handled here, so any failure
            ' reaches the caller.
            Throw
        End Try

    End Sub

    '****************************************************************************
    'Description: Process the department costing for the employee
    'Parameters: vlngSourcePKEmployee - the PK of the source employee record
    '    vlngTargetPKEmployee - the PK of the target employee record
    'Modification history:
    '
    ' Date     Reason
    ' 10/01/17 TFS 117134
    '****************************************************************************
    Public Function ProcessEmployeeDepartmentCostings(ByVal vlngSourcePKEmployee As Integer, ByVal vlngTargetPKEmployee As Integer, ByVal vlngTargetPKCompany As Integer) As Boolean
        '------------------------------------------------------------------------------------------------------------------
        Dim objSourceDepartmentCostings As QTAC1718BLEOY.clsDepartmentCostings
        Dim objSourceDepartmentCosting As QTAC1718BLEOY.clsDepartmentCosting
        ' One target object is reused for every costing, with its department and employee keys
        ' reassigned each time round.
        Dim objTargetDepartmentCosting As New CYRITO.clsDepartmentCosting
        Dim lngTargetPKDepartment As Integer
        Dim blnOK As Boolean
        '------------------------------------------------------------------------------------------------------------------

        On Error GoTo ProcessEmployeeDepartmentCosting_ERROR

        'Get the department costing records for the source employee
        objSourceDepartmentCostings = New QTAC1718BLEOY.clsDepartmentCostings
        ' The function returns this select's result when there are no costings; otherwise it
        ' returns only the last insert's result.
        blnOK = gobjQTACBLSource.TorteTecSelectEntityByFK("DepartmentCosting", "Employee", vlngSourcePKEmployee, objSourceDepartmentCostings, "")

        'Were any source DepartmentCostings retrieved
        If objSourceDepartmentCostings.Count > 0 Then

            'Enumerate through the department costing collection
            For Each objSourceDepartmentCosting In objSourceDepartmentCostings.CollectionObj
                'Copy the source DepartmentCosting record to the target
                'DepartmentCosting record and insert the target department record
                CopySourceToTargetDepartmentCosting(objSourceDepartmentCosting, objTargetDepartmentCosting)
                'Identify the PK of the target Department
                'record that corresponds to the copied Department record
                IdentifyTargetDepartmentPK(objTargetDepartmentCosting.FKDepartment, lngTargetPKDepartment, vlngTargetPKCompany)
                ' FKDepartment still holds the source-year department PK after the copy. Here it
                ' is replaced with the target company's department PK, so this step must follow
                ' the copy.
                objTargetDepartmentCosting.FKDepartment = lngTargetPKDepartment

                'Set the employee foreign key
                objTargetDepartmentCosting.FKEmployee = vlngTargetPKEmployee

                'Insert the target DepartmentCosting record
                blnOK = InsertDepartmentCostingRecord(objTargetDepartmentCosting)
            Next

        End If

        'Clear up the remaining object reference
        objSourceDepartmentCostings = Nothing
        objSourceDepartmentCosting = Nothing
        objTargetDepartmentCosting = Nothing

        'Return the process indicator
        ProcessEmployeeDepartmentCostings = blnOK
        ' Leaves before the handler below. Without it the normal path would fall into the error
        ' handler.
        Exit Function

ProcessEmployeeDepartmentCosting_ERROR:

        With Err
            ' Source is replaced with this routine's name only when it still holds the application
            ' title (compared case-insensitively). A more specific source set further down is
            ' kept.
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessEmployeeDepartmentCostings"
            End If

            ' The error is re-raised with its original number and description, so the caller still
            ' sees the failure.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    '****************************************************************************
    'Description: Process the pay history for the employee
    'Parameters: vlngSourcePKEmployee - the PK of the source employee record
    '    vlngTargetPKEmployee - the PK of the target employee record
    'Modification history:
    '
    ' Date     Reason
    ' 10/01/17 TFS 117134
    '****************************************************************************
    Public Function ProcessPayHistory(ByVal vlngSourcePKEmployee As Integer, ByVal vlngTargetPKEmployee As Integer) As Boolean
        '------------------------------------------------------------------------------------------------------------------
        Dim objSourcePayHistorys As QTAC1718BLEOY.clsPayHistorys
        Dim objSourcePayHistory As QTAC1718BLEOY.clsPayHistory
        ' One target object is reused for every pay history row, with its frequency and employee
        ' keys reassigned each time round.
        Dim objTargetPayHistory As New CYRITO.clsPayHistory
        Dim lngSourceCalculationType As Integer
        Dim objSourceEmployee As QTAC1718BLEOY.clsEmployees
        Dim lngTargetLUPayFrequencyPK As Integer
        Dim blnOK As Boolean
        '------------------------------------------------------------------------------------------------------------------

        On Error GoTo ProcessPayHistory_ERROR

        'Source Employee’s Paid range selection
        objSourcePayHistorys = New QTAC1718BLEOY.clsPayHistorys
        ' The function returns this select's result when there is no pay history; otherwise it
        ' returns only the last insert's result.
        blnOK = gobjQTACBLSource.TorteTecSelectPayHistoryByEmployee(objSourcePayHistorys, vlngSourcePKEmployee)

        'Get the source Employee record
        objSourceEmployee = New QTAC1718BLEOY.clsEmployees
        If gobjQTACBLSource.TorteTecSelectEntity("Employee", vlngSourcePKEmployee, objSourceEmployee) Then
            ' Entity collections here are one-based, so Item(1) is the first employee returned for
            ' the PK.
            lngSourceCalculationType = objSourceEmployee.Item(1).CalculationType
        End If

        'Were any source PayHistorys retrieved
        If objSourcePayHistorys.Count > 0 Then

            'Enumerate through the payHistory collection
            For Each objSourcePayHistory In objSourcePayHistorys.CollectionObj
                'Copy the source PayHistory record to the target
                'PayHistory record and insert the target PayHistory record

                CopySourceToTargetPayHistory(objSourcePayHistory, objTargetPayHistory)

                'Identify the PK of the target LUPayFrequency
                'that corresponds to the source LUPayFrequency record
                IdentifyTargetLUPayFrequencyPK(objSourcePayHistory.FKPayFrequency, lngTargetLUPayFrequencyPK)

                With objTargetPayHistory
                    ' These keys are set after the copy, so the mapped target frequency and target
                    ' employee are the values inserted.
                    .FKPayFrequency = lngTargetLUPayFrequencyPK

                    'Set the PK's of the Employee record
                    .FKEmployee = vlngTargetPKEmployee
                End With

                'Insert the target PayHistory record
                blnOK = InsertPayHistoryRecord(objTargetPayHistory)
            Next

        End If

        'Clear up the remaining object reference
        objSourcePayHistorys = Nothing
        objSourcePayHistory = Nothing
        objTargetPayHistory = Nothing

        'Return the process indicator
        ProcessPayHistory = blnOK
        Exit Function

ProcessPayHistory_ERROR:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessPayHistory"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    '****************************************************************************
    '   Description: Process last year pay information
    '   Parameters: vlngSourcePKEmployee - the PK of the source employee record
    '   vlngTargetPKEmployee - the PK of the target employee record
    '   Modification history:
    '    
    '   Date     Reason
    '   30/05/19 2019/20-138 Also move across EENI and EmpNICreinvestment contributions for staff who elected for salary sacrifice
    ' 12/07/17  TFS 140056 - New Absence type added to enumeration, PiW replaced with Sick
    ' 09/02/17  TFS 71133 - start and end date for SSP period in final year added
    ' 18/01/17  TFS 127789 - bring across Waiting Days and components for SSP not due calculation
    ' 14/06/16  TFS 107769 - Added new field
    ' 09/06/16  TFS 105750 - Amended to include all absence types when checking date range for PiW
    ' 07/06/16  TFS 105716 - change call to Leave function to Absence
    ' 25/01/16  TFS 80067 - populate qualifying earnings with other years' data
    ' 23/11/15  TFS 83337 - Bring across the date and type of statutory absence in the final open period
    ' 03/09/15  TFS 73896 - Do absence check before computing Pension Period and fixed missing out bit
    ' of code that calculates Pension Period as part of fixing last shared parental leave issue.
    ' 04/08/15  TFS 63677 & TFS 69281 - The hours from the reason other have been added to Average
    ' hours in Last year boxes of the form.
    ' 06/07/15  TFS-60609 - Extra condition has been added in the if component
    ' in Pension period function. So that previous pay period is returned in case of the leave.
    ' 27/04/15  TFS 59636 - Last year pay additions Salary exchange is incorrectly showing as employer contributions.
    ' 11/02/15  TFS 54267 - Foreign contributions paid calculation not agreeing to source data. If 2 of the same type of contribution paid in the same
    ' month only the first was being brought through. Added extra loop through pension contribuions to check for 2 of the same contribution.
    ' Merged: 30/01/15  TFS 53756 - field LWDOrAbsence has moved from the employee table to the AutoEnrolHistory
    ' 07/01/15  TFS 52067 FW Year End datd import - PiW is being brought through from the wrong date
    ' 20/08/14  TFS 38434 Expand year end data collected to cover new EPS regulations
    '****************************************************************************
    Public Function ProcessLastYearPay(ByVal vlngSourcePKEmployee As Integer, ByVal vlngTargetPKEmployee As Integer, ByVal vlngSourcePKCompany As Long) As Boolean


        '------------------------------------------------------------------------------------------------------------------
        Dim objSourcePays As QTAC1718BLEOY.clsPays
        Dim objSourcePay As QTAC1718BLEOY.clsPay
        Dim objTargetLastYearPay As CYRITO.clsLastYearPay
        Dim strErrorMessage As String = ""
        Dim blnOK As Boolean
        Dim blnPensionUser As Boolean = False
        Dim dblQualifyingEarnings As Double
        Dim blnSSPNotDue As Boolean
        Dim objSourcePayNIs As QTAC1718BLEOY.clsPayNIs
        Dim objSourceAdditionDeduction As QTAC1718BLEOY.clsAdditionDeductions
        Dim objSourcePayPensionFunds As QTAC1718BLEOY.clsPayPensionFunds
        Dim objSourcePayPensionFund As QTAC1718BLEOY.clsPayPensionFund
        Dim objSourcePensionFunds As QTAC1718BLEOY.clsPensionFunds
        Dim objSourceEmployee As QTAC1718BLEOY.clsEmployees
        Dim objSourcePayNI As QTAC1718BLEOY.clsPayNI
        Dim objSourcePayAdditionDeductions As QTAC1718BLEOY.clsPayAdditionDeductions
        Dim ReturnStatutoryAbsenceEnumInFinalPeriod As GalneRen.Payroll.Enums.AbsenceType = GalneRen.Payroll.Enums.AbsenceType.None

        Dim objSourcePaySicks As QTAC1718BLEOY.clsPaySicks
        Dim objSourcePaySick As QTAC1718BLEOY.clsPaySick
        Dim dtmEndPIW As Date
        Dim dtmStartPIW As Date
        Dim dblTotalNumberOfWeeks As Double
        Dim intWaitingDays As Integer

        Dim lngTargetLUPayFrequencyPK As Integer

        Dim objLastYearAEHist As QTAC1718BLEOY.clsAutoEnrolHistorys
        Dim objSourceAutoEnrolHistory As QTAC1718BLEOY.clsAutoEnrolHistory


        '------------------------------------------------------------------------------------------------------------------

        On Error GoTo ProcessLastYearPay_ERROR

        objSourcePays = New QTAC1718BLEOY.clsPays
        ' The function returns the result of the last insert when any pay record is brought
        ' forward. Otherwise it returns the result of a select.
        blnOK = gobjQTACBLSource.TorteTecSelectPayForEmployee(vlngSourcePKEmployee, objSourcePays)

        'Are autoEnrolments are effected for employee in period or not?
        'get information from QTAC1718BLEOY.clsAutoEnrolHistory table
        objLastYearAEHist = New QTAC1718BLEOY.clsAutoEnrolHistorys

        'Check if the source employee is an active member of the PensionFund
        If gobjQTACBLSource.TorteTecSelectEntityByFK("AutoEnrolHistory", "Employee", vlngSourcePKEmployee, objLastYearAEHist, "") Then

            For Each objSourceAutoEnrolHistory In objLastYearAEHist.CollectionObj
                ' Only history rows with AutoEnrolType 0, 1 or 10 are considered. Any other type
                ' never makes the employee a pension user by this route.
                If objSourceAutoEnrolHistory.AutoEnrolType = 0 Or objSourceAutoEnrolHistory.AutoEnrolType = 1 Or objSourceAutoEnrolHistory.AutoEnrolType = 10 Then
                    'If Employee is already in pension, imported contributions to be shown on Last year box
                    If CDate2Julian(DateAdd(DateInterval.Month, 3, objSourceAutoEnrolHistory.TypeDate)) >= CDate2Julian(DateSerial(2018, 4, 6)) Then
                        blnPensionUser = True
                        ' One qualifying history row is enough, so the remaining rows are not
                        ' examined.
                        Exit For
                    End If
                End If
            Next
        End If

        'Check if the leaver is an active member of the pension scheme
        objSourceEmployee = New QTAC1718BLEOY.clsEmployees
        objSourceEmployee = New QTAC1718BLEOY.clsEmployees

        If gobjQTACBLSource.TorteTecSelectEntity("Employee", vlngSourcePKEmployee, objSourceEmployee) Then

            'If not active we need to check there is a valid opt out for the member
            If objSourceEmployee(1).ActiveAEPension = True And objSourceEmployee(1).JobholderOptOut > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And objSourceEmployee(1).OptInEnrolment < objSourceEmployee(1).JobholderOptOut Then

                Dim AEEmployee As New DORVAVO.Datasets.Extended.dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable
                'Get the employee's auto enrolment scheme
                Dim objEmployeePensionFund As New BRASAVEL.clsEmployeePensionFund

                If objEmployeePensionFund.GetEmployeeAEPension(vlngSourcePKEmployee, AEEmployee) Then
                    ' The data table is zero-based, unlike the one-based entity collections used
                    ' elsewhere in this routine. Only its first row is looked at.
                    If AEEmployee.Item(0).lngOptIn = 0 Then
                        blnPensionUser = True
                    End If
                    ' The table is disposed only when the lookup succeeded.
                    AEEmployee.Dispose()
                End If
            End If
        End If

        'Do we have any records?
        If objSourcePays.Count > 0 Then

            'Enumerate through the Pay collection - Bring forward all records that are not status 4
            'Status 4 - Opt out
            For Each objSourcePay In objSourcePays.CollectionObj
                'Pay info pages - record the following for every period: pay date
                With objSourcePay
                    If .PayStatus <> 4 Then

                        ' A new target object is created for each pay record, so the pension
                        ' totals summed below start fresh for every period.
                        objTargetLastYearPay = New CYRITO.clsLastYearPay
                        objTargetLastYearPay.PayDate = .PayDate

                        'Use NIPay field
                        Dim dblGrossPay As Double = 0
                        ' Gross pay is the sum of NIGrs across all PayNI rows of this pay. For
                        ' example, 1200.00 and 300.00 give 1500.00. If the PayNI lookup fails it
                        ' stays 0.
                        objSourcePayNIs = New QTAC1718BLEOY.clsPayNIs
                        If gobjQTACBLSource.TorteTecSelectPayNIs(objSourcePay.PKPay, objSourcePayNIs) Then

                            For Each objSourcePayNI In objSourcePayNIs.CollectionObj
                                dblGrossPay = (dblGrossPay + objSourcePayNI.NIGrs)
                            Next
                        End If

                        'Total contributions
                        With objTargetLastYearPay
                            .OptOutErNICReinvestment = objSourcePay.ErNICReinvestment
                            .OptOutErNICSaving = objSourcePay.ErNICSaving
                            .GrossPay = dblGrossPay
                            .FKEmployee = vlngTargetPKEmployee
                            .TaxWM = objSourcePay.TaxWM

                            .QualifyingEarnings = objSourcePay.QualifyingEarnings
                        End With


                        'Set the FK Variables
                        objTargetLastYearPay.LastYearsFKCompany = vlngSourcePKCompany
                        ' These two keys hold the source-year company and employee PKs, while
                        ' FKEmployee above holds the target employee PK.
                        objTargetLastYearPay.LastYearsFKEmployee = vlngSourcePKEmployee

                        ' The pay frequency FK is translated to the matching target lookup PK
                        ' rather than copied from the source pay.
                        IdentifyTargetLUPayFrequencyPK(objSourcePay.FKLUPayFrequency, lngTargetLUPayFrequencyPK)
                        objTargetLastYearPay.FKLUPayFrequency = lngTargetLUPayFrequencyPK

                        objSourcePaySicks = New QTAC1718BLEOY.clsPaySicks
                        blnOK = gobjQTACBLSource.TorteTecSelectEntityByFK("PaySick", "Pay", objSourcePay.PKPay, objSourcePaySicks, "")

                        'Initialise these to the default date
                        dtmEndPIW = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                        ' Both dates stay at the default setting value until a sick row with a
                        ' later EndPIW is found. That default is what is stored when the pay has
                        ' no PaySick rows.
                        dtmStartPIW = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                        Dim intPreviousPK As Integer = -1
                        strErrorMessage = ""
                        dblTotalNumberOfWeeks = 0
                        intWaitingDays = 0
                        blnSSPNotDue = False
                        dblQualifyingEarnings = 0

                        'TFS107769 Additional bit to set default
                        'TFS71133 needs swapping as per spec
                        For Each objSourcePaySick In objSourcePaySicks.CollectionObj
                            'TFS71133 swapped from Start to End
                            If objSourcePaySick.EndPIW > dtmEndPIW Then
                                ' The row with the latest EndPIW wins and its StartPIW is taken
                                ' with it, so start and end always come from the same row. On
                                ' equal end dates the first row enumerated is kept.
                                dtmEndPIW = objSourcePaySick.EndPIW
                                dtmStartPIW = objSourcePaySick.StartPIW
                            End If
                            ' take the latest snspp
                            'Please note that a Pay record is only allowed to have a single SSP not due record associated with it
                            If objSourcePaySick.PKPaySick > intPreviousPK Then
                                ' intPreviousPK is never updated, so every row with a non-negative
                                ' PK passes the test. The values kept are those of the last row
                                ' enumerated.
                                dblTotalNumberOfWeeks = objSourcePaySick.TotalNumberOfWeeks
                                intWaitingDays = objSourcePaySick.WaitingDays
                                blnSSPNotDue = objSourcePaySick.SSPNotDue
                                strErrorMessage = objSourcePaySick.SSPNotDueReason
                                dblQualifyingEarnings = objSourcePaySick.AverageWeeklyEarnings
                            End If
                        Next

                        objTargetLastYearPay.StartPIWDate = dtmStartPIW
                        objTargetLastYearPay.EndPIWDate = dtmEndPIW
                        objTargetLastYearPay.TotalNumberOfWeeks = dblTotalNumberOfWeeks
                        objTargetLastYearPay.WaitingDays = intWaitingDays


                        objTargetLastYearPay.SSPNotDue = blnSSPNotDue
                        objTargetLastYearPay.SSPNotDueReason = strErrorMessage
                        objTargetLastYearPay.AverageWeeklyEarnings = dblQualifyingEarnings

                        ' Average hours start from the basic hours and add NumberOfHours from
                        ' every addition/deduction line, salary exchange or not. For example, 37.5
                        ' basic plus lines of 4 and 2.5 gives 44.
                        Dim dblPayContract As Double = objSourcePay.BasicHrs

                        objSourcePayAdditionDeductions = New QTAC1718BLEOY.clsPayAdditionDeductions
                        If gobjQTACBLSource.TorteTecSelectPayAdditionDeductions(objSourcePay.PKPay, objSourcePayAdditionDeductions) Then
                            For Each objSourcePayAdditionDeduction As QTAC1718BLEOY.clsPayAdditionDeduction In objSourcePayAdditionDeductions.CollectionObj
                                If objSourcePayAdditionDeduction.SalaryExchange Then
                                    objSourceAdditionDeduction = New QTAC1718BLEOY.clsAdditionDeductions
                                    ' Each salary exchange line looks up its AdditionDeduction
                                    ' definition. If that lookup fails the amount is not recorded,
                                    ' but the line's hours are still added.
                                    If gobjQTACBLSource.TorteTecSelectEntity("AdditionDeduction", objSourcePayAdditionDeduction.FKAdditionDeduction, objSourceAdditionDeduction) Then
                                        ' String.Contains is case-sensitive, so only the exact
                                        ' uppercase text AVC in the description selects the first
                                        ' branch.
                                        If (objSourceAdditionDeduction.Item(1).Description.Contains("AVC")) Then
                                            ' Amounts are assigned, not added, so with several
                                            ' salary exchange lines of the same kind the last one
                                            ' enumerated is kept.
                                            objTargetLastYearPay.OptOutSalSacAVC = objSourcePayAdditionDeduction.Amount
                                        Else
                                            objTargetLastYearPay.OptOutEeSalSac = objSourcePayAdditionDeduction.Amount
                                        End If
                                    End If
                                End If
                                dblPayContract = dblPayContract + objSourcePayAdditionDeduction.NumberOfHours
                            Next
                        End If

                        objTargetLastYearPay.AverageHours = dblPayContract

                        '7(a) past pension details
                        'Populate past pension details
                        If (blnPensionUser) Then
                            'For all LastYearPayPensionFund
                            objSourcePayPensionFunds = New QTAC1718BLEOY.clsPayPensionFunds
                            ' Pension figures are gathered only for employees flagged as pension
                            ' users above. For everyone else these target fields are left unset.
                            If gobjQTACBLSource.TorteTecSelectEntityByFK("PayPensionFund", "Pay", objSourcePay.PKPay, objSourcePayPensionFunds, "") Then

                                'Enumeration though the last years pensions for the employee and add the employees contributions and pensioncontribution field values to target clsLastYearPay object
                                'Source contributions
                                For Each objSourcePayPensionFund In objSourcePayPensionFunds.CollectionObj
                                    objSourcePensionFunds = New QTAC1718BLEOY.clsPensionFunds
                                    If gobjQTACBLSource.TorteTecSelectEntity("PensionFund", objSourcePayPensionFund.FKPensionFund, objSourcePensionFunds) Then

                                        ' Only AE pension rows count, and only when their
                                        ' PensionFund record can be read. Values are accumulated,
                                        ' so two contributions of the same type in one pay both
                                        ' count; MPEE of 25.00 and 10.00 give 35.00.
                                        If objSourcePayPensionFund.AEPension Then
                                            'Add the source pay pension fund values to the target pension fiels
                                            objTargetLastYearPay.OptOutEeContributions = (objTargetLastYearPay.OptOutEeContributions + objSourcePayPensionFund.MPEE)
                                            objTargetLastYearPay.OptOutErContribs = (objTargetLastYearPay.OptOutErContribs + objSourcePayPensionFund.MPER)
                                            objTargetLastYearPay.OptOutAVCContributions = (objTargetLastYearPay.OptOutAVCContributions + objSourcePayPensionFund.EmpAVCValue)
                                            objTargetLastYearPay.OptOutGovContributions = (objTargetLastYearPay.OptOutGovContributions + objSourcePayPensionFund.GovPenContribution)
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        'TFS 56273. Statutory leave import for 2015/16 year end
                        'TFS83337 Get the statutory absence type
                        objTargetLastYearPay.enmStatutoryAbsenceInFinalPeriod = ReturnStatutoryAbsenceEnumForFinalPeriod(objSourcePay.PKPay)

                        'Insert the LastYearPay Record
                        blnOK = InsertLastYearPayRecord(objTargetLastYearPay)
                    End If
                End With
            Next
        End If

        'Clear up the remaining object reference
        objLastYearAEHist = Nothing
        objSourceAutoEnrolHistory = Nothing
        objSourcePayPensionFunds = Nothing
        objSourcePayPensionFund = Nothing
        objSourcePensionFunds = Nothing
        objSourcePays = Nothing
        objTargetLastYearPay = Nothing
        objSourcePay = Nothing
        'Return the process indicator
        ProcessLastYearPay = blnOK

        Exit Function

ProcessLastYearPay_ERROR:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessLastYearPay"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    '****************************************************************************
    '   Description: Return statutory absence type
    '   Parameters: lngPKPay - PK of Pay record
    '   
    '   Modification history:
    '    
    '   Date     Reason
    ' 01/09/20  TFS 2020/21-335 Bring through SSP for final year.
    '   15/06/16 TFS 107771 - New Absence type added to enumeration
    ' 12/07/17  TFS 140056 - New Absence type added to enumeration, PiW replaced with Sick
    '   09/02/16 TFS 71133 - start and end date for SSP period in final year added
    '   22/07/11 Removed code to stop formatting problems in
    '                   Visual Studio
    '****************************************************************************
    Public Function ReturnStatutoryAbsenceEnumForFinalPeriod(lngPKPay As Integer) As GalneRen.Payroll.Enums.AbsenceType
        '------------------------------------------------------------------------------------------------
        Dim objPaySMPs As BRASAVEL.clsPaySMP
        Dim rsSMP As DORVAVO.Datasets.Standard.dstPaySMP.tblPaySMPDataTable
        Dim objPayPaySAP As BRASAVEL.clsPaySAP
        Dim rsSAP As DORVAVO.Datasets.Standard.dstPaySAP.tblPaySAPDataTable
        Dim objPayPaySPP As BRASAVEL.clsPaySPP
        Dim rsSPP As DORVAVO.Datasets.Standard.dstPaySPP.tblPaySPPDataTable
        Dim objPayPaySharedPL As BRASAVEL.clsPaySharedPL
        Dim rsSharedPL As DORVAVO.Datasets.Standard.dstPaySharedPL.tblPaySharedPLDataTable
        Dim enmTypeOfLeave As GalneRen.Payroll.Enums.AbsenceType = AbsenceType.None
        '------------------------------------------------------------------------------------------------

        objPaySMPs = New BRASAVEL.clsPaySMP
        rsSMP = New DORVAVO.Datasets.Standard.dstPaySMP.tblPaySMPDataTable
        objPayPaySAP = New BRASAVEL.clsPaySAP
        rsSAP = New DORVAVO.Datasets.Standard.dstPaySAP.tblPaySAPDataTable
        objPayPaySPP = New BRASAVEL.clsPaySPP
        rsSPP = New DORVAVO.Datasets.Standard.dstPaySPP.tblPaySPPDataTable
        objPayPaySharedPL = New BRASAVEL.clsPaySharedPL
        rsSharedPL = New DORVAVO.Datasets.Standard.dstPaySharedPL.tblPaySharedPLDataTable

        ' The objects above are created before the handler is set, so a failure constructing them
        ' does not pass through it.
        On Error GoTo ReturnStatutoryAbsenceEnumInFinalPeriod_ERROR

        ' The checks run in a fixed order and each type found overwrites the last. Precedence is
        ' therefore SharedParentalPay, then PaternityPay, then AdoptionPay, then MaternityPay. None is returned
        ' when the pay has no rows in any of the four tables.
        If objPaySMPs.GetRowsByFKPay(lngPKPay, rsSMP) Then
            If rsSMP.Count > 0 Then
                enmTypeOfLeave = AbsenceType.MaternityPay
            End If
        End If

        If objPayPaySAP.GetRowsByFKPay(lngPKPay, rsSAP) Then
            If rsSAP.Count > 0 Then
                enmTypeOfLeave = AbsenceType.AdoptionPay
            End If
        End If

        If objPayPaySPP.GetRowsByFKPay(lngPKPay, rsSPP) Then
            If rsSPP.Count > 0 Then
                enmTypeOfLeave = AbsenceType.PaternityPay
            End If
        End If

        If objPayPaySharedPL.GetRowsByFKPay(lngPKPay, rsSharedPL) Then
            If rsSharedPL.Count > 0 Then
                enmTypeOfLeave = AbsenceType.SharedParentalPay
            End If
        End If

        rsSMP.Dispose()
        rsSAP.Dispose()
        rsSPP.Dispose()
        rsSharedPL.Dispose()

        ' Returning here keeps the normal path out of the handler below.
        Return enmTypeOfLeave

ReturnStatutoryAbsenceEnumInFinalPeriod_ERROR:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ReturnStatutoryAbsenceEnumInFinalPeriod"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
#End Region

#Region "LU's"

    '****************************************************************************
    '   Description: Procsess LUTitle
    '   Modification history:
    '    
    '   Date     Reason
    ' 15/05/19  TFS 2019/20-177 - Adding new title Ms to allow new titles to come through into QG
    ' 27/04/17  TFS 65212 - copy last years LUTitles to new year
    '****************************************************************************
    Public Function ProcessLUTitles() As Boolean
        '------------------------------------------------------------------------------------------------------------------
        Dim objCurrentYearLUTitle As VALRAVAN.clsLUTitle
        Dim objPreviousLUTitle As QTAC1718BLEOY.clsLUTitle
        ' One target object is reused for every inserted title.
        Dim objTargetLUTitle As New CYRITO.clsLUTitle
        Dim blnOK As Boolean
        Dim rsLUTitles As IXVENOR.Datasets.Standard.dstLUTitle.tblLUTitleDataTable
        '------------------------------------------------------------------------------------------------------------------

        '***************************************************************************************
        '***************************************************************************************
        ''TFS 2019/20-177 - Changes to import.
        'Table, import or not; Business rule
        'LUTitle, import data from previous year. Where value is not already present.
        objCurrentYearLUTitle = New VALRAVAN.clsLUTitle

        ' The source titles are not selected in this routine, so gobjGlobalData.SourceLUTitles has
        ' to be filled before it runs.
        On Error GoTo ProcessLUTitles_ERROR

        'Import the Lookup titles from 1718 to new table ( 1819 )
        For Each objPreviousLUTitle In gobjGlobalData.SourceLUTitles.CollectionObj
            rsLUTitles = New IXVENOR.Datasets.Standard.dstLUTitle.tblLUTitleDataTable
            ' A title is copied only when no current-year row already points back to it through
            ' FKLUTitlePreviousYear. A previous-year title that is already linked is not inserted
            ' again.
            objCurrentYearLUTitle.GetRowsByFKLUTitlePreviousYear(objPreviousLUTitle.PKLUTitle, rsLUTitles)

            If rsLUTitles.Rows.Count = 0 Then
                'Copy object
                CopySourceToTargetLUTitle(objPreviousLUTitle, objTargetLUTitle)

                'Insert new record into table
                InsertLUTitleRecord(objTargetLUTitle)

                ' The result is True only when at least one title was inserted. If every title is
                ' already linked, the function returns False.
                blnOK = True
            End If

            rsLUTitles.Dispose()

        Next


        'Clear up the remaining object reference
        objPreviousLUTitle = Nothing
        objTargetLUTitle = Nothing

        'TFS 2019/20-177
        ProcessLUTitles = blnOK
        Exit Function

ProcessLUTitles_ERROR:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessLUTitles"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    '****************************************************************************
    '   Description: Procsess LUVPDB Names
    '   Modification history:
    '    
    '   Date     Reason
    ' 27/04/17  TFS 65212 - copy last years LUVPDBNames to new year
    '****************************************************************************
    Public Function ProcessLUVPDBNames() As Boolean
        '------------------------------------------------------------------------------------------------------------------
        Dim objCurrentYearLUVPDBName As VALRAVAN.clsLUVPDBName
        Dim objPreviousLUVPDBName As QTAC1718BLEOY.clsLUVPDBName
        Dim objTargetLUVPDBName As New CYRITO.clsLUVPDBName
        Dim blnOK As Boolean
        Dim rsLUVPDBNames As IXVENOR.Datasets.Standard.dstLUVPDBName.tblLUVPDBNameDataTable
        '------------------------------------------------------------------------------------------------------------------

        'Import the Lookup variable pay date book changes made in 1718 to new table ( 1819 )
        objCurrentYearLUVPDBName = New VALRAVAN.clsLUVPDBName

        ' Unlike ProcessLUTitles, this routine selects its own source rows before the loop.
        On Error GoTo ProcessLUVPDBNames_ERROR

        'Source database selection
        SelectSourceLUVPDBNameRecords()

        'For each row in the previous year LU collection
        For Each objPreviousLUVPDBName In gobjGlobalData.SourceLUVPDBNames.CollectionObj
            'check if the new table already has the row
            rsLUVPDBNames = New IXVENOR.Datasets.Standard.dstLUVPDBName.tblLUVPDBNameDataTable
            ' A name is copied only when no current-year row already points back to it through
            ' FKLUVPDBNamePreviousYear.
            objCurrentYearLUVPDBName.GetRowsByFKLUVPDBNamePreviousYear(objPreviousLUVPDBName.PKLUVPDBName, rsLUVPDBNames)

            'if not, insert it
            If rsLUVPDBNames.Rows.Count = 0 Then
                CopySourceToTargetLUVPDBName(objPreviousLUVPDBName, objTargetLUVPDBName)
                InsertLUVPDBNameRecord(objTargetLUVPDBName)
                blnOK = True
            End If

            'Tidy up
            rsLUVPDBNames.Dispose()
        Next

        'Clear up the remaining object reference
        objPreviousLUVPDBName = Nothing
        objTargetLUVPDBName = Nothing

        Return blnOK

ProcessLUVPDBNames_ERROR:

        With Err
            If UCase$(.Source) = UCase$(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessLUVPDBNames"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

#End Region


#End Region


End Module
