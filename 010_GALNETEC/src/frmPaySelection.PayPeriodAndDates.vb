' Sets up the pay selection form's pay frequency, pay period and payslip date range, and keeps
' them in step when the user switches to quarterly, half-yearly or annual, or edits the start
' date. SetPayPeriodandFrequency takes the frequency from the selected section's level settings,
' or from the company if those give none, and ticks the matching option. It then asks
' GetMostPopularPayPeriodForPayFreq for a period, turns that period into a start and end month,
' and maps those months onto the company's CompanyMonth records to fill the date boxes. Finally it
' fills the period combo and the company count. The three radio handlers repeat that month-to-date
' path for their own frequency, and shared settings are read from gobjGlobalData.
Option Strict Off
Option Explicit On

Imports CYRITO.clsQTACBL

Partial Friend Class frmPaySelection

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Always returns True when it finishes. Any runtime error goes to the handler at the end,
    ''' which re-raises it, so the caller sees either True or an error and never False. The date
    ''' block further down runs only for quarterly, half-yearly and annual. For weekly to monthly,
    ''' datStartDate and datEndDate keep their defaults when they reach GetCompanyCount.
    ''' </summary>
    Private Function SetPayPeriodandFrequency() As Boolean
        Dim strPayFrequency As String = ""
        Dim lngPayPeriod As Integer
        Dim lngStartmonth As Long
        Dim lngEndmonth As Long
        Dim blnRet As Boolean
        Dim coMonths As CYRITO.clsCompanyMonths
        Dim objDataItem As DataItem
        Dim datStartDate As Date = "01/01/1800" 'set a default start date of empty
        Dim datEndDate As Date = "01/01/1800"
        Dim PayFrequency As modEnums.qgPayFrequencyEnum
        Dim objCompanyMonth As CYRITO.clsCompanyMonth

        coMonths = New CYRITO.clsCompanyMonths
        On Error GoTo SetPayPeriodandFrequency_Error

        ' Reads the selected entry of cboSection. If nothing is selected, the index is -1 and this
        ' raises an error, which goes to the handler.
        objDataItem = cboSection.Items(cboSection.SelectedIndex)
        ' The three level field/value pairs from gobjGlobalData, plus the company and section IDs,
        ' pick the level's pay frequency.
        PayFrequency = ReturnLevelPayFrequency(gobjGlobalData.WhereLevel1Field, gobjGlobalData.WhereLevel1Value, gobjGlobalData.WhereLevel2Field, gobjGlobalData.WhereLevel2Value, gobjGlobalData.WhereLevel3Field, gobjGlobalData.WhereLevel3Value, CInt(gobjGlobalData.CurrentCompany.PKCompany), CInt(objDataItem.ID), CLng(1))

        ' A result of -1 or qgPayFrequencyNone means the level sets no frequency, so the
        ' company-wide frequency is used.
        If PayFrequency = -1 Or PayFrequency = modEnums.qgPayFrequencyEnum.qgPayFrequencyNone Then
            PayFrequency = ReturnCompanyPayFrequency(CInt(gobjGlobalData.CurrentCompany.PKCompany))
        End If

        ' Each case ticks its option and sets the frequency name that is later passed to the
        ' period lookup and the count. Weekly to monthly enable the pay period frame. Quarterly,
        ' half-yearly and annual enable the payslip date frame and preset both date boxes before
        ' the company months override them. A value matching no case leaves strPayFrequency empty
        ' and the controls as they were.
        Select Case PayFrequency
            Case modEnums.qgPayFrequencyEnum.qgPayFrequencyWeekly
                optWeekly.Checked = True
                strPayFrequency = "Weekly"
                fraPayslipdate.Enabled = False
                fraPayPeriod.Enabled = True
            Case modEnums.qgPayFrequencyEnum.qgPayFrequency2Weekly
                opt2Weekly.Checked = True
                strPayFrequency = "2-weekly"
                fraPayslipdate.Enabled = False
                fraPayPeriod.Enabled = True
            Case modEnums.qgPayFrequencyEnum.qgPayFrequency4Weekly
                opt4Weekly.Checked = True
                strPayFrequency = "4-weekly"
                fraPayslipdate.Enabled = False
                fraPayPeriod.Enabled = True
            Case modEnums.qgPayFrequencyEnum.qgPayFrequencyMonthly
                optMonthly.Checked = True
                strPayFrequency = "Monthly"
                fraPayslipdate.Enabled = False
                fraPayPeriod.Enabled = True
            Case modEnums.qgPayFrequencyEnum.qgPayFrequencyQuarterly
                radQuarterly.Checked = True
                strPayFrequency = "Quarterly"
                fraPayslipdate.Enabled = True
                fraPayPeriod.Enabled = False
                mecStartDate.Text = "06/04/2018"
                ' The end text joins a fixed day/month prefix to the year of a fixed date literal.
                mecEndDate.Text = "05/04/" & CStr(Year(CDate("2019-04-05")))
            Case modEnums.qgPayFrequencyEnum.qgPayFrequencyHalfYearly
                radHalfYearly.Checked = True
                strPayFrequency = "Half-Yearly"
                fraPayslipdate.Enabled = True
                fraPayPeriod.Enabled = False
                mecStartDate.Text = "06/04/2018"
                mecEndDate.Text = "05/04/" & CStr(Year(CDate("2019-04-05")))
            Case modEnums.qgPayFrequencyEnum.qgPayFrequencyAnnually
                radAnnual.Checked = True
                strPayFrequency = "Annually"
                fraPayslipdate.Enabled = True
                fraPayPeriod.Enabled = False
                mecStartDate.Text = "06/04/2018"
                mecEndDate.Text = "05/04/" & CStr(Year(CDate("2019-04-05")))
        End Select

        Dim PayStatus As modEnums.qgPayActionEnum
        ' PayStatus starts as Close. Nothing else in this method assigns it, so the later tests
        ' for Pay can only pass if the lookup call changes it.
        PayStatus = modEnums.qgPayActionEnum.qgPayActionClose
        objDataItem = cboSection.Items(cboSection.SelectedIndex)
        ' lngPayPeriod is read after this call. The code below treats -1 as mixed periods among
        ' employees and 0 as no period found.
        blnRet = GetMostPopularPayPeriodForPayFreq(strPayFrequency, lngPayPeriod, PayStatus, CInt(objDataItem.ID))

        If PayFrequency = qgPayFrequencyEnum.qgPayFrequencyQuarterly Then
            'For Quarterly
            If lngPayPeriod = -1 Or lngPayPeriod = 0 Then
                lngPayPeriod = 3
                lngStartmonth = 1
                lngEndmonth = 3
            Else
                lngEndmonth = lngPayPeriod
            End If
            lngStartmonth = lngEndmonth - 2
        Else
            ' Half-yearly uses the first half (1 to 6) when the period is -1, 0 or 6. Any other
            ' period gives the second half (7 to 12). Either way the period becomes 6.
            If PayFrequency = qgPayFrequencyEnum.qgPayFrequencyHalfYearly Then
                'For Half-Yearly
                If lngPayPeriod = -1 Or lngPayPeriod = 0 Or lngPayPeriod = 6 Then
                    lngPayPeriod = 6
                    lngStartmonth = 1
                    lngEndmonth = 6
                Else
                    lngPayPeriod = 6
                    lngStartmonth = 7
                    lngEndmonth = 12
                End If
            Else
                ' Annual always covers months 1 to 12 with period 12, whatever the lookup
                ' returned.
                If PayFrequency = qgPayFrequencyEnum.qgPayFrequencyAnnually Then
                    'For Annual
                    lngPayPeriod = 12
                    lngStartmonth = 1
                    lngEndmonth = 12
                End If
            End If
        End If

        ' The month-to-date mapping applies only to frequencies whose ranges span several company
        ' months.
        If PayFrequency = modEnums.qgPayFrequencyEnum.qgPayFrequencyHalfYearly _
                                Or PayFrequency = modEnums.qgPayFrequencyEnum.qgPayFrequencyAnnually _
                                Or PayFrequency = modEnums.qgPayFrequencyEnum.qgPayFrequencyQuarterly Then
            'if already Paid get date for next pay period
            'if already closed get from prev period as payperiod number would be next month
            If PayStatus = modEnums.qgPayActionEnum.qgPayActionPay Then
                If PayFrequency = modEnums.qgPayFrequencyEnum.qgPayFrequencyQuarterly Then
                    'For Quarterly
                    If lngStartmonth < 10 Then
                        lngStartmonth = lngStartmonth + 3
                        lngEndmonth = lngEndmonth + 3
                    End If
                Else
                    If PayFrequency = qgPayFrequencyEnum.qgPayFrequencyHalfYearly Then
                        'For Half-Yearly
                        If lngStartmonth = 1 And lngEndmonth = 6 Then
                            lngStartmonth = 7
                            lngEndmonth = 12
                        End If
                    End If
                End If
            End If

            ' Loads the current company's CompanyMonth records. Each record whose MonthNumber
            ' matches the start month sets the start text, and one matching the end month sets the
            ' end text. If the load fails or no month matches, the preset text stays.
            If gobjCYRITO.TorteTecSelectEntityByFK("CompanyMonth", "Company", gobjGlobalData.CurrentCompany.PKCompany, coMonths, "") Then
                For Each objCompanyMonth In coMonths.CollectionObj
                    'Set start date
                    If objCompanyMonth.MonthNumber = lngStartmonth Then
                        mecStartDate.Text = objCompanyMonth.MonthStartDate
                    Else
                        If objCompanyMonth.MonthNumber = lngEndmonth Then
                            mecEndDate.Text = objCompanyMonth.MonthEndDate
                        End If
                    End If
                Next
            End If
            ' Start dates before the fixed earliest date are raised to it. The comparison is done
            ' on the CDate2Julian values.
            If CDate2Julian(mecStartDate.Text) < CDate2Julian(CDate("06/04/2018")) Then
                mecStartDate.Text = "06/04/2018"
            End If

            ' The text is converted only when it differs from DateEmpty(). Otherwise the default
            ' date declared at the top is kept.
            If mecStartDate.Text <> DateEmpty() Then
                datStartDate = CDate(mecStartDate.Text)
            End If

            If mecEndDate.Text <> DateEmpty() Then
                datEndDate = CDate(mecEndDate.Text)
            End If

        End If

        ' A period of -1 blocks pay-all. Continue and the frequency frame are disabled and the
        ' combo and count are not filled.
        If lngPayPeriod = -1 Then
            Call DisplayWarningMessage("All employees must be of the same pay period to do a pay all.")
            cmdContinue.Enabled = False
            fraPayFrequency.Enabled = False
        Else
            ' The count and the Close/Pay choice are set only when PopulatePayPeriodCombo
            ' succeeds.
            If PopulatePayPeriodCombo(PayStatus, lngPayPeriod) Then
                ' Close-all is ticked only for a Close status with a real period. A zero period or
                ' a Pay status ticks pay-all.
                If PayStatus = modEnums.qgPayActionEnum.qgPayActionClose And lngPayPeriod <> 0 Then
                    optCloseAll.Checked = True
                Else
                    optPayAll.Checked = True
                End If
                objDataItem = cboSection.Items(cboSection.SelectedIndex)
                Call GetCompanyCount(PayStatus, lngPayPeriod, strPayFrequency, CInt(objDataItem.ID), datStartDate, datEndDate)
            End If
        End If

        Return True

