' Payroll entry form logic for one employee's current pay: it adds or updates salary-exchange
' pension additions, totals holiday-related additions and deductions, resets the pay record to
' standard basic pay, and sets the payslip date from a company week number. It also works out the
' tax-year week from a pay date, checks a director's start date against the pay date, and reduces
' basic pay by statutory payments. The methods share the form's pay object mObjPay, its pay
' addition and deduction collections, and the employee, company and pay-frequency settings in
' gobjGlobalData. ClearPayRecords and ReturnStandardBasicPay use the same frequency rules to build
' basic pay. AdjustForStatPayments calls ReturnStandardBasicPay in QPay mode before subtracting
' statutory amounts. Errors whose source is the generic "GALNETEC" are given the method's name,
' then either shown to the user or raised again to the caller.
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form


#Region "Auto-Property"

#End Region

	''' <summary>
	''' Puts the salary-exchange amount on the current pay as an addition. It first looks for a
	''' company addition definition flagged SalaryExchange whose Description equals vstrPensionName.
	''' Pay lines that use that definition are updated in place. If no pay line was updated, a new
	''' pay line is added; if no definition was found, one is inserted first. The chosen
	''' definition's key is returned through lngPKAdditionDeduction.
	''' </summary>
	Public Function AddSalaryExchangeAddition(ByVal vblnAddSalaryExchangePension As Boolean, ByVal vdblSalaryExchangePen As Double, ByVal vstrPensionName As String, ByRef lngPKAdditionDeduction As Integer) As Boolean
		Dim robjPayAdditionDeduction As CYRITO.clsPayAdditionDeduction
		Dim rcolAdditionDeductions As CYRITO.clsAdditionDeductions
		Dim objAdditionDeduction As CYRITO.clsAdditionDeduction
		
		Dim lng_Department As Long
		Dim lng_genLedger As Long
		Dim blnAddedSalaryExchangeAddition As Boolean
		Dim blnUpdatedExistingAddition As Boolean
		
		On Error GoTo ErrLabel
		
		' The function result becomes True only on the last line before Exit Function, so an error
		' sent to ErrLabel leaves it False.
		AddSalaryExchangeAddition = False
		blnUpdatedExistingAddition = False
		blnAddedSalaryExchangeAddition = False
		
		objAdditionDeduction = New CYRITO.clsAdditionDeduction
		
		rcolAdditionDeductions = New CYRITO.clsAdditionDeductions
		' Only the first definition that matches is used, because the loop exits on a match. Its
		' department and ledger keys are copied onto any new pay line.
		If gobjCYRITO.TorteTecSelectAdditionsForCompany(gobjGlobalData.CurrentCompany.PKCompany, rcolAdditionDeductions) Then
			
			For	Each objAdditionDeduction In rcolAdditionDeductions.CollectionObj
				If objAdditionDeduction.SalaryExchange = True And vstrPensionName = objAdditionDeduction.Description Then
					lngPKAdditionDeduction = objAdditionDeduction.PKAdditionDeduction
					lng_Department = objAdditionDeduction.FKDepartment
					lng_genLedger = objAdditionDeduction.FKGeneralLedger
					blnAddedSalaryExchangeAddition = True
					Exit For
				End If
			Next objAdditionDeduction
		End If
		
		' Every salary-exchange pay line pointing at the definition gets the new amount, not just
		' the first one. GrossedUpAmount is set equal to Amount, so no grossing up is applied.
		For	Each robjPayAdditionDeduction In mcolPayAdditions.CollectionObj
			If robjPayAdditionDeduction.SalaryExchange = True And robjPayAdditionDeduction.FKAdditionDeduction = objAdditionDeduction.PKAdditionDeduction Then
				blnUpdatedExistingAddition = True
				robjPayAdditionDeduction.Amount = vdblSalaryExchangePen
				robjPayAdditionDeduction.GrossedUpAmount = robjPayAdditionDeduction.Amount
			End If
		Next robjPayAdditionDeduction
		
		' A new pay line is added only when no existing one was updated. This keeps one
		' salary-exchange line per definition when the method is called again with a changed
		' amount.
		If blnUpdatedExistingAddition = False Then
			
			If blnAddedSalaryExchangeAddition = False Then
				' Whether a new pay line is added depends on the Boolean that
				' InsertSalaryExchangeAddition returns.
				blnAddedSalaryExchangeAddition = InsertSalaryExchangeAddition(vstrPensionName, vblnAddSalaryExchangePension, lngPKAdditionDeduction, lng_Department, lng_genLedger)
			End If
			
			If blnAddedSalaryExchangeAddition = True Then
				
				robjPayAdditionDeduction = PayAdditions.Add("")
				With robjPayAdditionDeduction
					' A key of -1 marks the pay line as not yet saved.
					.PKPayAdditionDeduction = -1
					.FKAdditionDeduction = lngPKAdditionDeduction
					
					' The blanking routines run only when the global bank or payment-method key is
					' 0. The global key is then copied onto the line either way.
					If gobjGlobalData.FKBankAccount = 0 Then
						Call SetBankDetailstoBlank()
					End If
					
					If gobjGlobalData.FKLUPaymentMethod = 0 Then
						Call SetPaymentMethodtoBlank()
					End If
					
					.FKBankAccount = gobjGlobalData.FKBankAccount
					.FKLUPaymentMethod = gobjGlobalData.FKLUPaymentMethod
					.FKPay = Me.Pay.PKPay
					.Hours = False
					.NumberOfHours = 0
					.Rate = "0.0000"
					.Amount = vdblSalaryExchangePen
					.GrossedUpAmount = .Amount
					.BFLoanAmount = 0
					.BFLoanDeduction = 0
					.FKDepartment = lng_Department
					.FKGeneralLedger = lng_genLedger
					.SalaryExchange = True
				End With
			End If
			
		End If
		
		AddSalaryExchangeAddition = True
		Exit Function
' Errors are shown to the user here instead of raised, so the caller sees only a False result.
ErrLabel: 
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmMain.AddSalaryExchangeAddition"
			End If
			
			Call DisplayErrorMessage(Err)
		End With
	End Function
	
	''' <summary>
	''' Builds three holiday totals from the current pay's additions and deductions. Each pay line's
	''' definition is fetched by its FKAdditionDeduction, and item 1 of the result is read.
	''' rdblHolidayPay is assigned rather than added to, so when several additions are flagged
	''' HolidayPay, the last one in collection order is returned. HolidayCredits amounts are summed
	''' separately for additions and for deductions.
	''' </summary>
	Public Function ReturnHolidayPay(ByRef rdblHolidayPay As Double, ByRef rdblHolidayAdditions As Double, ByRef rdblHolidayDeductions As Double) As Boolean
		Dim robjAdditionDeductions As CYRITO.clsAdditionDeductions
		
		Dim robjPayAdditionDeduction As CYRITO.clsPayAdditionDeduction
		
		On Error GoTo ErrLabel
		
		ReturnHolidayPay = False
		
		' The outputs are reset first, so a failed lookup for every line still returns zeros with
		' a True result.
		rdblHolidayPay = 0
		rdblHolidayAdditions = 0
		rdblHolidayDeductions = 0
		
		For	Each robjPayAdditionDeduction In mcolPayAdditions.CollectionObj
			
			robjAdditionDeductions = New CYRITO.clsAdditionDeductions
			
			If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", robjPayAdditionDeduction.FKAdditionDeduction, robjAdditionDeductions) Then
				
				' One addition can count toward both rdblHolidayPay and rdblHolidayAdditions if
				' its definition has both flags set.
				If robjAdditionDeductions.Item(1).HolidayPay Then
					rdblHolidayPay = robjPayAdditionDeduction.Amount
				End If
				
				If robjAdditionDeductions.Item(1).HolidayCredits Then
					rdblHolidayAdditions = rdblHolidayAdditions + robjPayAdditionDeduction.Amount
				End If
			End If
			
		Next robjPayAdditionDeduction
		
		' On deductions only HolidayCredits is checked; a HolidayPay flag on a deduction
		' definition is ignored.
		For	Each robjPayAdditionDeduction In mcolPayDeductions.CollectionObj
			
			robjAdditionDeductions = New CYRITO.clsAdditionDeductions
			
			If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", robjPayAdditionDeduction.FKAdditionDeduction, robjAdditionDeductions) Then
				
				If robjAdditionDeductions.Item(1).HolidayCredits Then
					rdblHolidayDeductions = rdblHolidayDeductions + robjPayAdditionDeduction.Amount
				End If
			End If
			
		Next robjPayAdditionDeduction
		
		ReturnHolidayPay = True
		Exit Function
