' Loads lookup data and copies a default company's saved settings into the controls of the
' default-company template form. PopulateLUBanks and PopulateTaxDistricts rebuild the form-level
' collections mcolLUBanks and mcolTaxDistricts through gobjCYRITO. The two combo loaders fill
' cboCoPayFreq and cboBACSFileFormat with DataItem key/text pairs. PopulateCompanyControls then
' maps each property of a clsDefaultCompany onto a control, selecting combo entries by key or by
' position, so the combos it selects in must already hold items. It also rebuilds four pay-period
' collections, keeps the email texts in form fields, and hands off to further population methods.
' All five methods re-raise any error, renaming its source only when that source is "GALNETEC".
Option Strict Off
Option Explicit On

Imports CYRITO
Imports IXVENOR
Imports TelreNia

Partial Friend Class frmDefaultCompanyTemplate
	Inherits System.Windows.Forms.Form

''' <summary>
''' Rebuilds mcolLUBanks with every field of each LUBank entity, sorted ascending by
''' strBankSortCode, and returns whether the select call succeeded. A wait cursor is shown while the
''' select runs.
''' </summary>
Private Function PopulateLUBanks() As Boolean
    
    On Error GoTo PROC_ERR
    Dim objLUBank As clsLUBank
    Dim blnOK As Boolean
    Dim colOrderBy As Collection
    Dim colIncludeAttribute As Collection
    
    Dim strCursor As System.Windows.Forms.Cursor
    
    strCursor = System.Windows.Forms.Cursor.Current
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    
    ' The form-level collection is replaced on every call, so banks loaded by an earlier call are
    ' discarded rather than added to.
    mcolLUBanks = Nothing
    mcolLUBanks = New clsLUBanks
    
    ' The order-by collection names the column to sort on, and the ascending flag in the select
    ' call applies to it.
    colOrderBy = New Collection
    colOrderBy.Add("strBankSortCode")
    
    colIncludeAttribute = New Collection
    objLUBank = New clsLUBank
    colIncludeAttribute.Add(objLUBank.BankSortCode)
    
    ' The select call fills the mcolLUBanks instance passed in, so the form field holds the
    ' results once it returns.
    blnOK = gobjCYRITO.TorteTecSelectEntities("LUBank", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, mcolLUBanks, colOrderBy, clsQTACBL.TorteTecSortOrderEnum.qgAscending)
    
    ' A False result still leaves mcolLUBanks set to the new instance.
    PopulateLUBanks = blnOK
    
    System.Windows.Forms.Cursor.Current = strCursor
    
PROC_EXIT:
    Exit Function
    
PROC_ERR:
    With Err
        ' Only errors whose source is "GALNETEC" (any case) get this method's name. Errors from
        ' other layers keep their own source. Number and description pass through unchanged, so
        ' callers that test the number still work.
        If UCase(.Source) = "GALNETEC" Then
            .Source = "frmDefaultCompany.PopulateLUBanks"
        End If
        .Raise(.Number, .Source, .Description)
    End With
End Function

''' <summary>
''' Works like PopulateLUBanks for taxDistrict entities, but passes Nothing as the order-by list, so
''' the ascending flag has no column to apply to. It returns the select call's success flag.
''' </summary>
Private Function PopulateTaxDistricts() As Boolean
    
    On Error GoTo PROC_ERR
    Dim blnOK As Boolean
    Dim strCursor As System.Windows.Forms.Cursor
    
    strCursor = System.Windows.Forms.Cursor.Current
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    
    ' A fresh instance is created on each call, so earlier tax districts are dropped.
    mcolTaxDistricts = Nothing
    mcolTaxDistricts = New clsTaxDistricts
    
    blnOK = gobjCYRITO.TorteTecSelectEntities("taxDistrict", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, mcolTaxDistricts, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)
    
    PopulateTaxDistricts = blnOK
    
    System.Windows.Forms.Cursor.Current = strCursor
    
PROC_EXIT:
    Exit Function
    
PROC_ERR:
    With Err
        If UCase(.Source) = "GALNETEC" Then
            .Source = "frmDefaultCompany.PopulatetaxDistricts"
        End If
        .Raise(.Number, .Source, .Description)
    End With
End Function

''' <summary>
''' Fetches every LUPayFrequency lookup entity and loads cboCoPayFreq with one DataItem per entity,
''' its key paired with its display text. The items are not kept on the form after this method; only
''' the combo holds them.
''' </summary>
Private Sub PopulateLUPayFrequencyCombo()
    
    On Error GoTo PROC_ERR
    Dim objLUPayFrequency As clsLUPayFrequency
    Dim objLUPayFrequencys As clsLUPayFrequencys
    Dim blnOK As Boolean
    Dim objCbo As System.Windows.Forms.ComboBox
    Dim strCursor As System.Windows.Forms.Cursor
    
    strCursor = System.Windows.Forms.Cursor.Current
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    
    ' The collection is local and created anew for each call.
    objLUPayFrequencys = New clsLUPayFrequencys
    
    blnOK = gobjCYRITO.TorteTecSelectEntitiesLookup("LUPayFrequency", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objLUPayFrequencys, False, False)
    
    ' On failure the combo is left exactly as it was, so any earlier items stay in it.
    If blnOK Then
        objCbo = cboCoPayFreq
        ' If they have entries in the PayFrequency table
        ' then put them into the PayFrequency cbo
        objCbo.Items.Clear()
        ' Each item is created with the entity's key, the same key that PopulateCompanyControls
        ' later passes to GetListIndexFromItemDataCbo with FKLUPayFrequency.
        For Each objLUPayFrequency In objLUPayFrequencys.CollectionObj
            objCbo.Items.Add(New DataItem(objLUPayFrequency.PKLUPayFrequency, objLUPayFrequency.PayFrequency))
        Next
        objCbo = Nothing
        
    Else
        ' A failed lookup only shows a message and raises no error, so the caller carries on.
        ' PopulateCompanyControls can still set SelectedIndex on this combo afterwards.
        DisplayInformationMessage("Couldn't obtain list of Pay Frequencies")
    End If
    
