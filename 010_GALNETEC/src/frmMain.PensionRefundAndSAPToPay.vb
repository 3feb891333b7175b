' Works out pension refund totals and weekly SAP amounts for the employee in
' gobjGlobalData.CurrentEmployee and the pay held in mObjPay. RefundPension adds up auto-enrolment
' contributions taken from pays after the date returned by GetDateAEPensionRestartedByFKEmployee,
' adds opt-out amounts and the employee's already-paid values, and hands back the totals and a
' fund key through ByRef arguments. CopyEmpPensionFundToPayPensionFund copies one employee fund
' onto a pay fund and stores its contribution values in form fields chosen by fund kind.
' CopyEmpSAPToPaySAP sets up the SAP week dates, adds one pay SAP row for each of up to 39 weeks
' that ends inside the current pay period, adds the due amounts to mObjPay.SAP and writes the
' average weekly earnings back to the employee SAP record. Each function renames errors raised
' with the source "GALNETEC" and raises them again.
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports CYRITO
Imports CYRITO.clsEmployee
Imports CYRITO.clsPay
Imports CYRITO.clsPays
Imports GalneRen.Generic.Constants.clsDefaultColumnValues
Imports GalneRen.AutoEnrolment.Enums
Imports CYRITO.clsEmployeePensionFund
Imports CYRITO.clsEmployeePensionFunds

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Save Last Year Pay Pension Values"