ErrLabel: 
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmMain.ReturnHolidayPay"
			End If
			' The error is raised again with the method's name as source, so the caller decides
			' how to report it.
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Opens report 41 in print preview with no field values, using InitReport.
	''' </summary>
	Private Sub cmdPrintP45_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintP45.Click
		Dim objReportValues As clsReportValues

		On Error GoTo ErrLabel

		objReportValues = New clsReportValues
		With objReportValues
			.ReportId = 41
			.NoFields = True
			.PrintPreview = True
			Call InitReport(objReportValues, Nothing)
		End With

		Exit Sub
ErrLabel:

		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmMain.cmdPrintP45_Click"
			End If

			Call DisplayErrorMessage(Err)
		End With

	End Sub
	
    ''' <summary>
    ''' Resets the pay record to this employee's standard basic pay and clears statutory amounts,
    ''' absence and statutory-pay collections, and auto-enrolment flags. Weekly-type frequencies
    ''' multiply by the pay object's NoWksPay. Monthly-type frequencies divide by 12/lngPayWM.
    ''' Hourly employees get new basic figures only in QPay mode; otherwise their existing hours,
    ''' rate and pay stay as they were.
    ''' </summary>
    Public Sub ClearPayRecords()
        On Error GoTo ErrLabel

        Dim lngPayWM As Integer

        ' Statutory adoption, maternity, paternity, sick and shared parental amounts are cleared
        ' before basic pay is rebuilt, so AdjustForStatPayments finds nothing to subtract until
        ' they are set again.
        With mObjPay
            .SAP = 0
            .SMP = 0
            .SPP = 0
            .SSP = 0
            .SharedPL = 0

            ' lngPayWM is a week multiplier for the weekly group and a month count for the monthly
            ' group. For example, Monthly gives 1, so a 24000 salary becomes 24000 / (12 / 1) =
            ' 2000. A frequency not listed leaves lngPayWM at 0.
            Select Case gobjGlobalData.PayFrequency
                Case qgPayFrequencyEnum.qgPayFrequencyWeekly
                    lngPayWM = 1

                Case qgPayFrequencyEnum.qgPayFrequencyFortnightly
                    lngPayWM = 2

                Case qgPayFrequencyEnum.qgPayFrequencyFourWeekly
                    lngPayWM = 4

                Case qgPayFrequencyEnum.qgPayFrequencyWeekly5
                    lngPayWM = 1

                Case qgPayFrequencyEnum.qgPayFrequencyMonthly
                    lngPayWM = 1

                Case qgPayFrequencyEnum.qgPayFrequencyQuarterly
                    lngPayWM = 6

                Case qgPayFrequencyEnum.qgPayFrequencyAnnually
                    lngPayWM = mint_RTI_UNPAID

            End Select

            Select Case gobjGlobalData.PayFrequency
                Case qgPayFrequencyEnum.qgPayFrequencyWeekly, qgPayFrequencyEnum.qgPayFrequencyFortnightly, qgPayFrequencyEnum.qgPayFrequencyFourWeekly
                    ' For weekly-type frequencies the salary is treated as a per-week figure:
                    ' Salary 500 with NoWksPay 2 gives 1000.
                    If gobjGlobalData.CurrentEmployee.Salaried Then
                        .BasicHrs = 0
                        .BasicRate = 0
                        .BasicPay = gobjGlobalData.CurrentEmployee.Salary * .NoWksPay
                    Else
                        If gobjGlobalData.CurrentUser.QPayMode Then
                            .BasicHrs = gobjGlobalData.CurrentEmployee.StdHours * .NoWksPay
                            .BasicRate = gobjGlobalData.CurrentEmployee.PayRate
                            .BasicPay = .BasicHrs * .BasicRate

                        End If
                    End If

                Case qgPayFrequencyEnum.qgPayFrequencyWeekly5, qgPayFrequencyEnum.qgPayFrequencyMonthly, qgPayFrequencyEnum.qgPayFrequencyQuarterly, qgPayFrequencyEnum.qgPayFrequencyAnnually
                    If gobjGlobalData.CurrentEmployee.Salaried Then
                        ' Pro-rata applies only to a monthly employee flagged ProRataFirstPayment
                        ' whose LastPayWM is below 1, that is, with no earlier pay period. Any
                        ' other calculation type leaves BasicPay unchanged.
                        If gobjGlobalData.CurrentEmployee.ProRataFirstPayment And (gobjGlobalData.CurrentEmployee.LastPayWM < 1 And gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly) Then

                            .BasicHrs = 0
                            .BasicRate = 0
                            Select Case gobjGlobalData.CurrentEmployee.ProRataCalculationType
                                Case 0 'divide by the number days in the year
                                    ' Example: Salary 36500 with 10 days worked gives 36500 / 365
                                    ' * 10 = 1000.
                                    .BasicPay = gobjGlobalData.CurrentEmployee.Salary / 365 * gobjGlobalData.CurrentEmployee.ProRataDaysWorked
                                Case 1 'divide by the number of working days in the year
                                    .BasicPay = gobjGlobalData.CurrentEmployee.Salary / 261 * gobjGlobalData.CurrentEmployee.ProRataDaysWorked
                                Case 2 'divide by the number days in the month pro-rata on working days
                                    ' Example: Salary 24000 with 11 days worked in a month of 22
                                    ' working days gives 2000 * (11 / 22) = 1000.
                                    .BasicPay = gobjGlobalData.CurrentEmployee.Salary / 12 * (gobjGlobalData.CurrentEmployee.ProRataDaysWorked / WorkingDaysInMonth(.PayDate))
                            End Select
                        Else
                            .BasicHrs = 0
                            .BasicRate = 0
                            .BasicPay = gobjGlobalData.CurrentEmployee.Salary / (12 / lngPayWM)
                        End If
                    Else
                        If gobjGlobalData.CurrentUser.QPayMode Then
                            ' Hourly monthly-type pay scales the standard hours the same way as
                            ' salary, then multiplies by the pay rate.
                            .BasicHrs = gobjGlobalData.CurrentEmployee.StdHours / (12 / lngPayWM)
                            .BasicRate = gobjGlobalData.CurrentEmployee.PayRate
                            .BasicPay = .BasicHrs * .BasicRate

                        End If
                    End If
            End Select

            ' Basic pay goes through the currency format before it is stored, so the pay record
            ' holds the same figure the form shows.
            .BasicPay = FormatString(.BasicPay, mstr_CURRENCY_FORMAT)
        End With


        'clear pay-related collections
        'must be cleared in reverse order to how they are dependent.
        mcolPayAbsences.Clear()
        mcolPaySAPs.Clear()
        mcolPaySicks.Clear()
        mcolPaySMPs.Clear()
        mcolPaySPPs.Clear()
        mcolPayASPPs.Clear()
        mcolPaySharedPLs.Clear()

        ' The auto-enrolment, postponement, transitional-period and opt-in/opt-out flags are
        ' reset, so the next calculation starts from a clean state.
        mblnAutoEnrolEmployee = False
        mblnPostponedWorker = False
        mblnDBTransitionalPeriod = False
        mblnOptinNow = False
        mblnOptOutNow = False

        Exit Sub
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ClearPayRecords"
            End If

            Call DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Returns the employee's standard basic pay without changing the pay record. The rules match
    ''' ClearPayRecords, with three differences. The weekly group uses the txtPayWeeks box when it
    ''' has text, or else lngPayWM. Hourly pay is worked out whether or not QPay mode is on. The
    ''' pro-rata month comes from the payslip date text box.
    ''' </summary>
    Public Function ReturnStandardBasicPay() As Double
        Dim dblBasicPay As Double
        Dim lngPayWM As Integer
        Dim dblBasicHrs As Double
        Dim dblBasicRate As Double

        On Error GoTo ErrLabel

        Select Case gobjGlobalData.PayFrequency
            Case qgPayFrequencyEnum.qgPayFrequencyWeekly
                lngPayWM = 1

            Case qgPayFrequencyEnum.qgPayFrequencyFortnightly
                lngPayWM = 2

            Case qgPayFrequencyEnum.qgPayFrequencyFourWeekly
                lngPayWM = 4

            Case qgPayFrequencyEnum.qgPayFrequencyWeekly5
                lngPayWM = 1

            Case qgPayFrequencyEnum.qgPayFrequencyMonthly
                lngPayWM = 1

            Case qgPayFrequencyEnum.qgPayFrequencyQuarterly
                lngPayWM = 6

            Case qgPayFrequencyEnum.qgPayFrequencyAnnually
                lngPayWM = mint_RTI_UNPAID

        End Select


        Select Case gobjGlobalData.PayFrequency
            Case qgPayFrequencyEnum.qgPayFrequencyWeekly, qgPayFrequencyEnum.qgPayFrequencyFortnightly, qgPayFrequencyEnum.qgPayFrequencyFourWeekly
                If gobjGlobalData.CurrentEmployee.Salaried Then
                    dblBasicHrs = 0
                    dblBasicRate = 0

                    ' An empty week box falls back to the frequency multiplier: Fortnightly gives
                    ' Salary * 2. Non-numeric text makes CInt throw, and the error is raised from
                    ' ErrLabel.
                    If Me.txtPayWeeks.Text = "" Then
                        dblBasicPay = gobjGlobalData.CurrentEmployee.Salary * lngPayWM
                    Else
                        dblBasicPay = gobjGlobalData.CurrentEmployee.Salary * CInt(Me.txtPayWeeks.Text)
                    End If
                Else
                    If Me.txtPayWeeks.Text = "" Then
                        dblBasicHrs = gobjGlobalData.CurrentEmployee.StdHours * lngPayWM
                    Else
                        dblBasicHrs = gobjGlobalData.CurrentEmployee.StdHours * CInt(Me.txtPayWeeks.Text)
                    End If

                    dblBasicRate = gobjGlobalData.CurrentEmployee.PayRate
                    dblBasicPay = dblBasicHrs * dblBasicRate

                End If

            Case qgPayFrequencyEnum.qgPayFrequencyWeekly5, qgPayFrequencyEnum.qgPayFrequencyMonthly, qgPayFrequencyEnum.qgPayFrequencyQuarterly, qgPayFrequencyEnum.qgPayFrequencyAnnually
                If gobjGlobalData.CurrentEmployee.Salaried Then
                    ' A monthly first payment is pro-rated with the same three calculation types
                    ' as ClearPayRecords. CDate on mecPayslipDate.Text requires that box to hold a
                    ' valid date when type 2 is used.
                    If gobjGlobalData.CurrentEmployee.ProRataFirstPayment And (gobjGlobalData.CurrentEmployee.LastPayWM < 1 And gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly) Then

                        dblBasicHrs = 0
                        dblBasicRate = 0

                        Select Case gobjGlobalData.CurrentEmployee.ProRataCalculationType
                            Case 0 'divide by the number days in the year
                                dblBasicPay = gobjGlobalData.CurrentEmployee.Salary / 365 * gobjGlobalData.CurrentEmployee.ProRataDaysWorked
                            Case 1 'divide by the number of working days in the year
                                dblBasicPay = gobjGlobalData.CurrentEmployee.Salary / 261 * gobjGlobalData.CurrentEmployee.ProRataDaysWorked
                            Case 2 'divide by the number days in the month pro-rata on working days
                                dblBasicPay = gobjGlobalData.CurrentEmployee.Salary / 12 * (gobjGlobalData.CurrentEmployee.ProRataDaysWorked / WorkingDaysInMonth(CDate(mecPayslipDate.Text)))
                        End Select
                    Else
                        dblBasicHrs = 0
                        dblBasicRate = 0
                        dblBasicPay = gobjGlobalData.CurrentEmployee.Salary / (12 / lngPayWM)
                    End If
                Else
                    ' Hours are rounded through the currency format before being multiplied by the
                    ' rate, so pay is based on the rounded hours.
                    dblBasicHrs = FormatString(gobjGlobalData.CurrentEmployee.StdHours / (12 / lngPayWM), mstr_CURRENCY_FORMAT)
                    dblBasicRate = gobjGlobalData.CurrentEmployee.PayRate
                    dblBasicPay = dblBasicHrs * dblBasicRate

                End If
        End Select

        dblBasicPay = FormatString(dblBasicPay, mstr_CURRENCY_FORMAT)

        ' The return comes before ErrLabel, so the error block runs only when an error jumps to
        ' it.
        Return dblBasicPay

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ReturnStandardBasicPay"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Fills the payslip date box with the PayDate of the company week, fortnight or four-week
    ''' period whose WeekNumber equals lngPayWeek. Monthly and other frequencies leave the box
    ''' unchanged. Nothing changes if the company period list cannot be loaded or no period matches.
    ''' The result is True whenever no error occurs.
    ''' </summary>
    Public Function SetPayslipDateByPayWM(ByVal lngPayWeek As Integer, ByVal lngPayFrequency As qgPayFrequencyEnum) As Boolean
        Dim objCoWeeks As CYRITO.clsCompanyWeeks
        Dim objCoWeek As CYRITO.clsCompanyWeek


        Dim objCoTwoWeeks As CYRITO.clsCompanyTwoWeeks
        Dim objCoTwoWeek As CYRITO.clsCompanyTwoWeek

        Dim objCoFourWeeks As CYRITO.clsCompanyFourWeeks
        Dim objCoFourWeek As CYRITO.clsCompanyFourWeek

        On Error GoTo ErrLabel

        SetPayslipDateByPayWM = False

        Select Case lngPayFrequency
            Case qgPayFrequencyEnum.qgPayFrequencyWeekly
                objCoWeeks = New CYRITO.clsCompanyWeeks
                If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCoWeeks) = True Then
                    ' The loop does not stop at a match, so if several periods share the week
                    ' number, the last one's date stays in the box.
                    For Each objCoWeek In objCoWeeks.CollectionObj
                        If objCoWeek.WeekNumber = lngPayWeek Then
                            Me.mecPayslipDate.Text = FormatString(objCoWeek.PayDate, "dd/MM/yyyy")
                        End If
                    Next objCoWeek
                End If

            Case qgPayFrequencyEnum.qgPayFrequencyFortnightly
                objCoTwoWeeks = New CYRITO.clsCompanyTwoWeeks
                If gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCoTwoWeeks) = True Then
                    For Each objCoTwoWeek In objCoTwoWeeks.CollectionObj
                        If objCoTwoWeek.WeekNumber = lngPayWeek Then
                            Me.mecPayslipDate.Text = FormatString(objCoTwoWeek.PayDate, "dd/MM/yyyy")
                        End If
                    Next objCoTwoWeek
                End If

            Case qgPayFrequencyEnum.qgPayFrequencyFourWeekly
                objCoFourWeeks = New CYRITO.clsCompanyFourWeeks
                If gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, objCoFourWeeks) = True Then
                    For Each objCoFourWeek In objCoFourWeeks.CollectionObj
                        If objCoFourWeek.WeekNumber = lngPayWeek Then
                            Me.mecPayslipDate.Text = FormatString(objCoFourWeek.PayDate, "dd/MM/yyyy")
                        End If
                    Next objCoFourWeek
                End If

        End Select

        SetPayslipDateByPayWM = True
        Exit Function
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SetPayslipDateByPayWM"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Runs only when the employee's last pay status is opening leaver with earnings, leaver or no
    ''' download, HolidayGPPer is positive and the form has not yet calculated. In that case it
    ''' reads the first pay holiday record when there is one. It returns True unless an error is
    ''' raised.
    ''' </summary>
    Public Function AnalyseHolidayCredits(ByVal vlngPKPay As Integer, ByVal vdblHolidayPayAccruedThisPeriod As Double) As Boolean
        Dim objPayHoliday As CYRITO.clsPayHoliday

        On Error GoTo ErrLabel

        AnalyseHolidayCredits = True

        If (gobjGlobalData.CurrentEmployee.LastPayStatus = qgSalaryStatusEnum.qgSalaryStatusOpeningLeaverWithEarnings Or gobjGlobalData.CurrentEmployee.LastPayStatus = qgSalaryStatusEnum.qgSalaryStatusLeaver Or gobjGlobalData.CurrentEmployee.LastPayStatus = qgSalaryStatusEnum.qgSalaryStatusNodownload) And gobjGlobalData.CurrentEmployee.HolidayGPPer > 0 And Not Me.HasBeenCalculated Then

            If mcolPayHolidays.Count > 0 Then
                objPayHoliday = mcolPayHolidays.Item(1)
            End If

        End If

        Exit Function
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.AnalyseHolidayCredits"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

	''' <summary>
	''' Deletes every PaySick row whose Pay foreign key is vlngFKPay. It returns True when the
	''' delete call returns a nonzero value.
	''' </summary>
	Private Function DeleteExistingSickRecords(ByVal vlngFKPay As Integer) As Boolean
		
		On Error GoTo ErrLabel
		
		Return gobjCYRITO.TorteTecDeleteEntityByFK("PaySick", "Pay", vlngFKPay) <> 0
		
