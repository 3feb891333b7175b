' Works out holiday, statutory-pay reclaim, rounding, addition and deduction figures for the
' current employee's pay run held in mObjPay. Rate lookups go through a PAYEX object, and its
' PAYErr flag decides whether rates are copied into clsPAYEData. Addition and deduction
' definitions are fetched one at a time through gobjCYRITO.TorteTecSelectEntity and matched
' against the items assigned to the employee. The holiday routines rescale pay lines by the weeks
' being paid and store that week count in mlngOriginalNoPayWksAdd or mlngOriginalNoPayWksDed for
' the next rescale. AnalyseAdditions sorts the additions into tax, NIC, pension, gross-up and
' holiday totals returned through ByRef arguments, and every routine except AnalyseBenefitsInKind
' relabels GALNETEC errors with its own name before re-raising them.
Imports CYRITO
Imports IXVENOR
Imports CYRITO.clsQTACBL
Imports QPAYE1819
Imports BraneLia
Imports System.Windows.Forms
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Loads the employer NIC holiday rate into robjPAYEData. It returns True whether or not PAYEX
    ''' reported a rate error; on an error the field is simply left as it was.
    ''' </summary>
    Private Function ProcessNIHoliday(ByVal vobjPAYEX As PAYEX, ByRef robjPAYEData As clsPAYEData) As Boolean
        'Holiday rates for NIC

        On Error GoTo ProcessNIHoliday_Error
        With vobjPAYEX
            ' NICHOLIDAY fills NICErHol on the PAYEX object and sets PAYErr, so PAYErr must be
            ' read only after this call.
            .NICHOLIDAY()
            If .PAYErr = False Then
                robjPAYEData.NICEmployerHoliday = .NICErHol
            Else
                'Error with rates so stop process
            End If
        End With
        ProcessNIHoliday = True
        Exit Function
