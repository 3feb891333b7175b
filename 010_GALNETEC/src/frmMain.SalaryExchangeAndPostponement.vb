Option Strict Off
Option Explicit On

Imports CYRITO
Imports GalneRen.Generic.Enums
Imports GALNETEC.modMain
Imports GALNETEC.Routines.Payroll.PayTransfer
Imports TALMEVIKCommon1819BLL.clsDatasetCommon


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ' SMART Pension ReInvestment Calculation
    Public Sub CalculateSmartPensionReinvestment(ByVal blnRefundSalarySacPension As Double, ByVal dblNetPayPreSalaryExchange As Double, ByVal dblTaxEmployeePreSalaryExchange As Double, ByVal dblNIEmployeePreSalaryExchange As Double, ByVal lngSalaryExchangePKAdditionDeduction As Integer, ByVal objPayPension As CYRITO.clsPayPensionFund, ByVal objPAYEX As QPAYE1819.PAYEX)

        'Smart Reinvestment required dependant on 3 factors
        ' 1. Do we have an AE pension (not smart)?
        ' 2. Is it reinvest workers price difference in the pension asked
        ' 3. Is it Salary Exchange?

        'We then continue to adjust the tax and NIE by the difference in tax and NIE between the two situations (reality and with ReInvestment)
        'We will align the NIE and Tax and think about grossing up just after this.

        'Is the pension valid for this calc (AE, smart ?)
        '---------------------------------------------------------

        If objPAYEX Is Nothing Then Exit Sub

        Dim dblChangeInvestment As Double = 0
        Dim dblnet As Double = 0
        Dim dblneti As Double = 0

        Try

            ' blnRefundSalarySacPension is a Double; reinvestment runs only when it is exactly 0
            ' and the fund reinvests all employee savings.
            If blnRefundSalarySacPension = 0 And objPayPension.ReinvestAllEmployeeSavings = True Then


                'Adjust the PayTaxNIC by the difference in net pay until the net pay matches the net pay before salary exchange
                dblneti = objPAYEX.PayTaxNIC

                ' Each pass moves PayTaxNIC away from its starting value (dblneti) by the running
                ' total of net pay surplus, then reruns PAYE. The loop ends only when both net
                ' pays agree to the penny. For example, if net pay is 1010.00 against 1000.00
                ' before the exchange, PayTaxNIC drops by 10.00 and PAYE is run again.
                Do Until CDbl(Math.Round(objPAYEX.NetPay, 2)) = Math.Round(dblNetPayPreSalaryExchange, 2)

                    dblChangeInvestment = CDbl(objPAYEX.NetPay) - dblNetPayPreSalaryExchange
                    dblnet = dblnet + dblChangeInvestment
                    objPAYEX.PayTaxNIC = Math.Round(dblneti - dblnet, 2)
                    objPAYEX.PAYE()
                Loop

                ' The reinvestment is the total amount taken off PayTaxNIC, rounded to two
                ' decimals.
                mObjPay.SmartPensionReinvestment = Math.Round(dblnet, 2)

                'Finished with the SMART Pension Reinvestment Calculation therefore, lets get the Tax and NIE
                '---------------------------------------------------------
                mObjPay.EETaxReinvestment = ReturnEmployeeTaxReinvestment(objPayPension, dblTaxEmployeePreSalaryExchange, CDbl(objPAYEX.TaxTP))
                mObjPay.EENICReinvestment = ReturnEmployeeNICReinvestment(objPayPension, dblNIEmployeePreSalaryExchange, CDbl(objPAYEX.NIEE))

                ' Salary exchange pension, the matching pay addition and gross pay are each
                ' reduced by the same reinvestment amount.
                Me.SalaryExchangePension = Me.SalaryExchangePension - mObjPay.SmartPensionReinvestment

                ' Deduct the reinvestment value from the salary exchange payaddition
                ' ------------------------------------------------------------------------
                AddReinvestmentSavingsToSalaryExchangePayAddition(lngSalaryExchangePKAdditionDeduction, mObjPay.SmartPensionReinvestment)

                ' Remove the reinvestment savings from gross pay
                '-------------------------------------------------------------------------
                mObjPay.GrossPay -= mObjPay.SmartPensionReinvestment
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ' Function to Return the Salary Exchange Pension Type - normal or smart
    Public Function ReturnSalaryExchangePensionType() As GalneRen.AutoEnrolment.Enums.SalaryExchangePensionType

        ' Blank is returned when no fund qualifies.
        ReturnSalaryExchangePensionType = GalneRen.AutoEnrolment.Enums.SalaryExchangePensionType.DeductionFromGross

        ' Get the pension 
        Dim objPensionFund As CYRITO.clsPayPensionFund = New CYRITO.clsPayPensionFund

        Try
            ' Check each pension fund for an AE salary exchange pension
            For Each objPensionFund In mcolPayPensionFunds.CollectionObj
                ' The loop does not stop at a match, so the last qualifying fund decides the type.
                ' The smart check does not look at the SalaryExchange flag.
                If objPensionFund.AEPension = True And objPensionFund.ReinvestAllEmployeeSavings Then
                    ReturnSalaryExchangePensionType = GalneRen.AutoEnrolment.Enums.SalaryExchangePensionType.SmartSalaryExchange

                    ' Just Salary Exchange
                ElseIf objPensionFund.AEPension = True And objPensionFund.SalaryExchange Then
                    ReturnSalaryExchangePensionType = GalneRen.AutoEnrolment.Enums.SalaryExchangePensionType.SalaryExchange
                End If
            Next

        Catch ex As Exception
            Throw
        End Try


    End Function

    ' Is the addition an AVC salary exchange addition
    ' ------------------------------------------------------------------------------------------------
    Private Function IsAVCSalaryExchangeAddition(ByVal lngFKAdditionDeduction As Integer) As Boolean

        Dim objAVCSalaryExchangeNormalAddition As CYRITO.clsAdditionDeductions
        Dim bln_SELECT_RESULTS As Boolean

        IsAVCSalaryExchangeAddition = False

        ' Keys below 1 return False without querying.
        If lngFKAdditionDeduction < 1 Then Exit Function

        objAVCSalaryExchangeNormalAddition = New CYRITO.clsAdditionDeductions
        bln_SELECT_RESULTS = False

        bln_SELECT_RESULTS = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", lngFKAdditionDeduction, objAVCSalaryExchangeNormalAddition)

        If bln_SELECT_RESULTS Then

            ' Only the first selected row is checked. Contains is case-sensitive, so only the
            ' upper-case text "AVC" matches.
            If objAVCSalaryExchangeNormalAddition.Item(1).Description.Contains("AVC") = True And objAVCSalaryExchangeNormalAddition.Item(1).SalaryExchange = True Then

                IsAVCSalaryExchangeAddition = True
            Else
                IsAVCSalaryExchangeAddition = False

            End If

        End If

    End Function

    'Return the Employee NIC and tax before Salary Exchange Pension Type
    Public Sub ReturnPreSalaryExchangeNIandTax(ByVal objPAYEX As QPAYE1819.PAYEX, ByVal lngCalculationType As modEnums.qgCalculationTypeEnum, ByRef rdblNIERPreSalaryExchange As Double, ByRef rdblNIEmployeePreSalaryExchange As Double, ByRef rdblTaxEmployeePreSalaryExchange As Double, ByRef rdblNetPayPreSalaryExchange As Double)

        Dim lngSalaryExchangePensionType As GalneRen.AutoEnrolment.Enums.SalaryExchangePensionType

        If objPAYEX Is Nothing Then Exit Sub

        Try
            lngSalaryExchangePensionType = ReturnSalaryExchangePensionType()

            ' Only a smart salary exchange fund recalculates and fills all four outputs.
            If lngSalaryExchangePensionType = GalneRen.AutoEnrolment.Enums.SalaryExchangePensionType.SmartSalaryExchange Then

                'There are two types of calculations
                ' 1. Net To Gross calc - everything requires the 'PayTaxNIC' Moved around and Call the PAYE Procedure
                'you can calculate net pay before and after tax adjustments

                ' 2. Standard calculation - Select everything and add if needed.

                If lngCalculationType = modEnums.qgCalculationTypeEnum.qgCalculationTypeNetToGross And lngSalaryExchangePensionType = GalneRen.AutoEnrolment.Enums.SalaryExchangePensionType.SmartSalaryExchange Then
                    'For net to gross we need to use the place of the PayTaxNIC move this around to get the line to break gross to 0 or tax diff to a min of 0. !ENSURE THAT LINE 1 OF CALC DOESN'T BREAK THE NEGATIVE NET PAY RULES
                    CalculateNetToGross(objPAYEX, False)
                Else
                    ' make sure that the gross to net calculation gets the correct details
                    objPAYEX.PAYE()
                End If

                ' These values are read after the recalculation above, so they describe pay before
                ' the exchange is applied.
                rdblNIERPreSalaryExchange = CDbl(objPAYEX.NIER)
                rdblNIEmployeePreSalaryExchange = CDbl(objPAYEX.NIEE)
                rdblNetPayPreSalaryExchange = CDbl(objPAYEX.NetPay)
                rdblTaxEmployeePreSalaryExchange = CDbl(objPAYEX.TaxTP)

                '  At the Salary Exchange Pension Level
            ElseIf lngSalaryExchangePensionType = GalneRen.AutoEnrolment.Enums.SalaryExchangePensionType.SalaryExchange Then

                ' For plain salary exchange only employer NIC is set; the other ByRef outputs keep
                ' whatever the caller passed in.
                rdblNIERPreSalaryExchange = CDbl(objPAYEX.NIER)

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ' Return Employee National Insurance Reinvestment
    ' ------------------------------------------------------------------------------------------
    Public Function ReturnEmployeeNICReinvestment(ByVal vobjPayPension As CYRITO.clsPayPensionFund, ByVal dblNIEmployeePreSalaryExchange As Double, ByVal vdblNIEE As Double) As Double

        ' Returns 0 when there is no pension. It also returns 0 unless the fund both reinvests
        ' savings and uses salary exchange.
        If vobjPayPension Is Nothing Then Return 0

        Dim dblNICReinvestment As Double = 0

        Try

            If vobjPayPension.ReinvestAllEmployeeSavings And vobjPayPension.SalaryExchange Then
                'First reset the EE NIC due to salary exchange
                'Tax adjust first by calcing the net pay less the tax for the normal salary exchange
                dblNICReinvestment = CDbl(dblNIEmployeePreSalaryExchange.ToString("0.00")) - CDbl((vdblNIEE).ToString("0.00"))
                dblNICReinvestment = CDbl(dblNICReinvestment.ToString("0.00"))
            End If

            Return dblNICReinvestment

        Catch ex As Exception
            Throw
        End Try

    End Function

    ' Return Employee Tax Reinvestment
    ' ------------------------------------------------------------------------------------------
    Public Function ReturnEmployeeTaxReinvestment(ByVal vobjPayPension As CYRITO.clsPayPensionFund, ByVal dblTaxEmployeePreSalaryExchange As Double, ByVal vdblTax As Double) As Double

        If vobjPayPension Is Nothing Then Return 0

        Dim dblTaxReinvestment As Double = 0

        Try

            If vobjPayPension.ReinvestAllEmployeeSavings And vobjPayPension.SalaryExchange Then
                'First reset the EE tax due to salary exchange
                'Tax adjust first by calcing the net pay less the tax for the normal salary exchange

                dblTaxReinvestment = CDbl(dblTaxEmployeePreSalaryExchange.ToString("0.00")) - CDbl((vdblTax).ToString("0.00"))
                dblTaxReinvestment = CDbl(dblTaxReinvestment.ToString("0.00"))
            End If

            Return dblTaxReinvestment

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub AddReinvestmentSavingsToSalaryExchangePayAddition(ByVal lngSalaryExchangePKAdditionDeduction As Integer, ByVal dblSalaryExchangeReinvestmentSavings As Double)

        Dim objPayAddition As CYRITO.clsPayAdditionDeduction

        ' Keys below 1 mean there is no salary exchange addition, so nothing is changed.
        If lngSalaryExchangePKAdditionDeduction < 1 Then Exit Sub

        ' See if the worker has the Salary Exchange Addition if so, deduct the reinvestment savings 
        ' ---------------------------------------------------------------------------------------------------------
        objPayAddition = New CYRITO.clsPayAdditionDeduction

        Try

            For Each objPayAddition In mcolPayAdditions.CollectionObj
                ' Every matching addition is reduced by the full amount, so duplicate entries
                ' would each lose it.
                If objPayAddition.SalaryExchange = True And objPayAddition.FKAdditionDeduction = lngSalaryExchangePKAdditionDeduction Then
                    objPayAddition.Amount = objPayAddition.Amount - dblSalaryExchangeReinvestmentSavings
                End If
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ' Is this the First Pay Period after the EJ Postponement Date
    ' ----------------------------------------------------------------------------
    Public Function SetEJPostponementDate(ByVal vlngPayFrequency As Long, ByVal vdtmPayReferenceStartDate As Date, ByVal vdtmPayReferenceEndDate As Date, ByVal vdtmPreviousPayReferenceStartDate As Date, ByVal vdtmPreviousPayReferenceEndDate As Date) As Boolean
        Dim blnDate As Boolean
        Dim blnValidResult As Boolean
        Dim blnFirstPeriodPostponement As Boolean
        Dim dtmWorkerPostponementDate As Date
        Dim lngLoop As Integer
        Dim priorEJPostponementDate As Boolean = False

        blnValidResult = False
        blnFirstPeriodPostponement = False

        On Error GoTo ErrorHandler

        Dim objAutoEnrolHist As CYRITO.clsAutoEnrolHistorys

        ' Test period for a worker that is an AP
        If CDate2Julian(vdtmPayReferenceEndDate) < (CDate2Julian(gobjGlobalData.CurrentEmployee.WorkerPostponeDate)) Then
            ' blnDate starts True only when this period ends before the worker postponement date.
            ' Later checks can clear it, and one can set it again.
            blnDate = True
        Else
            blnDate = False
        End If

        ' check if worker was postponed before they become EJ 
        If gobjGlobalData.CurrentEmployee.EJPostponementDate < vdtmPreviousPayReferenceStartDate Then
            objAutoEnrolHist = New CYRITO.clsAutoEnrolHistorys
            If gobjCYRITO.TorteTecSelectEntityByFK("AutoEnrolHistory", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objAutoEnrolHist, "") Then
                ' if they have been made eligible in error or have been recalculated as a worker (or were never originally EJ) but have been paid and had PRP prior to the EJ postponement date
                ' dont stop postponements after EJ Postponement
                If (objAutoEnrolHist(objAutoEnrolHist.Count).AutoEnrolType = AutoEnrolType.STILLELIGIBLE Or objAutoEnrolHist(objAutoEnrolHist.Count).AutoEnrolType = AutoEnrolType.POSTPONEMENTRECALCULATED) And
                    (mObjPay.PKPay <> objAutoEnrolHist(objAutoEnrolHist.Count).FKpay Or objAutoEnrolHist(objAutoEnrolHist.Count).FKpay < 1) Then
                    ' Set only when the latest history entry is STILLELIGIBLE or
                    ' POSTPONEMENTRECALCULATED and is not tied to this pay (or has no pay key).
                    priorEJPostponementDate = True
                    ' A STAGINGDATECHANGED or PRP entry anywhere in the history clears the flag.
                    ' The loop only ever clears it, so the scan order does not change the result.
                    For lngLoop = objAutoEnrolHist.Count To 1 Step -1
                        If objAutoEnrolHist(lngLoop).AutoEnrolType = AutoEnrolType.STAGINGDATECHANGED Or objAutoEnrolHist(lngLoop).AutoEnrolType = AutoEnrolType.PRP Then
                            priorEJPostponementDate = False
                        End If
                    Next
                End If
            End If
        End If

        ' Narrowed further: the period must also end before the EJ postponement date.
        If blnDate = True Then
            If CDate2Julian(vdtmPayReferenceEndDate) < (CDate2Julian(gobjGlobalData.CurrentEmployee.EJPostponementDate)) Then
                blnDate = True
            Else
                blnDate = False
            End If
        End If

        ' test for company postponement and if postponement is current pay period if so, make pre staging postponement
        If gobjGlobalData.CurrentCompany.PostponeAssessonStaging = False AndAlso CDate2Julian(gobjGlobalData.CurrentCompany.DutyStart) <= CDate2Julian(vdtmPayReferenceEndDate) Then
            ' Without postponement on staging, blnDate is cleared when duties started before this
            ' period began.
            If CDate2Julian(gobjGlobalData.CurrentCompany.DutyStart) < CDate2Julian(vdtmPayReferenceStartDate) Then
                blnDate = False
            End If
        End If

        ' Test for worker postponement if postponement date is current pay reference period and we havent passed the staging date but due to EJ on previous pay pds ( due to postponement )
        If gobjGlobalData.CurrentCompany.PostponeAssessonStaging = False _
                       AndAlso CDate2Julian(gobjGlobalData.CurrentEmployee.WorkerPostponeDate) <= CDate2Julian(vdtmPayReferenceEndDate) _
                       AndAlso CDate2Julian(gobjGlobalData.CurrentEmployee.WorkerPostponeDate) >= CDate2Julian(vdtmPayReferenceStartDate) _
                       AndAlso gobjGlobalData.CurrentEmployee.WorkerPostponeDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
            ' Set again when the worker postponement date falls inside this period, is a real date
            ' rather than the default, and is after the previous period's start.
            If CDate2Julian(gobjGlobalData.CurrentEmployee.WorkerPostponeDate) > CDate2Julian(vdtmPreviousPayReferenceStartDate) Then
                blnDate = True
            End If
        End If

        ' Test If this Is the First Period after EJ postponement
        blnFirstPeriodPostponement = IsFirstPeriodAfterEJPostponement(
            gobjGlobalData.CurrentCompany.EnableEJPostponement, gobjGlobalData.CurrentEmployee.EJPostponementDate,
            vdtmPayReferenceStartDate, vdtmPreviousPayReferenceStartDate)

        ' A postponement is set only when all three hold: blnDate, not the first period after EJ
        ' postponement, and the prior-history flag.
        If blnDate = True Then
            If blnFirstPeriodPostponement = False Then
                If priorEJPostponementDate Then
                    ' EJ Worker of Staging Date - First Period Postponed
                    blnValidResult = True
                End If
            End If
        End If

        If blnValidResult = True Then
            ' Set the Postponement Data on the Employee
            ReturnPostponementDate(vlngPayFrequency, vdtmPayReferenceStartDate, dtmWorkerPostponementDate, modEnums.qgPostponementType.qgEligibleJobHolder, mObjPay.TaxWM, mObjPay.FKLUPayFrequency, gobjGlobalData.CurrentCompany.PRPalignedToTaxperiod, gobjGlobalData.CurrentCompany.enmPayPeriodPRPType, gobjGlobalData.CurrentEmployee.PKEmployee, gobjGlobalData.CurrentEmployee.JoinDate, gobjGlobalData.CurrentEmployee.FKLUPayFrequency, gobjGlobalData.CurrentCompany)
            gobjGlobalData.CurrentEmployee.EJPostponementDate = dtmWorkerPostponementDate
            gobjGlobalData.CurrentEmployee.NoPostponement = False
        End If

        ' Returns True whenever no error is raised. The result does not say whether a postponement
        ' date was set.
        Return True