ErrLabel: 
		With Err()
			
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmMain.DeleteExistingSickPayRecords"
			End If
			
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function
	
    ''' <summary>
    ''' Lets the pay go ahead when the employee is not a director, or the director date is not after
    ''' the pay date. Otherwise the user is asked to confirm. Bulk processing returns False without
    ''' a prompt. Once confirmed, director status and date are removed from the pay and the
    ''' employee, the form's director controls are cleared, and the employee is saved. The result
    ''' reflects only the user's choice, not the save.
    ''' </summary>
    Private Function CheckDirStartDate(ByRef robjPay As CYRITO.clsPay) As Boolean
        Dim blnSuccess As Boolean
        Dim msg As String

        On Error GoTo ErrLabel
        blnSuccess = True
        CheckDirStartDate = True

        If gobjGlobalData.CurrentEmployee.Director Then
            If gobjGlobalData.CurrentEmployee.DirectorDate > robjPay.PayDate Then
                ' A message box is shown only outside bulk processing, so bulk runs never stop for
                ' input.
                If gobjGlobalData.BulkProcess = False Then

                    msg = "The employee director start date is later than the payslip date. " & Chr(13) & Chr(10) & "If you continue you will need to reinstate the director information. " & Chr(13) & Chr(10) & "Do you wish to Continue?"
                    If MsgBox(msg, CType(MsgBoxStyle.OKCancel + MsgBoxStyle.Information, MsgBoxStyle)) = MsgBoxResult.OK Then
                        CheckDirStartDate = True
                    Else
                        CheckDirStartDate = False
                    End If
                Else
                    CheckDirStartDate = False
                End If
                'warn the user that this may require the addition of the director information
                'if they want to proceed...
                If CheckDirStartDate Then
                    'set the directors status against the pay record
                    robjPay.Director = False
                    'set the director date against the pay record
                    robjPay.DirectorDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                    'remove the directors status against the employee record
                    gobjGlobalData.CurrentEmployee.Director = False
                    'remove the director date against the employee record
                    gobjGlobalData.CurrentEmployee.DirectorDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                    'remove the markers for applying director NIC rules
                    gobjGlobalData.CurrentEmployee.ApplyDirectorNIRules = False
                    'remove the new dir start date
                    mecDirectorStartDate.Text = DateEmpty()
                    ' The on-screen checkbox is cleared too, so the form matches the employee
                    ' record that is about to be saved.
                    chkDirector.CheckState = System.Windows.Forms.CheckState.Unchecked
                    'MODIFY TO SAVE THE REMOVAL
                    If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = qgPortalRowStatus.qgPortalRowStatusDownloaded Then
                        gobjGlobalData.CurrentEmployee.enmPortalRowStatus = qgPortalRowStatus.qgPortalRowStatusCalculate
                    End If

                    blnSuccess = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                End If
            End If
        End If

        Exit Function
ErrLabel:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CheckDirStartDate"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' For weekly, fortnightly and four-weekly pay, works out the tax-year week from the pay date.
    ''' The tax year starts on 6 April of the year given by the first four characters of the tax
    ''' year combo. The result is Int(days since that date / 7) + 1. For example, a pay date 14 days
    ''' after 6 April gives Int(2) + 1 = 3, and 6 April itself gives 1. Other frequencies keep
    ''' vlngCurrentPayWm. The function returns True unless an error is raised.
    ''' </summary>
    Private Function ValidatePayWM(ByRef rlngPayWm As Integer, ByVal vdatPayDate As Date, ByVal vlngCurrentPayWm As Integer) As Boolean

        Dim lngTaxYear As Integer
        On Error GoTo ErrLabel

        ValidatePayWM = True

        Select Case gobjGlobalData.PayFrequency
            Case qgPayFrequencyEnum.qgPayFrequencyFortnightly, qgPayFrequencyEnum.qgPayFrequencyFourWeekly, qgPayFrequencyEnum.qgPayFrequencyWeekly
                'calculate the week number from the start of the tax year using the paydate
                lngTaxYear = CInt(LeftString(frmMDI.cboTaxYear.Text, 4))
                rlngPayWm = Int((DateValue(CStr(vdatPayDate)).ToOADate - DateSerial(lngTaxYear, 4, 6).ToOADate) / 7) + 1 'because week 1 is the first week in April, the result will at first calculation be 0

            ' Monthly-type frequencies are not worked out from the date; the period number the
            ' caller passed in is kept.
            Case Else
                rlngPayWm = vlngCurrentPayWm

        End Select

        Exit Function
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ValidatePayWM"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Reduces basic pay by the statutory payments on the pay when there are any, following the
    ''' form's BasicPayAdjustment setting. The adjusted figure is written back to txtBasicPay.
    ''' </summary>
    Private Function AdjustForStatPayments() As Boolean

        On Error GoTo ErrLabel
        AdjustForStatPayments = True

        ' Outside bulk processing the on-screen basic pay is taken as the starting value. CDbl
        ' throws if the box does not hold a number.
        If gobjGlobalData.BulkProcess = False Then
            'save the value into the pay object in case it has not recalculated it
            'This can happen when an employee is not on piece work...the calculation is
            'bypassed
            mObjPay.BasicPay = CDbl(Me.txtBasicPay.Text)
        End If

        ' The adjustment runs if any statutory collection has entries or any statutory amount is
        ' positive. Only SAP, SMP, SPP, SharedPL and SSP are subtracted below.
        If mcolPaySAPs.Count > 0 Or mcolPaySMPs.Count > 0 Or mcolPaySPPs.Count > 0 Or mcolPayASPPs.Count > 0 Or mcolPaySharedPLs.Count > 0 Or mcolPaySicks.Count > 0 Or mObjPay.SAP > 0 Or mObjPay.SMP > 0 Or mObjPay.SPP > 0 Or mObjPay.SSP > 0 Then
            Select Case Me.BasicPayAdjustment
                ' Setting 0 subtracts the statutory total and stops at zero. For example, basic
                ' 2000 with SMP 600 gives 1400, but statutory payments of 2500 give 0.00. In QPay
                ' mode the standard basic pay is recalculated first, replacing the value taken
                ' from the form.
                Case 0
                    If gobjGlobalData.CurrentUser.QPayMode Then
                        mObjPay.BasicPay = ReturnStandardBasicPay()
                    End If
                    If mObjPay.BasicPay - (mObjPay.SAP + mObjPay.SMP + mObjPay.SPP + mObjPay.SharedPL + mObjPay.SSP) > 0 Then
                        mObjPay.BasicPay = mObjPay.BasicPay - (mObjPay.SAP + mObjPay.SMP + mObjPay.SPP + mObjPay.SharedPL + mObjPay.SSP)
                    Else
                        mObjPay.BasicPay = "0.00"
                    End If
                ' Setting 1 sets basic pay to zero while any statutory payment is present.
                Case 1
                    mObjPay.BasicPay = "0.00"
                ' Setting 2 keeps the basic pay taken at the start and only refreshes the display.
                Case 2
                    'DO NOTHING...THE BASIC PAY HAS BEEN RESTORED TO THE VALUE SAVED AT THE START OF THE ROUTINE.
                    Me.txtBasicPay.Text = FormatString(mObjPay.BasicPay, mstr_CURRENCY_FORMAT)
            End Select


        End If


        ' The text box is refreshed on every path, so it always shows the value stored on the pay
        ' object.
        Me.txtBasicPay.Text = FormatString(mObjPay.BasicPay, mstr_CURRENCY_FORMAT)

        Exit Function
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.AdjustForStatPayments"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