' Errors raised here with source GALNETEC (compared in upper case) are given this method's name as
' source, so callers can tell where they came from; errors from any other source keep their
' original source when re-raised.
ProcessNIHoliday_Error:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ProcessNIHoliday"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Sets the SMP, SPP, SAP and shared parental leave reclaim amounts in robjPAYEData as a
    ''' percentage of the matching statutory amounts already held in mObjPay. The NIC employer
    ''' holiday rate is overwritten with the value loaded by SMPRATES.
    ''' </summary>
    Private Function CalculateSMPSAPSPPReclaim(ByVal vobjPAYEX As PAYEX, ByRef robjPAYEData As clsPAYEData) As Boolean
        Dim dblRatetoUse As Double
        'Rates for SMP/SAP/SPP Reclaim - also stores Holiday Rates (but it doesn't matter as we use this one for reclaim)

        On Error GoTo CalculateSMPSAPSPPReclaim_Error

        With vobjPAYEX
            ' SMPRATES loads both the reclaim percentages and NICErHol; PAYErr is checked before
            ' any of them is used.
            .SMPRATES()

            If .PAYErr = False Then
                'No error

                robjPAYEData.NICEmployerHoliday = .NICErHol

                ' With SE relief the NI compensation percentage is added on top of the reclaim
                ' percentage. For example, rates of 100 and 3 give 103, so an SMP of 200 gives a
                ' reclaim of 200 * 1.03 = 206.
                If gobjGlobalData.CurrentCompany.SERelief Then
                    dblRatetoUse = .SMPSERReclaim + .SMPSERNIComp
                Else
                    dblRatetoUse = .SMPNoSERReclaim
                End If

                ' The rate is held as a percentage, hence the division by 100; the same rate
                ' applies to all four statutory payments.
                robjPAYEData.SMPReclaim = mObjPay.SMP * (dblRatetoUse / 100)
                robjPAYEData.SPPReclaim = mObjPay.SPP * (dblRatetoUse / 100)
                robjPAYEData.SAPReclaim = mObjPay.SAP * (dblRatetoUse / 100)
                robjPAYEData.SharedPLReclaim = mObjPay.SharedPL * (dblRatetoUse / 100)
            Else
                'Error with rates so stop process
            End If
        End With
        CalculateSMPSAPSPPReclaim = True
        Exit Function
CalculateSMPSAPSPPReclaim_Error:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CalculateSMPSAPSPPReclaim"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Rounds down the net pay of cash-paid employees to the company's rounding unit and keeps the
    ''' amount taken off in CFRound. It does nothing when the company rounding is zero or negative,
    ''' or when the employee's payment method is not "Cash".
    ''' </summary>
    Private Function CalculateRounding() As Boolean
        Dim objPayMethods As clsLUPaymentMethods
        Dim blnCash As Boolean
        Dim lRounding As Double
        Dim lamount As Double
        Dim lLoop As Integer
        'New Rounding process as of October 2009, add extra if required to round to 1, 5 or 10 us UP if required

        On Error GoTo CalculateRounding_Error
        lRounding = gobjGlobalData.CurrentCompany.Rounding
        If lRounding > 0 Then

            With mObjPay
                'Check if employee is paid by cash if not then no rounding required
                objPayMethods = New clsLUPaymentMethods
                ' If the payment method lookup fails, blnCash keeps its default of False and no
                ' rounding happens.
                If gobjCYRITO.TorteTecSelectEntity("LUPaymentMethod", gobjGlobalData.CurrentEmployee.FKLUPaymentMethod, objPayMethods) Then
                    If objPayMethods(1).PaymentMethod = "Cash" Then
                        blnCash = True
                    Else
                        blnCash = False
                    End If
                End If
                If blnCash Then
                    If lRounding = 1 Then
                        ' Rounding to 1 keeps only the whole part of the net pay: 123.45 gives
                        ' CFRound 0.45 and net pay 123. Int rounds toward minus infinity, so a
                        ' negative net pay of -3.2 gives CFRound 0.8.
                        .CFRound = .NetPay - (Int(.NetPay))
                    Else
                        'Rounding to 5 or 10
                        If lRounding = 5 Then
                            ' RoundPay returns the 5-rounded amount through lamount. The
                            ' difference only becomes CFRound when RoundPay reports success.
                            If RoundPay(.NetPay, 5, lamount) Then
                                .CFRound = .NetPay - lamount
                            End If
                        Else
                            ' Any unit other than 1 or 5 follows this branch, which takes the
                            ' remainder after whole units. With a unit of 10 and net pay 127.30,
                            ' lLoop is 12 and CFRound is 7.30, leaving 120.
                            lamount = .NetPay
                            'need to round to 10
                            'find out how many 10's fit accurately
                            lLoop = Int(lamount / lRounding)
                            'Take off the amount which has been covered
                            .CFRound = lamount - (lLoop * lRounding)
                        End If
                    End If
                    ' NetPay is reduced by CFRound in every cash case, so CFRound must hold this
                    ' run's remainder by this point.
                    .NetPay = .NetPay - .CFRound
                End If

            End With

        End If
        CalculateRounding = True
        Exit Function