ErrorHandler:
        ' Errors are raised again. The source is replaced with this method's name only when it is
        ' the bare project name.
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SetEJPostponementDate"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ' Function to work out if this is the first period after the Workers EJ Postponement
    ' Date. Returns True if this is the first period
    ' ------------------------------------------------------------------------------------------------
    Private Function IsFirstPeriodAfterEJPostponement(ByVal vblnEnableEJPostponement As Boolean, ByVal vdtmEJPostponementDate As Date, ByVal vdtmPayReferenceStartDate As Date, ByVal vdtmPreviousPayReferenceStartDate As Date) As Boolean

        IsFirstPeriodAfterEJPostponement = False

        Try
            ' True only when the EJ postponement date falls after the previous period's start and
            ' on or before this period's start. For example, with Julian starts 100 and 131, a
            ' date of 115 gives True and a date of 100 gives False.
            If vblnEnableEJPostponement = True And CDate2Julian(vdtmEJPostponementDate) <= (CDate2Julian(vdtmPayReferenceStartDate)) Then
                If (CDate2Julian(vdtmEJPostponementDate)) > (CDate2Julian(vdtmPreviousPayReferenceStartDate)) Then
                    IsFirstPeriodAfterEJPostponement = True
                End If
            End If

        Catch ex As Exception
            ' Unlike the other methods, errors here are shown to the user and swallowed, and the
            ' function returns False.
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

    ' Return PensionablePay
    ' Pensionable pay is the pay used to work out the pension contributions
    ' ------------------------------------------------------------------------
    Public Function ReturnPensionablePay(ByVal vdblAdditionsPensionableMinusDeductionsPensionable As Double, ByVal vdblBasicPay As Double, ByVal vdblStatutory As Double) As Double

        Dim dblPensionablePay As Double = 0

        On Error GoTo ErrorHandler

        ' A plain sum. For example, 150.00 of pensionable additions, 2000.00 basic and 100.00
        ' statutory give 2250.00.
        dblPensionablePay = vdblAdditionsPensionableMinusDeductionsPensionable + vdblBasicPay + vdblStatutory

        Return dblPensionablePay

ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ReturnPensionablePay"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ' Return PensionablePay for AE Pension Fund
    ' Pensionable pay is the pay used to work out the pension contributions
    ' ------------------------------------------------------------------------
    Public Sub ReturnAEPensionablePay(ByVal vlngPKEmployee As Long, ByVal vdblQualifyingEarnings As Double, ByRef rdblPensionablePay3 As Double, ByRef rdblPensionablePay4 As Double)

        Dim objPayEmployeePensionFund As New CYRITO.clsEmployeePensionFund
        Dim objPayEmployeePensionFunds As New CYRITO.clsEmployeePensionFunds
        Dim objPensionFund As New CYRITO.clsPensionFund
        Dim objPensionFunds As CYRITO.clsPensionFunds

        On Error GoTo ErrorHandler

        ' The outputs are left untouched unless an AE fund uses the qualifying earnings
        ' definition.
        If gobjCYRITO.TorteTecSelectEmployeePensionFunds(vlngPKEmployee, objPayEmployeePensionFunds) Then
            For Each objPayEmployeePensionFund In objPayEmployeePensionFunds.CollectionObj
                If objPayEmployeePensionFund.AEPension Then
                    ' Get the flag from the Pension Fund Maint Pension Fund object.
                    objPensionFunds = New CYRITO.clsPensionFunds
                    If gobjCYRITO.TorteTecSelectEntity(
                            "PensionFund",
                            objPayEmployeePensionFund.FKPensionFund,
                            objPensionFunds) Then

                        ' Only the first selected pension fund row is used.
                        objPensionFund = objPensionFunds(1)
                        If objPensionFund.UseQEDefinitionForPensionablePay Then
                            rdblPensionablePay3 = vdblQualifyingEarnings
                            rdblPensionablePay4 = vdblQualifyingEarnings
                            ' The first AE fund with the flag wins, and both outputs are set to
                            ' qualifying earnings.
                            Exit For
                        End If
                    End If
                End If
            Next
        End If
        Exit Sub