#End Region

    ''' <summary>
    ''' Returns the refund totals through the four ByRef amounts and a fund key through
    ''' rlngFKPensionFund. rlngFKPensionFund is not cleared on entry, so a non-zero value from the
    ''' caller stays unless a matching fund overwrites it, and it also stops the ReturnAEPension
    ''' lookup at the end.
    ''' </summary>
    Private Function RefundPension(ByRef rlngFKPensionFund As Long, ByRef rdblEEPensionRefund As Double, ByRef rdblERPensionRefund As Double, ByRef rdblEmpAVCValueRefund As Double, ByRef rdblGovPenContributionRefund As Double) As Boolean

        Dim lintPayRef As Integer

        Dim dtmPayReferencePeriodStartDate As Date

        Dim dtmPayReferencePeriodEndDate As Date

        Dim blnSuccess As Boolean = True

        Dim objAutoEnrolHistory As New VALRAVAN.clsAutoEnrolHistory

        Dim objLastYearPays As CYRITO.clsLastYearPays

        Dim objLastYearPay As CYRITO.clsLastYearPay

        Dim objPayPensionFunds As CYRITO.clsPayPensionFunds

        Dim objPayPensionFund As CYRITO.clsPayPensionFund

        ' Starts at 0 and is fixed by the first AE fund that matches; from then on it filters out
        ' every other fund, so only one fund's pay amounts are summed.
        Dim lngFKPensionFund As Long

        Dim dblEEPension As Double

        Dim dblERPension As Double

        Dim dblEmployeeAVCValue As Double

        Dim dblGovernmentContributions As Double

        Dim dtmDateAEPensionRestarted As Date

        Dim lngPayRef As Long

        Dim objPays As CYRITO.clsPays

        On Error GoTo ErrorHandler

        blnSuccess = True

        ' Pays whose reference period starts strictly after this date are refunded, and opt-out
        ' rows are checked against the same date further down.
        dtmDateAEPensionRestarted = objAutoEnrolHistory.GetDateAEPensionRestartedByFKEmployee(gobjGlobalData.CurrentEmployee.PKEmployee)

        objPays = New CYRITO.clsPays

        'get all the payrecords for the employee for the year

        blnSuccess = gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, objPays)

        ' Walks the collection from its last item to its first, so the fund fixed below is the
        ' first matching one met in that order.
        For lngPayRef = objPays.Count To 1 Step -1

            ' Fills dtmPayReferencePeriodStartDate for this pay, and that date decides whether the
            ' pay counts.
            ReturnPayReferencePeriod(gobjGlobalData.CurrentCompany.PRPalignedToTaxperiod, objPays.Item(lngPayRef).PayDate, objPays.Item(lngPayRef).FKLUPayFrequency, objPays.Item(lngPayRef).TaxWM, gobjGlobalData.CurrentEmployee.PKEmployee, gobjGlobalData.CurrentCompany.PKCompany, lintPayRef, gobjGlobalData.CurrentCompany.enmPayPeriodPRPType, dtmPayReferencePeriodEndDate, dtmPayReferencePeriodStartDate)

            ' Dates are compared as Julian numbers with a strict greater-than, so a period that
            ' starts on the restart date itself is left out.
            If CDate2Julian(dtmPayReferencePeriodStartDate) > CDate2Julian(dtmDateAEPensionRestarted) Then

                objPayPensionFunds = New CYRITO.clsPayPensionFunds

                ' A False return from the lookup skips this pay rather than failing the refund.
                If gobjCYRITO.TorteTecSelectEntityByFK("PayPensionFund", "Pay", objPays.Item(lngPayRef).PKPay, objPayPensionFunds, "") Then

                    'will need to refund each and every pension taken off since the pension has been stopped

                    For Each objPayPensionFund In objPayPensionFunds.CollectionObj

                        'don't refund the payment taken early
                        'firstly try for the last fund pensioned into

                        If objPayPensionFund.AEPension = True And Not objPayPensionFund.FKPay = mObjPay.PKPay And (lngFKPensionFund = 0 Or objPayPensionFund.FKPensionFund = lngFKPensionFund) Then

                            ' Rows on the pay being processed (mObjPay) are excluded. Example: if
                            ' the last pay in the collection holds AE fund 7 and an earlier pay
                            ' holds AE fund 5, fund 7 is fixed here and fund 5's amounts are never
                            ' added.
                            lngFKPensionFund = objPayPensionFund.FKPensionFund

                            'return the latest fund taken
                            rlngFKPensionFund = objPayPensionFund.FKPensionFund

                            'return the ee pension for that fund
                            dblEEPension += objPayPensionFund.MPEE

                            'return the er pension for that fund
                            dblERPension += objPayPensionFund.MPER

                            'return the employee avc value for that fund
                            dblEmployeeAVCValue += objPayPensionFund.EmpAVCValue

                            'return the government contributions for that fund
                            dblGovernmentContributions += objPayPensionFund.GovPenContribution

                        End If

                    Next

                End If

            End If

        Next

        objLastYearPays = New CYRITO.clsLastYearPays

        'don't forget refunds of any amounts been opted out on the website
        If gobjCYRITO.TorteTecSelectEntityByFK("LastYearPay", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objLastYearPays, "") Then

            ' Opt-out rows feed the same running totals, but no fund filter applies to them.
            For Each objLastYearPay In objLastYearPays.CollectionObj

                'amount opted out is after the date of the last pension stop, after the joining date and after the TUPE date
                If CDate2Julian(objLastYearPay.PayDate) > CDate2Julian(dtmDateAEPensionRestarted) And CDate2Julian(objLastYearPay.PayDate) > CDate2Julian(gobjGlobalData.CurrentEmployee.JoinDate) And CDate2Julian(objLastYearPay.PayDate) > CDate2Julian(gobjGlobalData.CurrentEmployee.TUPE) Then

                    ' All three date tests must pass, so a row dated on the restart, join or TUPE
                    ' date itself is not refunded.
                    dblEEPension += objLastYearPay.OptOutEeContributions

                    dblERPension += objLastYearPay.OptOutErContribs

                    dblEmployeeAVCValue += objLastYearPay.OptOutAVCContributions

                    dblGovernmentContributions += objLastYearPay.OptOutGovContributions

                End If

            Next

        End If

        'add to refund of main pension amount

        dblEEPension += gobjGlobalData.CurrentEmployee.AlreadyPaidEEPension

        ' Already-paid amounts are added every time. There is no already-paid government figure,
        ' so that total comes only from pay funds and opt-out rows.
        dblERPension += gobjGlobalData.CurrentEmployee.AlreadyPaidERPension

        dblEmployeeAVCValue += gobjGlobalData.CurrentEmployee.AlreadyPaidAVCPension

        ' The fallback fund lookup runs only when no key is set and the four totals add up to more
        ' than zero. For example, all-zero totals leave the key at 0.
        If rlngFKPensionFund = 0 And (dblEEPension + dblERPension + dblEmployeeAVCValue + dblGovernmentContributions) > 0 Then

            'then an auto enrol pension was deducted but the funds has slipped through, ie no funds has been saved in the last year pay table but a deduction has been made, maybe wrong action message has been clicked when saving one pay

            ReturnAEPension(rlngFKPensionFund, gobjGlobalData.CurrentCompany.PKCompany)

        End If

        ' The amount outputs are written only once every total is complete, so a raised error
        ' leaves them as the caller passed them. rlngFKPensionFund is the exception, because it
        ' may already have been set inside the loop.
        rdblEEPensionRefund = dblEEPension

        rdblERPensionRefund = dblERPension

        rdblEmpAVCValueRefund = dblEmployeeAVCValue

        rdblGovPenContributionRefund = dblGovernmentContributions

        RefundPension = True

        Exit Function

