' Applies a section's default company template to every company in that section, and rewrites a
' monthly pay calendar from a weekday-and-week rule. SetAllCompaniesDefaultSettings reads the
' section from cboSection and loads that section's default company. For each company it then
' upserts the company's P35 detail, copies the template settings onto the company and its
' extension row, calls the weekly, two-weekly, four-weekly and monthly period generators, and
' saves the company. GenerateTaxMonthsWithDifferentDates changes the form-level mcolCompanyMonths
' collection in place, building each month's dates from the previous month's, so month 1 must
' already hold valid dates. All reads and writes go through gobjCYRITO.
Partial Friend Class frmDefaultCompanyTemplate
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only companies whose final update succeeds are counted; the results of the P35 and extension
    ''' writes do not affect the total. Any error jumps to ErrLabel, which raises it again to the
    ''' caller.
    ''' </summary>
    Private Sub SetAllCompaniesDefaultSettings()

        Dim lblnOK As Boolean
        Dim lintCount As Integer
        Dim lcolCompanys As New CYRITO.clsCompanys
        Dim lcolDefaultCompanys As CYRITO.clsDefaultCompanys
        Dim lcolP35Details As CYRITO.clsP35Details
        Dim lcolTaxDistricts As CYRITO.clsTaxDistricts
        Dim lcolCompanyExtensions As CYRITO.clsCompanyExtensions '07/01/2015 IR07104
        Dim lcolCompanyWeeks As CYRITO.clsCompanyWeeks
        Dim lcolCompanyTwoWeeks As CYRITO.clsCompanyTwoWeeks
        Dim lcolCompanyFourWeeks As CYRITO.clsCompanyFourWeeks
        Dim lcolCompanyMonths As CYRITO.clsCompanyMonths

        Dim lSection As DataItem
        Dim lCursor As System.Windows.Forms.Cursor
        Dim lobjCompany As CYRITO.clsCompany
        Dim lobjCompanyFourWeek As CYRITO.clsCompanyFourWeek
        Dim lobjCompanyMonth As CYRITO.clsCompanyMonth
        Dim lobjCompanyTwoWeek As CYRITO.clsCompanyTwoWeek
        Dim lobjCompanyWeek As CYRITO.clsCompanyWeek

        Dim lobjDefaultCompany As New CYRITO.clsDefaultCompany
        lcolP35Details = New CYRITO.clsP35Details
        Dim lobjP35Detail As New CYRITO.clsP35Detail
        lcolCompanyWeeks = New CYRITO.clsCompanyWeeks
        lcolCompanyTwoWeeks = New CYRITO.clsCompanyTwoWeeks
        lcolCompanyFourWeeks = New CYRITO.clsCompanyFourWeeks
        lcolCompanyMonths = New CYRITO.clsCompanyMonths

        lobjCompanyWeek = New CYRITO.clsCompanyWeek
        lobjCompanyTwoWeek = New CYRITO.clsCompanyTwoWeek
        lobjCompanyFourWeek = New CYRITO.clsCompanyFourWeek
        lobjCompanyMonth = New CYRITO.clsCompanyMonth

        On Error GoTo ErrLabel
        ' The current cursor is kept so it can be put back after the summary message.
        lCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' With no selection the first section is used; an empty list makes the index access fail
        ' and sends control to ErrLabel.
        If cboSection.SelectedIndex >= 0 Then
            lSection = CType(cboSection.Items(cboSection.SelectedIndex), DataItem)
        Else
            lSection = CType(cboSection.Items(0), DataItem)
        End If

        lblnOK = gobjCYRITO.TorteTecSelectCompaniesBySection(lcolCompanys, lSection.ID)

        lcolDefaultCompanys = New CYRITO.clsDefaultCompanys
        ' Only the first matching default row is used; if none is found, the empty object created
        ' at its declaration supplies every value copied below.
        If gobjCYRITO.TorteTecSelectEntityByFK("DefaultCompany", "Section", lSection.ID, lcolDefaultCompanys) Then
            lobjDefaultCompany = lcolDefaultCompanys.Item(1)
        End If


        ' Each company is handled on its own in order: P35 detail, company fields, pay period
        ' calendars, then the company save.
        For Each lobjCompany In lcolCompanys.CollectionObj
            If lobjCompany.PKCompany = 111 Then
                System.Windows.Forms.Application.DoEvents()
            End If

            lcolP35Details = New CYRITO.clsP35Details
            ' The P35 detail is upserted: the first existing row has its six values overwritten
            ' from the template and is updated, otherwise a new row keyed to this company is
            ' inserted with the same six values.
            If gobjCYRITO.TorteTecSelectEntityByFK("P35Detail", "Company", lobjCompany.PKCompany, lcolP35Details) Then
                lcolP35Details.Item(1).P11DDue = lobjDefaultCompany.P11DDue
                lcolP35Details.Item(1).FreeOfTaxPayments = lobjDefaultCompany.FreeOfTaxPayments
                lcolP35Details.Item(1).ExpensesorBenefits = lobjDefaultCompany.ExpensesorBenefits
                lcolP35Details.Item(1).EmpOutOfUK = lobjDefaultCompany.EmpOutOfUK
                lcolP35Details.Item(1).EmpPaidtoThirdParty = lobjDefaultCompany.EmpPaidtoThirdParty
                lcolP35Details.Item(1).ServicePayments = lobjDefaultCompany.ServicePayments
                lblnOK = gobjCYRITO.TorteTecUpdateEntity("P35Detail", lcolP35Details.Item(1))
            Else
                lobjP35Detail = New CYRITO.clsP35Detail
                lobjP35Detail.P11DDue = lobjDefaultCompany.P11DDue
                lobjP35Detail.FreeOfTaxPayments = lobjDefaultCompany.FreeOfTaxPayments
                lobjP35Detail.ExpensesorBenefits = lobjDefaultCompany.ExpensesorBenefits
                lobjP35Detail.EmpOutOfUK = lobjDefaultCompany.EmpOutOfUK
                lobjP35Detail.EmpPaidtoThirdParty = lobjDefaultCompany.EmpPaidtoThirdParty
                lobjP35Detail.ServicePayments = lobjDefaultCompany.ServicePayments
                lobjP35Detail.FKCompany = lobjCompany.PKCompany
                lblnOK = gobjCYRITO.TorteTecInsertEntity("P35Detail", lobjP35Detail)
            End If

            With lobjDefaultCompany

                lobjCompany.DisplayForenames = lobjDefaultCompany.DisplayForenames
                lobjCompany.StaffNoLength = CStr(lobjDefaultCompany.StaffNoLength)
                lcolTaxDistricts = New CYRITO.clsTaxDistricts
                ' The company keeps its own tax district unless that district's name is "(None)",
                ' and only then takes the template's; if the lookup finds nothing, the district is
                ' left as it is.
                If gobjCYRITO.TorteTecSelectEntity("TaxDistrict", lobjCompany.FKTaxDistrict, lcolTaxDistricts) Then
                    If lcolTaxDistricts.Item(1).TaxDistrict <> "(None)" Then
                    Else
                        lobjCompany.FKTaxDistrict = .FKTaxDistrict
                    End If
                End If
                ' From here on the template's values overwrite the company's own, whatever the
                ' company held before.
                lobjCompany.AnnualTaxMonth = .AnnualTaxMonth
                lobjCompany.WeeklyPostponement = .WeeklyPostponement
                lobjCompany.TwoWeeklyPostponement = .TwoWeeklyPostponement
                lobjCompany.FourWeeklyPostponement = .FourWeeklyPostponement
                lobjCompany.MonthlyPostponement = .MonthlyPostponement
                lobjCompany.HMRCPayment = .HMRCPayment
                lobjCompany.NICMethod = .NICMethod
                lobjCompany.SchemeType = .SchemeType
                lobjCompany.FKLUNICode = .FKLUNICode
                lobjCompany.FKLUPaymentMethod = .FKLUPaymentMethod
                lobjCompany.NormalHoursWorked = .NormalHoursWorked
                lobjCompany.StdHours = .StdHours
                lobjCompany.PayRate = .PayRate
                lobjCompany.HolidayHours = .HolidayHours
                lobjCompany.HolsAllowance = .HolsAllowance
                lobjCompany.IrregularPayment = .IrregularPayment
                lobjCompany.AccountOffice = .AccountOffice
                lobjCompany.SERelief = .SERelief
                lobjCompany.DEOFormat = .DEOFormat
                lobjCompany.HMRCPaymentQuarterly = .HMRCPaymentQuarterly
                lobjCompany.EffectiveDateOption = .EffectiveDateOption
                lobjCompany.ShowBACSHeader = .ShowBACSHeader
                lobjCompany.BasicPayAdjustment = .BasicPayAdjustment
                lobjCompany.Salaried = .Salaried
                lobjCompany.CHAPSAdviceIndicator = .CHAPSAdviceIndicator
                lobjCompany.PayifNoHours = .PayifNoHours
                lobjCompany.ExcludeOnHold = .ExcludeOnHold
                lobjCompany.CalculationType = lobjDefaultCompany.CalculationType
                lobjCompany.FKLUPayFrequency = .FKLUPayFrequency
                lobjCompany.FKLUBACSFileFormat = lobjDefaultCompany.FKLUBACSFileFormat
                lobjCompany.Rounding = lobjDefaultCompany.Rounding

                'tab 2
                lobjCompany.GLCode = .GLCode
                lobjCompany.GLCodeCompanyLength = .GLCodeCompanyLength
                lobjCompany.GLCodeCompanyPosition = .GLCodeCompanyPosition
                lobjCompany.GLCodeDepartmentLength = .GLCodeDepartmentLength
                lobjCompany.GLCodeDepartmentPosition = .GLCodeDepartmentPosition
                lobjCompany.GLCodeDivisionLength = .GLCodeDivisionLength
                lobjCompany.GLCodeDivisionPosition = .GLCodeDivisionPosition
                lobjCompany.GLCodeEventLength = .GLCodeEventLength
                lobjCompany.GLCodeEventPosition = .GLCodeEventPosition
                lobjCompany.GLCodeLocationLength = .GLCodeLocationLength
                lobjCompany.GLCodeLocationPosition = .GLCodeLocationPosition
                lobjCompany.SinglePayslipPerPage = .SinglePayslipPerPage
                lobjCompany.ForenamesOnPayslip = .ForenamesOnPayslip
                lobjCompany.ShowPayMethod = .ShowPayMethod
                lobjCompany.PrintZeroNetPay = .PrintZeroNetPay
                lobjCompany.PrintSecurityPayslipBoxes = .PrintSecurityPayslipBoxes
                lobjCompany.WindowedOHPZ1 = .WindowedOHPZ1
                lobjCompany.PrintSalutation = .PrintSalutation
                lobjCompany.SuppressTitles = .SuppressTitles
                lobjCompany.ShowHolidayPay = .ShowHolidayPay
                lobjCompany.ShowERNI = .ShowERNI
                lobjCompany.ShowHolidayCredits = .ShowHolidayCredits
                lobjCompany.ShowEmployersPension = .ShowEmployersPension
                lobjCompany.EmailPayslipToEmp = .EmailPayslipToEmp '22/01/2018 IR9307
                lobjCompany.PageThrowSections = .PageThrowSections
                lobjCompany.SupressSupercededP11 = .SupressSupercededP11
                lobjCompany.SuppressTitleShading = .SuppressTitleShading
                lobjCompany.ShowEeCostIRRem = .ShowEeCostIRRem 'pr20223 start
                lobjCompany.YTDIRRem = .YTDIRRem 'pr20223 end
                lobjCompany.FKPayslipReport = .FKPayslipReport
                lobjCompany.ShowAddressOnPayrollLabels = .ShowAddressOnPayrollLabels
                lobjCompany.CalcAuditNINetRebate = .CalcAuditNINetRebate
                lobjCompany.ThreePartP45Stat = .ThreePartP45Stat

                '07/01/2015 IR07104 start
                lcolCompanyExtensions = New CYRITO.clsCompanyExtensions
                ' Only BACSListDates is copied to the extension row, and only when such a row
                ' already exists; no row is created when the lookup fails.
                If gobjCYRITO.TorteTecSelectEntityByFK("Companyextension", "Company", lobjCompany.PKCompany, lcolCompanyExtensions) Then
                    lcolCompanyExtensions.Item(1).BACSListDates = .BACSListDates
                    If gobjCYRITO.TorteTecUpdateEntity("CompanyExtension", lcolCompanyExtensions.Item(1)) Then
                    End If
                End If
                '07/01/2015 IR07104 end

                If lobjCompany.PayDirect Then
                    ' The quarterly report text is chosen by the company's own PayDirect flag,
                    ' which this method does not change.
                    lobjCompany.QuarterlyRptText = .QuarterlyRptTextPayDirect
                Else
                    lobjCompany.QuarterlyRptText = .QuarterlyRptTextNotPD
                End If
            End With

            ' Each generator receives the template's first payslip date, its first period end date
            ' and this company's key.
            Call GenerateTaxWeeks(lobjDefaultCompany.FirstWeeklyPayslipDate,
                                  lobjDefaultCompany.FirstWeeklyPayPeriodEndDate, lobjCompany.PKCompany)

            Call GenerateTaxTwoWeeks(lobjDefaultCompany.FirstTwoWeeklyPayslipDate,
                                     lobjDefaultCompany.FirstTwoWeeklyPayPeriodEndDate, lobjCompany.PKCompany)

            Call GenerateTaxFourWeeks(lobjDefaultCompany.FirstFourWeeklyPayslipDate,
                                      lobjDefaultCompany.FirstFourWeeklyPayPeriodEndDate, lobjCompany.PKCompany)

            ' The option button picks the monthly rule: the same date each month, or a weekday in
            ' a given week, with the template's day of week raised by one before it is passed.
            If _optMonthRepeatedType_0.Checked Then
                Call GenerateTaxMonthsWithSameDates(lobjDefaultCompany.DateOfEachMonth, lobjDefaultCompany.FirstMonthlyPayPeriodEndDate, lobjCompany.PKCompany) '12092014 IR066921
            Else
                Call GenerateDefaultTaxMonthsWithDifferentDates(lobjDefaultCompany.DayOfWeek + 1, lobjDefaultCompany.WeekNumberOfMonth, lobjDefaultCompany.FirstMonthlyPayPeriodEndDate, lobjCompany.PKCompany) '12092014 IR066921
            End If
            ' A row already synchronised with the portal is marked as updated; other statuses are
            ' left unchanged.
            If lobjCompany.enmPortalRowStatus = TALMEVIKParameterConstants.enmRowStatus.enmSynchronised Then lobjCompany.enmPortalRowStatus = TALMEVIKParameterConstants.enmRowStatus.enmUpdated
            If gobjCYRITO.TorteTecUpdateEntity("Company", lobjCompany) Then
                lintCount = lintCount + 1
            End If
        Next

        DisplayInformationMessage(lintCount & " Companies updated")
        System.Windows.Forms.Cursor.Current = lCursor

        Exit Sub

ErrLabel:
        With Err()
            ' The source is renamed only when the error came from "GALNETEC", so errors from other
            ' sources keep their own source.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmDefaultCompany.SetAllCompaniesDefaultSettings"
            .Raise(.Number, .Source, .Description)
        End With
    End Sub

    '09072014 IR064418
    Private Function GenerateTaxMonthsWithDifferentDates(ByVal vlngWeekday As Integer, ByVal vlngWeekNumber As Integer, ByVal vstrPayPeriodEndDate As String) As Boolean

        ' Rewrites PayDate, MonthEndDate and MonthStartDate for each month in mcolCompanyMonths.
        ' The pay date becomes a given weekday in a given week of the month, and the period end
        ' keeps the day taken from vstrPayPeriodEndDate, clamped to the month's length. Months
        ' after the first are built from the previous month's already rewritten values, which are
        ' looked up by MonthNumber - 1.
        Dim lblnOK As Boolean = True
        Dim ldatPayDate As Date
        Dim lintWeekdayDifference As Integer
        Dim lstrNewPayDate As String
        Dim lstrNewPayPeriodEndDate As String
        Dim lblnLeapYear As Boolean
        Dim liPayPeriod As Integer
        Dim lintPayPeriodEndDate As Integer
        Dim lobjCompanyMonth As CYRITO.clsCompanyMonth

        ' The first two characters are read as the period-end day, so the string must begin with a
        ' two-digit day; a value starting "30" gives 30.
        lintPayPeriodEndDate = CInt(LeftString(vstrPayPeriodEndDate, 2))

        Dim lblnAdj As Boolean

        For Each lobjCompanyMonth In mcolCompanyMonths.CollectionObj
            With lobjCompanyMonth
                'End of Payroll Calendar
                liPayPeriod = lintPayPeriodEndDate
                Select Case .MonthNumber
                    Case 11
                        ' The leap-year test uses this month's start date as stored before this
                        ' pass rewrites it.
                        lblnLeapYear = IsLeapYear(Year(.MonthStartDate))
                        If lintPayPeriodEndDate > 28 And Not lblnLeapYear Then
                            liPayPeriod = 28
                            lblnAdj = True
                        ElseIf lintPayPeriodEndDate > 29 And lblnLeapYear Then
                            liPayPeriod = 29
                            lblnAdj = True
                        End If
                    Case 1, 3, 6, 8
                        If lintPayPeriodEndDate = 31 Then liPayPeriod = 30
                    Case Else
                        If lintPayPeriodEndDate = 30 Then liPayPeriod = 31
                End Select


                ' Month 1 keeps its stored pay date as the anchor; each later month steps one
                ' month on from the previous month's pay date, which this loop has already
                ' rewritten.
                If .MonthNumber = 1 Then
                    lstrNewPayDate = .PayDate
                Else
                    lstrNewPayDate = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, mcolCompanyMonths.Item(lobjCompanyMonth.MonthNumber - 1).PayDate)
                End If

                ' Replacing the day part with 01 gives the first of the month, which relies on the
                ' string starting with a two-digit day.
                ldatPayDate = "01" & Mid(lstrNewPayDate, 3)

                ' Weekday counts Sunday as 1. The offset from the 1st reaches the first matching
                ' weekday, plus seven days per week number: with the 1st on a Saturday (7), a
                ' Friday target (6) and week number 0, the offset is 6 - 7 + 7 = 6, giving the
                ' 7th, while week number 1 gives the 14th.
                If Weekday(ldatPayDate) > vlngWeekday Then
                    lintWeekdayDifference = vlngWeekday - Weekday(ldatPayDate) + 7 + (vlngWeekNumber * 7)
                Else
                    lintWeekdayDifference = vlngWeekday - Weekday(ldatPayDate) + (vlngWeekNumber * 7)
                End If
                ' An offset that would pass the month's last day (28 or 29 for month 11, 30 for
                ' months 1, 3, 6 and 8, 31 otherwise) is pulled back one week; for example, offset
                ' 30 in month 3 would land on day 31, so it becomes 23, the 24th.
                If vlngWeekNumber = 4 Then 'To avoid two monthend date
                    Select Case .MonthNumber
                        Case 11
                            lblnLeapYear = IsLeapYear(Year(.MonthStartDate))
                            If lintWeekdayDifference > 27 And Not lblnLeapYear Then
                                lintWeekdayDifference = lintWeekdayDifference - 7
                            ElseIf lintWeekdayDifference > 28 And lblnLeapYear Then
                                lintWeekdayDifference = lintWeekdayDifference - 7
                            End If
                        Case 1, 3, 6, 8
                            If lintWeekdayDifference > 29 Then lintWeekdayDifference = lintWeekdayDifference - 7
                        Case Else
                            If lintWeekdayDifference > 30 Then lintWeekdayDifference = lintWeekdayDifference - 7
                    End Select
                End If


                ' The pay date is the 1st of the month plus the offset.
                lstrNewPayPeriodEndDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, lintWeekdayDifference, ldatPayDate)
                If IsDate(lstrNewPayPeriodEndDate) Then
                    .PayDate = lstrNewPayPeriodEndDate
                Else
                    lstrNewPayPeriodEndDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, lintWeekdayDifference, ldatPayDate)
                    .PayDate = lstrNewPayPeriodEndDate
                End If
                ' A pay date on or before 5 April of the tax year's first year is moved forward one week.
                If .PayDate <= DateSerial(Year(mcolCompanyMonths.Item(1).MonthEndDate), 4, 5) Then
                    .PayDate = DateAdd(DateInterval.Day, 7, .PayDate)
                    ' The message is shown for every month whose pay date gets moved.
                    DisplayInformationMessage("Payslip Date for April has been moved forward 1 week," & vbNewLine & "to make it within this tax year.")
                End If

                ' The end date is anchored the same way as the pay date: month 1 keeps its own,
                ' and each later month steps on from the previous month's end date.
                If .MonthNumber = 1 Then
                    lstrNewPayDate = .MonthEndDate
                Else
                    lstrNewPayDate = DateAdd(DateInterval.Month, 1,
                                             mcolCompanyMonths.Item(lobjCompanyMonth.MonthNumber - 1).MonthEndDate)
                End If
                ' The day is replaced by liPayPeriod padded to two digits. A month 1 end of 30
                ' April with a requested 30 gives 30 May for month 2, rewritten to 31 May.
                lstrNewPayPeriodEndDate = RightString("00" & liPayPeriod, 2) & Mid(lstrNewPayDate, 3)
                If IsDate(lstrNewPayPeriodEndDate) Then
                    .MonthEndDate = lstrNewPayPeriodEndDate
                Else

                    lstrNewPayPeriodEndDate = RightString("00" & liPayPeriod, 2) & Mid(lstrNewPayDate, 3)
                    .MonthEndDate = lstrNewPayPeriodEndDate
                End If


                ' The start date is one month before the end date plus one day, with extra days
                ' added where the month step lands short. An end of 30 November in month 8 steps
                ' back to 30 October; the 30-day case adds one to reach 31 October, and the final
                ' step gives 1 November.
                .MonthStartDate = DateAdd(DateInterval.Month, -1, CDate(lstrNewPayPeriodEndDate))

                Select Case lobjCompanyMonth.MonthNumber
                    Case 1, 3, 6, 8
                        If LeftString(.MonthEndDate, 2) = 30 Then
                            .MonthStartDate = DateAdd(DateInterval.Day, 1, .MonthStartDate)
                            Exit Select
                        End If
                    ' For month 11 clamped from 30 in a non-leap year, 28 February steps back to
                    ' 28 January, then +3 and +1 give 1 February. Clamped from 29, +1 and +1 give
                    ' 30 January, the day after the previous end.
                    Case 11
                        If lblnAdj And lblnLeapYear Then
                            .MonthStartDate = DateAdd(DateInterval.Day, 2, .MonthStartDate)
                        ElseIf lblnAdj And Not lblnLeapYear Then
                            If lintPayPeriodEndDate = 29 Then
                                .MonthStartDate = DateAdd(DateInterval.Day, 1, .MonthStartDate)
                            Else
                                .MonthStartDate = DateAdd(DateInterval.Day, 3, .MonthStartDate)
                            End If
                        End If
                End Select

                .MonthStartDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, .MonthStartDate)


                ' A start date on or before 5 April of the tax year's first year is moved forward one week.
                If .MonthStartDate <= DateSerial(Year(mcolCompanyMonths.Item(1).MonthEndDate), 4, 5) Then
                    .MonthStartDate = DateAdd(DateInterval.Day, 7, .MonthStartDate)
                End If
            End With
        Next

        ' lblnOK is never changed, so a caller always gets True unless an error is raised.
        Return lblnOK

    End Function
End Class
