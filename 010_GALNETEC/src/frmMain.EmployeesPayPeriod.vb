' Builds the in-memory pay record for the current employee for a chosen pay period. It resets the
' per-pay collections, loads NI rows and period dates, then copies the employee's additions,
' deductions, exemption/override records and pension funds into pay-level collections, filtering
' them by pay date and auto-enrolment state. After that it sets holiday figures, pensionable pay,
' pension deductions and statutory payments. Finally it either fills the calculation controls or,
' in bulk runs, applies a pending tax code and statutory-pay adjustments. The methods share the
' form's mObjPay and mcol fields and gobjGlobalData's current employee and company, which several
' branches change and save. ReturnPayReferencePeriod supplies the pay reference period end date
' that drives the pension checks.
Option Strict Off
Option Explicit On
Imports CYRITO
Imports GalneRen.Generic
Imports CYRITO.Enums
Imports IXVENOR.Datasets
Imports IXVENOR.Datasets.Standard
Imports GALNETEC.clsGeneric
Imports GalneRen.Generic.Enums
Imports GalneRen.AutoEnrolment
Imports GalneRen.AutoEnrolment.Enums
Imports GalneRen.Generic.Constants.clsDefaultColumnValues


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
#Region " Variable Declarations"
    ' Global variables for function GetStartAndEndOfPayPeriod

    'To Hold the Employee Transfered AutoEnrolment Pension Details

    'Cancel Pension Variables