ErrorHandler:

        ' Only errors raised under the bare "GALNETEC" source are renamed. The error is always
        ' re-raised, so this function never returns False.
        If UCase(Err.Source) = "GALNETEC" Then

            Err.Source = "frmMain.RefundPension"

        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Copies the scheme, rate and contribution settings of one employee fund onto a pay fund. Each
    ''' call overwrites the stored pair for its fund kind, so when there are several funds of one
    ''' kind, the last one copied is what is held.
    ''' </summary>
    Private Function CopyEmpPensionFundToPayPensionFund(ByRef robjPayPensionFund As clsPayPensionFund, vobjEmployeePensionFund As clsEmployeePensionFund) As Boolean

        On Error GoTo ErrorHandler

        CopyEmpPensionFundToPayPensionFund = True

        With robjPayPensionFund

            ' The keys are not taken from the employee fund. Both are set to -1, and only the
            ' settings below are copied.
            .PKPayPensionFund = -1

            .FKPay = -1

            .FKPensionFund = vobjEmployeePensionFund.FKPensionFund

            .FKLUPensionSchemeType = vobjEmployeePensionFund.FKLUPensionSchemeType

            .EmployeeSchemeRef = vobjEmployeePensionFund.EmployeeSchemeRef

            .MPEE = vobjEmployeePensionFund.MPEE

            .MPER = vobjEmployeePensionFund.MPER

            .MainPension = vobjEmployeePensionFund.MainPension

            .EmployeePercentage = vobjEmployeePensionFund.EmployeePercentage

            .EmployerPercentage = vobjEmployeePensionFund.EmployerPercentage

            .EePercent = vobjEmployeePensionFund.EePercent

            .ErPercent = vobjEmployeePensionFund.ErPercent

            .Limits = vobjEmployeePensionFund.Limits

            .EmployerPaysEeNIRebate = vobjEmployeePensionFund.EmployerPaysEeNIRebate

            .AEPension = vobjEmployeePensionFund.AEPension

            .EeAVCPercentage = vobjEmployeePensionFund.EeAVCPercentage

            .EEPerAVCValue = vobjEmployeePensionFund.EEPerAVCValue

            .EmpAVCValue = vobjEmployeePensionFund.EmpAVCValue

            .SalaryExchange = vobjEmployeePensionFund.SalaryExchange

            .FKAEGroup = vobjEmployeePensionFund.FKAEGroup

            .FKPaymentSource = vobjEmployeePensionFund.FKPaymentSource

            ' Turns the numeric reinvestment value into a flag: 0 gives False, and any other
            ' value, negatives included, gives True.
            .ERNISavingIncluded = vobjEmployeePensionFund.ErNICReinvestment <> 0

            .ReinvestAllEmployeeSavings = vobjEmployeePensionFund.ReinvestAllEmployeeSavings

        End With

        'check if it is the main fund
        If vobjEmployeePensionFund.MainPension = True Then

            ' This branch is checked first, so a fund flagged both main and AE is stored only as
            ' the main pension.
            mdblSavePensionMainEeValue = vobjEmployeePensionFund.MPEE

            mdblSavePensionMainErValue = vobjEmployeePensionFund.MPER


        Else

            'if not the main pension then check, could be ae pension or could be an extra pension
            If vobjEmployeePensionFund.MainPension = False And vobjEmployeePensionFund.AEPension = False Then

                ' A fund that is neither main nor AE is stored as the additional pension.
                mdblSavePensionAddEeValue = vobjEmployeePensionFund.MPEE

                mdblSavePensionAddErValue = vobjEmployeePensionFund.MPER

            Else

                If vobjEmployeePensionFund.AEPension = True Then

                    'save the contributions in case a payment is not made, ie unpaid leave
                    mdblSaveAEPensionEeValue = vobjEmployeePensionFund.MPEE

                    mdblSaveAEPensionErValue = vobjEmployeePensionFund.MPER

                    ' Only the AE branch also stores the AVC value.
                    mdblSaveAEAVCPenEeValue = vobjEmployeePensionFund.EmpAVCValue


                End If

            End If

        End If

        Exit Function

ErrorHandler:

        If UCase(Err.Source) = "GALNETEC" Then

            Err.Source = "frmMain.CopyEmpPensionFundToPayPensionFund"

        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Adds pay SAP rows for mObjPay based on the employee SAP record. Returns the result of the
    ''' employee update when week 39 is reached, and True otherwise.
    ''' </summary>
    Public Function CopyEmpSAPToPaySAP(vobjEmployeeSAP As clsEmployeeSAP) As Boolean

        On Error GoTo ErrorHandler

        Dim lngWM As Integer

        Dim dblAverageWeeklyEarnings As Double

        Dim lngReturnCode As Integer

        Dim dblSAPLEL As Double

        Dim dtmFirstDayOfSick As Date

        Dim dtmCurrentSick As Date

        Dim dtmSAPStartDate As Date

        Dim dtmSAPEndDate As Date
        Dim blnSuccess As Boolean = True
        Dim objLastYearPays As clsLastYearPays

        Dim objPAYEX As New QPAYE1819.PAYEX

        Dim strPayFrequency As String

        Dim dtmPreviousPayDate As Date

        Dim objLUPayFrequency As clsLUPayFrequencys

        Dim objClsAvgWeeklyEarnings As frmAverageWeeklyEarnings

        Dim dtmLastSundayMarch17th As Date

        Dim dblSAPHigher As Double

        Dim intWeeksSAP As Integer

        With vobjEmployeeSAP

            ' A leave date later than the default check value becomes SAPStop on the passed
            ' record.
            If gobjGlobalData.CurrentEmployee.LeaveDate > dtm_DEFAULT_VALUE_CHECKING Then

                .SAPStop = gobjGlobalData.CurrentEmployee.LeaveDate

            End If

            ' SAP week dates are set only when MatchNotified is set. Otherwise the start and end
            ' dates keep their Date defaults.
            If .MatchNotified > dtm_DEFAULT_VALUE_CHECKING Then

                dtmFirstDayOfSick = .MatchNotified
                ' Steps back to the Sunday on or before MatchNotified. Example: a Wednesday 10th
                ' gives Sunday 7th, and dtmCurrentSick becomes Saturday 13th, the date later used
                ' for the earnings calculation.
                Do Until Weekday(dtmFirstDayOfSick, FirstDayOfWeek.Sunday) = vbSunday
                    'look for the previous Sunday
                    dtmFirstDayOfSick = DateAdd(DateInterval.Day, -1, dtmFirstDayOfSick)
                Loop
                'create a start end date for the week the sunday falls into
                dtmCurrentSick = DateAdd(DateInterval.Day, 6, dtmFirstDayOfSick)

                ' And binds tighter than Or, so this reads as (no actual date and a notified
                ' start) or (actual date on or after the notified start). The checks that follow
                ' can overwrite the result.
                If .ActualDate <= dtm_DEFAULT_VALUE_CHECKING And .NotifiedLeaveStart > dtm_DEFAULT_VALUE_CHECKING Or .ActualDate >= .NotifiedLeaveStart Then

                    dtmSAPStartDate = .NotifiedLeaveStart

                End If

                ' If the actual date falls before the notified start, SAP starts the next day.
                ' Example: actual 3rd and notified 10th give a start on the 4th.
                If .ActualDate > dtm_DEFAULT_VALUE_CHECKING And .ActualDate < .NotifiedLeaveStart Then

                    dtmSAPStartDate = DateAdd(DateInterval.Day, 1, .ActualDate)

                End If

                ' When neither an actual nor a notified date is set, ExpectedDate wins over
                ' anything chosen above.
                If .ActualDate > dtm_DEFAULT_VALUE_CHECKING And .NotifiedLeaveStart <= dtm_DEFAULT_VALUE_CHECKING Then

                    dtmSAPStartDate = DateAdd(DateInterval.Day, 1, .ActualDate)

                Else

                    If .NotifiedLeaveStart <= dtm_DEFAULT_VALUE_CHECKING And .ActualDate <= dtm_DEFAULT_VALUE_CHECKING Then

                        dtmSAPStartDate = .ExpectedDate

                    End If

                End If

                ' Each SAP week covers seven days, running from the start date to start plus 6.
                dtmSAPEndDate = DateAdd(DateInterval.Day, 6, dtmSAPStartDate)

            End If

            ' A zero or negative figure on the record becomes 0, which makes the loop calculate
            ' earnings.
            If .AverageWeeklyEarnings > 0 Then

                AverageWeeklyEarningsSAP = .AverageWeeklyEarnings

            Else

                AverageWeeklyEarningsSAP = 0

            End If

        End With

        With mcolPaySAPs

            'first get the previous pay date so we can find out whether sap has been paid since then

            dtmPreviousPayDate = mObjPay.PayDate

            ' The search starts the day before this pay's date, so the current pay date is not
            ' returned as its own previous date.
            dtmPreviousPayDate = DateAdd(DateInterval.Day, -1, dtmPreviousPayDate)

            'find the immediately prior previous pay date from the given pay date

            FindPreviousPayDate(dtmPreviousPayDate, mObjPay.FKEmployee)

            ' If no earlier pay is found, the latest last-year pay (the last item) is tried.
            ' Failing that, the date goes back one period by pay frequency: a weekly pay on the
            ' 20th gives the 13th, and a monthly pay on 31 May gives 30 April. Any other frequency
            ' leaves the default date.
            If dtmPreviousPayDate <= dtm_DEFAULT_VALUE_CHECKING Then

                objLastYearPays = New clsLastYearPays

                'if not in pay then try last year pay
                If gobjCYRITO.TorteTecSelectLastYearPaysLatestbyEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, objLastYearPays) = True Then

                    dtmPreviousPayDate = objLastYearPays.Item(objLastYearPays.Count).PayDate

                End If

                If dtmPreviousPayDate <= dtm_DEFAULT_VALUE_CHECKING Then

                    objLUPayFrequency = New clsLUPayFrequencys

                    If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", gobjGlobalData.CurrentEmployee.FKLUPayFrequency, objLUPayFrequency) = True Then

                        strPayFrequency = UCase(objLUPayFrequency.Item(1).PayFrequency)

                        Select Case strPayFrequency

                            Case "MONTHLY"

                                dtmPreviousPayDate = DateAdd(DateInterval.Month, -1, mObjPay.PayDate)

                            Case "WEEKLY"

                                dtmPreviousPayDate = DateAdd(DateInterval.Day, -7, mObjPay.PayDate)

                            Case "2-WEEKLY"

                                dtmPreviousPayDate = DateAdd(DateInterval.Day, -14, mObjPay.PayDate)

                            Case "4-WEEKLY"

                                dtmPreviousPayDate = DateAdd(DateInterval.Day, -28, mObjPay.PayDate)

                            Case "QUARTERLY"

                                dtmPreviousPayDate = DateAdd(DateInterval.Month, -3, mObjPay.PayDate)

                            Case "HALF-YEARLY"

                                dtmPreviousPayDate = DateAdd(DateInterval.Month, -6, mObjPay.PayDate)

                        End Select

                    End If

                End If

            End If

            ' The loop runs 39 times, with lngWM from 0 to 38, and WeekNo becomes 1 to 39.
            intWeeksSAP = 38

            For lngWM = 0 To intWeeksSAP

                ' A week counts only if its end falls after the previous pay date and on or before
                ' this pay date. Example: for a monthly pay on 30 April with 31 March before it, a
                ' week ending 2 April counts and one ending 31 March does not.
                If dtmSAPEndDate <= mObjPay.PayDate And dtmSAPEndDate > dtmPreviousPayDate Then

                    'just in case any budget changes have effected the SAP rates then make sure that we use the right percentages for this year
                    ReturnSundayInWeek(CDate("06/04/2018"), dtmLastSundayMarch17th)

                    ' Weeks that start before the Sunday returned for 06/04/2018 use the rates of
                    ' the tax year before the first four digits of gobjGlobalData.TaxYear. All
                    ' other weeks use that year.
                    If dtmSAPStartDate < dtmLastSundayMarch17th Then
                        With objPAYEX
                            ' Rates are reloaded only when the loaded year differs, so later weeks
                            ' in the same year reuse the loaded rates and dblSAPLEL. PAYErr is
                            ' preset to 32767, so any non-zero value left after NIC and SAPRATES
                            ' raises an error.
                            If .TaxYear <> CInt(LeftString(gobjGlobalData.TaxYear, 4)) - 1 Then

                                .TaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4)) - 1

                                .PAYErr = 32767

                                .PayDate = 0

                                .NIC()

                                .SAPRATES()

                                If .PAYErr <> 0 Then

                                    Err.Raise(vbObjectError + 1, "frmMain.CopyEmpSAPToPaySAP", "Error " & .PAYErr & " occurred in PAYE1819.DLL")

                                End If

                                dblSAPLEL = CDbl(objPAYEX.SAPLower)

                            End If
                        End With

                    Else
                        With objPAYEX
                            ' This is the same reload for the current tax year, and it switches
                            ' back if an earlier week loaded the prior year.
                            If .TaxYear <> CInt(LeftString(gobjGlobalData.TaxYear, 4)) Then

                                .TaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4))

                                .PAYErr = 32767

                                .PayDate = 0

                                .NIC()

                                .SAPRATES()

                                If .PAYErr <> 0 Then

                                    Err.Raise(vbObjectError + 1, "frmMain.CopyEmpSAPToPaySAP", "Error " & .PAYErr & " occurred in PAYE1819.DLL")

                                End If

                                dblSAPLEL = CDbl(objPAYEX.SAPLower)

                            End If
                        End With
                    End If

                    ' A new row is added for each counted week, and .Item(.Count) refers to that
                    ' row from here on.
                    .Add("")

                    .Item(.Count).FKPay = mObjPay.PKPay

                    BasicPayAdjustment = vobjEmployeeSAP.BasicAdjustment

                    ' Earnings are worked out only while the value is 0. Once it is non-zero,
                    ' later weeks reuse it. If the calculation fails, the user is asked through
                    ' the dialog, searching from dtmCurrentSick.
                    If AverageWeeklyEarningsSAP = 0 Then

                        If CalculateAverageWeeklyEarnings(dblAverageWeeklyEarnings, dtmCurrentSick, mObjPay.FKEmployee, mObjPay.TaxWM, lngReturnCode, False) = False Then
                            ' if not, perhaps due to not enough pays then, try again but this time
                            ' we need to request a date and then pass in the average weekly

                            objClsAvgWeeklyEarnings = New frmAverageWeeklyEarnings

                            objClsAvgWeeklyEarnings.SearchDate = dtmCurrentSick

                            objClsAvgWeeklyEarnings.ShowDialog()

                            ' The dialog value is used as returned. If it is 0, the next counted
                            ' week tries the calculation again.
                            AverageWeeklyEarningsSAP = objClsAvgWeeklyEarnings.AverageWeeklyEarnings

                            objClsAvgWeeklyEarnings.Dispose()

                        Else

                            If AverageWeeklyEarningsSAP <> -1 Then

                                AverageWeeklyEarningsSAP = dblAverageWeeklyEarnings

                            End If

                        End If

                    End If

                    ' Below the LEL, the row is marked not due with an amount of 0, and nothing is
                    ' added to mObjPay.SAP.
                    If AverageWeeklyEarningsSAP < vobjEmployeeSAP.LEL Then

                        .Item(.Count).SAPAmount = 0

                        .Item(.Count).SAPNotDueReason = "Average weekly earnings are less than the LEL"

                        .Item(.Count).SAPNotDue = True

                        .Item(.Count).SAPStartDate = dtmSAPStartDate

                        .Item(.Count).SAPEndDate = dtmSAPEndDate

                    Else
                        'round the sap to the nearest penny

                        dblSAPHigher = Math.Round(AverageWeeklyEarningsSAP * CDbl(objPAYEX.SAPHigher / 100) + 0.005, 2)

                        ' dblSAPHigher is SAPHigher percent of earnings plus half a penny, rounded
                        ' to two places. For example, 250.01 at 90 gives 225.009 + 0.005 =
                        ' 225.014, which rounds to 225.01. Since lngWM counts from 0, with
                        ' SAPWeeksatHigherRate at 6, weeks 1 to 6 take the higher amount.
                        If lngWM < objPAYEX.SAPWeeksatHigherRate Then

                            If AverageWeeklyEarningsSAP > 0 Then

                                .Item(.Count).SAPAmount = dblSAPHigher

                            Else

                                .Item(.Count).SAPAmount = 0

                            End If

                            .Item(.Count).FirstSixWeeks = True

                        Else

                            ' Later weeks pay the lower of the two figures. For example, a higher
                            ' amount of 225.01 against an SAPLower of 150.00 pays 150.00.
                            If dblSAPHigher > dblSAPLEL Then

                                .Item(.Count).SAPAmount = dblSAPLEL

                            Else

                                .Item(.Count).SAPAmount = dblSAPHigher

                            End If

                            .Item(.Count).FirstSixWeeks = False

                        End If

                        .Item(.Count).SAPNotDue = False

                        .Item(.Count).SAPNotDueReason = ""

                        ' Only due weeks add to the pay's SAP total.
                        mObjPay.SAP += .Item(.Count).SAPAmount

                        .Item(.Count).SAPStartDate = dtmSAPStartDate

                        .Item(.Count).SAPEndDate = dtmSAPEndDate

                    End If

                    ' Count is at least 1 after the Add above, and WeekNo is one-based.
                    If .Count > 0 Then

                        .Item(.Count).WeekNo = lngWM + 1

                    End If

                End If

                ' Both dates move on every pass, counted or not, so lngWM stays the week number
                ' measured from the SAP start.
                dtmSAPStartDate = DateAdd(DateInterval.Day, 7, dtmSAPStartDate)
                dtmSAPEndDate = DateAdd(DateInterval.Day, 7, dtmSAPEndDate)

            Next

        End With

        ' A last row with WeekNo 39 means the final SAP week fell in this pay. The employee is
        ' then marked as an irregular payment, portal status 1 is moved to 2, and the employee is
        ' saved. The save result becomes the return value.
        If mcolPaySAPs.Count > 0 Then

            'if the sap has past the WEEKS period then take the employee out of payroll

            If mcolPaySAPs.Item(mcolPaySAPs.Count).WeekNo = 39 Then

                gobjGlobalData.CurrentEmployee.IrregularPayment = True

                If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 1 Then

                    gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 2

                End If

                blnSuccess = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

            End If

        End If

        ' Writing the value back lets the next call pick it up through the greater-than-zero check
        ' near the start, instead of recalculating.
        vobjEmployeeSAP.AverageWeeklyEarnings = AverageWeeklyEarningsSAP

        CopyEmpSAPToPaySAP = blnSuccess

        Exit Function

ErrorHandler:

        ' Errors raised inside this function, including the PAYErr ones, already carry
        ' "frmMain.CopyEmpSAPToPaySAP" as their source and pass through unchanged.
        If UCase(Err.Source) = "GALNETEC" Then

            Err.Source = "frmMain.CopyEmpSAPToPaySAP"

        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

End Class
