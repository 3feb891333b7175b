#Region " Imports "

Imports DBCC = GalneRen.Generic.Constants.clsDefaultColumnValues
Imports EXC = GalneRen.Exceptions
Imports QAUD = TelvaLia.ReportsEntities.clsReports
Imports QGCM = TelvaLia.DALDataCollections.GetCollections.clsGetCollectionMethods
Imports IXVENOR.Datasets.Standard
Imports SMA = QTACTools.clsSharedMethodsAndSubroutines
Imports GalneRen.Generic
Imports System.XML
#End Region

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rolls a loan deduction into the AEO totals, then saves them. The first-period test must run
    ''' before BFLoanDeduction is increased. Example: loan 500, deduction 50 gives BFLoanAmount 450
    ''' and BFLoanDeduction 50, and the next period gives 400 and 100. With LoanAmount 0 or less,
    ''' the object is saved unchanged. The result is that of the update call.
    ''' </summary>
    Private Function UpdateEmployeeAEO(ByRef vdblDeduction As Double, ByRef vobjEmployeeAEO As CYRITO.clsEmployeeAEO) As Boolean
        On Error GoTo ErrorHandler

        'rollup function
        UpdateEmployeeAEO = True

        'use the referenced AEO object

        With vobjEmployeeAEO

            'if loan amount is 0 no need to roll the values over else:
            If .LoanAmount > 0 Then
                '   if this is the first period:
                If .BFLoanAmount = 0 And .BFLoanDeduction = 0 Then
                    '       the bfloanamount is the loanamount less the period deduction
                    .BFLoanAmount = FormatString(.LoanAmount - vdblDeduction, mstr_CURRENCY_FORMAT)
                Else    'else
                    '       chop the bfloanamount down by the period deduction
                    .BFLoanAmount = FormatString(.BFLoanAmount - vdblDeduction, mstr_CURRENCY_FORMAT)
                End If
                '   the bfloandeduction is the bfloandeduction + this period deduction
                .BFLoanDeduction = FormatString(.BFLoanDeduction + vdblDeduction, mstr_CURRENCY_FORMAT)
            End If

        End With

        'call update on thenew rolled up figures
        UpdateEmployeeAEO = gobjCYRITO.TorteTecUpdateEntity("EmployeeAEO", vobjEmployeeAEO)

        Exit Function