#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Returns False when SkipEmployee is set or an addition cannot be copied, and True otherwise.
    ''' A runtime error is re-raised to the caller rather than turned into False. PopulatePayObject
    ''' must run before anything that reads mObjPay (PKPay, PayDate, FKLUPayFrequency, TaxWM).
    ''' </summary>
    Public Function PopulateEmployeesPayPeriod(vlngPayPeriod As qgPayPeriodEnum) As Boolean
        Dim i As Integer
        Dim blnAcceptable As Boolean

        Dim objPayPension As clsPayPensionFund

        Dim objPayAdds As clsEmployeeAdditionDeductions
        Dim objEmployeeAEOs As clsEmployeeAEOs
        Dim objDeds As clsEmployeeAdditionDeductions
        Dim objEmployeePensions As clsEmployeePensionFunds
        Dim objPensionFund As VALRAVAN.clsPensionFund
        Dim objAdditionDeduction As clsAdditionDeductions
        Dim lngAutoenrolmentState As AEPensionState
        Dim objPayPFund As clsPayPensionFund
        Dim objCompany As VALRAVAN.clsCompany
        Dim objEmployeeAddition As clsEmployeeAdditionDeduction
        Dim objEmployeeAEO As clsEmployeeAEO

        Dim objEmployeeDeduction As clsEmployeeAdditionDeduction
        Dim objEmployeePension As clsEmployeePensionFund
        Dim objPayAddition As clsPayAdditionDeduction
        Dim objPayAEO As clsPayAEO
        Dim objPaySummary As VALRAVAN.clsPay

        Dim lngLoopCount As Integer
        Dim objPayDeduction As clsPayAdditionDeduction
        Dim objLUPayFrequency As VALRAVAN.clsLUPayFrequency

        Dim objPayHoliday As New clsPayHoliday
        Dim objPensionFunds As clsPensionFunds


        Dim blnReturn As Boolean
        Dim strPayFrequencyDescription As String
        Dim strMessage As String = ""
        ' Starts True and is set True again for each deduction, so only the Foreign Tax check
        ' below can turn it off.
        blnAcceptable = True

        objPaySummary = New VALRAVAN.clsPay

        objCompany = New VALRAVAN.clsCompany
        objPensionFund = New VALRAVAN.clsPensionFund
        objLUPayFrequency = New VALRAVAN.clsLUPayFrequency

        Dim blnHolidaySetFromCalendar As Boolean = False
        lngAutoenrolmentState = 0
        Dim blnEmployeeInMainPensionScheme As Boolean = False

        ' From here on, any runtime error jumps to the handler at the end, which re-raises it.
        On Error GoTo PopulateEmployeesPayPeriod_Error

        ' Clears the cancellation snapshot fields before the history check below may fill them
        ' again, so values left from a previous employee or period are not reused.
        ClearAEPensionCancelFields()

        ' Only a new period gets a fresh clsPay; the current and first periods keep the existing
        ' mObjPay for PopulatePayObject to fill.
        Select Case vlngPayPeriod
            Case qgPayPeriodEnum.qgPayPeriodNew
                ' Create a New Pay Object
                mObjPay = New clsPay

            Case qgPayPeriodEnum.qgPayPeriodCurrent

            Case qgPayPeriodEnum.qgPayPeriodFirst

        End Select

        ' Now make sure we're populating cleared/empty collections
        If Not gobjGlobalData.BureauBulkPay Then
            ' Outside bureau bulk pay, each collection is created when Nothing and otherwise
            ' cleared in place, so every list starts empty. In bureau bulk pay they are left as
            ' they are.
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

            If mcolAutoEnrolHistorys Is Nothing Then
                mcolAutoEnrolHistorys = New clsAutoEnrolHistorys()
            Else
                mcolAutoEnrolHistorys.Clear()
            End If

            ' Both branches pass the period as the first two arguments and differ only in the
            ' third flag, which is True for bulk processing. Bureau bulk pay below always passes
            ' True.
            If gobjGlobalData.BulkProcess Then
                SetPayfrequencyFromPayHistory(vlngPayPeriod, vlngPayPeriod, True)
            Else
                SetPayfrequencyFromPayHistory(vlngPayPeriod, vlngPayPeriod, False)
            End If

        Else
            SetPayfrequencyFromPayHistory(vlngPayPeriod, vlngPayPeriod, True)
        End If

        ' Per-employee values reset before the pay is rebuilt, with the basic pay adjustment taken
        ' from the current company.
        SalaryExchangePension = 0

        BasicPayAdjustment = gobjGlobalData.CurrentCompany.BasicPayAdjustment

        PayStatutoryPayManually = 0

        ' A new NI collection replaces the one cleared above, so bureau bulk pay also starts with
        ' no NI rows.
        mcolPayNIs = New clsPayNIs

        ' For any period except the first, the saved NI rows for mObjPay.PKPay are loaded. If none
        ' come back, one blank row is added, so the collection always holds at least one entry.
        ' The first period gets only the blank row.
        If vlngPayPeriod <> qgPayPeriodEnum.qgPayPeriodFirst Then

            'get all the nis for the current employee and add to collection. They can be more than one, so loop round them!
            blnReturn = gobjCYRITO.TorteTecSelectPayNIs(mObjPay.PKPay, mcolPayNIs)
            If mcolPayNIs.Count = 0 Then
                mcolPayNIs.Add("")
            End If
        Else
            mcolPayNIs.Add("")
        End If


        PopulatePayObject(vlngPayPeriod)

        ' The period start and end dates are set only when the frequency description is found.
        ' Otherwise mdtmCurrentPeriodStartDate and mdtmCurrentPeriodEndDate keep their earlier
        ' values.
        If objLUPayFrequency.GetDescriptionFromPK(strPayFrequencyDescription, mObjPay.FKLUPayFrequency) Then
            ' get start/end date of pay period
            objPaySummary.GetStartAndEndOfPayPeriod(gobjGlobalData.CurrentCompany.PKCompany, mObjPay.PayWM, strPayFrequencyDescription, mdtmCurrentPeriodStartDate, mdtmCurrentPeriodEndDate)
        End If

        ' Checked after PopulatePayObject, so a skipped employee still has the reset collections
        ' and NI rows but no additions, deductions or pensions.
        If SkipEmployee = True Then
            PopulateEmployeesPayPeriod = False
            Exit Function
        End If

        ' For a pay already saved, the last auto-enrolment history row (the collection is indexed
        ' 1 to Count) is examined. If it records a cancellation, the row, the employee's AE
        ' category and active flag are kept in the cancel fields and a restore is flagged before
        ' the row is deleted.
        If mObjPay.PKPay > 0 Then
            Dim objAutoenrolmentHistories As New clsAutoEnrolHistorys
            If gobjCYRITO.TorteTecSelectEntityByFK("AutoEnrolHistory", "Pay", mObjPay.PKPay, objAutoenrolmentHistories, "") Then
                If objAutoenrolmentHistories(objAutoenrolmentHistories.Count).AutoEnrolType = AutoEnrolmentTypeEnum.AETypeCancelled Then
                    mobjAutoEnrolHistoryCancel = objAutoenrolmentHistories(objAutoenrolmentHistories.Count)
                    mintAECategoryCancel = gobjGlobalData.CurrentEmployee.AECategory
                    mblnActiveAEPensionCancel = gobjGlobalData.CurrentEmployee.ActiveAEPension
                    mblnRestoreDeletedAEPensionAfterCancel = True
                    ' The employee's active AE pension flag is cleared and saved only after the
                    ' history row has been deleted successfully.
                    If gobjCYRITO.TorteTecDeleteEntity("AutoEnrolHistory", objAutoenrolmentHistories(objAutoenrolmentHistories.Count)) Then
                        'this is a cancellation so we need to set the Active AE Pension flag to 0
                        gobjGlobalData.CurrentEmployee.ActiveAEPension = False
                        ' A cloned portal row is promoted to updated so the save counts as a
                        ' change. The same step comes before each employee save further down.
                        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = EnumPortalRowStatus.RowCloned Then
                            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = EnumPortalRowStatus.RowUpdated
                        End If
                        blnReturn = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                        ' Runs backwards because Remove(i) shifts later items down, so a forward
                        ' loop would skip the item after each removal. With AE pensions at
                        ' positions 2 and 4, position 4 is removed first and then 2, so
                        ' mobjPayPensionCancel ends up holding the one from position 2.
                        For i = mcolPayPensionFunds.Count To 1 Step -1
                            If mcolPayPensionFunds.Item(i).AEPension = True Then
                                mobjPayPensionCancel = mcolPayPensionFunds.Item(i)
                                mcolPayPensionFunds.Remove(i)
                            End If
                        Next
                    End If
                End If
            End If
        End If


        ' delete the employee AE objects that were terminated after the periodend date
        For Each objEmployeeAEO In mcolEmployeeAEOs.CollectionObj

            ' Each of the form's employee AEO records is checked against the pay date of this pay.
            CheckAEOFinishDate(objEmployeeAEO, mObjPay.PayDate)

        Next


        ' The employee's additions are read fresh each time and are not taken from any earlier
        ' pay.
        objPayAdds = New clsEmployeeAdditionDeductions
        blnReturn = gobjCYRITO.TorteTecSelectEmployeeAdditions(gobjGlobalData.CurrentEmployee.PKEmployee, objPayAdds)

        '    Now Populate Employee's Pay Addition Objects
        ' -------------------------
        For Each objEmployeeAddition In objPayAdds.CollectionObj()
            ' Add("") returns the new blank pay addition, which the copy below then fills.
            objPayAddition = mcolPayAdditions.Add("")

            ' On failure the blank item stays in mcolPayAdditions and none of the later steps
            ' (deductions, pensions, holidays, totals) run for this call.
            If Not CopyEmpAdditionToPayAddition(objPayAddition, objEmployeeAddition, strMessage) Then
                ' couldn't copy addition :
                DisplayWarningMessage(strMessage)
                Return False
            End If
        Next

        'Ditch the deductions for employees that begin work after the pay period end date
        objDeds = New clsEmployeeAdditionDeductions
        ' The deductions are filtered by start date against the pay date before any of them are
        ' copied.
        blnReturn = gobjCYRITO.TorteTecSelectEmployeeDeductions(gobjGlobalData.CurrentEmployee.PKEmployee, objDeds)

        ' Now check their StartDates and delete any that start after the last day of the current pay period
        RemoveDeductionsBeforeStartDate(objDeds, mObjPay.PayDate)

        ' now got rid of all the ones that start after the last day of the pay period add the rest to the pay object
        For Each objEmployeeDeduction In objDeds.CollectionObj
            blnAcceptable = True
            ' For calculation types 1 and 2, the deduction's AdditionDeduction master record is
            ' looked up. One whose description is exactly "Foreign Tax" (case and spacing must
            ' match) is dropped. If the lookup fails, the deduction is kept.
            If gobjGlobalData.CurrentEmployee.CalculationType = 2 Or gobjGlobalData.CurrentEmployee.CalculationType = 1 Then
                'Do not add ForeignTax if NET and TaxOnGross
                objAdditionDeduction = New clsAdditionDeductions
                If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", objEmployeeDeduction.FKAdditionDeduction, objAdditionDeduction) Then
                    If objAdditionDeduction(1).Description = "Foreign Tax" Then
                        blnAcceptable = False
                    End If
                End If
            End If
            If blnAcceptable Then

                ' Same pattern as the additions: add a blank pay deduction, then fill it from the
                ' employee deduction.
                objPayDeduction = mcolPayDeductions.Add("")

                CopyEmpDeductionToPayDeduction(objPayDeduction, objEmployeeDeduction)

            End If
        Next

        ' Populate Employee's Pay AEO(Employee Addition Exemption/Override) Objects
        objEmployeeAEOs = New clsEmployeeAEOs

        ' The employee's AEO records are selected by the Employee foreign key, filtered by pay
        ' date, and copied one to one into mcolPayAEOs.
        blnReturn = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeAEO", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objEmployeeAEOs, "")

        ' delete the employee AEOs that are aren't active for the pay period end date
        RemoveAEOs(objEmployeeAEOs, mObjPay.PayDate)

        ' Copy the remaining Employee AEOs across to pay AEOs
        For Each objEmployeeAEO In objEmployeeAEOs.CollectionObj
            objPayAEO = mcolPayAEOs.Add("")
            CopyEmpAEOToPayAEO(objPayAEO, objEmployeeAEO)
        Next

        ' Then Pension Deduction
        objEmployeePensions = New clsEmployeePensionFunds
        blnReturn = gobjCYRITO.TorteTecSelectEmployeePensionFunds(gobjGlobalData.CurrentEmployee.PKEmployee, objEmployeePensions)


        ' Filled by ReturnPayReferencePeriod. dtmEndDate is the date against which both the AE
        ' state and the pension end date are judged.
        Dim dtmStartDate As Date
        Dim dtmEndDate As Date
        Dim intAutoenrolmentWeekOrMonth As Integer

        ' Reset before the loop. ReturnAEState receives it on each pass, and it is set True once a
        ' transferred qualifying pension is added, so later pensions in the same loop see that.
        mblnTransferedAEPensionAdded = False

        'Get the PRP Start & End Date from the Pay Date
        ReturnPayReferencePeriod(gobjGlobalData.CurrentCompany.PRPalignedToTaxperiod, mObjPay.PayDate, mObjPay.FKLUPayFrequency, mObjPay.TaxWM, gobjGlobalData.CurrentEmployee.PKEmployee, gobjGlobalData.CurrentCompany.PKCompany, intAutoenrolmentWeekOrMonth, gobjGlobalData.CurrentCompany.enmPayPeriodPRPType, dtmStartDate, dtmEndDate)

        ' Worked out once from all the employee's pensions before the loop and used only in the
        ' stage-scheme branch.
        blnEmployeeInMainPensionScheme = IsEmployeeInMainQualifyingPensionScheme(objEmployeePensions)

        ' Populate Employee Pension Objects
        '-----------------------------
        For Each objEmployeePension In objEmployeePensions.CollectionObj

            'determine employees AE State, Pension based upon state
            lngAutoenrolmentState = ReturnAEState(gobjGlobalData.CurrentEmployee, objEmployeePension, dtmEndDate, mblnTransferedAEPensionAdded, gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers)

            ' A pension in the transitional period is skipped entirely: it is not added to the pay
            ' and no employee flag is changed.
            Select Case lngAutoenrolmentState
                Case AEPensionState.InTransitionalPeriod
                    Continue For
                Case Else
            End Select

            ' The pension counts when its end date is after the PRP end (compared as Julian day
            ' numbers) or earlier than dtm_DEFAULT_VALUE_CHECKING. In addition, it must either not
            ' be opted out or not be an AE pension. For example, an opted-out AE pension fails the
            ' second part and goes to the Else branch, while an opted-out non-AE pension still
            ' passes.
            If (CDate2Julian(objEmployeePension.PensionEndDate) > CDate2Julian(dtmEndDate) Or objEmployeePension.PensionEndDate < dtm_DEFAULT_VALUE_CHECKING) And (objEmployeePension.OptedOut = False Or objEmployeePension.AEPension = False) Then
                ' An AE pension is copied directly only while the employee has an active AE
                ' pension. Any other case goes through the AE state checks.
                If objEmployeePension.AEPension And gobjGlobalData.CurrentEmployee.ActiveAEPension = True Then
                    objPayPension = mcolPayPensionFunds.Add("")

                    CopyEmpPensionFundToPayPensionFund(objPayPension, objEmployeePension)
                    If objEmployeePension.OptedOut Then
                        Dim mobjPayPensionFunds As New clsPayPensionFunds
                        If gobjCYRITO.TorteTecSelectEntityByFK("PayPensionFund", "Pay", mObjPay.PKPay, mobjPayPensionFunds, "") Then
                            For Each objPayPFund In mobjPayPensionFunds.CollectionObj
                                If objPayPFund.AEPension Then
                                    If objPayPFund.MPEE < 0 And vlngPayPeriod = qgPayPeriodEnum.qgPayPeriodCurrent Then
                                        objEmployeePension.OptedOut = False
                                        blnReturn = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", objEmployeePension)
                                    End If
                                End If
                            Next
                        End If
                    End If
                Else

                    ' As written, And binds before Or, so the main-scheme test applies only to the
                    ' third state. The first two Talmevik assessment states take this branch
                    ' whatever blnEmployeeInMainPensionScheme holds.
                    If lngAutoenrolmentState = AEPensionState.AllowTalmevikToAssessWorkersSetToTrue Or lngAutoenrolmentState = AEPensionState.AllowTalmevikToAssessWorkersSetToFalse Or lngAutoenrolmentState = AEPensionState.AllowTalmevikToAssessWorkersSetToFalseAndNotQualifyingPriorToStaging And blnEmployeeInMainPensionScheme = False Then
                        'Employee is searching for Main Qualifying Scheme and is not found so employee is started on the New (Stage) Scheme
                        objPayPension = mcolPayPensionFunds.Add("")
                        CopyEmpPensionFundToPayPensionFund(objPayPension, objEmployeePension)
                        ' The pension is added, then the employee is marked as in a qualifying
                        ' scheme before staging and saved straight away.
                        gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = True
                        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = EnumPortalRowStatus.RowCloned Then
                            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = EnumPortalRowStatus.RowUpdated
                        End If
                        blnReturn = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

                    ElseIf lngAutoenrolmentState = AEPensionState.QualifyingTransferAddAEPension Then
                        ' A transferred qualifying pension is added, and both flags are set so
                        ' later passes and later code see it. The employee is not saved in this
                        ' branch.
                        objPayPension = mcolPayPensionFunds.Add("")

                        CopyEmpPensionFundToPayPensionFund(objPayPension, objEmployeePension)

                        mblnTransferedAEPensionAdded = True
                        gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = True
                    Else
                        ' A non-AE pension is always added. If its fund is a qualifying scheme and
                        ' the employee has no active AE pension, the employee is also marked as in
                        ' a qualifying scheme before staging and saved.
                        If objEmployeePension.AEPension = False Then
                            objPayPension = mcolPayPensionFunds.Add("")
                            CopyEmpPensionFundToPayPensionFund(objPayPension, objEmployeePension)
                            objPensionFunds = New clsPensionFunds
                            ' The fund is looked up from the pay pension's FKPensionFund, and only
                            ' the first returned item is tested.
                            If gobjCYRITO.TorteTecSelectEntity("PensionFund", objPayPension.FKPensionFund, objPensionFunds) Then
                                If objPensionFunds.Item(1).QualifyingScheme = True And gobjGlobalData.CurrentEmployee.ActiveAEPension = False Then
                                    gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = True
                                    If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = EnumPortalRowStatus.RowCloned Then
                                        gobjGlobalData.CurrentEmployee.enmPortalRowStatus = EnumPortalRowStatus.RowUpdated
                                    End If
                                    blnReturn = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                                End If
                            End If
                        End If

                    End If

                End If
            Else

                'Reset the Flag to False in case the Pension has ended as employee would have opted out from the New Pension Scheme but Was in the Qualifying Scheme
                If objEmployeePension.AEPension = False _
                And gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging _
                And gobjGlobalData.CurrentEmployee.EJTriggeredDuringQualifyingPension Then
                    ' A non-AE pension that has ended or fails the test above clears the
                    ' prior-qualifying flag only when the EJ-triggered flag is also set. The
                    ' change is not saved here.
                    gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = False
                End If
            End If
        Next

        ' Only the HR-only feature set takes holidays from the calendar. The result decides
        ' whether ReturnPayHolidayObject runs below.
        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = clssharedenums.FeatureSets.OnlyQpayHr Then
            blnHolidaySetFromCalendar = SetEmployeeHolidayfromCalendar(vlngPayPeriod)
        End If
        ' In bulk runs, the HolidayTaken values are summed into lngLoopCount, starting from 0, and
        ' added to the employee's HolsTaken to give CFHolsTaken. CInt rounds the running total on
        ' each pass, half to even. For example, HolsTaken 5 with rows of 1.5 and 2 gives CInt(1.5)
        ' = 2, then CInt(4) = 4, so CFHolsTaken is 9.
        If gobjGlobalData.BulkProcess Then
            For Each objPayHoliday In mcolPayHolidays.CollectionObj
                lngLoopCount = CInt(lngLoopCount + objPayHoliday.HolidayTaken)
            Next
            mObjPay.CFHolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken + lngLoopCount
        End If


        ' Makes sure there is a pay holiday to work with. An empty collection is replaced by a new
        ' one holding a single blank row. Otherwise the first row is used.
        If mcolPayHolidays.Count = 0 Then
            mcolPayHolidays = New clsPayHolidays

            objPayHoliday = mcolPayHolidays.Add("")
        Else
            objPayHoliday = mcolPayHolidays.Item(1)
        End If

        If blnHolidaySetFromCalendar = False Then
            ReturnPayHolidayObject(gobjGlobalData.CurrentEmployee.PKEmployee, objPayHoliday, vlngPayPeriod)
        End If

        ' Holiday allowance comes from the employee, while brought-forward holidays taken and
        ' holiday hours come from the chosen pay holiday row.
        mObjPay.HolAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance
        mObjPay.BFHolsTaken = objPayHoliday.BFHolidayTaken
        mObjPay.HolidayHours = objPayHoliday.HolidayHours

        ' Pensionable pay must be calculated first, because the pension deductions are worked out
        ' from it over the pension collection built above.
        mObjPay.PensionablePay = CalculatePensionablePay()
        mObjPay.PensionDeductions = CalculatePensionDeductions(mObjPay.PensionablePay, mcolPayPensionFunds)

        If gobjGlobalData.BureauBulkPay = True Then
            SetBureauPayments(mObjPay)
        End If


        ' For a final payment, every pay-level list except the NI rows is emptied again after the
        ' pension deductions were set on mObjPay. Statutory payments, long-term sickness and
        ' calendar absences are then not added.
        If FinalPayment = True Then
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

            If mcolAutoEnrolHistorys Is Nothing Then
                mcolAutoEnrolHistorys = New clsAutoEnrolHistorys()
            Else
                mcolAutoEnrolHistorys.Clear()
            End If
        Else

            ' For a normal payment, statutory payments are set. Long-term sickness is added only
            ' when its end date is later than dtm_DEFAULT_VALUE_CHECKING, and calendar absences
            ' are added only for the HR-only feature set.
            Call SetStatutoryPayments()

            If CDate2Julian(gobjGlobalData.CurrentEmployee.LongTermSicknessenddate) > CDate2Julian(dtm_DEFAULT_VALUE_CHECKING) Then AddLongTermSicknesss(False)

            If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = clssharedenums.FeatureSets.OnlyQpayHr Then
                SetEmployeeAbsencefromCalendar()

            End If

        End If

        ' Interactive runs fill the calculation controls. Bulk runs skip them and adjust for
        ' statutory payments instead.
        If gobjGlobalData.BulkProcess = False Then
            PopulateCalculationControls()
        Else
            If gobjGlobalData.CurrentUser.QPayMode Then
                ' In QPay mode, a pending tax code takes effect when its date is on or before the
                ' pay date and later than dtm_DEFAULT_VALUE_CHECKING. Its tax basis flag sets the
                ' cumulative basis.
                If gobjGlobalData.CurrentEmployee.NewTaxCodeEffectiveDate <= mObjPay.PayDate And gobjGlobalData.CurrentEmployee.NewTaxCodeEffectiveDate > dtm_DEFAULT_VALUE_CHECKING Then
                    mObjPay.TaxCode = gobjGlobalData.CurrentEmployee.NewTaxCode
                    If gobjGlobalData.CurrentEmployee.NewTaxCodeTaxBasis = True Then
                        mObjPay.CumulativeTaxBasis = True
                    Else
                        mObjPay.CumulativeTaxBasis = False
                    End If
                End If

            End If

            AdjustForStatPayments()


        End If

        ' Returns before the error label so a successful run does not fall into the handler.
        Return True

' Only an error whose source is GALNETEC (compared in upper case) gets this method's name as its
' source. Errors from other sources keep theirs, and all are raised again with the same number and
' description.
PopulateEmployeesPayPeriod_Error:

        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmMain.PopulateEmployeesPayPeriod"
            End If
            .Raise(Err.Number, .Source, .Description)
        End With

        Exit Function
    End Function

    ''' <summary>
    ''' Works out the pay reference period dates for a pay date. The PRP definition is read from the
    ''' current company's setting rather than from vblnPRPalignedToTaxperiod; the caller passes that
    ''' same company value. lngenmPRPDefinition is returned ByRef along with the start and end
    ''' dates.
    ''' </summary>
    Private Sub ReturnPayReferencePeriod(ByVal vblnPRPalignedToTaxperiod As Boolean, ByVal vdtmPayDate As Date, ByVal lngFKLUPayFrequency As Integer, ByVal vlngTaxWm As Integer, ByVal vlngPKEmployee As Integer, ByVal vlngPKCompany As Integer, ByRef lngenmPRPDefinition As Integer, ByVal lngenmPayPeriodPRPType As GalneRen.AutoEnrolment.Enums.PayPeriodPRPType, ByRef rdtmPayReferencePeriodStart As Date, ByRef rdtmPayReferencePeriodEnd As Date)

        Dim objPensionFund As New VALRAVAN.clsPensionFund
        Dim objCompany As New VALRAVAN.clsCompany

        'Use the configuration setting to find the enmPRPDefinition in the Company object.
        objCompany.GetenmPRPDefinitionFromPRPalignedToTaxperiod(lngenmPRPDefinition, gobjGlobalData.CurrentCompany.PRPalignedToTaxperiod)

        ' Fills rdtmPayReferencePeriodStart and rdtmPayReferencePeriodEnd from the pay date,
        ' frequency, tax week or month, PRP definition and PRP type for the given employee and
        ' company.
        objPensionFund.GetPayReferencePeriod(vdtmPayDate, rdtmPayReferencePeriodStart, rdtmPayReferencePeriodEnd, lngFKLUPayFrequency, vlngTaxWm, vlngPKEmployee, lngenmPRPDefinition, lngenmPayPeriodPRPType, vlngPKCompany)

    End Sub

#End Region
End Class
