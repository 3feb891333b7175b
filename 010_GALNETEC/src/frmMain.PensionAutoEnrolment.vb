' Runs the auto enrolment step of a payroll calculation for the current employee. It decides
' whether this pay carries an auto enrolment pension, a refund, or neither. PensionAutoEnrolment
' reads the employee, company and pay held in gobjGlobalData and the form's module fields, then
' works out the pay reference period and pensionable pay. It reassesses the category through
' PopulateEmployeeAECategory, then applies exclusion, opt-out, opt-in, re-enrolment and
' postponement rules in that order. It edits the shared collections mcolEmployeePensionFunds and
' mcolPayPensionFunds in place and saves employee and pension fund records as it goes, while
' module flags such as mblnHasBeenCalculated and mblnAutoEnrolEmployee carry state between
' repeated calculations of the same pay.
Imports GalneRen.Generic.Constants.clsDefaultColumnValues
Imports GalneRen.Pensions.Constants.AEPhasingDates

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns mblnAutoEnrolEmployee, True when this pay ends up with an auto enrolment pension.
    ''' The ByRef arguments are results too: rblnRefund turns True when AE contributions are zeroed
    ''' or refunded, rblnStaged reports whether the employee qualifies for AE at the period end,
    ''' rblnEJThisPeriod comes from the category reassessment, and rdblPensionablePay3 is negated on
    ''' a refund. rblnStaged can be forced False during a DB transitional period. The early Exit
    ''' Function paths return False and skip the final employee save.
    ''' </summary>
    Public Function PensionAutoEnrolment(ByRef rdblPensionablePay3 As Double, ByRef rblnRefund As Boolean, vstrEmployee As String, vstrStaffNumber As String,
                                          ByRef rblnStaged As Boolean, vdblQualifyingEarnings As Double, ByRef rblnEJThisPeriod As Boolean) As Boolean

        Dim lobjAEChanges As CYRITO.clsAdditionDeductions
        Dim lobjEmployeeAutoEnrolHistory As CYRITO.clsAutoEnrolHistory
        Dim lobjEmployeeAutoEnrolHistorys As CYRITO.clsAutoEnrolHistorys
        Dim lobjEmployeePensionFund As CYRITO.clsEmployeePensionFund
        Dim lobjPreviousEmployeePensionFund As CYRITO.clsEmployeePensionFund
        Dim lObjPay As VALRAVAN.clsPay
        Dim lobjPayAdditions As Object
        Dim lobjPayDeduction As Object
        Dim lObjPayPension As VALRAVAN.clsPay
        Dim lobjPayPensionFund As CYRITO.clsPayPensionFund
        Dim lobjPayRoll As New QPAYE1819.PAYEX
        Dim lObjPension As CYRITO.clsLUPensionSchemeTypes
        Dim lobjPensionScheme As Object
        Dim lobjPensionFund As CYRITO.clsPensionFunds
        Dim lobjPensionFund1 As CYRITO.clsPensionFund
        Dim lobjPensionFund2 As CYRITO.clsPensionFund
        Dim lobjTelvaLiaFund As VALRAVAN.clsPensionFund
        Dim lobjTALMEVIKCompany As VALRAVAN.clsCompany
        Dim lstrError As String
        Dim lstrSelectError As String
        Dim lblnAddedSource As Boolean
        Dim lblnAutoEnrolEligible As Boolean
        Dim lblnContractualEnrolment As Boolean
        Dim lblnEmployeeInMainQualifyPension As Boolean
        Dim lblnFoundPension As Boolean
        Dim lblnNetPay As Boolean
        Dim lblnNoReinvestment As Boolean
        Dim lblnOK As Boolean
        Dim lblnOptOut As Boolean
        Dim lblnPastDate As Boolean
        Dim lblnPay As Boolean
        Dim lblnPostponementConsidered As Boolean
        Dim lblnPostponedWorker As Boolean
        Dim lblnReEnrol As Boolean
        Dim lblnSetNewPensionFunds As Boolean
        Dim lblnWorkerPostponeOutOfDate As Boolean
        Dim ldblAERefundAmount As Double
        Dim ldblEERefundAVCAmount As Double
        Dim ldblEmployeeContributionPercentage As Double
        Dim ldblEmployeePensionablePay As Double
        Dim ldblEmployerContributionAmount As Double
        Dim ldblEmployerContributionPercentage As Double
        Dim ldblEmployerNIC As Double
        Dim ldblPensionablePay As Double
        Dim ldtmBuffer As Date
        Dim ldtmCeasedContributionDate As Date
        Dim ldtmDefaultAutoEnrolDate As Date
        Dim ldtmEndOfPreviousMonth As Date
        Dim ldtmEndOfTaxMonth As Date
        Dim ldtmNextReturnDate As Date
        Dim ldtmOptOutDate As Date
        Dim ldtmOptOutUpdatedDate As Date
        Dim ldtmPayrollPeriodEnd As Date
        Dim ldtmPayrollPeriodStart As Date
        Dim llngAECategory As Long
        Dim llngAutoEnrolEmployeesPFId As Long
        Dim llngDefaultEmployeeContribution As Long
        Dim llngDefaultEmployerContribution As Long
        Dim llngNewPensionFundId As Long
        Dim llngNoUpdates As Long
        Dim llngPayFrequency As Long
        Dim llngpkemployeepensionfund As Long
        Dim llngPostponementType As Long
        Dim llngReenrolPrevPensionFundId As Long
        Dim lenmPostponementState As qgPostponementState
        Dim lintAdditionIterator As Integer
        Dim lintGetPayRefPeriod As Integer
        Dim lintPayIterator As Integer
        Dim lintPensionFundIterator As Integer
        Dim lintPensionIterator As Integer
        Dim lintResetIterator As Integer
        Dim lngButton As Integer
        Dim lstrOneTimeCode As String
        Dim lblnAEPensionFound As Boolean
        Dim lintTaxYear As Integer

        ' Only an AE employee pension row overwrites this state, so an employee without one keeps
        ' qgUnset, which the worker credit and postponement checks below treat as not yet
        ' postponed.
        lenmPostponementState = qgPostponementState.qgUnset
        lObjPay = New VALRAVAN.clsPay
        lobjTALMEVIKCompany = New VALRAVAN.clsCompany
        lblnContractualEnrolment = False
        lobjTelvaLiaFund = New VALRAVAN.clsPensionFund
        lObjPayPension = New VALRAVAN.clsPay
        lintPayIterator = 0
        lblnPostponedWorker = False
        lblnPostponementConsidered = False
        lblnSetNewPensionFunds = False
        lintPensionFundIterator = 0
        lintResetIterator = 0
        lstrError = ""
        lblnPay = False
        lblnEmployeeInMainQualifyPension = False

        ' Any runtime error from here on jumps to PROC_ERR and is raised again to the caller.
        ' Records already saved through TorteTecUpdateEntity or TorteTecInsertEntity before the
        ' failure stay saved, so a partly processed employee is possible.
        On Error GoTo PROC_ERR

        ' Qualifying earnings are rounded to pence away from zero, so 10.125 is stored as 10.13.
        ' Both snapshots are taken before PopulateEmployeeAECategory can overwrite AECategory
        ' later in this method.
        mdblQualifyingEarningsStored = System.Math.Round(gobjGlobalData.CurrentEmployee.QualifyingEarnings, 2, MidpointRounding.AwayFromZero)
        mlngAECategoryStored = CType(gobjGlobalData.CurrentEmployee.AECategory, qgAECategory)

        ' These per-run result flags are cleared so that a repeated calculation of the same pay
        ' does not inherit the last run's refund or ceased scheme outcome.
        mblnEnrolledAfterCeasedQualifyingScheme = False
        mblnRefundSalarySacPension = False

        Reenrol = False

        'clear pension object
        lObjPension = New CYRITO.clsLUPensionSchemeTypes
        ' Keeps the key of the scheme type whose description starts with A, B or H. New AE
        ' employee rows take the A key for a client instruction fund, the B key for a net pay
        ' fund, and the H key otherwise. With several matches for one letter, the last in
        ' ascending order wins; with none, the key stays 0.
        If gobjCYRITO.TorteTecSelectEntities("LUPensionSchemeType", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, lObjPension, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending) Then
            For Each lobjPensionScheme In lObjPension.CollectionObj
                If lobjPensionScheme.Description.StartsWith("A") Then
                    llngDefaultEmployerContribution = lobjPensionScheme.PKLUPensionSchemeType
                ElseIf lobjPensionScheme.Description.StartsWith("B") Then
                    llngDefaultEmployeeContribution = lobjPensionScheme.PKLUPensionSchemeType
                ElseIf lobjPensionScheme.Description.StartsWith("H") Then
                    llngNewPensionFundId = lobjPensionScheme.PKLUPensionSchemeType
                End If
            Next
        End If

        ' Get all pension fund details 
        gobjCYRITO.TorteTecSelectEmployeePensionFunds(gobjGlobalData.CurrentEmployee.PKEmployee, mcolEmployeePensionFunds)

        ' A first calculation of this pay simply resets the module flags. A recalculation for an
        ' employee already auto enrolled first saves the AE pay pension values and removes the AE
        ' pay rows, so the rest of the method can rebuild them. lblnSetNewPensionFunds then
        ' restores the saved values once a new AE row is added, and lblnPastDate feeds the
        ' cancellation check below.
        If Not mblnHasBeenCalculated Then
            mblnAutoEnrolEmployee = False
            mblnPostponedWorker = False
            mblnDBTransitionalPeriod = False
            mblnOptinNow = False
            mblnOptOutNow = False
            mblnPensionEndDate = False
        Else
            If mblnAutoEnrolEmployee Then
                lblnSetNewPensionFunds = True
                lblnPastDate = True
                'save the pension details before resetting pay for AE employees
                SaveAEPayPensionFundValues()
                mblnAutoEnrolEmployee = False
                gobjGlobalData.CurrentEmployee.ActiveAEPension = False
                'delete AE pensions so that they can be reinserted
                RemoveAEPayPension()
            End If
        End If
        'Get current pay reference period
        ReturnPayReferencePeriod(gobjGlobalData.CurrentCompany.PRPalignedToTaxperiod, mObjPay.PayDate, mObjPay.FKLUPayFrequency, mObjPay.TaxWM, gobjGlobalData.CurrentEmployee.PKEmployee, gobjGlobalData.CurrentCompany.PKCompany, lintGetPayRefPeriod, gobjGlobalData.CurrentCompany.enmPayPeriodPRPType, ldtmPayrollPeriodStart, ldtmPayrollPeriodEnd)

        'check to see if employee is in main qualifying pension fund
        lblnEmployeeInMainQualifyPension = IsEmployeeInMainQualifyingPensionScheme(mcolEmployeePensionFunds)

        ' Only an employee outside the main qualifying scheme is checked for being treated as in a
        ' qualifying scheme for this period before staging.
        If Not lblnEmployeeInMainQualifyPension Then
            ' check to see if employee has been deemed to be in a qualifying scheme for the current period
            SetAEActiveWhenEmployeeInQualifyingSchemePriorToStagingAndSetAllowTalmevikToAssess(gobjGlobalData.CurrentEmployee, mcolEmployeePensionFunds,
                                                                                           ldtmPayrollPeriodStart, ldtmPayrollPeriodEnd,
                                                                                           mblnTransferedAEPensionAdded, gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers)
        End If

        'Set current pay ref period
        mObjPay.PRPEndDate = ldtmPayrollPeriodEnd
        mObjPay.PRPStartDate = ldtmPayrollPeriodStart
        mObjPay.enmPRPDefinition = lintGetPayRefPeriod

        'check if ae is excluded
        If gobjGlobalData.CurrentEmployee.ExludedFromAE Then
            gobjGlobalData.CurrentEmployee.ActiveAEPension = False

            ' Employee rows are zeroed and saved at once, while the pay rows are zeroed in memory
            ' only. Each AE pay row found sets rblnRefund. The pay row loop sits inside the
            ' Nothing check on the employee collection, so it runs only when the employee has
            ' pension funds.
            If mcolEmployeePensionFunds IsNot Nothing Then

                For Each lobjEmployeePensionFund In mcolEmployeePensionFunds.CollectionObj
                    If lobjEmployeePensionFund.AEPension Then
                        'if employee is ae exclude then set the relevent employees pension contribution payments to zero
                        lobjEmployeePensionFund.EePercent = 0
                        lobjEmployeePensionFund.ErPercent = 0
                        lobjEmployeePensionFund.MPEE = 0
                        lobjEmployeePensionFund.MPER = 0
                        lobjEmployeePensionFund.EmpAVCValue = 0
                        lobjEmployeePensionFund.EEPerAVCValue = 0
                        lblnOK = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", lobjEmployeePensionFund)
                    End If
                Next

                For Each lobjPayPensionFund In mcolPayPensionFunds.CollectionObj
                    If lobjPayPensionFund.AEPension Then

                        'if employee is ae exclude then set the relevent employees pension contribution payments to zero
                        lobjPayPensionFund.EePercent = 0
                        lobjPayPensionFund.ErPercent = 0
                        lobjPayPensionFund.EeAVCPercentage = False
                        lobjPayPensionFund.EEPerAVCValue = 0
                        lobjPayPensionFund.EmpAVCValue = 0
                        lobjPayPensionFund.GovPenContribution = 0
                        lobjPayPensionFund.EmployeePercentage = False
                        lobjPayPensionFund.EmployerPercentage = False
                        lobjPayPensionFund.MPEE = 0
                        lobjPayPensionFund.MPER = 0

                        rblnRefund = True
                    End If
                Next
            End If
        End If

        ' rblnStaged gates the category reassessment, the worker credit and the whole staged
        ' enrolment block below. A DB transitional period can clear it again inside the employee
        ' pension fund loop.
        rblnStaged = EmployeeQualifiesForAE(ldtmPayrollPeriodEnd)

        ' pension
        lobjPayRoll.PIN = "100000LP9004HX01"

        ' The tax year is taken from the first four characters of the main window's tax year box,
        ' so "2018/19" gives 2018. It is set on the PAYEX object before Pension() runs, and that
        ' object is then handed to PopulateEmployeeAECategory.
        lintTaxYear = CShort(frmMDI.cboTaxYear.Text.Substring(0, 4))
        lobjPayRoll.TaxYear = lintTaxYear

        lobjPayRoll.Pension()
        llngAECategory = gobjGlobalData.CurrentEmployee.AECategory

        'calculate pensionable pay
        If gobjGlobalData.CurrentEmployee.CalculationType = enmCalculationType.qgComplete Then
            ' Pensionable pay has three sources chosen by calculation type: the passed pensionable
            ' pay for complete calculations, the passed qualifying earnings when those are
            ' included, and otherwise a sum built from the pay record and its additions and
            ' deductions.
            ldblPensionablePay = rdblPensionablePay3
        Else
            If gobjGlobalData.CurrentEmployee.CalculationType = enmCalculationType.qgQualifyingEarningsIncluded Then
                ldblPensionablePay = vdblQualifyingEarnings
            Else
                ' Get pensionable pay
                ldblPensionablePay = mObjPay.BasicPay + mObjPay.SMP + mObjPay.OSPP + mObjPay.SSP + mObjPay.SAP + mObjPay.SharedPL

                For Each lobjPayAdditions In mcolPayAdditions.CollectionObj
                    lobjAEChanges = New CYRITO.clsAdditionDeductions
                    If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", lobjPayAdditions.FKAdditionDeduction, lobjAEChanges) Then
                        ' Only the first record of the selected collection is checked; a deduction
                        ' is recognised by Addition being 0.
                        If lobjAEChanges(1).Addition = True And lobjAEChanges(1).QualifyingEarnings = True Then
                            ldblPensionablePay += lobjPayAdditions.Amount
                        End If
                    End If
                Next

                For Each lobjPayDeduction In mcolPayDeductions.CollectionObj
                    lobjAEChanges = New CYRITO.clsAdditionDeductions
                    If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", lobjPayDeduction.FKAdditionDeduction, lobjAEChanges) Then
                        If lobjAEChanges(1).Addition = 0 And lobjAEChanges(1).QualifyingEarnings = True Then
                            ldblPensionablePay -= lobjPayDeduction.Amount
                        End If
                    End If
                Next

            End If
        End If
        ' Whatever its source, the amount is divided by the multiplier for the weeks paid and the
        ' pay frequency, so with a multiplier of 2 a pay of 1250 becomes 625. This scaled value is
        ' what the category assessment receives.
        ldblPensionablePay /= lObjPayPension.GetNumberofWeeksPayMultiplier(mObjPay.NoWksPay, gobjGlobalData.PayFrequency)

        'reset reflagged flag
        If gobjGlobalData.CurrentEmployee.LastPayStatus = enmLastPayStatus.qgReFlagged Then
            ' For a reflagged employee, an AE history row of type 0 dated at the period start
            ' marks the period as already processed. After Exit For, lobjEmployeeAutoEnrolHistory
            ' keeps that row for the cancellation step below.
            lobjEmployeeAutoEnrolHistorys = New CYRITO.clsAutoEnrolHistorys
            lstrSelectError = ""
            If gobjCYRITO.TorteTecSelectEntityByFK("AutoEnrolHistory", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, lobjEmployeeAutoEnrolHistorys, lstrSelectError) Then
                For Each lobjEmployeeAutoEnrolHistory In lobjEmployeeAutoEnrolHistorys.CollectionObj
                    If lobjEmployeeAutoEnrolHistory.AutoEnrolType = 0 Then
                        If lobjEmployeeAutoEnrolHistory.TypeDate = ldtmPayrollPeriodStart Then
                            lblnPastDate = True
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

        ' The category is reassessed only for a staged employee whose worker postponement date
        ' lies before the period end. The call sets rblnEJThisPeriod and
        ' lblnPostponementConsidered, and the three-year re-enrolment test that follows needs the
        ' latter.
        If rblnStaged And ldtmPayrollPeriodEnd > gobjGlobalData.CurrentEmployee.WorkerPostponeDate Then
            PopulateEmployeeAECategory(gobjGlobalData.CurrentEmployee.PKEmployee, ldtmPayrollPeriodEnd, lobjPayRoll, ldblPensionablePay, rblnEJThisPeriod, False, GrossUpableQE, lblnPostponementConsidered, lblnPastDate)
        End If

        ' Three-year re-enrolment is only tested when the employee is category 3 or newly eligible
        ' this period, the category was just reassessed, and the employer, eligible jobholder and
        ' worker postponement dates have all passed by the period end.
        If (gobjGlobalData.CurrentEmployee.AECategory = 3 Or rblnEJThisPeriod) And lblnPostponementConsidered _
            And gobjGlobalData.CurrentEmployee.EmpPostponementEndDate < ldtmPayrollPeriodEnd _
            And gobjGlobalData.CurrentEmployee.EJPostponementDate < ldtmPayrollPeriodEnd _
            And gobjGlobalData.CurrentEmployee.WorkerPostponeDate < ldtmPayrollPeriodEnd Then
            Reenrol = IsThreeYearReenrolment(ldtmPayrollPeriodStart, ldtmPayrollPeriodEnd)
        End If

        ' When the period was already processed but the employee is neither category 3 nor
        ' eligible this period, the enrolment is cancelled. The history row is kept in
        ' mobjAutoEnrolHistoryDeleted and every AE pay row is dropped.
        ' lobjEmployeeAutoEnrolHistory is only assigned by the reflagged loop, so lblnPastDate
        ' from a recalculation alone does not cancel.
        If lblnPastDate And gobjGlobalData.CurrentEmployee.AECategory <> 3 And rblnEJThisPeriod = False Then
            If Not (lobjEmployeeAutoEnrolHistory Is Nothing) Then

                mblnEnrollCancelled = True
                mobjAutoEnrolHistoryDeleted = New CYRITO.clsAutoEnrolHistory
                mobjAutoEnrolHistoryDeleted = lobjEmployeeAutoEnrolHistory

                ' Walking from Count down to 1 keeps the indexes of rows not yet visited stable
                ' while AE rows are removed.
                For lintAdditionIterator = mcolPayPensionFunds.Count To 1 Step -1
                    If mcolPayPensionFunds.Item(lintAdditionIterator).AEPension Then
                        mcolPayPensionFunds.Remove(lintAdditionIterator)
                    End If
                Next
            End If
        End If

        For Each lobjPayPensionFund In mcolPayPensionFunds.CollectionObj

            ' Get pension fund details
            lobjPensionFund = New CYRITO.clsPensionFunds
            ' lintPayIterator counts the pay rows whose fund could be selected, and that count is
            ' the index removed when the fund belongs to another company. The method then warns
            ' and leaves, returning False.
            If gobjCYRITO.TorteTecSelectEntity("PensionFund", lobjPayPensionFund.FKPensionFund, lobjPensionFund) Then

                lintPayIterator = lintPayIterator + 1
                If Not lobjPensionFund(1).FKCompany = gobjGlobalData.CurrentCompany.PKCompany Then
                    mcolPayPensionFunds.Remove(lintPayIterator)

                    lstrError = lobjPensionFund(1).PensionFundName &
                        " for employee " & gobjGlobalData.CurrentEmployee.Surname & ", " & gobjGlobalData.CurrentEmployee.Forenames &
                        " is associated with a different company." & vbNewLine & vbNewLine & "Please check pension in Employee Maintenance."
                    DisplayWarningMessage(lstrError)

                    Exit Function
                End If

                ' Has opted-in (Implied consent)
                If lobjPensionFund(1).QualifyingScheme And (lobjPayPensionFund.MPEE > 0 Or lobjPayPensionFund.EePercent > 0) _
                    And lobjPensionFund(1).DefaultAEPension = 0 Then

                    ' A member of a qualifying scheme that is not the default AE pension and has
                    ' employee contributions is treated as having opted in. A net pay fund sets
                    ' lblnNetPay, which is passed on whenever an AE pay row is added later.
                    If lobjPensionFund(1).NetPayArrangement Then
                        lblnNetPay = True
                    End If

                    If Not rblnStaged Then
                        ' While not staged, a pay dated before the company's duty start marks the
                        ' employee as in a qualifying scheme before staging, and the record is
                        ' saved at once. That flag later blocks the default enrolment branches.
                        If CDate2Julian(mObjPay.PayDate) < CDate2Julian(gobjGlobalData.CurrentCompany.DutyStart) Then
                            'as employee is not staged, set the employee flag to true so it can be loaded on screen
                            gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = True
                            'set portal to show row as amended
                            If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUnchanged Then
                                gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUpdated
                            End If
                            lblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                        End If
                    End If

                    ' A category 3 or newly eligible employee in such a scheme gets
                    ' EJTriggeredDuringQualifyingPension. That stops the opt-out and ceased
                    ' contribution window test further down from being applied to them.
                    If gobjGlobalData.CurrentEmployee.AECategory = 3 Or rblnEJThisPeriod Then
                        gobjGlobalData.CurrentEmployee.EJTriggeredDuringQualifyingPension = True
                        'set portal to show row as amended
                        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUnchanged Then
                            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUpdated
                        End If
                        lblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                    End If
                End If
            End If

            'find employee salary sacrifice included and reinvestment setting
            If lobjPayPensionFund.AEPension Then
                ' If several AE pay rows exist, the settings of the last one enumerated are kept.
                lblnAddedSource = lobjPayPensionFund.ERNISavingIncluded
                lblnNoReinvestment = lobjPayPensionFund.ReinvestAllEmployeeSavings
            End If

        Next

        ' If employee has a main pension update employee pension fund
        If Not mcolEmployeePensionFunds Is Nothing Then
            If Reenrol = True Then
                ' Runs once, before the fund loop, so the opt-out and ceasing tests below work on
                ' the re-enrolment values.
                ClearValuesForReenrolment()
            End If

            ' After this loop, lobjEmployeePensionFund still holds the last row enumerated, AE or
            ' not. The worker credit, staged and assessment blocks below use that row.
            For Each lobjEmployeePensionFund In mcolEmployeePensionFunds.CollectionObj
                ' check if ae exists
                If lobjEmployeePensionFund.AEPension Then

                    lenmPostponementState = lobjEmployeePensionFund.enmPostponementState

                    'add one qualifying earning period to date
                    AddOnePeriodToDate(gobjGlobalData.CurrentEmployee.OptInEnrolment, ldtmPayrollPeriodStart, ldtmPayrollPeriodEnd, ldtmNextReturnDate)

                    ' Finding any AE row sets lblnOptOut, which later stops a new AE employee
                    ' pension row from being inserted.
                    lblnOptOut = True

                    ' Formatting as dd/MM/yyyy and converting back drops the time of day before
                    ' comparing with dtm_DEFAULT_VALUE_CHECKING. A set jobholder opt-out date
                    ' takes priority over the last opt-out date.
                    If CDate(gobjGlobalData.CurrentEmployee.JobholderOptOut.ToString("dd/MM/yyyy")) > dtm_DEFAULT_VALUE_CHECKING Then
                        ldtmOptOutDate = gobjGlobalData.CurrentEmployee.JobholderOptOut
                    Else
                        ldtmOptOutDate = gobjGlobalData.CurrentEmployee.DateEmpLastOptedOut
                    End If

                    ' In the same way, the fund's own end date takes priority over the employee's
                    ' ceased contributions date.
                    If CDate(lobjEmployeePensionFund.PensionEndDate.ToString("dd/MM/yyyy")) > dtm_DEFAULT_VALUE_CHECKING Then
                        ldtmCeasedContributionDate = lobjEmployeePensionFund.PensionEndDate
                    Else
                        ldtmCeasedContributionDate = gobjGlobalData.CurrentEmployee.DateEmpCeasedContribs
                    End If

                    If Reenrol = True Then
                        'If three year re-enrolment then run as normal
                    Else

                        ' The branches below are tried in order and set llngNoUpdates: 1 for an
                        ' opt-out inside this period, 0 for opting in at the next return date, and
                        ' 2 or 3 for an earlier opt-out; otherwise it stays 0. Only 1 and 3 lead
                        ' to a refund. For a period from day 1 to day 30, an opt-out on day 15
                        ' gives 1.
                        If ldtmOptOutDate <= ldtmPayrollPeriodEnd And ldtmOptOutDate >= ldtmPayrollPeriodStart _
                            And ldtmOptOutDate > dtm_DEFAULT_VALUE_CHECKING And ldtmOptOutDate <> CDate("#12:00:00 AM#") _
                            And gobjGlobalData.CurrentCompany.DutyStart > dtm_DEFAULT_VALUE_CHECKING Then
                            'Opt Out Now
                            gobjGlobalData.CurrentEmployee.ActiveAEPension = False

                            ' Clearing the contractual enrolment date stops the contractual branch
                            ' of the assessment from enrolling the employee again straight after
                            ' the opt-out.
                            gobjGlobalData.CurrentEmployee.ContractualEnrolment = dtm_DEFAULT_VALUE_SETTING

                            'set portal to show row as amended
                            If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUnchanged Then
                                gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUpdated
                            End If

                            lblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

                            llngNoUpdates = 1
                            lobjEmployeePensionFund.OptIn = False
                            mblnOptOutNow = True
                        Else
                            ' When the next return date, one period after opt-in enrolment, falls
                            ' in this period and no AE pension is active, the employee opts in
                            ' now. OptIn becomes 1, and the category is reassessed with opt-in, so
                            ' a non-eligible or entitled worker counts as a jobholder. The fund is
                            ' then saved.
                            If ldtmNextReturnDate <= ldtmPayrollPeriodEnd And ldtmNextReturnDate >= ldtmPayrollPeriodStart And _
                                ldtmNextReturnDate > dtm_DEFAULT_VALUE_CHECKING And gobjGlobalData.CurrentCompany.DutyStart > dtm_DEFAULT_VALUE_CHECKING _
                                And Not gobjGlobalData.CurrentEmployee.ActiveAEPension Then 'cater for best practice scenario where records havent been cancelled at Tortetec
                                If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUnchanged Then
                                    gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUpdated
                                End If
                                lblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

                                mblnOptinNow = True

                                lobjEmployeePensionFund.OptIn = 1

                                lobjEmployeePensionFund.OptedOut = False

                                llngNoUpdates = 0

                                If rblnStaged Then
                                    PopulateEmployeeAECategory(gobjGlobalData.CurrentEmployee.PKEmployee, ldtmPayrollPeriodEnd, lobjPayRoll, ldblPensionablePay, rblnEJThisPeriod, True, GrossUpableQE, lblnPostponementConsidered, False)
                                End If
                                lblnOK = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", lobjEmployeePensionFund)
                            Else
                                ' A next return date that has already passed, still after the
                                ' ceased contributions date, on a fund not yet opted in, gives
                                ' OptIn 2 instead. Here the fund is saved before the category is
                                ' reassessed.
                                If ldtmNextReturnDate < ldtmPayrollPeriodStart And ldtmNextReturnDate > dtm_DEFAULT_VALUE_CHECKING _
                                    And ldtmNextReturnDate <> CDate("#12:00:00 AM#") And gobjGlobalData.CurrentCompany.DutyStart > dtm_DEFAULT_VALUE_CHECKING _
                                    And gobjGlobalData.CurrentEmployee.OptInEnrolment > dtm_DEFAULT_VALUE_CHECKING And lobjEmployeePensionFund.OptIn = False _
                                    And ldtmNextReturnDate > ldtmCeasedContributionDate Then
                                    'cater for best practice scenario where records havent been cancelled at Tortetec
                                    If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUnchanged Then
                                        gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUpdated
                                    End If
                                    lblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                                    mblnOptinNow = True

                                    lobjEmployeePensionFund.OptedOut = False
                                    lobjEmployeePensionFund.OptIn = 2

                                    lblnOK = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", lobjEmployeePensionFund)

                                    If rblnStaged Then
                                        PopulateEmployeeAECategory(gobjGlobalData.CurrentEmployee.PKEmployee, ldtmPayrollPeriodEnd, lobjPayRoll, ldblPensionablePay, rblnEJThisPeriod, True, GrossUpableQE, lblnPostponementConsidered, False)
                                    End If
                                Else
                                    ' An opt-out on or before the period end and after the opt-in
                                    ' enrolment date ends the AE pension. The employee is
                                    ' deactivated, the contractual date cleared and OptIn reset,
                                    ' and both records are saved.
                                    If ldtmOptOutDate <= ldtmPayrollPeriodEnd And ldtmOptOutDate > dtm_DEFAULT_VALUE_CHECKING And _
                                        gobjGlobalData.CurrentCompany.DutyStart > dtm_DEFAULT_VALUE_CHECKING And _
                                        CDate2Julian(gobjGlobalData.CurrentEmployee.OptInEnrolment) < CDate2Julian(ldtmOptOutDate) Then

                                        ' A recalculation of a pay already marked as opted out now
                                        ' keeps code 3, so the refund is produced again.
                                        If mblnOptOutNow = True And mblnHasBeenCalculated = True And lobjEmployeePensionFund.OptedOut = True Then
                                            llngNoUpdates = 3
                                        Else
                                            ' And binds tighter than Or, so code 3 is chosen in
                                            ' two cases. The first is when the fund is opted out
                                            ' and no opt-out history checked with False exists for
                                            ' the period start. The second is whenever the opt-out
                                            ' history checked with True exists. A fund opted out
                                            ' otherwise gets 2, with no refund; one not yet opted
                                            ' out gets 3 and sets mblnOptOutNow.
                                            If ldtmOptOutDate <= ldtmPayrollPeriodEnd And lobjEmployeePensionFund.OptedOut = True _
                                                And Not DoesAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, enumEvents.qgOptOut, False, ldtmPayrollPeriodStart) _
                                                Or DoesAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, enumEvents.qgOptOut, True, ldtmPayrollPeriodStart) Then
                                                llngNoUpdates = 3
                                            ElseIf lobjEmployeePensionFund.OptedOut Then
                                                llngNoUpdates = 2
                                            Else
                                                llngNoUpdates = 3
                                                mblnOptOutNow = True
                                            End If
                                        End If

                                        gobjGlobalData.CurrentEmployee.ActiveAEPension = False

                                        gobjGlobalData.CurrentEmployee.ContractualEnrolment = dtm_DEFAULT_VALUE_SETTING

                                        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUnchanged Then
                                            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUpdated
                                        End If
                                        lblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                                        lobjEmployeePensionFund.OptIn = False
                                        lblnOK = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", lobjEmployeePensionFund)
                                    Else
                                        'Contributions ceased after enrolment and before the end of the current period
                                        If ldtmCeasedContributionDate > dtm_DEFAULT_VALUE_CHECKING And ldtmCeasedContributionDate > gobjGlobalData.CurrentEmployee.OptInEnrolment _
                                            And CDate2Julian(ldtmCeasedContributionDate) < CDate2Julian(ldtmPayrollPeriodEnd) _
                                            And (gobjGlobalData.CurrentCompany.ReEnrolmentDate <= dtm_DEFAULT_VALUE_CHECKING Or CDate2Julian(gobjGlobalData.CurrentCompany.ReEnrolmentDate) > CDate2Julian(ldtmPayrollPeriodEnd)) Then
                                            ' Sets lblnReEnrol only after ceasing when no
                                            ' re-enrolment date is set or when that date lies
                                            ' after this period end. lblnReEnrol later blocks
                                            ' assessment and deactivates the AE pension.
                                            lblnReEnrol = True
                                        Else
                                            'Contributions ceased after the re-enrolment date and the re-enrolment date has passed
                                            If CDate2Julian(ldtmCeasedContributionDate) > CDate2Julian(gobjGlobalData.CurrentCompany.ReEnrolmentDate) _
                                                And CDate2Julian(ldtmPayrollPeriodEnd) > CDate2Julian(gobjGlobalData.CurrentCompany.ReEnrolmentDate) _
                                                And gobjGlobalData.CurrentCompany.ReEnrolmentDate > dtm_DEFAULT_VALUE_CHECKING Then
                                                lblnReEnrol = True
                                            Else
                                                'Contributions ceased within the year before the re-enrolment date
                                                If CDate2Julian(ldtmCeasedContributionDate) < CDate2Julian(gobjGlobalData.CurrentCompany.ReEnrolmentDate) _
                                                    And gobjGlobalData.CurrentCompany.ReEnrolmentDate > dtm_DEFAULT_VALUE_CHECKING And Not Reenrol _
                                                    And CDate2Julian(ldtmCeasedContributionDate) > CDate2Julian(DateAdd(DateInterval.Year, -1, gobjGlobalData.CurrentCompany.ReEnrolmentDate)) Then
                                                    lblnReEnrol = True
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If


                    ' During a DB transitional period, and unless opting in now, the employee is
                    ' unstaged, so the worker credit and the staged enrolment block below are
                    ' skipped. Once a period starts after dtmDB_TRANSITIONAL_PERIOD_END, the
                    ' worker postponement date is reset instead.
                    If lobjEmployeePensionFund.DBTransitionalPeriod = True And ldtmPayrollPeriodEnd <= dtmDB_TRANSITIONAL_PERIOD_END And mblnOptinNow = False Then
                        mblnDBTransitionalPeriod = True
                        rblnStaged = False
                    Else
                        If lobjEmployeePensionFund.DBTransitionalPeriod = True And ldtmPayrollPeriodStart > dtmDB_TRANSITIONAL_PERIOD_END Then
                            gobjGlobalData.CurrentEmployee.WorkerPostponeDate = dtm_DEFAULT_VALUE_SETTING
                        End If
                    End If

                End If
            Next
            ' Codes 1 and 3 produce a refund. A failed refund is logged as a pay anomaly in bulk
            ' runs and shown as a warning otherwise, and rblnRefund is not set here.
            If llngNoUpdates = 1 Or llngNoUpdates = 3 Then
                lblnOK = RefundPension(llngpkemployeepensionfund, ldblEmployeeContributionPercentage, ldblEmployerContributionAmount, ldblAERefundAmount, ldblEmployerContributionPercentage)
                If Not lblnOK Then
                    If gobjGlobalData.BulkProcess Then
                        lblnOK = InsertReportPayAnomalyRecord(vstrEmployee, vstrStaffNumber, "Pension Refund Failed", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                    Else
                        Call DisplayWarningMessage("Pension Refund Failed")
                    End If
                Else
                    rblnRefund = True
                End If

                ' The salary exchange refund is attempted whatever RefundPension returned, and any
                ' non-zero NIC or AVC amount becomes a negative addition on the pay.
                lblnOK = RefundSalaryExchangePension(ldblEmployerNIC, ldblEERefundAVCAmount, lstrOneTimeCode)
                If lblnOK Then
                    If ldblEmployerNIC <> 0 Then
                        ' Converting to a two-decimal string and back rounds the NIC to pence, so
                        ' 12.3456 becomes 12.35.
                        ldblEmployerNIC = ldblEmployerNIC.ToString("0.00")
                        ' The NIC addition is labelled without the " AVC" suffix and the AVC
                        ' refund with it. For a code "Salary Sacrifice Pension Refund AVC", the
                        ' NIC addition is "Salary Sacrifice Pension Refund" and the AVC addition
                        ' gets the suffix back. A Nothing code reaching the AVC step takes the
                        ' default text.
                        lstrOneTimeCode = lstrOneTimeCode.Replace(" AVC", "")

                        AddSalaryExchangeAddition(True, -ldblEmployerNIC, lstrOneTimeCode, lintPensionFundIterator)
                    End If

                    If ldblEERefundAVCAmount <> 0 Then
                        If Not lstrOneTimeCode Is Nothing Then
                            If Not lstrOneTimeCode.Contains(" AVC") Then
                                lstrOneTimeCode += " AVC"
                            End If
                        Else
                            lstrOneTimeCode = "Salary Sacrifice Pension Refund"
                        End If

                        AddSalaryExchangeAddition(False, -ldblEERefundAVCAmount, lstrOneTimeCode, lintResetIterator)
                    End If

                    ' Set whenever the salary exchange refund call reports success, even if both
                    ' amounts were zero and nothing was added.
                    mblnRefundSalarySacPension = True

                End If

                'if person elects to refund an AE pension through the portal then no further action is needed. if through the client then set optout on ee pension to true
                For Each lobjEmployeePensionFund In mcolEmployeePensionFunds.CollectionObj
                    If lobjEmployeePensionFund.AEPension Then
                        lobjEmployeePensionFund.OptedOut = True
                        lblnOK = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", lobjEmployeePensionFund)
                    End If
                Next

                ' When a refund has a non-zero total and the pay has no AE row, one is added from
                ' lobjPensionFund2. The negated amounts set just after need an AE pay row to sit
                ' on.
                If rblnRefund And ldblAERefundAmount + ldblEmployerContributionPercentage + ldblEmployeeContributionPercentage <> 0 Then
                    For Each lobjPayPensionFund In mcolPayPensionFunds.CollectionObj
                        If lobjPayPensionFund.AEPension Then
                            lblnAEPensionFound = True
                        End If
                    Next

                    ' If no paypension fund for AE then add it in
                    If lblnAEPensionFound = False Then
                        lobjPensionFund2 = New CYRITO.clsPensionFund
                        AddAEPensionToPayPension(lobjPensionFund2, lblnFoundPension, llngDefaultEmployerContribution, llngDefaultEmployeeContribution, llngNewPensionFundId, lblnNetPay, ldblEmployeePensionablePay)
                    End If
                End If

                ' Each AE pay row gets the refund amounts negated and formatted with the currency
                ' format, with the percentage flags off. An ldblAERefundAmount of 40 gives
                ' EmpAVCValue -40, and MPEE, MPER and GovPenContribution carry the other three
                ' amounts with the sign turned.
                For Each lobjPayPensionFund In mcolPayPensionFunds.CollectionObj
                    If lobjPayPensionFund.AEPension Then
                        lobjPayPensionFund.EePercent = 0
                        lobjPayPensionFund.ErPercent = 0
                        lobjPayPensionFund.EeAVCPercentage = False
                        lobjPayPensionFund.EEPerAVCValue = 0
                        lobjPayPensionFund.EmpAVCValue = FormatString(-ldblAERefundAmount, mstr_CURRENCY_FORMAT)
                        lobjPayPensionFund.GovPenContribution = FormatString(-ldblEmployerContributionPercentage, mstr_CURRENCY_FORMAT)
                        lobjPayPensionFund.EmployeePercentage = False
                        lobjPayPensionFund.EmployerPercentage = False
                        lobjPayPensionFund.MPEE = FormatString(-ldblEmployeeContributionPercentage, mstr_CURRENCY_FORMAT)
                        lobjPayPensionFund.MPER = FormatString(-ldblEmployerContributionAmount, mstr_CURRENCY_FORMAT)
                        rblnRefund = True
                    End If
                Next
            Else
                ' Codes 0 and 2 reach this call instead of a refund. llngpkemployeepensionfund is
                ' passed here and later matched against the company's pension fund keys and used
                ' as the fund of a new AE employee row.
                Call ReturnAEPension(llngpkemployeepensionfund, gobjGlobalData.CurrentCompany.PKCompany)

            End If

        End If

        'Credit the worker
        If rblnStaged And lenmPostponementState = qgPostponementState.qgUnset And Not lobjEmployeePensionFund Is Nothing Then
            ' Only reached for a staged employee whose AE row left the postponement state unset,
            ' using the last row from the fund loop. lblnWorkerPostponeOutOfDate True means the
            ' worker is still inside a postponement and is not credited this period; a DB
            ' transitional fund is always credited.
            If lobjEmployeePensionFund.DBTransitionalPeriod = True Then
                lblnWorkerPostponeOutOfDate = False
            Else
                ' For someone who joined on or after duty start, being inside the employer
                ' postponement keeps them out of date. Past it, only a set worker postponement
                ' date combined with postponement allowed still does.
                If Not CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) < CDate2Julian(gobjGlobalData.CurrentCompany.DutyStart) Then
                    'if employee joined on or after the duty start date

                    If gobjGlobalData.CurrentEmployee.EmpPostponementEndDate >= ldtmPayrollPeriodEnd Then
                        'If current payroll end is less than or equal to the postponement end, the employee cannot be credited.
                        lblnWorkerPostponeOutOfDate = True
                    Else
                        'If current payroll end is more than the postponement end
                        If gobjGlobalData.CurrentEmployee.WorkerPostponeDate <= dtm_DEFAULT_VALUE_CHECKING And gobjGlobalData.CurrentEmployee.NoPostponement = True Then
                            'No postponement
                            lblnWorkerPostponeOutOfDate = False
                        ElseIf gobjGlobalData.CurrentEmployee.WorkerPostponeDate > dtm_DEFAULT_VALUE_CHECKING And gobjGlobalData.CurrentEmployee.NoPostponement = True Then
                            'Static credit on
                            lblnWorkerPostponeOutOfDate = False
                        ElseIf gobjGlobalData.CurrentEmployee.WorkerPostponeDate <= dtm_DEFAULT_VALUE_CHECKING And gobjGlobalData.CurrentEmployee.NoPostponement = False Then
                            lblnWorkerPostponeOutOfDate = False
                        ElseIf gobjGlobalData.CurrentEmployee.WorkerPostponeDate > dtm_DEFAULT_VALUE_CHECKING And gobjGlobalData.CurrentEmployee.NoPostponement = False Then
                            lblnWorkerPostponeOutOfDate = True
                        End If
                    End If

                Else
                    'if employee joined prior to the duty start date

                    'If employee has no postponement period then no credit is required
                    If gobjGlobalData.CurrentEmployee.NoPostponement Then
                        lblnWorkerPostponeOutOfDate = False
                    Else
                        'Worker has already been credited for a past payref period so is not eligable for a second credit with a later payref period
                        If ldtmPayrollPeriodEnd <= gobjGlobalData.CurrentEmployee.WorkerPostponeDate Then
                            lblnWorkerPostponeOutOfDate = True
                            ' Type 0 is what ReturnPostponementDate receives below if worker
                            ' postponement then starts.
                            llngPostponementType = 0
                        Else
                            If gobjGlobalData.CurrentEmployee.EmpPostponementEndDate > ldtmPayrollPeriodEnd Then
                                lblnWorkerPostponeOutOfDate = True
                            Else
                                lblnWorkerPostponeOutOfDate = False
                            End If
                        End If
                    End If
                End If
            End If

            'If 21, then do not apply postponement - functionality replicated in tortetec
            If gobjGlobalData.CurrentEmployee.WorkerPostponeDate <= dtm_DEFAULT_VALUE_CHECKING And Not mblnOptinNow And llngNoUpdates = 0 And lblnWorkerPostponeOutOfDate = True And Age(gobjGlobalData.CurrentEmployee.DOB, mObjPay.PayDate) > 21 Then
                ' Worker postponement begins only for an employee with no worker postponement
                ' date, not opting in, with code 0, still out of date and older than 21 at the pay
                ' date. A later employer postponement end keeps them deferred instead.
                If gobjGlobalData.CurrentEmployee.EmpPostponementEndDate > ldtmPayrollPeriodEnd Then
                    'If the employer postponement date has not passed, then continue to defer becoming an AE worker
                    lblnPostponedWorker = True
                Else
                    'If the employer postponement date has passed, then commence worker postponement
                    If Not gobjGlobalData.CurrentEmployee.EmpPostponementEndDate > dtm_DEFAULT_VALUE_CHECKING Then 'if not static end date
                        'Get worker postponement date
                        llngPayFrequency = gobjGlobalData.PayFrequency
                        ' Only computed when no employer postponement end date is set. The date
                        ' returned in ldtmDefaultAutoEnrolDate becomes WorkerPostponeDate, and the
                        ' assessment below treats periods ending on or before it as postponed.
                        ReturnPostponementDate(llngPayFrequency, ldtmPayrollPeriodStart, ldtmDefaultAutoEnrolDate, llngPostponementType, mObjPay.TaxWM, mObjPay.FKLUPayFrequency, gobjGlobalData.CurrentCompany.PRPalignedToTaxperiod, gobjGlobalData.CurrentCompany.enmPayPeriodPRPType, gobjGlobalData.CurrentEmployee.PKEmployee, gobjGlobalData.CurrentEmployee.JoinDate, gobjGlobalData.CurrentEmployee.FKLUPayFrequency, gobjGlobalData.CurrentCompany)
                        gobjGlobalData.CurrentEmployee.WorkerPostponeDate = ldtmDefaultAutoEnrolDate
                    End If
                End If
            End If
        End If

        'if staged scenario and not refund or optout
        If rblnStaged Then
            ' Without any employee pension funds, the first qualifying fund of the company becomes
            ' lobjPensionFund2. That is the fund any default AE employee or pay row is built from
            ' later.
            If mcolEmployeePensionFunds Is Nothing Then

                lobjPensionFund = New CYRITO.clsPensionFunds
                If gobjCYRITO.TorteTecSelectPensionFundsForCompany(gobjGlobalData.CurrentCompany.PKCompany, lobjPensionFund) Then
                    For Each lobjPensionFund1 In lobjPensionFund.CollectionObj
                        If lobjPensionFund1.QualifyingScheme Then
                            lobjPensionFund2 = lobjPensionFund1
                            lblnAutoEnrolEligible = True
                            Exit For
                        End If
                    Next
                End If
            End If

            'no record found for employee as they should have had an ae pension added. Therefore add it to the employee pension fund table
            If lblnOptOut = False And gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers = True And gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = False Then
                ' A company fund whose key equals llngpkemployeepensionfund gets a new AE employee
                ' pension row. It has PK -1, the fund's percentages and settings, and no end date,
                ' and is inserted. lblnFoundPension then stops the default row insertion further
                ' down.
                If lblnFoundPension = False Then 'check for reenrolments
                    lobjPensionFund = New CYRITO.clsPensionFunds
                    If gobjCYRITO.TorteTecSelectPensionFundsForCompany(gobjGlobalData.CurrentCompany.PKCompany, lobjPensionFund) Then
                        For Each lobjPensionFund1 In lobjPensionFund.CollectionObj
                            If lobjPensionFund1.PKPensionFund = llngpkemployeepensionfund Then
                                lblnAutoEnrolEligible = True
                                Exit For
                            End If
                        Next
                    End If
                    If lblnAutoEnrolEligible = True Then
                        mcolEmployeePensionFunds = New CYRITO.clsEmployeePensionFunds
                        lobjEmployeePensionFund = mcolEmployeePensionFunds.Add("")

                        With lobjEmployeePensionFund
                            .EmployeePercentage = True
                            .EePercent = lobjPensionFund1.EePercentage

                            .EmployerPercentage = True
                            .ErPercent = lobjPensionFund1.ErPercentage

                            .FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
                            .FKPensionFund = llngpkemployeepensionfund
                            ' Chooses the scheme type key from the A, B and H descriptions found
                            ' at the start: client instruction takes A, net pay takes B, anything
                            ' else H.
                            If lobjPensionFund1.ECONSCONSelection = enumConsConSelection.qgClientInstruction Then
                                .FKLUPensionSchemeType = llngDefaultEmployerContribution
                            ElseIf lobjPensionFund1.NetPayArrangement Then
                                .FKLUPensionSchemeType = llngDefaultEmployeeContribution
                            Else
                                .FKLUPensionSchemeType = llngNewPensionFundId
                            End If
                            .FKAEGroup = lobjPensionFund1.FKAEGroup
                            .FKPaymentSource = lobjPensionFund1.FKPaymentSource

                            .MainPension = False
                            .AEPension = True
                            .PKEmployeePensionFund = -1

                            .SalaryExchange = lobjPensionFund1.SalaryExchange
                            .ErNICReinvestment = lobjPensionFund1.ErNICReinvestment
                            .ReinvestAllEmployeeSavings = lobjPensionFund1.ReinvestAllEmployeeSavings
                            .PensionEndDate = dtm_DEFAULT_VALUE_SETTING
                        End With

                        lblnFoundPension = True
                        'Update DB
                        llngAutoEnrolEmployeesPFId = -1
                        lblnOK = gobjCYRITO.TorteTecInsertEntity("EmployeePensionFund", lobjEmployeePensionFund, llngAutoEnrolEmployeesPFId)
                    End If
                End If
            End If

            ' A period ending before the employer postponement end leaves the worker postponed.
            ' Otherwise, for a newly eligible employee with no active AE pension and no DB
            ' transitional fund, and with EJ postponement enabled, the EJ postponement date is
            ' worked out from the previous pay reference period.
            If ldtmPayrollPeriodEnd < gobjGlobalData.CurrentEmployee.EmpPostponementEndDate Then
                lblnPostponedWorker = True
            Else
                If Not lobjEmployeePensionFund Is Nothing Then

                    If Reenrol = False Then
                        If rblnEJThisPeriod = True Then
                            If gobjGlobalData.CurrentCompany.EnableEJPostponement = True Then
                                If gobjGlobalData.CurrentEmployee.ActiveAEPension = False Then
                                    If lobjEmployeePensionFund.DBTransitionalPeriod = False Then
                                        'Run at the end of the payroll to calculate the EJ Postponement Date
                                        ReturnPreviousPayReferencePeriod(ldtmEndOfPreviousMonth, ldtmEndOfTaxMonth, ldtmPayrollPeriodStart, ldtmPayrollPeriodEnd, mObjPay.FKLUPayFrequency)
                                        SetEJPostponementDate((gobjGlobalData.PayFrequency), ldtmPayrollPeriodStart, ldtmPayrollPeriodEnd, ldtmEndOfPreviousMonth, ldtmEndOfTaxMonth)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            'find pay reference periods for the previous tax month
            If gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers = True And gobjGlobalData.CurrentEmployee.ActiveAEPension = False And lblnReEnrol = False Then
                ' Assessment runs when the system may assess workers, no AE pension is active and
                ' no re-enrolment from ceasing is pending. ldtmEndOfPreviousMonth and
                ' ldtmEndOfTaxMonth bound the window used by several tests below.
                ReturnPreviousPayReferencePeriod(ldtmEndOfPreviousMonth, ldtmEndOfTaxMonth, ldtmPayrollPeriodStart, ldtmPayrollPeriodEnd, mObjPay.FKLUPayFrequency)

                ' lobjEmployeePensionFund is Nothing only when the employee has no pension fund
                ' row at all. The method then stops with a warning, returning False and skipping
                ' the final employee save.
                If lobjEmployeePensionFund Is Nothing Then
                    DisplayWarningMessage("You must set up a default AE Pension in Company Maintenance for Auto Enrolment.")
                    Exit Function
                End If

                ' ldtmBuffer ends up as the end date of the last other row with a real end date,
                ' and keeps Date's default value when there is none.
                For Each lobjPreviousEmployeePensionFund In mcolEmployeePensionFunds.CollectionObj
                    If lobjPreviousEmployeePensionFund.PKEmployeePensionFund <> lobjEmployeePensionFund.PKEmployeePensionFund And
                        CDate2Julian(lobjPreviousEmployeePensionFund.PensionEndDate) > CDate2Julian(dtm_DEFAULT_VALUE_CHECKING) Then
                        ldtmBuffer = lobjPreviousEmployeePensionFund.PensionEndDate
                    End If
                Next lobjPreviousEmployeePensionFund

                ' does employee exist in a qualifying scheme prior to staging
                If gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging And gobjGlobalData.CurrentEmployee.EJTriggeredDuringQualifyingPension = False Then
                    ' Check to see if un enrolment and re enrolment dates fall between tax month
                    If (CDate2Julian(ldtmOptOutDate) <= CDate2Julian(ldtmEndOfTaxMonth) And CDate2Julian(ldtmOptOutDate) >= CDate2Julian(ldtmEndOfPreviousMonth)) _
                        Or (CDate2Julian(ldtmCeasedContributionDate) <= CDate2Julian(ldtmEndOfTaxMonth) And CDate2Julian(ldtmCeasedContributionDate) >= CDate2Julian(ldtmEndOfPreviousMonth)) _
                        Or (CDate2Julian(ldtmBuffer) <= CDate2Julian(ldtmEndOfTaxMonth) And CDate2Julian(ldtmBuffer) >= CDate2Julian(ldtmEndOfPreviousMonth)) Then

                        mblnEnrolledAfterCeasedQualifyingScheme = True
                    End If
                End If


                ' If in phase in period and this EJ date falls within postponement period for EJ Postponement rule then don't automatically re-enrol
                If IsFirstPeriodAfterEJPostponement(gobjGlobalData.CurrentCompany.EnableEJPostponement, gobjGlobalData.CurrentEmployee.EJPostponementDate, ldtmPayrollPeriodStart, ldtmEndOfPreviousMonth) = True _
                    And rblnEJThisPeriod = False And mblnOptinNow = False Then
                    lblnAutoEnrolEligible = False
                    Reenrol = False
                ElseIf lblnPostponedWorker = True And mblnOptinNow = False Then 'If the employee is in a static postponement period as the employer has active members and opted out
                    lblnAutoEnrolEligible = False
                    Reenrol = False
                ElseIf CDate2Julian(ldtmPayrollPeriodEnd) <= CDate2Julian(gobjGlobalData.CurrentEmployee.EJPostponementDate) And gobjGlobalData.CurrentCompany.EnableEJPostponement _
                    And Not lobjEmployeePensionFund.DBTransitionalPeriod And mblnOptinNow = False Then
                    lblnAutoEnrolEligible = False
                    mblnPostponedWorker = True
                ElseIf gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = True And mblnEnrolledAfterCeasedQualifyingScheme = False And mblnOptinNow = False Then
                    lblnAutoEnrolEligible = False
                    Reenrol = False
                ElseIf rblnRefund = True Or llngNoUpdates <> 0 _
                    And Not (CDate2Julian(gobjGlobalData.CurrentEmployee.WorkerPostponeDate) >= CDate2Julian(ldtmEndOfPreviousMonth) And CDate2Julian(gobjGlobalData.CurrentEmployee.WorkerPostponeDate) <= CDate2Julian(ldtmEndOfTaxMonth)) Then
                    lblnAutoEnrolEligible = False
                    Reenrol = False
                Else

                    ' A contractual enrolment date reached by the period end enrols the employee
                    ' whatever the postponement dates say.
                    If CDate2Julian(ldtmPayrollPeriodEnd) >= CDate2Julian(gobjGlobalData.CurrentEmployee.ContractualEnrolment) And gobjGlobalData.CurrentEmployee.ContractualEnrolment > dtm_DEFAULT_VALUE_CHECKING Then
                        lblnAutoEnrolEligible = True
                        lblnContractualEnrolment = True
                    ElseIf (CDate2Julian(ldtmPayrollPeriodEnd) <= CDate2Julian(gobjGlobalData.CurrentEmployee.WorkerPostponeDate) Or CDate2Julian(ldtmPayrollPeriodEnd) <= CDate2Julian(gobjGlobalData.CurrentEmployee.EmpPostponementEndDate)) _
                        And lblnWorkerPostponeOutOfDate = True And mblnOptinNow = False And lenmPostponementState = qgPostponementState.qgUnset Then
                        'if payref period ends within the worker or employer postponement period then do not enrol.
                        mblnPostponedWorker = True
                        lblnAutoEnrolEligible = False
                        Reenrol = False

                        If gobjGlobalData.CurrentEmployee.QualTransferToAE Then
                            AddAEPensionToPayPension(lobjPensionFund2, lblnFoundPension, llngDefaultEmployerContribution, llngDefaultEmployeeContribution, llngNewPensionFundId, lblnNetPay, ldblEmployeePensionablePay)
                        End If
                    Else
                        If Reenrol = True Then
                            ' A three-year re-enrolment enrols directly without the opt-out
                            ' checks.
                            lblnAutoEnrolEligible = True
                        Else
                            ' An earlier opt-out blocks enrolment unless opting in now. Otherwise
                            ' enrolment waits until AssessAfterOptIn is on or before the period
                            ' end.
                            If (PensionHasBeenOptedOut(gobjGlobalData.CurrentEmployee.PKEmployee, ldtmOptOutUpdatedDate) Or (CDate2Julian(ldtmOptOutDate) < CDate2Julian(ldtmPayrollPeriodStart) And ldtmOptOutDate > dtm_DEFAULT_VALUE_CHECKING)) And mblnOptinNow = False Then
                                lblnAutoEnrolEligible = False
                            Else
                                If CDate2Julian(gobjGlobalData.CurrentEmployee.AssessAfterOptIn) <= CDate2Julian(ldtmPayrollPeriodEnd) Or mblnOptinNow = True Then
                                    lblnAutoEnrolEligible = True
                                End If
                            End If
                        End If
                    End If
                End If
                If lblnAutoEnrolEligible = False Then
                    ' The ceased qualifying scheme flag is cleared whenever no enrolment happens,
                    ' so it only survives alongside an actual enrolment.
                    mblnEnrolledAfterCeasedQualifyingScheme = False
                Else
                    'Get payroll pension, it will return FALSE if there is no ae pension to be deducted
                    If AutoEnrolPension(llngPayFrequency, ldtmPayrollPeriodStart, ldtmPayrollPeriodEnd, lblnWorkerPostponeOutOfDate, mblnOptinNow, lblnContractualEnrolment, rblnEJThisPeriod) Then
                        ' And binds before Or. The AE pay row is added when there is no second
                        ' payment, or when there is one and no enrolment history exists yet for
                        ' the period start.
                        If SecondPayment = 0 Or DoesAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, enumEvents.qgEnrolment, False, ldtmPayrollPeriodStart) = False And SecondPayment > 0 Then
                            AddAEPensionToPayPension(lobjPensionFund2, lblnFoundPension, llngDefaultEmployerContribution, llngDefaultEmployeeContribution, llngNewPensionFundId, lblnNetPay, ldblEmployeePensionablePay)
                            If lblnSetNewPensionFunds = True Then
                                ' Restores the AE pay values saved at the start of a
                                ' recalculation, so a rebuilt row keeps its earlier figures.
                                SetAEPayPensionFundValues()
                            End If

                            If lblnFoundPension = False And Not gobjGlobalData.BulkProcess Then
                                Call DisplayInformationMessage(gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname & " must be enrolled into an Auto Enrolment scheme. No Auto Enrolment pension currently exists for them. The default company Auto Enrolment scheme will now be used.")
                            End If

                            gobjGlobalData.CurrentEmployee.EJTriggeredDuringQualifyingPension = False
                            gobjGlobalData.CurrentEmployee.QualTransferToAE = False

                            mblnAutoEnrolEmployee = True

                            ' Add default pension fund for this employee on employee pension fund table
                            If lblnFoundPension = False Then
                                mcolEmployeePensionFunds = New CYRITO.clsEmployeePensionFunds
                                lobjEmployeePensionFund = mcolEmployeePensionFunds.Add("")

                                With lobjEmployeePensionFund
                                    .EmployeePercentage = True
                                    .EePercent = lobjPensionFund2.EePercentage

                                    .EmployerPercentage = True
                                    .ErPercent = lobjPensionFund2.ErPercentage

                                    .FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee

                                    .FKPensionFund = lobjPensionFund2.PKPensionFund
                                    If lobjPensionFund2.ECONSCONSelection = enumConsConSelection.qgClientInstruction Then
                                        .FKLUPensionSchemeType = llngDefaultEmployerContribution
                                    ElseIf lobjPensionFund2.NetPayArrangement Then
                                        .FKLUPensionSchemeType = llngDefaultEmployeeContribution
                                    Else
                                        .FKLUPensionSchemeType = llngNewPensionFundId
                                    End If
                                    .FKAEGroup = lobjPensionFund2.FKAEGroup
                                    .FKPaymentSource = lobjPensionFund2.FKPaymentSource

                                    .MainPension = False
                                    .AEPension = True
                                    .PKEmployeePensionFund = -1

                                    .SalaryExchange = lobjPensionFund2.SalaryExchange
                                    .ErNICReinvestment = lobjPensionFund2.ErNICReinvestment
                                    .ReinvestAllEmployeeSavings = lobjPensionFund2.ReinvestAllEmployeeSavings
                                End With
                                'Update DB
                                llngAutoEnrolEmployeesPFId = -1
                                lblnOK = gobjCYRITO.TorteTecInsertEntity("EmployeePensionFund", lobjEmployeePensionFund, llngAutoEnrolEmployeesPFId)

                                lobjPayPensionFund = mcolPayPensionFunds.Add("")

                                With lobjPayPensionFund
                                    .EmployeePercentage = True
                                    .EePercent = lobjEmployeePensionFund.EePercent
                                    .EePensionablePay = ldblEmployeePensionablePay
                                    .EmployerPercentage = True
                                    .ErPercent = lobjPensionFund2.ErPercentage
                                    .FKPay = mObjPay.PKPay
                                    .FKLUPensionSchemeType = lobjEmployeePensionFund.FKLUPensionSchemeType
                                    .FKAEGroup = lobjEmployeePensionFund.FKAEGroup
                                    .FKPaymentSource = lobjEmployeePensionFund.FKPaymentSource
                                    .FKPensionFund = lobjPensionFund2.PKPensionFund

                                    .MainPension = False
                                    .AEPension = True

                                    .SalaryExchange = lobjPensionFund2.SalaryExchange
                                    .ReinvestAllEmployeeSavings = lobjPensionFund2.ReinvestAllEmployeeSavings

                                End With
                            End If
                        End If

                        ' The AE pension is marked active and saved whenever AutoEnrolPension
                        ' returns True, even when the second payment test skipped adding a pay
                        ' row.
                        gobjGlobalData.CurrentEmployee.ActiveAEPension = True
                        'set portal to show row as amended
                        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUnchanged Then
                            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUpdated
                        End If
                        lblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                    Else
                        mblnEnrolledAfterCeasedQualifyingScheme = False
                    End If
                End If
            Else
                ' While the worker postponement has not ended, and the employee has a fund key
                ' with the postponement state unset, nothing is added for an unstaged employee.
                If gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers = True And CDate2Julian(ldtmPayrollPeriodEnd) <= CDate2Julian(gobjGlobalData.CurrentEmployee.WorkerPostponeDate) And llngpkemployeepensionfund > 0 And lenmPostponementState = qgPostponementState.qgUnset Then
                Else

                    If gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers = True And lblnReEnrol = False Then

                        ' An unstaged employee gets an AE pay row when no AE pension is active and
                        ' they are category 3 or newly eligible, or category 2 opting in now.
                        ' Being in a qualifying scheme before staging prevents it.
                        If (gobjGlobalData.CurrentEmployee.ActiveAEPension = False And (gobjGlobalData.CurrentEmployee.AECategory = 3 Or rblnEJThisPeriod)) Or (gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers = False And gobjGlobalData.CurrentEmployee.ActiveAEPension = False) Or (Not gobjGlobalData.CurrentEmployee.ActiveAEPension And gobjGlobalData.CurrentEmployee.AECategory = 2 And mblnOptinNow = True) Then
                            If gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = False Then
                                AddAEPensionToPayPension(lobjPensionFund2, lblnFoundPension, llngDefaultEmployerContribution, llngDefaultEmployeeContribution, llngNewPensionFundId, lblnNetPay, ldblEmployeePensionablePay)
                            End If
                        End If
                    End If
                End If
            End If
        End If

        If Not mcolEmployeePensionFunds Is Nothing Then
            lobjPensionFund = New CYRITO.clsPensionFunds
            For Each lobjEmployeePensionFund In mcolEmployeePensionFunds.CollectionObj
                If CDate2Julian(ldtmCeasedContributionDate) <= CDate2Julian(ldtmPayrollPeriodEnd) And ldtmCeasedContributionDate >= ldtmPayrollPeriodStart And gobjGlobalData.CurrentUser.QPayMode Then 'if employee contribution date falls into current pay period then remove from pay pension as loaded onto pay table by default
                    If gobjCYRITO.TorteTecSelectEntity("Pensionfund", lobjEmployeePensionFund.FKPensionFund, lobjPensionFund) Then
                        If lobjPensionFund(1).DefaultAEPension Then
                            ' Pay rows of a default AE fund whose contributions ceased inside this
                            ' period are removed, walking backwards to keep indexes stable.
                            ' mblnPensionEndDate records that this happened.
                            llngReenrolPrevPensionFundId = lobjEmployeePensionFund.FKPensionFund
                            For lintPensionIterator = mcolPayPensionFunds.Count To 1 Step -1
                                lobjPayPensionFund = mcolPayPensionFunds.Item(lintPensionIterator)
                                If lobjPayPensionFund.FKPensionFund = llngReenrolPrevPensionFundId Then
                                    mcolPayPensionFunds.Remove(lintPensionIterator)
                                End If
                            Next
                            mblnPensionEndDate = True
                        End If
                    End If
                Else
                    'if employee is marked as reenrolled and was reenrolled in current months return window and pay is embedded in previous period
                    'then enter optout marker back to false.
                    If lobjEmployeePensionFund.OptedOut = True And CDate2Julian(gobjGlobalData.CurrentEmployee.WorkerPostponeDate) >= CDate2Julian(ldtmEndOfPreviousMonth) And CDate2Julian(gobjGlobalData.CurrentEmployee.WorkerPostponeDate) <= CDate2Julian(ldtmEndOfTaxMonth) Then
                        If lenmPostponementState = qgPostponementState.qgUnset Then
                            ' Only a fund with unset postponement state has its opted-out marker
                            ' cleared, and the change is saved at once.
                            lobjEmployeePensionFund.OptedOut = False
                            lblnOK = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", lobjEmployeePensionFund)
                        End If
                    End If
                End If

                ' A pending re-enrolment from ceasing deactivates the AE pension and clears OptIn
                ' on each AE row. mblnAutoEnrolEmployee becomes False, so the method returns
                ' False.
                If lblnReEnrol Then
                    If lobjEmployeePensionFund.AEPension Then
                        gobjGlobalData.CurrentEmployee.ActiveAEPension = False
                        'set portal to show row as amended
                        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUnchanged Then
                            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUpdated
                        End If
                        lblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

                        mblnAutoEnrolEmployee = False

                        'if three years has elapsed then re-enrol worker on next run
                        lobjEmployeePensionFund.OptIn = False
                        lblnOK = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", lobjEmployeePensionFund)
                    End If
                End If
            Next lobjEmployeePensionFund

        End If

        'handle a negative pensionable pay
        If rdblPensionablePay3 < 0 Then
            ' Runs once when the pay has any pension rows.
            If mcolPayPensionFunds.Count > 0 Then
                ' In bulk runs the AE pay rows are removed and a pay anomaly is logged.
                ' Interactively the user is asked: No removes the AE pay rows, and Yes keeps a
                ' negative contribution.
                If gobjGlobalData.BulkProcess Then
                    RemoveAEPayPension()
                    lblnOK = InsertReportPayAnomalyRecord(vstrEmployee, vstrStaffNumber, "Pensionable pay is negative. Pension not calculated.", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                Else
                    lstrError = "The pensionable pay is negative." & vbNewLine & vbNewLine & "Do you want to calculate a negative pension contribution?"

                    lngButton = MsgBox(lstrError, MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)

                    If lngButton = vbNo Then
                        RemoveAEPayPension()
                    End If
                End If
            End If
        End If

        ' The employee is saved once more at the end, with the portal row marked as updated even
        ' when nothing else changed.
        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUnchanged Then
            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmRowStatus.qgUpdated
        End If
        lblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

        If rblnRefund = True Then
            ' On a refund the caller receives pensionable pay with its sign turned, so 1500 comes
            ' back as -1500.
            rdblPensionablePay3 = rdblPensionablePay3 * -1
        End If

        Return mblnAutoEnrolEmployee

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' Errors with source GALNETEC are relabelled, then every error is re-raised to the caller.
        If UCase$(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMain.ReturnAEPension"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo PROC_EXIT

    End Function
    ''' <summary>
    ''' Assesses the employee's auto enrolment category from this period's qualifying earnings
    ''' (pensionable pay and gross-upable qualifying earnings) and age. An eligible jobholder is
    ''' flagged through rblnEJThisPeriod; an employee who opted in stays at least a jobholder. The
    ''' postponement is then to be considered.
    ''' </summary>
    Private Sub PopulateEmployeeAECategory(ByVal vlngPKEmployee As Integer, ByVal vdtmPeriodEnd As Date, ByVal vobjPAYEX As QPAYE1819.PAYEX,
                                           ByVal vdblPensionablePay As Double, ByRef rblnEJThisPeriod As Boolean, ByVal vblnOptIn As Boolean,
                                           ByVal vdblGrossUpableQE As Double, ByRef rblnPostponementConsidered As Boolean, ByVal vblnPastDate As Boolean)
        Dim enmCategory As GalneRen.AutoEnrolment.Enums.AutoEnrolmentCategory

        ' Category is assessed on pensionable pay plus gross-upable qualifying earnings, so 700
        ' and 50 are assessed as 750 for the pay frequency description and date of birth.
        enmCategory = VALRAVAN.clsEmployee.GetAECategoryFromEarningsAndDOB(vdblPensionablePay + vdblGrossUpableQE, PayFrequencyDescription(CInt(mObjPay.FKLUPayFrequency)),
                                                                           gobjGlobalData.CurrentEmployee.DOB)
        ' An employee opting in is lifted from non-eligible jobholder or entitled worker to
        ' jobholder. Any other category is left as assessed.
        If vblnOptIn And (enmCategory = GalneRen.AutoEnrolment.Enums.AutoEnrolmentCategory.NonEligibleJobHolder Or
                          enmCategory = GalneRen.AutoEnrolment.Enums.AutoEnrolmentCategory.EntitledWorker) Then
            enmCategory = GalneRen.AutoEnrolment.Enums.AutoEnrolmentCategory.JobHolder
        End If
        gobjGlobalData.CurrentEmployee.AECategory = enmCategory
        ' Only an assessed eligible jobholder sets the flag, so an opted-in worker lifted to
        ' jobholder does not count as eligible this period.
        rblnEJThisPeriod = (enmCategory = GalneRen.AutoEnrolment.Enums.AutoEnrolmentCategory.EligibleJobHolder)
        rblnPostponementConsidered = True
    End Sub

End Class