' Error exit. If the source is the application's own name, it is replaced with this method's name,
' and the error is re-raised to the caller.
SetPayPeriodandFrequency_Error:
        Dim ex As ErrObject = Err()
        If UCase(ex.Source) = "GALNETEC" Then
            ex.Source = "frmPaySelection.SetPayPeriodandFrequency"
        End If
        ex.Raise(Err.Number, ex.Source, Err.Description)
        ex = Nothing

    End Function

    ''' <summary>
    ''' Clears the selection of every item in lstCompany. With an empty list the loop runs zero
    ''' times.
    ''' </summary>
    Private Sub cmdDeselectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeselectAll.Click
        Dim lngMyCount As Integer

        On Error GoTo cmdDeselectAll_Click_Error

        'loop round selected companies and deselect them
        For lngMyCount = 0 To lstCompany.Items.Count - 1
            lstCompany.SetSelected(lngMyCount, False)
        Next

        Exit Sub
' On an error, tags the source with this handler's name when it is the application title, then
' re-raises.
cmdDeselectAll_Click_Error:
        Dim ex As ErrObject = Err()
        If UCase(ex.Source) = UCase(My.Application.Info.Title) Then
            ex.Source = "frmPaySelection.cmdDeselectAll_Click"
        End If
        ex.Raise(Err.Number, ex.Source, Err.Description)
        ex = Nothing

    End Sub

    ''' <summary>
    ''' Copies the check box into the shared gobjGlobalData.ExcludeOnHold flag. Only Checked sets
    ''' True, so an Indeterminate state counts as False.
    ''' </summary>
    Private Sub chkExcludeOnHold_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExcludeOnHold.CheckedChanged
        If chkExcludeOnHold.CheckState = CheckState.Checked Then
            gobjGlobalData.ExcludeOnHold = True
        Else
            gobjGlobalData.ExcludeOnHold = False
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the button is checked and when it is unchecked, so work is
    ''' done only for the checked side. Nothing happens until the form's Populated flag is True.
    ''' Setting radAnnual.Checked in SetPayPeriodandFrequency also raises this handler.
    ''' </summary>
    Private Sub radAnnual_CheckedChanged(sender As Object, e As EventArgs) Handles radAnnual.CheckedChanged

        Dim lngPayPeriod As Integer
        Dim lngStartmonth As Long
        Dim lngEndmonth As Long
        Dim blnRet As Boolean
        Dim coMonths As CYRITO.clsCompanyMonths
        Dim datStartDate As Date = "01/01/1800" 'set a default start date of empty
        Dim datEndDate As Date = "01/01/1800"
        Dim Paystatus As qgPayActionEnum
        Dim objCompanyMonth As CYRITO.clsCompanyMonth

        If sender.Checked Then
            coMonths = New CYRITO.clsCompanyMonths
            On Error GoTo opt4Weekly_Click_Error
            If Me.Populated Then
                ' The pay action follows the close-all option: Close if it is ticked, otherwise
                ' Pay.
                If optCloseAll.Checked Then
                    Paystatus = qgPayActionEnum.qgPayActionClose
                Else
                    Paystatus = qgPayActionEnum.qgPayActionPay
                End If
                ' Whatever period comes back, annual then fixes the period at 12 and the range at
                ' months 1 to 12.
                blnRet = GetMostPopularPayPeriodForPayFreq("Annual", lngPayPeriod, Paystatus, 0)

                lngPayPeriod = 12
                lngStartmonth = 1
                lngEndmonth = 12
                mecStartDate.Text = "06/04/2018"
                mecEndDate.Text = "05/04/" & CStr(Year(CDate("2019-04-05")))

                ' Same month-to-date mapping and earliest-date floor as in
                ' SetPayPeriodandFrequency, applied to the annual range.
                If gobjCYRITO.TorteTecSelectEntityByFK("CompanyMonth", "Company", gobjGlobalData.CurrentCompany.PKCompany, coMonths, "") Then
                    For Each objCompanyMonth In coMonths.CollectionObj
                        'Set start date
                        If objCompanyMonth.MonthNumber = lngStartmonth Then
                            mecStartDate.Text = objCompanyMonth.MonthStartDate
                        Else
                            If objCompanyMonth.MonthNumber = lngEndmonth Then
                                mecEndDate.Text = objCompanyMonth.MonthEndDate
                            End If
                        End If
                    Next
                End If
                If CDate2Julian(mecStartDate.Text) < CDate2Julian(CDate("06/04/2018")) Then
                    mecStartDate.Text = "06/04/2018"
                End If

                If mecStartDate.Text <> DateEmpty() Then
                    datStartDate = CDate(mecStartDate.Text)
                End If

                If mecEndDate.Text <> DateEmpty() Then
                    datEndDate = CDate(mecEndDate.Text)
                End If

                PopulatePayPeriodCombo(Paystatus, lngPayPeriod)
                ' Here the section comes from the current user's FKCurrentSection, not from
                ' cboSection as in SetPayPeriodandFrequency.
                GetCompanyCount(CInt(Paystatus), lngPayPeriod, "Annual", CInt(gobjGlobalData.CurrentUser.FKCurrentSection), datStartDate, datEndDate)
                Me.fraPayslipdate.Enabled = True
                Me.fraPayPeriod.Enabled = False
            End If
        End If

        Exit Sub

' On an error, renames an application-level source with the handler tag shown here, then
' re-raises.
opt4Weekly_Click_Error:

        Dim ex As ErrObject = Err()
        If UCase(ex.Source) = "GALNETEC" Then
            ex.Source = "frmPaySelection.opt4Weekly_Click"
        End If
        ex.Raise(Err.Number, ex.Source, Err.Description)
        ex = Nothing

    End Sub
    ''' <summary>
    ''' Runs only for the checked side and once Populated is True. It rebuilds the quarterly range
    ''' from the current close/pay choice.
    ''' </summary>
    Private Sub radQuarterly_CheckedChanged(sender As Object, e As EventArgs) Handles radQuarterly.CheckedChanged
        Dim lngPayPeriod As Integer
        Dim lngStartmonth As Long
        Dim lngEndmonth As Long
        Dim blnRet As Boolean
        Dim coMonths As CYRITO.clsCompanyMonths
        Dim datStartDate As Date = "01/01/1800" 'set a default start date of empty
        Dim datEndDate As Date = "01/01/1800"
        Dim Paystatus As qgPayActionEnum
        Dim objCompanyMonth As CYRITO.clsCompanyMonth

        If sender.Checked Then
            coMonths = New CYRITO.clsCompanyMonths
            On Error GoTo opt4Weekly_Click_Error
            If Me.Populated Then
                If optCloseAll.Checked Then
                    Paystatus = qgPayActionEnum.qgPayActionClose
                Else
                    Paystatus = qgPayActionEnum.qgPayActionPay
                End If
                blnRet = GetMostPopularPayPeriodForPayFreq("Quarterly", lngPayPeriod, Paystatus, 0)
                'For Quarterly
                If lngPayPeriod = -1 Or lngPayPeriod = 0 Then
                    lngPayPeriod = 3
                    lngStartmonth = 1
                    lngEndmonth = 3
                Else
                    lngEndmonth = lngPayPeriod
                End If
                lngStartmonth = lngEndmonth - 2

                If Paystatus = modEnums.qgPayActionEnum.qgPayActionPay Then
                    'For Quarterly
                    If lngStartmonth < 10 Then
                        lngStartmonth = lngStartmonth + 3
                        lngEndmonth = lngEndmonth + 3
                    End If
                End If
                ' Presets both boxes before the company months, so a month with no CompanyMonth
                ' record keeps the preset text.
                mecStartDate.Text = "06/04/2018"
                mecEndDate.Text = "05/04/" & CStr(Year(CDate("2019-04-05")))
                If gobjCYRITO.TorteTecSelectEntityByFK("CompanyMonth", "Company", gobjGlobalData.CurrentCompany.PKCompany, coMonths, "") Then
                    For Each objCompanyMonth In coMonths.CollectionObj
                        'Set start date
                        If objCompanyMonth.MonthNumber = lngStartmonth Then
                            mecStartDate.Text = objCompanyMonth.MonthStartDate
                        Else
                            If objCompanyMonth.MonthNumber = lngEndmonth Then
                                mecEndDate.Text = objCompanyMonth.MonthEndDate
                            End If
                        End If
                    Next
                End If
                If CDate2Julian(mecStartDate.Text) < CDate2Julian(CDate("06/04/2018")) Then
                    mecStartDate.Text = "06/04/2018"
                End If

                If mecStartDate.Text <> DateEmpty() Then
                    datStartDate = CDate(mecStartDate.Text)
                End If

                If mecEndDate.Text <> DateEmpty() Then
                    datEndDate = CDate(mecEndDate.Text)
                End If

                PopulatePayPeriodCombo(Paystatus, lngPayPeriod)
                ' The count uses the quarterly dates just built and the user's current section.
                GetCompanyCount(CInt(Paystatus), lngPayPeriod, "Quarterly", CInt(gobjGlobalData.CurrentUser.FKCurrentSection), datStartDate, datEndDate)
                Me.fraPayslipdate.Enabled = True
                Me.fraPayPeriod.Enabled = False
            End If
        End If

        Exit Sub

opt4Weekly_Click_Error:

        Dim ex As ErrObject = Err()
        If UCase(ex.Source) = "GALNETEC" Then
            ex.Source = "frmPaySelection.opt4Weekly_Click"
        End If
        ex.Raise(Err.Number, ex.Source, Err.Description)
        ex = Nothing
    End Sub

    ''' <summary>
    ''' Runs only for the checked side and once Populated is True. It rebuilds the half-yearly range
    ''' from the current close/pay choice.
    ''' </summary>
    Private Sub radHalfYearly_CheckedChanged(sender As Object, e As EventArgs) Handles radHalfYearly.CheckedChanged
        Dim lngPayPeriod As Integer
        Dim lngStartmonth As Long
        Dim lngEndmonth As Long
        Dim blnRet As Boolean
        Dim coMonths As CYRITO.clsCompanyMonths
        Dim datStartDate As Date = "01/01/1800" 'set a default start date of empty
        Dim datEndDate As Date = "01/01/1800"
        Dim Paystatus As qgPayActionEnum
        Dim objCompanyMonth As CYRITO.clsCompanyMonth

        If sender.Checked Then

            coMonths = New CYRITO.clsCompanyMonths
            On Error GoTo opt4Weekly_Click_Error
            If Me.Populated Then
                If optCloseAll.Checked Then
                    Paystatus = qgPayActionEnum.qgPayActionClose
                Else
                    Paystatus = qgPayActionEnum.qgPayActionPay
                End If
                blnRet = GetMostPopularPayPeriodForPayFreq("Half-Yearly", lngPayPeriod, Paystatus, 0)

                'For Half-Yearly
                If lngPayPeriod = -1 Or lngPayPeriod = 0 Or lngPayPeriod = 6 Then
                    lngPayPeriod = 6
                    lngStartmonth = 1
                    lngEndmonth = 6
                Else
                    lngPayPeriod = 6
                    lngStartmonth = 7
                    lngEndmonth = 12
                End If
                lngStartmonth = lngEndmonth - 5

                ' For a Pay status, the first half moves to 7 to 12. The second half stays where
                ' it is.
                If Paystatus = modEnums.qgPayActionEnum.qgPayActionPay Then
                    If lngStartmonth = 1 And lngEndmonth = 6 Then
                        'For Half-Yearly
                        lngStartmonth = 7
                        lngEndmonth = 12
                    End If
                End If

                mecStartDate.Text = "06/04/2018"
                mecEndDate.Text = "05/04/" & CStr(Year(CDate("2019-04-05")))

                If gobjCYRITO.TorteTecSelectEntityByFK("CompanyMonth", "Company", gobjGlobalData.CurrentCompany.PKCompany, coMonths, "") Then
                    For Each objCompanyMonth In coMonths.CollectionObj
                        'Set start date
                        If objCompanyMonth.MonthNumber = lngStartmonth Then
                            mecStartDate.Text = objCompanyMonth.MonthStartDate
                        Else
                            If objCompanyMonth.MonthNumber = lngEndmonth Then
                                mecEndDate.Text = objCompanyMonth.MonthEndDate
                            End If
                        End If
                    Next
                End If
                If CDate2Julian(mecStartDate.Text) < CDate2Julian(CDate("06/04/2018")) Then
                    mecStartDate.Text = "06/04/2018"
                End If

                If mecStartDate.Text <> DateEmpty() Then
                    datStartDate = CDate(mecStartDate.Text)
                End If

                If mecEndDate.Text <> DateEmpty() Then
                    datEndDate = CDate(mecEndDate.Text)
                End If

                PopulatePayPeriodCombo(Paystatus, lngPayPeriod)
                ' The count uses the half-yearly dates and the user's current section. The frames
                ' then switch to payslip date entry.
                GetCompanyCount(CInt(Paystatus), lngPayPeriod, "Half-Yearly", CInt(gobjGlobalData.CurrentUser.FKCurrentSection), datStartDate, datEndDate)
                Me.fraPayslipdate.Enabled = True
                Me.fraPayPeriod.Enabled = False
            End If
        End If

        Exit Sub

opt4Weekly_Click_Error:

        Dim ex As ErrObject = Err()
        If UCase(ex.Source) = "GALNETEC" Then
            ex.Source = "frmPaySelection.radHalfYearly_CheckedChanged"
        End If
        ex.Raise(Err.Number, ex.Source, Err.Description)
        ex = Nothing
    End Sub

    ''' <summary>
    ''' SelectMaskedEditText is called with 0 on both Enter and GotFocus, so the same selection is
    ''' applied however focus arrives.
    ''' </summary>
    Private Sub mecStartDate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecStartDate.Enter
        SelectMaskedEditText(mecStartDate, 0)
    End Sub

    Private Sub mecStartDate_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecStartDate.GotFocus
        SelectMaskedEditText(mecStartDate, 0)
    End Sub

    ''' <summary>
    ''' Checks the start date against three rules in order: a real date, inside the tax year named
    ''' by the first four characters of TaxYear, and not after the end date. The first rule that
    ''' fails shows its message and cancels validation.
    ''' </summary>
    Private Sub mecStartDate_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecStartDate.Validating
        Dim strTaxYear As String = ""
        Dim blnIsValid As Boolean = True

        strTaxYear = LeftString(gobjGlobalData.TaxYear, 4)
        If mecStartDate.Text <> DateEmpty Then
            'After Converting to US date format just to make sure the date is correct
            Dim strUSFormat As String
            strUSFormat = mecStartDate.Text
            ' Rebuilds the text as year, month and day joined by DateSeparator(), taking
            ' characters 1-2 as the day, 4-5 as the month and the last four as the year. IsDate
            ' then judges that order rather than the box's own.
            strUSFormat = RightString(strUSFormat, 4) & DateSeparator() & Mid(strUSFormat, 4, 2) & DateSeparator() & LeftString(strUSFormat, 2)
            Dim blnIsDate As Boolean
            blnIsDate = True
            ' blnIsDate is always True, so this comparison is True exactly when IsDate returns
            ' False. The next test works the same way with IsDateWithinTaxYear, and the third runs
            ' only when the end box is not empty.
            If blnIsDate = IsDate(strUSFormat) = False Then
                DisplayValidationMessage("Invalid Date")
                blnIsValid = False
            ElseIf blnIsDate = IsDateWithinTaxYear(strTaxYear, CDate(mecStartDate.Text)) = False Then
                ' The wording depends on QPayMode: selected tax year when it is off, current tax
                ' year when it is on.
                If gobjGlobalData.CurrentUser.QPayMode = False Then
                    DisplayValidationMessage("Start Date must be within selected tax year.")
                Else
                    DisplayValidationMessage("Start Date must be within current tax year.")
                End If
                blnIsValid = False
            ElseIf blnIsDate = (mecEndDate.Text <> DateEmpty) Then
                Dim StartDatetoCompare As Integer = CDate2Julian(mecStartDate.Text)

                Dim EndDatetoCompare As Integer = CDate2Julian(mecEndDate.Text)

                ' The dates are compared through CDate2Julian, so equal start and end dates pass.
                If StartDatetoCompare > EndDatetoCompare Then
                    DisplayValidationMessage("Start Date must be before End Date.")
                    blnIsValid = False
                End If
            End If

            If blnIsValid = False Then
                ' Focus goes back to the box and its text is selected only if the box is enabled.
                If mecStartDate.Enabled Then
                    Call SelectMaskedEditText(mecStartDate, 0)
                    mecStartDate.Focus()
                End If
            End If
            ' Only an entered date that is wrong holds the focus; an empty box does not, so the
            ' screen can still be closed (under Mono closing validates every box).
            eventArgs.Cancel = Not blnIsValid
        Else
            Dim strMessageTxt As String

            strMessageTxt = "You must enter a Start date."
            Call DisplayInformationMessage(strMessageTxt)
            blnIsValid = False
        End If

    End Sub

    ''' <summary>
    ''' Applies the same Enter/GotFocus selection as the start date box.
    ''' </summary>
    Private Sub mecEndDate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecEndDate.Enter
        SelectMaskedEditText(mecEndDate, 0)
    End Sub

    Private Sub mecEndDate_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecEndDate.GotFocus
        SelectMaskedEditText(mecEndDate, 0)
    End Sub
End Class