PROC_EXIT:
    ' The cursor is restored at PROC_EXIT, which both the success and the failure branch fall
    ' through to.
    System.Windows.Forms.Cursor.Current = strCursor
    Exit Sub
    
PROC_ERR:
    With Err
        If UCase(.Source) = "GALNETEC" Then
            .Source = "frmDefaultCompany.PopulatePayFrequencyCombo"
        End If
        .Raise(.Number, .Source, .Description)
    End With
End Sub

''' <summary>
''' Same pattern as PopulateLUPayFrequencyCombo, but for LUBACSFileFormat entities loaded into
''' cboBACSFileFormat.
''' </summary>
Private Sub PopulateLUBACSFileFormatCombo()
    
    On Error GoTo PROC_ERR
    Dim objLUBACSFileFormat As clsLUBACSFileFormat
    Dim objLUBACSFileFormats As clsLUBACSFileFormats
    Dim blnOK As Boolean
    Dim objCbo As System.Windows.Forms.ComboBox
    Dim strCursor As System.Windows.Forms.Cursor
    
    strCursor = System.Windows.Forms.Cursor.Current
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    
    objLUBACSFileFormats = New clsLUBACSFileFormats
    
    blnOK = gobjCYRITO.TorteTecSelectEntitiesLookup("LUBACSFileFormat", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objLUBACSFileFormats, False, False)
    
    If blnOK Then
        objCbo = cboBACSFileFormat
        ' If they have entries in the BACSFileFormat table
        ' then put them into the BACSFileFormats cbo
        objCbo.Items.Clear()
        ' Each entry stores its key, which PopulateCompanyControls matches against
        ' FKLUBACSFileFormat when it selects the saved format.
        For Each objLUBACSFileFormat In objLUBACSFileFormats.CollectionObj
            objCbo.Items.Add(New DataItem(objLUBACSFileFormat.PKLUBACSFileFormat, objLUBACSFileFormat.BACSFileFormat))
        Next
        objCbo = Nothing
        
    Else
        ' As with pay frequencies, failure leaves the combo unchanged and raises nothing.
        DisplayInformationMessage("Couldn't obtain list of BACS File Formats")
    End If
    