ErrorHandler:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ReturnPensionablePay"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    ' Rate Less Than NMW
    ' ------------------
    Public Function RateLessThanNMW(ByVal vdblBasicRate As Double, ByVal vdblNatMinWage As Double, ByVal vblnCalculate As Boolean) As Boolean

        ' True is returned unless the message or bulk branch below runs.
        RateLessThanNMW = True

        On Error GoTo ErrorHandler

        ' Only test if basic rate is greater than 0
        ' and we are not a salaried worker
        If (vdblBasicRate < vdblNatMinWage) AndAlso (vdblBasicRate > 0) AndAlso (gobjGlobalData.CurrentEmployee.Salaried = False) Then
            If FormatString(CStr(vdblBasicRate), mstr_CURRENCY_FORMAT) < FormatString(CStr(vdblNatMinWage), mstr_CURRENCY_FORMAT) Then
                ' only show the error message about pay rate to national minimum wage if
                ' we are not running a bulk process and if the worker has not yet been paid.
                If Not gobjGlobalData.CurrentEmployee.PayRate > 0 Then
                    If gobjGlobalData.BulkProcess = False Then
                        DisplayInformationMessage("Employee pay rate is less than the NMW Rate")
                        RateLessThanNMW = False
                    Else
                        ' Bulk runs record the flag instead of showing a message.
                        gobjGlobalData.NMWFlag = True
                        RateLessThanNMW = False
                    End If
                End If
            End If
            ' When calculating, the flag is set for any positive rate below the minimum, whether
            ' or not a message was shown.
            If vblnCalculate = True Then
                gobjGlobalData.NMWFlag = True
            End If
        End If

        Exit Function
ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.RateLessThanNMW"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