CalculateRounding_Error:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CalculateRounding"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Rescales holiday-flagged deductions assigned to the employee by the number of weeks being
    ''' paid, and shows the total of all pay deductions in lblDeductions. The return value is the
    ''' result of the last definition lookup in the loop, or True if there are no pay deductions.
    ''' </summary>
    Private Function ProcessHolidayDeductions() As Boolean
        Dim lblnProcess As Boolean
        Dim lcolEmployeeDeductions As clsEmployeeAdditionDeductions
        Dim lobjDeductions As clsAdditionDeductions
        Dim lReductionPercent As Integer
        Dim lblnHolidayFound As Boolean
        Dim lobjPayDeduction As clsPayAdditionDeduction
        Dim lobjEmployeeDeduction As clsEmployeeAdditionDeduction
        Dim dblTotalDeductions As Double
        On Error GoTo ProcessHolidayDeductions_Error
        'reduce for absence for holiday reduction

        lblnProcess = True

        lcolEmployeeDeductions = New clsEmployeeAdditionDeductions
        ' Only deductions present in the employee's own list are rescaled; pay deductions that are
        ' not in that list keep their amount.
        gobjCYRITO.TorteTecSelectEmployeeDeductions(gobjGlobalData.CurrentEmployee.PKEmployee, lcolEmployeeDeductions)

        With mObjPay

            'Check if deduction is paid for holidays
            lReductionPercent = mlngOriginalNoPayWksDed
            For Each lobjPayDeduction In mcolPayDeductions.CollectionObj
                lobjDeductions = New clsAdditionDeductions
                lblnProcess = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", lobjPayDeduction.FKAdditionDeduction, lobjDeductions)
                ' The divisor turns a period amount into a weekly one: four-weekly amounts are
                ' halved and monthly amounts are quartered, and any other frequency uses 1.
                Select Case gobjGlobalData.PayFrequency
                Case LookupDataID.gLUICOPayFrequencyFourWeekly
                    lReductionPercent = 2
                Case LookupDataID.gLUICOPayFrequencyMonthly
                    lReductionPercent = 4
                Case Else
                    lReductionPercent = 1
                End Select

                lblnHolidayFound = False
                ' The loop only sets the flag, so a deduction listed more than once for the
                ' employee still counts once.
                For Each lobjEmployeeDeduction In lcolEmployeeDeductions.CollectionObj
                    If lobjEmployeeDeduction.FKAdditionDeduction = lobjPayDeduction.FKAdditionDeduction Then
                        lblnHolidayFound = True
                    End If
                Next
                If lobjDeductions(1).Holiday And lblnHolidayFound Then
                    'Need to reduce the deduction for holidays
                    If lReductionPercent = 0 Then
                        lReductionPercent = 1
                    End If
                    ' The deduction is divided by the frequency divisor and then multiplied by the
                    ' weeks paid. A monthly 40.00 with NoWksPay 2 becomes 40 / 4 * 2 = 20.00.
                    lobjPayDeduction.Amount = lobjPayDeduction.Amount / lReductionPercent
                    ' Records the week count the amounts now reflect, so a later pass starts from
                    ' the same basis.
                    mlngOriginalNoPayWksDed = mObjPay.NoWksPay
                    lobjPayDeduction.Amount = lobjPayDeduction.Amount * mObjPay.NoWksPay
                End If
                ' Every pay deduction is added to the total, whether or not it was rescaled.
                dblTotalDeductions = dblTotalDeductions + lobjPayDeduction.Amount
            Next
        End With
        lblDeductions.Text = FormatString(dblTotalDeductions, mstr_CURRENCY_FORMAT)

        ProcessHolidayDeductions = lblnProcess
        Exit Function
ProcessHolidayDeductions_Error:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ProcessHolidayDeductions"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Rescales holiday-flagged additions assigned to the employee from the previously stored week
    ''' count to NoWksPay, then totals all pay additions. The label shows that total plus the
    ''' statutory payments. The return value is the result of the last definition lookup, or True if
    ''' there are no pay additions.
    ''' </summary>
    Private Function ProcessHolidayAdditions() As Boolean
        Dim lblnProcess As Boolean
        Dim lblnHolidayFound As Boolean
        Dim lobjAdditions As clsAdditionDeductions
        Dim lcolEmployeeAdditions As clsEmployeeAdditionDeductions
        Dim dblAmounttoUse As Double = 0.0R
        Dim dblTotalAdditions As Double
        Dim lblnProcessAddition As Boolean
        Dim lblnProcessOptionalRate As Boolean
        Dim lintReductionPercent As Integer
        Dim llngOriginalWks As Long
        Dim lobjPayAddition As clsPayAdditionDeduction
        Dim lobjEmployeeAddition As clsEmployeeAdditionDeduction
        On Error GoTo ProcessHolidayAdditions_Error
        'Holiday routine
        Dim ofrmMDI As frmMDI = CType(Application.OpenForms("frmMDI"), frmMDI)

        lblnProcess = True

        lcolEmployeeAdditions = New clsEmployeeAdditionDeductions
        gobjCYRITO.TorteTecSelectEmployeeAdditions(gobjGlobalData.CurrentEmployee.PKEmployee, lcolEmployeeAdditions)

        With mObjPay
            'Reduce Additions if required (Holidays not included)
            lintReductionPercent = mlngOriginalNoPayWksAdd
            ' The stored week count is copied before the loop because it is overwritten inside the
            ' loop. This way every addition is divided by the same original number of weeks.
            llngOriginalWks = mlngOriginalNoPayWksAdd
            If llngOriginalWks = 0 Then
                llngOriginalWks = 1
            End If
            For Each lobjPayAddition In mcolPayAdditions.CollectionObj
                'loop round payAdditions and find out if it needs to be reduced  If it does then process it
                'we may need a holiday code - we are using a generic code with a reduce amount
                lobjAdditions = New clsAdditionDeductions
                lblnProcess = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", lobjPayAddition.FKAdditionDeduction, lobjAdditions)
                Select Case gobjGlobalData.PayFrequency
                Case LookupDataID.gLUICOPayFrequencyFourWeekly
                    lintReductionPercent = 2
                Case LookupDataID.gLUICOPayFrequencyMonthly
                    lintReductionPercent = 4
                Case Else
                    lintReductionPercent = 1
                End Select
                ' The addition is rescaled only if its definition is holiday-flagged and the
                ' employee has it assigned.
                If lobjAdditions(1).Holiday Then
                    lblnHolidayFound = False
                    For Each lobjEmployeeAddition In lcolEmployeeAdditions.CollectionObj
                        If lobjEmployeeAddition.FKAdditionDeduction = lobjPayAddition.FKAdditionDeduction Then
                            lblnHolidayFound = True
                        End If
                    Next
                    If lblnHolidayFound Then

                        If lobjPayAddition.Hours Then
                            ' Hours are first divided by the weeks recorded in
                            ' mlngOriginalNoPayWksAdd before the loop, with 0 treated as 1 to
                            ' avoid division by zero. They are then multiplied by NoWksPay, and the
                            ' field is set to NoWksPay. With 1 stored and NoWksPay 3, 10 hours
                            ' become 30.
                            lobjPayAddition.NumberOfHours = lobjPayAddition.NumberOfHours / llngOriginalWks
                            mlngOriginalNoPayWksAdd = mObjPay.NoWksPay
                            lobjPayAddition.NumberOfHours = lobjPayAddition.NumberOfHours * mObjPay.NoWksPay
                            ' The amount is rebuilt from the new hours and the line's rate, cut to
                            ' four decimal places.
                            lobjPayAddition.Amount = lobjPayAddition.NumberOfHours * CDbl(Format(lobjPayAddition.Rate, "###################0.0000"))
                        Else
                            ' Amount-based additions are scaled the same way as hours. A 50.00
                            ' addition with 2 weeks stored and NoWksPay 3 becomes 50 / 2 * 3 =
                            ' 75.00.
                            lobjPayAddition.Amount = lobjPayAddition.Amount / llngOriginalWks
                            mlngOriginalNoPayWksAdd = mObjPay.NoWksPay
                            dblAmounttoUse = lobjPayAddition.Amount * mObjPay.NoWksPay
                            lobjPayAddition.Amount = dblAmounttoUse
                        End If

                    End If
                End If

                ' The amount added to the total is worked out again below for every addition,
                ' whether or not it was rescaled above.
                If lobjPayAddition.Hours Then
                    lblnProcessAddition = True
                Else
                    lblnProcessAddition = False
                End If
                If lobjAdditions(1).OptionalRate = 0 Then
                    lblnProcessOptionalRate = False
                Else
                    lblnProcessOptionalRate = True
                End If
                'Recalculate holiday Pay for addition which has a variable ratio. eg Adhoc payment and has variable ratio or an Optional rate entered
                'or It is Hours and a rate is entered on Addition deduction or gets rate from employee details or optional override rate screen
                'Other additions should have been taken care of during the holiday process when holiday pay was added
                If lobjAdditions(1).Var Then
                    If lobjPayAddition.Amount <> 0 Then
                        dblAmounttoUse = lobjPayAddition.Amount
                    Else
                        dblAmounttoUse = 0
                    End If
                Else
                    If lblnProcessAddition Then
                        If lblnProcessOptionalRate Then
                            ' For hours-based additions, the hours are multiplied by the optional
                            ' rate times the multiplier, with that rate cut to four decimal
                            ' places. If the definition has no optional rate, the employee's
                            ' PayRate is used instead, and the result is put into currency format.
                            dblAmounttoUse = FormatString(lobjPayAddition.NumberOfHours * CDbl(FormatString(lobjAdditions(1).OptionalRate * lobjAdditions(1).Multiplier, "###################0.0000")), mstr_CURRENCY_FORMAT)
                        Else
                            dblAmounttoUse = FormatString(lobjPayAddition.NumberOfHours * CDbl(FormatString(gobjGlobalData.CurrentEmployee.PayRate * lobjAdditions(1).Multiplier, "###################0.0000")), mstr_CURRENCY_FORMAT)
                        End If
                    Else
                        dblAmounttoUse = lobjPayAddition.Amount
                    End If
                End If

                dblTotalAdditions = dblTotalAdditions + dblAmounttoUse
            Next
        End With
        'New for Pensions changes
        If gobjGlobalData.CurrentEmployee.QPayMode = False And CDbl(LeftString(ofrmMDI.cboTaxYear.Text, 4)) < 2011 Then
            lblAdditions.Text = FormatString(dblTotalAdditions + mObjPay.SSP + mObjPay.SMP + mObjPay.SPP + mObjPay.SAP + mObjPay.SharedPL, mstr_CURRENCY_FORMAT)
        Else
            ' OSPP is set equal to SPP here. AnalyseAdditions adds OSPP, not SPP, under the same
            ' tax-year and QPay test.
            mObjPay.OSPP = mObjPay.SPP
            lblAdditions.Text = FormatString(dblTotalAdditions + mObjPay.SSP + mObjPay.SMP + mObjPay.OSPP + mObjPay.SAP + mObjPay.SharedPL, mstr_CURRENCY_FORMAT)
        End If
        ProcessHolidayAdditions = lblnProcess
        Exit Function
ProcessHolidayAdditions_Error:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ProcessHolidayAdditions"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Refreshes the pay benefits in kind from the employee's records for the pay date and tax week
    ''' or month, then adds up the taxable and brought-forward taxable benefits of the rows in the
    ''' supplied table into the ByRef totals.
    ''' </summary>
    Public Function AnalyseBenefitsInKind(ByVal vdtPayBenefitInKind As IXVENOR.Datasets.Standard.dstPayBenefitInKind.tblPayBenefitInKindDataTable _
    , ByRef rdblTotalTaxableBenefitForEmployee As Double _
    , ByRef rdblTotalBFTaxableBenefitForEmployee As Double) As Boolean
        CopyEmployeeBenefitsInKindToPayBenefitsInKind(mObjPay.PayDate, mObjPay.TaxWM)
        ' The row count is taken from the module table mdtPayBenefitInKind, filled by the copy
        ' above, while the rows summed come from vdtPayBenefitInKind.
        If mdtPayBenefitInKind.Rows.Count > 0 Then
            For Each dr As IXVENOR.Datasets.Standard.dstPayBenefitInKind.tblPayBenefitInKindRow In vdtPayBenefitInKind.Rows
                rdblTotalTaxableBenefitForEmployee = rdblTotalTaxableBenefitForEmployee + dr.dblTaxableBenefit
                rdblTotalBFTaxableBenefitForEmployee = rdblTotalBFTaxableBenefitForEmployee + dr.dblBFTaxableBenefit
            Next
        Else
        End If
        ' The brought-forward total is then replaced by mObjPay.BFTaxableBenefit plus the
        ' employee's taxable benefits year to date. The loop sum is discarded.
        rdblTotalBFTaxableBenefitForEmployee = mObjPay.BFTaxableBenefit
        rdblTotalBFTaxableBenefitForEmployee = rdblTotalBFTaxableBenefitForEmployee + gobjGlobalData.CurrentEmployee.TaxableBenefitsYTD
    End Function
    ''' <summary>
    ''' Sorts this run's statutory payments and pay additions into totals for tax and NIC
    ''' combinations, pensionable, qualifying earnings, gross-up, holiday credits, holiday pay and
    ''' hours. The ByRef outputs are written only when the result is True; when it returns False
    ''' they are left untouched.
    ''' </summary>
    Public Function AnalyseAdditions(ByRef rdblAdditions As Double, _
            ByRef rdblAdditionsPensionable As Double, ByRef rdblAdditionsGrossupable As Double, _
            ByRef rdblAdditionTaxableYesNICableYes As Double, ByRef rdblAdditionTaxableYesNICableNo As Double, _
            ByRef rdblAdditionTaxableNoNICableYes As Double, ByRef rdblAdditionTaxableNoNICableNo As Double, _
            ByRef rdblAdditionHolidayCredits As Double, ByRef rdblAdditionTaxableNoInclusiveNo As Double, _
            ByRef rdblAdditionTaxableNoInclusiveYes As Double, _
            ByRef rdblHours As Double, _
            ByRef rdblAdditionsQualifying As Double, _
            ByRef rdblAdditionHolidayPay As Double) As Boolean
        Dim lblnProcess As Boolean

        Dim lobjAdditions As clsAdditionDeductions

        Dim lblnTaxableAddition As Boolean
        Dim lblnNICableAddition As Boolean
        Dim lblnAffectsUmbrella As Boolean
        Dim lblnProcessAddition As Boolean
        Dim lblnPensionable As Boolean

        Dim lblnProcessOptionalRate As Boolean
        Dim lblnGrossup As Boolean

        Dim dblVariableAdditions As Double
        Dim dblAmounttoUse As Double = 0.0R
        Dim dblTotalAdditions As Double
        Dim dblTaxableYesNICableYes As Double
        Dim dblPensionable As Double
        Dim dblTaxableYesNICableNo As Double
        Dim dblTaxableNoNICableYes As Double
        Dim dblTaxableNoNICableNo As Double
        Dim dblHolidayCredits As Double = 0.0R
        Dim dblTaxableNoInclusiveNo As Double = 0.0R
        Dim dblTaxableNoInclusiveYes As Double = 0.0R
        Dim dblHours As Double = 0.0R
        Dim dblQualifyingEarningsAddition As Double = 0.0R
        Dim lblnQualifyingEarningsAddition As Boolean
        Dim dblAdditionHolidayPay As Double = 0.0R

        Dim lblnHolidayCredits As Boolean
        Dim lblnHolidayPay As Boolean
        On Error GoTo AnalyseAdditions_Error
        'Holiday routine
        Dim ofrmMDI As frmMDI = CType(Application.OpenForms("frmMDI"), frmMDI)

        lblnProcess = True

        'Any Additions which do not reduce for holiday should be done now as otherwise with holiday credit system will throw everythig up in the air

        'If SMP/ SAP / SPP or OSPP then add into tax, NIC and Pensionable Categories so that we pick up Holiday Credit
        With mObjPay
            ' Statutory payments always count as taxable and NICable, so holiday credit rules see
            ' them. The first one is assigned rather than added, because the totals start at zero.
            If .SMP <> 0 Then
                dblTaxableYesNICableYes = .SMP
                dblTotalAdditions = .SMP
            End If
            If .SAP <> 0 Then
                dblTaxableYesNICableYes = dblTaxableYesNICableYes + .SAP
                dblTotalAdditions = dblTotalAdditions + .SAP
            End If
            ' This uses the same tax-year and QPay test as ProcessHolidayAdditions. Older years
            ' include SPP; otherwise OSPP and shared parental leave are included.
            If gobjGlobalData.CurrentEmployee.QPayMode = False And CDbl(LeftString(ofrmMDI.cboTaxYear.Text, 4)) < 2011 Then
                'Older code prior to 2011 pensions rules
                If .SPP <> 0 Then
                    dblTaxableYesNICableYes = dblTaxableYesNICableYes + .SPP
                    dblTotalAdditions = dblTotalAdditions + .SPP
                End If
            Else
                'Pension rules need to include OSPP and Shared PL
                If .OSPP <> 0 Then
                    dblTaxableYesNICableYes = dblTaxableYesNICableYes + .OSPP
                    dblTotalAdditions = dblTotalAdditions + .OSPP
                End If
                If .SharedPL <> 0 Then
                    dblTaxableYesNICableYes = dblTaxableYesNICableYes + .SharedPL
                    dblTotalAdditions = dblTotalAdditions + .SharedPL
                End If
            End If
        End With

        ' Salary exchange additions are skipped completely and add to no total.
        For Each lobjPayAddition As clsPayAdditionDeduction In mcolPayAdditions.CollectionObj
            'loop round payAdditions and find out if it needs to be reduced  If it does then process it
            If Not lobjPayAddition.SalaryExchange Then
                lobjAdditions = New clsAdditionDeductions
                ' The flags below are refreshed only when the lookup succeeds. They are read from
                ' the first row of the fetched definition.
                lblnProcess = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", lobjPayAddition.FKAdditionDeduction, lobjAdditions)

                If lblnProcess Then

                    If lobjAdditions(1).Tax Then
                        lblnTaxableAddition = True
                    Else
                        lblnTaxableAddition = False
                    End If
                    If lobjAdditions(1).NIC Then
                        lblnNICableAddition = True
                    Else
                        lblnNICableAddition = False
                    End If
                    ' The flag is inverted: a definition marked UmbrellaExp counts as not
                    ' affecting the umbrella. This sends its non-taxable, non-NICable amount to
                    ' the InclusiveNo total.
                    If lobjAdditions(1).UmbrellaExp Then
                        lblnAffectsUmbrella = False
                    Else
                        lblnAffectsUmbrella = True
                    End If
                    If lobjAdditions(1).Pension Then
                        lblnPensionable = True
                    Else
                        lblnPensionable = False
                    End If
                    If lobjAdditions(1).GrossUp Then
                        lblnGrossup = True
                    Else
                        lblnGrossup = False
                    End If

                    If lobjAdditions(1).OptionalRate = 0 Then
                        lblnProcessOptionalRate = False
                    Else
                        lblnProcessOptionalRate = True
                    End If
                    If lobjPayAddition.Hours Then
                        lblnProcessAddition = True
                    Else
                        lblnProcessAddition = False
                    End If
                    If lobjAdditions(1).HolidayCredits Then
                        lblnHolidayCredits = True
                    Else
                        lblnHolidayCredits = False
                    End If
                    If lobjAdditions(1).QualifyingEarnings Then
                        lblnQualifyingEarningsAddition = True
                    Else
                        lblnQualifyingEarningsAddition = False
                    End If
                    If lobjAdditions(1).HolidayPay Then
                        lblnHolidayPay = True
                    Else
                        lblnHolidayPay = False
                    End If
                End If


                ' Hours-based additions add their hours to the hours total. Their amount is
                ' recalculated from the optional rate, or the employee PayRate, times the
                ' multiplier, with the rate cut to four decimal places first.
                If lblnProcessAddition Then
                    dblHours = dblHours + lobjPayAddition.NumberOfHours
                    If lblnProcessOptionalRate Then
                        dblAmounttoUse = FormatString(lobjPayAddition.NumberOfHours * CDbl(FormatString(lobjAdditions(1).OptionalRate * lobjAdditions(1).Multiplier, "###################0.0000")), mstr_CURRENCY_FORMAT)
                    Else
                        dblAmounttoUse = FormatString(lobjPayAddition.NumberOfHours * CDbl(FormatString(gobjGlobalData.CurrentEmployee.PayRate * lobjAdditions(1).Multiplier, "###################0.0000")), mstr_CURRENCY_FORMAT)
                    End If
                Else
                    dblAmounttoUse = lobjPayAddition.Amount
                End If
                ' Variable additions always use the stored line amount, even when they are
                ' hours-based; their hours still count toward the hours total.
                If lobjAdditions(1).Var Then
                    dblAmounttoUse = lobjPayAddition.Amount
                End If
                ' Rounding to two decimal places here means every total below adds up the same
                ' rounded figure.
                dblAmounttoUse = RoundDecimalPlaces(dblAmounttoUse, 2)
                ' Select Case True runs only the first case that matches. A taxable, NICable
                ' gross-up addition matches none of these cases, so it reaches the total only
                ' through the gross-up block below.
                Select Case True
                    Case lblnTaxableAddition And lblnNICableAddition And Not lblnGrossup
                        dblTaxableYesNICableYes = dblTaxableYesNICableYes + dblAmounttoUse
                        dblTotalAdditions = dblTotalAdditions + dblAmounttoUse
                    Case lblnTaxableAddition And Not lblnNICableAddition
                        dblTaxableYesNICableNo = dblTaxableYesNICableNo + dblAmounttoUse
                        dblTotalAdditions = dblTotalAdditions + dblAmounttoUse
                    Case Not lblnTaxableAddition And lblnNICableAddition
                        dblTaxableNoNICableYes = dblTaxableNoNICableYes + dblAmounttoUse
                        dblTotalAdditions = dblTotalAdditions + dblAmounttoUse
                    Case Not lblnTaxableAddition And Not lblnNICableAddition
                        dblTaxableNoNICableNo = dblTaxableNoNICableNo + dblAmounttoUse
                        dblTotalAdditions = dblTotalAdditions + dblAmounttoUse
                        ' Non-taxable, non-NICable amounts are also split by the umbrella flag
                        ' into the InclusiveNo and InclusiveYes totals.
                        If lblnAffectsUmbrella = False Then
                            dblTaxableNoInclusiveNo = dblTaxableNoInclusiveNo + dblAmounttoUse
                        Else
                            dblTaxableNoInclusiveYes = dblTaxableNoInclusiveYes + dblAmounttoUse
                        End If
                End Select
                If lblnPensionable Then
                    dblPensionable = dblPensionable + dblAmounttoUse
                    ' The running pensionable total is put back through the currency format after
                    ' each addition.
                    dblPensionable = FormatString(dblPensionable, mstr_CURRENCY_FORMAT)
                End If
                If lblnQualifyingEarningsAddition Then
                    dblQualifyingEarningsAddition = dblQualifyingEarningsAddition + dblAmounttoUse
                End If
                'Check for gross Up Items
                If lblnGrossup Then
                    dblTotalAdditions = dblTotalAdditions + dblAmounttoUse
                    dblVariableAdditions = dblVariableAdditions + dblAmounttoUse
                    dblVariableAdditions = FormatString(dblVariableAdditions, mstr_CURRENCY_FORMAT)
                    ' A positive gross-up total when mObjPay is not in gross-to-net mode ends the
                    ' loop and makes the method return False, so no outputs are written.
                    If dblVariableAdditions > 0 And mObjPay.GrossToNet = False Then
                        lblnProcess = False
                        Exit For
                    End If
                End If
                If lblnHolidayCredits Then
                    dblHolidayCredits = dblHolidayCredits + dblAmounttoUse
                End If

                If lblnHolidayPay Then
                    dblAdditionHolidayPay = dblAdditionHolidayPay + dblAmounttoUse
                End If
            End If
        Next

        ' GrossUpablePensions is added to both the pensionable and the qualifying totals after the
        ' loop, once per call.
        dblPensionable = dblPensionable + GrossUpablePensions
        dblQualifyingEarningsAddition = dblQualifyingEarningsAddition + GrossUpablePensions
        lobjAdditions = Nothing
        If lblnProcess Then
            rdblAdditions = dblTotalAdditions
            'Pension Added to elements feed into Pension and should be individually tagged as pensionable or not pensionable ???????
            rdblAdditionsPensionable = dblPensionable
            rdblAdditionsGrossupable = dblVariableAdditions
            rdblAdditionTaxableYesNICableYes = dblTaxableYesNICableYes
            rdblAdditionTaxableYesNICableNo = dblTaxableYesNICableNo
            rdblAdditionTaxableNoNICableYes = dblTaxableNoNICableYes
            rdblAdditionTaxableNoNICableNo = dblTaxableNoNICableNo
            rdblAdditionHolidayCredits = dblHolidayCredits
            rdblAdditionTaxableNoInclusiveNo = dblTaxableNoInclusiveNo
            rdblAdditionTaxableNoInclusiveYes = dblTaxableNoInclusiveYes
            rdblAdditionsQualifying = dblQualifyingEarningsAddition
            rdblHours = dblHours
            rdblAdditionHolidayPay = dblAdditionHolidayPay
        End If
        ' The Return comes before the error label, so a normal exit never runs the handler.
        Return lblnProcess
AnalyseAdditions_Error:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.AnalyseAdditions"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
End Class