PROC_EXIT:
    System.Windows.Forms.Cursor.Current = strCursor
    Exit Sub
    
PROC_ERR:
    With Err
        If UCase(.Source) = "GALNETEC" Then
            .Source = "frmDefaultCompany.PopulateLUBACSFileFormatCombo"
        End If
        .Raise(.Number, .Source, .Description)
    End With
End Sub
	''' <summary>
	''' Copies every setting of vobjDefaultCompany into the form's controls tab by tab and returns
	''' True once every step has run. Because the error handler always re-raises, callers never
	''' receive False; they get either True or an error.
	''' </summary>
	Private Function PopulateCompanyControls(ByVal vobjDefaultCompany As clsDefaultCompany) As Boolean

        On Error GoTo PROC_ERR

        With vobjDefaultCompany

            ' A key of 0 selects the first entry. Any other key is looked up by item data, so the
            ' key must be present in the combo's items.
            If .FKTaxDistrict = 0 Then
                cboTaxDistrict2.SelectedIndex = 0
            Else
                cboTaxDistrict2.SelectedIndex = GetListIndexFromItemDataCbo(cboTaxDistrict2, .FKTaxDistrict)
            End If

            ' A non-empty office name is written straight into the combo text. An empty one
            ' selects the first list entry instead.
            If Len(.AccountOffice) > 0 Then
                cboAccountsOffice.Text = .AccountOffice
            Else
                cboAccountsOffice.SelectedIndex = 0
            End If

            ' NotSet is shown as monthly. Any value that matches none of the three tests leaves
            ' all three radio buttons as they were.
            If .HMRCPayment = enumDefaultCompanyHMRCPayment.QuarterlyPayment Then
                optQuarterly.Checked = True
            ElseIf .HMRCPayment = enumDefaultCompanyHMRCPayment.MonthlyPayment Or .HMRCPayment = enumDefaultCompanyHMRCPayment.NotSet Then
                optMonthly.Checked = True
            ElseIf .HMRCPayment = enumDefaultCompanyHMRCPayment.AnnualPayment Then
                optAnnual.Checked = True
            End If

            ' With Option Strict Off, AnnualTaxMonth is converted implicitly to text for the
            ' combo.
            cboPaidTaxMonth.Text = .AnnualTaxMonth

            'Non Calc tab

            cboBACSFileFormat.SelectedIndex = GetListIndexFromItemDataCbo(cboBACSFileFormat, .FKLUBACSFileFormat)

            ' Each boolean flag below maps True to Checked and False to Unchecked.
            If .ShowBACSHeader Then
                chkShowBACSHeader.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkShowBACSHeader.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .CHAPSAdviceIndicator Then
                chkChapsAdvice.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkChapsAdvice.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .BACSListDates Then
                chkBACSListDates.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkBACSListDates.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            ' The trimmed NICMethod text is converted implicitly to a list position; for example "
            ' 1 " selects index 1. Text that is not numeric raises a conversion error and goes to
            ' PROC_ERR.
            cboNIMethod.SelectedIndex = Trim(.NICMethod)

            If .SERelief Then
                chkSmallEmployer.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkSmallEmployer.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            'Set DEO file format
            If .DEOFormat = False Then
                ' DEOFormat False selects CSV and True selects XML.
                radCSV.Checked = True
            Else
                radXML.Checked = True
            End If

            'Set Effective date option for reports
            Select Case True

                ' Select Case True checks the cases in order and runs the first one that matches.
                ' A value matching none of them leaves all three date radios unchanged.
                Case .EffectiveDateOption = enumkDefaultCompanyEffectiveDateOption.StarOfPayPeriod
                    radEffectiveDateStartOfPayPeriod.Checked = True

                Case .EffectiveDateOption = enumkDefaultCompanyEffectiveDateOption.StartDate
                    radEffectiveDateStartDate.Checked = True

                Case .EffectiveDateOption = enumkDefaultCompanyEffectiveDateOption.DayBefore
                    radEffectiveDateDayBefore.Checked = True

            End Select

            ' A SchemeType of -1 checks the first radio. Any other value is used directly as an
            ' index into optSchemeType; for example 2 checks optSchemeType(2), so the value must
            ' lie within the control array.
            If .SchemeType = -1 Then
                optSchemeType(0).Checked = True
            Else
                optSchemeType(.SchemeType).Checked = True
            End If

            If .DisplayForenames Then
                chkDisplayForenames.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkDisplayForenames.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            ' -1 is shown as an empty box. Any other length is converted implicitly to text, so
            ' for example 6 becomes "6".
            If .StaffNoLength = -1 Then
                txtStaffNumberLength.Text = ""
            Else
                txtStaffNumberLength.Text = .StaffNoLength
            End If

            ' CalculationType is used directly as a list position, so the combo's item order has
            ' to match the stored values.
            cboCoCalcMeth.SelectedIndex = .CalculationType

            ' A key of zero or less falls back to the first entry. A positive key is matched
            ' against each item's data.
            If .FKLUPaymentMethod > 0 Then
                cboPayMethod.SelectedIndex = GetListIndexFromItemDataCbo(cboPayMethod, .FKLUPaymentMethod)
            Else
                cboPayMethod.SelectedIndex = 0
            End If

            ' Same rule as the payment method: a positive key is looked up, and anything else
            ' selects entry 0, which needs at least one item in the combo.
            If .FKLUPayFrequency > 0 Then
                cboCoPayFreq.SelectedIndex = GetListIndexFromItemDataCbo(cboCoPayFreq, .FKLUPayFrequency)
            Else
                cboCoPayFreq.SelectedIndex = 0
            End If

            txtRounding.Text = FormatString(Trim(.Rounding), "0.00")

            cboNICodeLetter.SelectedIndex = GetListIndexFromItemDataCbo(cboNICodeLetter, .FKLUNICode)
            ' If the key lookup leaves no selection (-1), the first NI code entry is chosen
            ' instead.
            If cboNICodeLetter.SelectedIndex = -1 Then cboNICodeLetter.SelectedIndex = 0

            ' Format pads to at least one integer digit and exactly two decimals, so 37.5 shows as
            ' "37.50". The rate uses four decimals, so 9.5 shows as "9.5000".
            txtStandardHours.Text = Format(CDbl(.StdHours), "################0.00")
            txtRatePerHour.Text = Format(CDbl(.PayRate), "###################0.0000")

            If .IrregularPayment Then
                chkIrregularPayments.Checked = True
            Else
                chkIrregularPayments.Checked = False
            End If

            'Set average no of hours selected
            If .NormalHoursWorked = "A" Then
                ' The letters A to E each check one hours radio. Any other letter, or an empty
                ' value, leaves all five as they were.
                Rad16.Checked = True
            ElseIf .NormalHoursWorked = "B" Then
                rad16to23.Checked = True
            ElseIf .NormalHoursWorked = "C" Then
                rad24to29.Checked = True
            ElseIf .NormalHoursWorked = "D" Then
                rad30More.Checked = True
            ElseIf .NormalHoursWorked = "E" Then
                radOther.Checked = True
            End If

            If .HolidayHours Then
                chkHolidayHours.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkHolidayHours.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            ' The allowance passes through CDbl and then CStr with no fixed decimals, so 25 shows
            ' as "25" and 25.5 as "25.5".
            txtHolidayAllowance.Text = CStr(CDbl(.HolsAllowance))

            If .PayifNoHours Then
                chkPayEmpNoHours.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkPayEmpNoHours.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .ExcludeOnHold Then
                chkExcludeOnHold.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkExcludeOnHold.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .Salaried Then
                chkSalaried.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkSalaried.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            ' A BasicPayAdjustment outside the three listed values leaves every adjustment option
            ' unchanged.
            Select Case .BasicPayAdjustment
                Case enumkDefaultCompanyBasicPayAdjustment.Standard
                    optBasicPayAdjustmentStat.Checked = True
                Case enumkDefaultCompanyBasicPayAdjustment.Nopay
                    optBasicPayAdjustmentNoPay.Checked = True
                Case enumkDefaultCompanyBasicPayAdjustment.PayAsEntered
                    optBasicPayAdjustmentPayAsEntered.Checked = True
            End Select

            'Pay Dates tab
            'Weekly
            Dim objCompanyWeek As clsCompanyWeek

            ' Each pay frequency gets a new collection that replaces the previous one and holds a
            ' single period numbered 1. That period is built from the company's first payslip date
            ' and first pay-period end date, with both keys set to -1.
            mcolCompanyWeeks = New clsCompanyWeeks
            objCompanyWeek = mcolCompanyWeeks.Add("")
            With objCompanyWeek
                .PKCompanyWeek = -1
                .FKCompany = -1
                .WeekNumber = 1
                .PayDate = vobjDefaultCompany.FirstWeeklyPayslipDate
                .WeekStartDate = vobjDefaultCompany.FirstWeeklyPayPeriodEndDate
                .WeekEndDate = vobjDefaultCompany.FirstWeeklyPayPeriodEndDate
            End With

            ' The same two dates are also shown in the weekly date boxes, using the form's
            ' DateFormat.
            mecWeekPayslipDate.Text = FormatString(vobjDefaultCompany.FirstWeeklyPayslipDate, DateFormat)
            mecWeekPayPeriodEnd.Text = FormatString(vobjDefaultCompany.FirstWeeklyPayPeriodEndDate, DateFormat)

            'Two weekly
            Dim objCompanyTwoWeek As clsCompanyTwoWeek

            ' The two-weekly collection is rebuilt in the same way from the first two-weekly
            ' dates.
            mcolCompanyTwoWeeks = New clsCompanyTwoWeeks
            objCompanyTwoWeek = mcolCompanyTwoWeeks.Add("")
            With objCompanyTwoWeek
                .PKCompanyTwoWeek = -1
                .FKCompany = -1
                .WeekNumber = 1
                .PayDate = vobjDefaultCompany.FirstTwoWeeklyPayslipDate
                .WeekStartDate = vobjDefaultCompany.FirstTwoWeeklyPayPeriodEndDate
                .WeekEndDate = vobjDefaultCompany.FirstTwoWeeklyPayPeriodEndDate
            End With

            mecTwoWeekPayslipDate.Text = FormatString(vobjDefaultCompany.FirstTwoWeeklyPayslipDate, DateFormat)
            mecTwoWeekPayPeriodEnd.Text = FormatString(vobjDefaultCompany.FirstTwoWeeklyPayPeriodEndDate, DateFormat)

            'Four weekly
            Dim objCompanyFourWeek As clsCompanyFourWeek

            ' The four-weekly collection is rebuilt in the same way from the first four-weekly
            ' dates.
            mcolCompanyFourWeeks = New clsCompanyFourWeeks
            objCompanyFourWeek = mcolCompanyFourWeeks.Add("")
            With objCompanyFourWeek
                .PKCompanyFourWeek = -1
                .FKCompany = -1
                .WeekNumber = 1
                .PayDate = vobjDefaultCompany.FirstFourWeeklyPayslipDate
                .WeekStartDate = vobjDefaultCompany.FirstFourWeeklyPayPeriodEndDate
                .WeekEndDate = vobjDefaultCompany.FirstFourWeeklyPayPeriodEndDate
            End With

            mecFourWeekPayslipDate.Text = FormatString(vobjDefaultCompany.FirstFourWeeklyPayslipDate, DateFormat)
            mecFourWeekPayPeriodEnd.Text = FormatString(vobjDefaultCompany.FirstFourWeeklyPayPeriodEndDate, DateFormat)

            'Monthly
            Dim objCompanyMonth As clsCompanyMonth

            ' The monthly collection uses MonthNumber and month dates, but otherwise follows the
            ' same one-period pattern.
            mcolCompanyMonths = New clsCompanyMonths
            objCompanyMonth = mcolCompanyMonths.Add("")
            With objCompanyMonth
                .PKCompanyMonth = -1
                .FKCompany = -1
                .MonthNumber = 1
                .PayDate = vobjDefaultCompany.FirstMonthlyPayslipDate
                .MonthStartDate = vobjDefaultCompany.FirstMonthlyPayPeriodEndDate
                .MonthEndDate = vobjDefaultCompany.FirstMonthlyPayPeriodEndDate
            End With

            mecMonthPayslipDate.Text = FormatString(vobjDefaultCompany.FirstMonthlyPayslipDate, DateFormat)
            mecMonthPayPeriodEnd.Text = FormatString(vobjDefaultCompany.FirstMonthlyPayPeriodEndDate, DateFormat)

            ' This is called only after mcolCompanyMonths and the monthly date boxes have been
            ' set.
            PopulateCurrentMonthDetails()

            ' Each branch sets all three controls explicitly, so exactly one ends up checked
            ' whatever was checked before. A setting that matches none of the three branches
            ' leaves them untouched.
            If .enmMonthlyPayslipDateSetting = enumkDefaultCompanyMonthlyPayslipDateSetting.DayOfMonth Then
                optMonthRepeatedType(0).Checked = True
                optMonthRepeatedType(1).Checked = False
                radLastDayOfMonth.Checked = False

            ElseIf .enmMonthlyPayslipDateSetting = enumkDefaultCompanyMonthlyPayslipDateSetting.LastDayOfTheMonth Then
                radLastDayOfMonth.Checked = True
                optMonthRepeatedType(0).Checked = False
                optMonthRepeatedType(1).Checked = False

            ElseIf .enmMonthlyPayslipDateSetting = enumkDefaultCompanyMonthlyPayslipDateSetting.LastWorkingDayOfTheMonth Then
                optMonthRepeatedType(0).Checked = False
                optMonthRepeatedType(1).Checked = True
                radLastDayOfMonth.Checked = False

            End If

            'Report Options
            If .SinglePayslipPerPage Then
                ' Report options follow the same True to Checked, False to Unchecked mapping.
                chkSinglePayslip.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkSinglePayslip.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .ForenamesOnPayslip Then
                chkForenamesOnPayslip.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkForenamesOnPayslip.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .ShowPayMethod Then
                chkShowPayMethod.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkShowPayMethod.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .PrintZeroNetPay Then
                chkPrintZeroNetPay.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkPrintZeroNetPay.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .PrintSecurityPayslipBoxes Then
                chkPayslipBoxes.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkPayslipBoxes.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .WindowedOHPZ1 Then
                chkWindowedOHPZ1.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkWindowedOHPZ1.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .PrintSalutation Then
                chkPrintSalutation.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkPrintSalutation.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .SuppressTitles Then
                chkSuppressTitles.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkSuppressTitles.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .ShowHolidayPay Then
                chkShowHolidayPay.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkShowHolidayPay.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .ShowHolidayCredits Then
                chkShowHolidayCredits.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkShowHolidayCredits.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .ShowERNI Then
                chkShowERNI.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkShowERNI.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .ShowEmployersPension Then
                chkShowEmployersPension.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkShowEmployersPension.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            'Email Options
            If .EmailPayslipToEmp Then
                ' Emailing payslips to employees follows the same mapping.
                chkEmailPayslip.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkEmailPayslip.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            'Email text for body and subject line
            mstrEmailBody = .EmailMessage
            ' The email subjects and bodies are not shown in a control here. They are kept in
            ' form-level fields.
            mstrEmailSubject = .EmailSubject

            'Email text for company email body and subject line
            mstrEmailCompanyBody = .CompanyEmailMessage
            ' The company email texts are kept the same way, in their own pair of fields.
            mstrEmailCompanySubject = .CompanyEmailSubject

            If .PageThrowSections Then
                chkPageThrowBetweenSections.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkPageThrowBetweenSections.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .SupressSupercededP11 Then
                chkSuppressSupercededP11.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkSuppressSupercededP11.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .SuppressTitleShading Then
                chkSuppressTitleShading.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkSuppressTitleShading.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .ShowEeCostIRRem Then
                chkERCostIRRem.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkERCostIRRem.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .YTDIRRem Then
                chkYTDIRRem.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkYTDIRRem.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .ThreePartP45Stat Then
                chkThreePartP45.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkThreePartP45.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            cboPayslipType.SelectedIndex = GetListIndexFromItemDataCbo(cboPayslipType, .FKPayslipReport)

            If cboPayslipType.SelectedIndex = -1 Then cboPayslipType.SelectedIndex = 0

            If .ShowAddressOnPayrollLabels Then
                chkShowAddressOnPayrollLabels.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkShowAddressOnPayrollLabels.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .CalcAuditNINetRebate Then
                chkCalcAudit.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkCalcAudit.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .PayDirect Then
                chkPayDirect.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkPayDirect.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .OnePageCalcAuditReport Then
                chkOnePageCalcAuditReport.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkOnePageCalcAuditReport.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            ' The GL code controls are filled by a separate method that receives the whole company
            ' object.
            PopulateGLCodeControls(vobjDefaultCompany)

            'Custom Quarterly Report Tax text
            txtQuarterlyTaxTextNotPayDirect.Text = .QuarterlyRptTextNotPD
            ' The pay-direct and not-pay-direct quarterly texts go into separate boxes.
            txtQuarterlyTaxText.Text = .QuarterlyRptTextPayDirect

            'Pay Cycle Postponements
            cboWeeks.SelectedIndex = .WeeklyPostponement
            ' The two-weekly combo is indexed in two-week steps: 4 gives index 2, and 0 gives 0.
            ' CInt rounds halves to even, so 3 gives 1.5, which becomes index 2.
            If .TwoWeeklyPostponement = 0 Then
                cboTwoWeeks.SelectedIndex = 0
            Else
                cboTwoWeeks.SelectedIndex = CInt(.TwoWeeklyPostponement / 2)
            End If
            ' The four-weekly combo is indexed in four-week steps: 8 gives index 2, and 6 gives
            ' 1.5, which rounds to index 2.
            If .FourWeeklyPostponement = 0 Then
                cboFourWeeks.SelectedIndex = 0
            Else
                cboFourWeeks.SelectedIndex = CInt(.FourWeeklyPostponement / 4)
            End If

            'Tri-annual reenrolment
            If .enmTriAnnualReEnrolmentType = enumkDefaultCompanyTriAnnualReEnrolmentType.Postponement Then
                ' Only the Postponement type checks the box. Any other value clears it.
                chkTriAnnualReEnrolmentType.Checked = True
            Else
                chkTriAnnualReEnrolmentType.Checked = False
            End If

            ' The weekly and monthly postponement values are used directly as list positions, with
            ' no scaling.
            cboMonthly.SelectedIndex = .MonthlyPostponement

            ' Default additions and deductions are loaded separately, keyed by the company's
            ' PKDefaultCompany.
            PopulateDefaultAddition(vobjDefaultCompany.PKDefaultCompany)
            PopulateDefaultDeduction(vobjDefaultCompany.PKDefaultCompany)

        End With

        ' This line is reached only when every step above completed without an error.
        PopulateCompanyControls = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' Only a source of "GALNETEC" is renamed, to this method's name. Other sources are kept,
        ' and the number and description are re-raised unchanged.
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateCompanyControls"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function
End Class