ErrorHandler:
        ' The source is renamed only for errors raised under the GALNETEC source, in any case.
        ' Errors from other components keep their own source. Number and description are passed on
        ' unchanged.
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.UpdateEmployeeAEO"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Adds this deduction to the running total first, because the balance is then recomputed from
    ''' that new total. Example: loan 500, 100 deducted so far and 50 now gives BFLoanDeduction 150
    ''' and BFLoanAmount 350.
    ''' </summary>
    Private Function UpdateEmployeeDeduction(ByVal vdblDeduction As Double, ByRef robjEmployeeAdditionDeduction As CYRITO.clsEmployeeAdditionDeduction) As Boolean
        On Error GoTo ErrorHandler

        'rollup function

        'use the referenced additiondeduction object

        With robjEmployeeAdditionDeduction

            '   the bfloandeduction is the bfloandeduction + this period deduction
            .BFLoanDeduction = FormatString(.BFLoanDeduction + vdblDeduction, mstr_CURRENCY_FORMAT)

            'reset the loan amount again before sending the updated bf loan amount
            If .BFLoanAmount = 0 And .BFLoanDeduction = 0 Then
                '       the bfloanamount is the loanamount less the period deduction
                .BFLoanAmount = FormatString(.LoanAmount - vdblDeduction, mstr_CURRENCY_FORMAT)
            Else    'else
                '       the bfloanamount is the loanamount less the total deductions so far
                .BFLoanAmount = FormatString(.LoanAmount - .BFLoanDeduction, mstr_CURRENCY_FORMAT)
            End If

        End With

        'call update on thenew rolled up figures
        UpdateEmployeeDeduction = gobjCYRITO.TorteTecUpdateEntity("EmployeeAdditionDeduction", robjEmployeeAdditionDeduction)

        Exit Function
ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.UpdateEmployeeDeduction"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' A frequency string not listed below leaves the start date as passed in.
    ''' </summary>
    Public Function ReturnPayPeriodmonthStartAndEnd(ByRef rdatPayPeriodStart As Date, ByRef rdatPayPeriodEnd As Date, _
                                                    ByVal vstrPayFrequency As String) As Boolean
        On Error GoTo ErrorHandler
        'called if payfrequency is monthly, quarterly, half-yearly or annual
        'get the start and end date of the pay period
        Dim lobjCompanyMonths As New CYRITO.clsCompanyMonths

        ReturnPayPeriodmonthStartAndEnd = gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lobjCompanyMonths)

        ' TaxWM indexes the company month. The end date is read even if the select above returned
        ' False.
        rdatPayPeriodEnd = lobjCompanyMonths.Item(mObjPay.TaxWM).MonthEndDate


        Select Case vstrPayFrequency
            Case "Monthly"
                rdatPayPeriodStart = lobjCompanyMonths.Item(mObjPay.TaxWM).MonthStartDate
            Case "Quarterly"
                ' DateAdd keeps the day of the month and clamps it to shorter months. Unlike the
                ' weekly periods, no day is added. Example: end 5 July gives start 5 April, and
                ' end 31 May gives the last day of February.
                rdatPayPeriodStart = DateAdd(DateInterval.Month, -3, rdatPayPeriodEnd)
            Case "Half-Yearly"
                rdatPayPeriodStart = DateAdd(DateInterval.Month, -6, rdatPayPeriodEnd)
            Case "Annual"
                rdatPayPeriodStart = DateAdd(DateInterval.Month, -12, rdatPayPeriodEnd)
        End Select

        Exit Function

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.ReturnPayPeriodmonthStartAndEnd"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Returns the result of reading the company periods. An unknown frequency returns False and
    ''' leaves both dates as passed in.
    ''' </summary>
    Public Function ReturnPayPeriodWeekStartAndEnd(ByVal vstrPayFrequency As String, ByRef rdatPayPeriodStart As Date, _
                                                ByRef rdatPayPeriodEnd As Date, ByVal lngTaxWm As Integer) As Boolean
        On Error GoTo ErrorHandler
        'function will get the PayPeriodStart and End Dates given the PayFrequency
        Dim lintWeekAdjustment As Integer
        Dim lblnReturn As Boolean
        Dim lobjCompanyWeeks As CYRITO.clsCompanyWeeks
        Dim lobjCompanyTwoWeeks As CYRITO.clsCompanyTwoWeeks
        Dim lobjCompanyFourWeeks As CYRITO.clsCompanyFourWeeks

        Select Case vstrPayFrequency
            Case "Weekly"
                lobjCompanyWeeks = New CYRITO.clsCompanyWeeks
                lblnReturn = gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lobjCompanyWeeks)

                'the number of weeks per pay period
                If Len(txtPayWeeks.Text) > 0 Then
                    ' The textbox only decides whether a multiplier is used; the count comes from
                    ' Pay.NoWksPay. Example: 2 weeks gives -14, so 14 days.
                    lintWeekAdjustment = (-7) * Pay.NoWksPay
                Else
                    lintWeekAdjustment = (-7)
                End If

                ' Checks the range before Item is read. Returns False with both dates untouched.
                If lngTaxWm > lobjCompanyWeeks.Count Then
                    ReturnPayPeriodWeekStartAndEnd = False
                    Exit Function
                End If
                rdatPayPeriodEnd = lobjCompanyWeeks.Item(lngTaxWm).WeekEndDate
                ' Start is end plus the negative adjustment plus one day, so both ends fall inside
                ' the period. ToOADate counts whole days, so the +1 adds exactly one day. Example:
                ' WeekEndDate 14 April with adjustment -7 gives 7 April, then 8 April, a 7-day
                ' period 8–14 April.
                rdatPayPeriodStart = Date.FromOADate(DateAdd(DateInterval.Day, lintWeekAdjustment, rdatPayPeriodEnd).ToOADate + 1)
            Case "2-weekly"
                lobjCompanyTwoWeeks = New CYRITO.clsCompanyTwoWeeks
                lblnReturn = gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lobjCompanyTwoWeeks)

                'the number of weeks per pay period
                If Len(txtPayWeeks.Text) > 0 Then
                    If CInt(txtPayWeeks.Text) > 1 Then
                        lintWeekAdjustment = (-7) * Pay.NoWksPay
                    Else
                        lintWeekAdjustment = (-14)
                    End If
                Else
                    lintWeekAdjustment = (-14)
                End If

                If lngTaxWm / 2 > lobjCompanyTwoWeeks.Count Then
                    ReturnPayPeriodWeekStartAndEnd = False
                    Exit Function
                End If
                ' The 2-week table is indexed by TaxWM / 2. Example: TaxWM 6 gives entry 3.
                rdatPayPeriodEnd = lobjCompanyTwoWeeks.Item(lngTaxWm / 2).WeekEndDate
                rdatPayPeriodStart = Date.FromOADate(DateAdd(DateInterval.Day, lintWeekAdjustment, rdatPayPeriodEnd).ToOADate + 1)
            Case "4-weekly"
                lobjCompanyFourWeeks = New CYRITO.clsCompanyFourWeeks
                lblnReturn = gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lobjCompanyFourWeeks)

                'the number of weeks per pay period
                If Len(txtPayWeeks.Text) > 0 Then
                    If CInt(txtPayWeeks.Text) > 1 Then
                        lintWeekAdjustment = (-7) * Pay.NoWksPay
                    Else
                        lintWeekAdjustment = (-28)
                    End If
                Else
                    lintWeekAdjustment = (-28)
                End If
                If lngTaxWm / 4 > lobjCompanyFourWeeks.Count Then
                    ReturnPayPeriodWeekStartAndEnd = False
                    Exit Function
                End If

                ' Example: TaxWM 8 gives 4-week entry 2. With no weeks entered, -28 gives a 28-day
                ' period.
                rdatPayPeriodEnd = lobjCompanyFourWeeks.Item(lngTaxWm / 4).WeekEndDate
                rdatPayPeriodStart = Date.FromOADate(DateAdd(DateInterval.Day, lintWeekAdjustment, rdatPayPeriodEnd).ToOADate + 1)
        End Select

        ReturnPayPeriodWeekStartAndEnd = lblnReturn

        Exit Function
ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.ReturnPayPeriodWeekStartAndEnd"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Clips the tax credit dates to the pay period. Start is the later of the two starts. End is
    ''' the earlier of the two ends. Example: period 6–12 April with a credit from 9 April and no
    ''' end gives 9–12 April.
    ''' </summary>
    Private Function ReturnStartandEndCalcPeriod(ByVal vdatTaxCreditStartDate As Date, ByVal vdatTaxCreditEndDate As Date, _
                    ByVal vdatPayPeriodStart As Date, ByVal vdatPayPeriodEnd As Date, _
                    ByRef rdatStartNumberDaysPaid As Date, ByRef rdatEndNumberDaysPaid As Date) As Boolean
        On Error GoTo ErrorHandler
        'If the Credit start date preceeds that start pay period ,
        'then the number of days to be paid is from the start of the pay period
        If vdatTaxCreditStartDate < vdatPayPeriodStart Then
            rdatStartNumberDaysPaid = vdatPayPeriodStart
        Else
            rdatStartNumberDaysPaid = vdatTaxCreditStartDate
        End If

        'if the Credit End Date is after the pay Period End date
        'then the number of Days paid is from the start of the pay period until the end of the pay Period

        If vdatTaxCreditEndDate < vdatPayPeriodEnd Then
            ' A credit end at or below the default date value counts as having no end.
            If vdatTaxCreditEndDate > DBCC.dtm_DEFAULT_VALUE_CHECKING Then
                rdatEndNumberDaysPaid = vdatTaxCreditEndDate
            Else
                rdatEndNumberDaysPaid = vdatPayPeriodEnd
            End If
        Else
            rdatEndNumberDaysPaid = vdatPayPeriodEnd
        End If

        ReturnStartandEndCalcPeriod = True

        Exit Function
ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.ReturnStartandEndCalcPeriod"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Needs frmMDI among the open forms; otherwise the first use of lfrmMDI fails and the error is
    ''' raised. Returns -1 on success.
    ''' </summary>
    Public Function Reset_Renamed() As Double
        On Error GoTo ErrorHandler
        Dim lstrTaxYear As String
        Dim lobjDataItem As DataItem
        Dim lfrmMDI As frmMDI

        Dim lfrmOpenForm As System.Windows.Forms.FormCollection

        lfrmOpenForm = System.Windows.Forms.Application.OpenForms
        lfrmMDI = lfrmOpenForm.Item("frmMDI")

        'reset the F&P (F&P button
        lblFP.Visible = False
        cmdCarryForward.Visible = True
        FinalPayment = False
        BonusArrears = False
        cmdPayAfterLeave.Visible = True
        Calculated = False
        HasBeenCalculated = False

        'reset the booleans
        EmployeeLoaded = False

        ' This replaces mObjPay with a fresh object, so it must come before PopulatePayObject and
        ' the later With mObjPay block.
        ResetCollections()


        mblnTaxRebateDue = False

        ResetBFNIFigures()

        If Not gobjGlobalData.CurrentUser.QPayMode Then tvwCompany.Enabled = True

        'call the subroutine to reset all the controls
        SetCyneTecDefaultEmployee()

        'set the nicode selected = 0
        cboNICCode.SelectedIndex = 0

        'set the NI Refund NI Code
        NIRefundCode = gobjGlobalData.CurrentEmployee.FKLUNICode

        ' With no frequency selected, the first one is used. An empty list raises an error.
        If lfrmMDI.cboPayFrequency.SelectedIndex >= 0 Then
            lobjDataItem = lfrmMDI.cboPayFrequency.Items(lfrmMDI.cboPayFrequency.SelectedIndex)
        Else
            lobjDataItem = lfrmMDI.cboPayFrequency.Items(0)
        End If

        gobjGlobalData.PayFrequency = lobjDataItem.ID

        'populate the object
        PopulatePayObject(qgPayPeriodEnum.qgPayPeriodFirst)

        If Not gobjGlobalData.CurrentUser.QPayMode Then gobjGlobalData.LoadedAssistant = False

        If Not lfrmMDI.cboTaxYear.Items.Count < 0 Then

            lstrTaxYear = gobjGlobalData.TaxYear


            If Not gobjGlobalData.CurrentUser.QPayMode Then
                With mObjPay

                    'TaxCode :  get the current tax code when this employee is selected

                    txtTaxCode.Text = GetTaxCode(gobjGlobalData.TaxYear)

                    'Payslip date :
                    'if payatwm not entered default the payslip date to the payDate of 1WM
                    If txtPayAtWM.Text = "" Then
                        mecPayslipDate.Text = FormatString(GetPayDate(1), DateFormat)
                    Else
                        ' A non-numeric entry makes CInt fail, and the error is raised to the
                        ' caller.
                        mecPayslipDate.Text = FormatString(GetPayDate(CInt(txtPayAtWM.Text)), DateFormat)
                    End If

                End With
            End If

        End If

        cmdPayAfterLeave.Enabled = True
        cmdSearch.Enabled = True

        'set the layout of the screen based upon the payfrequency
        PopulateCalculationControls()

        Populated = True

        Reset_Renamed = -1

        lfrmMDI = Nothing
Fin:
        Exit Function
ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.Reset"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Every pay collection is replaced with a new empty instance, so nothing from the previous
    ''' employee is carried over. Returns -1.
    ''' </summary>
    Public Function ResetCollections() As Double
        'reset all the collections and class variables
        mObjPay = Nothing
        mObjPaySaved = Nothing
        mcolPayNIs = Nothing
        mcolPayAdditions = Nothing
        mcolPayDeductions = Nothing
        mcolPayPensionFunds = Nothing
        mcolPayAEOs = Nothing
        mdtPayBenefitInKind = Nothing
        mcolPayHolidays = Nothing
        mcolPayAbsences = Nothing
        mcolPaySAPs = Nothing
        mcolPaySMPs = Nothing
        mcolPaySPPs = Nothing
        mcolPayASPPs = Nothing
        mcolPaySharedPLs = Nothing
        mcolPaySicks = Nothing
        mcolAutoEnrolHistorys = Nothing

        mObjPay = New CYRITO.clsPay
        mObjPaySaved = New CYRITO.clsPay
        mcolPayNIs = New CYRITO.clsPayNIs
        mcolPayAdditions = New CYRITO.clsPayAdditionDeductions
        mcolPayDeductions = New CYRITO.clsPayAdditionDeductions
        mcolPayPensionFunds = New CYRITO.clsPayPensionFunds
        mcolPayAEOs = New CYRITO.clsPayAEOs

        'this is a straight dataTable not a collection
        mdtPayBenefitInKind = New IXVENOR.Datasets.Standard.dstPayBenefitInKind.tblPayBenefitInKindDataTable
        mcolPayHolidays = New CYRITO.clsPayHolidays
        mcolPayAbsences = New CYRITO.clsPayAbsences

        mcolPaySAPs = New CYRITO.clsPaySAPs
        mcolPaySMPs = New CYRITO.clsPaySMPs
        mcolPaySPPs = New CYRITO.clsPaySPPs
        ' VB names ignore case, so this is the same field that was set to Nothing as mcolPayASPPs.
        mcolPayAspps = New CYRITO.clsPayASPPs
        mcolPaySharedPLs = New CYRITO.clsPaySharedPLs
        mcolPaySicks = New CYRITO.clsPaySicks
        mcolAutoEnrolHistorys = New CYRITO.clsAutoEnrolHistorys

        ResetCollections = -1

    End Function

    ''' <summary>
    ''' Returns False and sets the tax to 0 when the PAYE component reports an error. Empty or
    ''' non-numeric entry fields make the conversions fail, and that error is raised.
    ''' </summary>
    Public Function P45Check(ByRef rdblCalculatedTax As Double, ByVal vblnUsePreBudgetTaxRates As Boolean) As Boolean
        On Error GoTo ErrorHandler
        'declare a placeHolder for the taxwm
        Dim lintTaxDate As Integer
        Dim lobjPayeP45 As QPAYE1819.PAYEX
        Dim lobjCompanyMonths As CYRITO.clsCompanyMonths
        Dim lobjCompanyWeeks As CYRITO.clsCompanyWeeks
        Const cTAX_YEAR_2008 = "2008"
        P45Check = True

        lobjPayeP45 = New QPAYE1819.PAYEX

        With lobjPayeP45

            'pass the PIN to the Paye object
            .PIN = "PAYE-PIN-PLACEHOLDER"

            'set the tax year
            .TaxYear = CInt(LeftString(frmMDI.cboTaxYear.Text, 4))

            'set the tax code to that entered on the form
            .TaxCode = txtP45CheckTaxCode.Text

            'and the pay frequency
            .PayFreq = LeftString(frmMDI.cboPayFrequency.Text, 1)

            'and the pay
            .BasicPay = CDbl(txtP45CheckTaxableGross.Text)

            'and the taxwm from the frmP45 control
            .TaxWM = CInt(txtP45CheckTaxWM.Text)

            'set the date used to calculate the tax to be that relative to the dates in the pre-budget figures
            If vblnUsePreBudgetTaxRates Then
                'set the tax date to number of days from start of tax year
                If .TaxYear = cTAX_YEAR_2008 And .PayFreq = "M" And .TaxWM = "6" Then
                    'so that end of sept 2009 is 100 days
                    .PayDate = 100
                Else
                    .PayDate = 1
                End If
            Else
                Select Case .PayFreq
                    Case "M"
                        lobjCompanyMonths = New CYRITO.clsCompanyMonths

                        If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lobjCompanyMonths) Then
                            ' Turns the company pay date into a day number within the tax year,
                            ' counting 6 April as day 1. Example: a pay date of 30 April gives 24
                            ' + 1 = 25. The date string is built day first, so CDate reads it as 6
                            ' April only under a day-first culture.
                            lintTaxDate = lobjCompanyMonths.Item(lobjPayeP45.TaxWM).PayDate.ToOADate() - CDate("06" & DateSeparator() & "04" & DateSeparator() _
                                                                                      & LeftString(frmMDI.cboTaxYear.Text, 4)).ToOADate() + 1
                        End If

                    Case "W"
                        'set the tax date to 1 day after the pay date of the current pay date

                        lobjCompanyWeeks = New CYRITO.clsCompanyWeeks

                        If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), lobjCompanyWeeks) Then
                            lintTaxDate = lobjCompanyWeeks.Item(lobjPayeP45.TaxWM).PayDate.ToOADate() - CDate("06" & DateSeparator() & "04" & DateSeparator() _
                                                                                      & LeftString(frmMDI.cboTaxYear.Text, 4)).ToOADate() + 1
                        End If


                End Select

                ' Stays 0 for frequencies other than M and W, or when the company periods can't be
                ' read.
                .PayDate = lintTaxDate

            End If

            'and call the Function in the ActiveX DLL
            .Tax()

            'if errors report
            If Not .PAYErr = 0 Then
                ' Tax is zeroed here so the caller never shows a figure from a failed calculation.
                DisplayPAYEDLLErrorMessage(.PAYErr)
                rdblCalculatedTax = 0
                P45Check = False
            Else
                'get the calculated Tax
                rdblCalculatedTax = .TaxTP
            End If

        End With

        lobjPayeP45 = Nothing

Fin:
        Exit Function
ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.P45Check"
        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function

    Public Function ResetP45Check() As Boolean
        On Error GoTo ErrorHandler
        'resetcontrolls
        txtP45CheckTaxCode.Text = ""
        txtP45CheckTaxWM.Text = ""
        txtP45CheckTaxableGross.Text = ""
        txtP45CheckTaxPaid.Text = ""
        lblP45CheckCalculated.Text = ""

        ShowControlColourTextBox(txtP45CheckTaxCode, qgControlTypeEnum.qgControlTypeEdit)
        ShowControlColourTextBox(txtP45CheckTaxWM, qgControlTypeEnum.qgControlTypeEdit)
        ShowControlColourControl(chkP45CheckUsePreBudgetTaxRates, qgControlTypeEnum.qgControlTypeEdit)
        ShowControlColourTextBox(txtP45CheckTaxableGross, qgControlTypeEnum.qgControlTypeEdit)
        ShowControlColourTextBox(txtP45CheckTaxPaid, qgControlTypeEnum.qgControlTypeEdit)
        ShowControlColourControl(lblP45CheckCalculated, qgControlTypeEnum.qgControlTypedisplay)

        cmdPrintP45.Enabled = False
        cmdP45Next.Visible = False
        cmdP45Calculate.Visible = True

        txtP45CheckTaxCode.Focus()

        ' Pressing Enter on the form now runs Calculate.
        Me.AcceptButton = Me.cmdP45Calculate

        'and set the return value

        Return True

' Reached only through an error, because the Return above exits first.
ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.ResetP45Check"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function CarryForward() As Boolean
        On Error GoTo ErrorHandler
        'carry forward the pay wm
        ' and the tax wm in the pay object
        'this behaviour must emulate the behaviour of the pop up and subsequent carry Forward of Gold Net
        'Copy the details back from the taxable pay and nontaxable pay fields on the screen as these have been updated.


        Dim ldatToday As Date
        Dim lintIncrement As Integer
        Dim lintFinalWm As Integer

        ' Reset at the end only on a normal exit. An error leaves this flag True.
        mblnCarryForwardClicked = True

        ldatToday = Today

        'has to be the last working or calender week of the tax year 
        'NOT the last month of the tax year!
        Select Case gobjGlobalData.PayFrequency
            Case qgPayFrequencyEnum.qgPayFrequencyWeekly
                lintIncrement = 1
                lintFinalWm = 52 + 1
            Case qgPayFrequencyEnum.qgPayFrequencyFortNightly
                lintIncrement = 2
                lintFinalWm = 52 + 2
            Case qgPayFrequencyEnum.qgPayFrequency4Weekly
                lintIncrement = 4
                lintFinalWm = 52 + 4
            Case qgPayFrequencyEnum.qgPayFrequencyMonthly
                lintIncrement = 1
                lintFinalWm = mint_RTI_UNPAID
            Case qgPayFrequencyEnum.qgPayFrequencyQuarterly
                lintIncrement = 3
                lintFinalWm = mint_RTI_UNPAID
            Case qgPayFrequencyEnum.qgPayFrequency6Monthly
                lintIncrement = 6
                lintFinalWm = mint_RTI_UNPAID
            Case qgPayFrequencyEnum.qgPayFrequencyAnnually
                lintIncrement = mint_RTI_UNPAID
                lintFinalWm = mint_RTI_UNPAID
        End Select

        'if this is the last pay period get out
        If mObjPay.PayWM = lintFinalWm Then
            DisplayWarningMessage("This is the last pay period in the Tax Year")
        Else
            'carry forward the PayWM
            With mObjPay
                ' Both counters move by the same step, then PayWM is raised to TaxWM when tax is
                ' ahead. Example: PayWM 3, TaxWM 5 and step 1 give 4 and 6, then PayWM 6.
                .PayWM = .PayWM + lintIncrement
                .TaxWM = .TaxWM + lintIncrement
                'fix if the taxwm is greater than payWM so tax is not calculated twice
                If .TaxWM > .PayWM Then .PayWM = .TaxWM
                'set the number of weeks paid for weekly based frequencies
                If lintIncrement = 1 Or lintIncrement = 2 Or lintIncrement = 4 Then .NoWksPay = lintIncrement

                If gobjGlobalData.CurrentConfiguration.UseSystemDate Then
                    'if company system parameters has special UseSystemDate mode set, todays date is carried forward
                    .PayDate = FormatString(ldatToday, "dd/MM/yyyy")
                Else
                    ' Uses the TaxWM just advanced, so the pay date follows the new tax period.
                    .PayDate = GetPayDate(.TaxWM)
                End If
            End With

            'upon carry forward set the bf figures
            AssignBFValues(mObjPay.PKPay)

            If mObjPay.DirectorsNIApplied Then
                gobjGlobalData.CurrentEmployee.ApplyDirectorNIRules = True
            End If

            Populated = False

            PopulateCalculationControls()

            Populated = True

        End If


        ' This runs on both branches, so Populated is always False when the function returns
        ' normally.
        Populated = False

        'set the flag to show the carry forward has been done
        'by the user
        mblnCarryForward = True

        'if we're in Pay Mode set the focus to the first value then get on with updating the
        'data
        If gobjGlobalData.CurrentUser.QPayMode And Not gobjGlobalData.MultiPeriodCalc Then
            txtBasicHours.Focus()
        End If

        CarryForward = True

        mblnCarryForwardClicked = False

Fin:
        Exit Function

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.CarryForward"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' With the tree view suppressed, this returns True without loading an employee. Otherwise the
    ''' selected node must start with "Emp". When that check passes, it returns True whether or not
    ''' a row was found.
    ''' </summary>
    Public Function EmployeeOperationAllowed() As Boolean
        Const cSTR_EMPCHECK As String = "Emp"
        On Error GoTo ErrorHandler
        'get the current tree node and if it is of the form
        'emp assign to the class variable, else get out
        Dim lobjEmployees As CYRITO.clsEmployees

        If gobjGlobalData.CurrentCompany.SuppressTreeView Then
            Return True
        End If

        If Not LeftString(SelectedTreeViewNode, 3) = cSTR_EMPCHECK Then
            Return False
        End If

        lobjEmployees = New CYRITO.clsEmployees()

        'get the employee of the selected node
        EmployeeOperationAllowed = gobjCYRITO.TorteTecSelectEntity("Employee", CInt(tvwCompany.SelectedNode.Tag), lobjEmployees)

        ' With no matching row, CurrentEmployee keeps its previous value.
        If lobjEmployees.Count > 0 Then
            gobjGlobalData.CurrentEmployee = lobjEmployees(1)
        End If

        Return True

ErrorHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMain.EmployeeOperationAllowed"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

End Class
