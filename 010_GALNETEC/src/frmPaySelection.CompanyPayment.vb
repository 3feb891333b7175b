' Runs a company-level pay or close for the frequency chosen on this form, and keeps the form's
' company count and summary messages in step with it. PayCompany reads the frequency and period
' from the radio buttons and combo, or from ReturnPayPeriod for quarterly, half-yearly and annual
' runs. It stores the period on gobjGlobalData, hands the run to ProcessCompany, writes a company
' audit record and flags the main form for recalculation. RecalculateTotals derives the frequency
' and period the same way and feeds GetCompanyCount, which writes the count into
' txtCompaniesCount. ShowAnomalyMessages reports the run's counters, and PopulateSections fills
' the section combo that RecalculateTotals reads. Every method rethrows its errors, relabelling
' the source only when it is "GALNETEC".
Imports CYRITO

Partial Friend Class frmPaySelection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The four counters are forwarded by reference to ProcessCompany, so whatever it writes into
    ''' them reaches this method's caller, for example to pass on to ShowAnomalyMessages.
    ''' </summary>
    Private Function PayCompany(Optional ByRef rlngAnomaliesCount As Integer = 0, Optional ByRef rlngPaidCount As Integer = 0, _
                               Optional ByRef rlngClosedCount As Integer = 0, Optional ByRef rlngWarningsCount As Integer = 0, Optional ByVal venmEmployeeSelectionType As clsQTACBL.enmEmployeeTypeSelection = 0) As Boolean

        Dim lobjEmployee As clsEmployee
        Dim llngPayPeriod As Long

        ' ErrLabel clears BulkProcess before rethrowing, so a failed run does not leave screen
        ' refresh suppressed.
        On Error GoTo ErrLabel
        ' The main form is found by name among the open forms; if it is not open, frmMain1 stays
        ' Nothing and setting Calculated below raises into ErrLabel.
        Dim frmMain1 As frmMain

        'Get access to Main Form
        frmMain1 = System.Windows.Forms.Application.OpenForms.Item("frmMain")

        Dim lstrFrequency As String = ""
        Dim lstrOuput As String = ""

        'Create a global indicator to suppress screen refresh for assignments made whilst
        'performing bulk actions eg. payslip printing,company or full payroll closes
        With gobjGlobalData
            ' BulkProcess stays True for the whole run, including ProcessCompany and the audit
            ' write, and is reset both at the end and in ErrLabel.
            .BulkProcess = True

            'Cater for companies who do not process every week - bug 1386
            If optMonthly.Checked Then
                'Monthly
                .PaySelectionPayFrequency = "Month"
                lstrOuput = "Month " & cboFromPayPeriod.Text
                lstrFrequency = "Monthly"
                ' CInt on the combo text raises if the text is not numeric, and that error goes to
                ' ErrLabel.
                llngPayPeriod = CInt(cboFromPayPeriod.Text)
            ElseIf optWeekly.Checked Then
                'Weekly
                .PaySelectionPayFrequency = "Week"
                lstrOuput = "Week " & cboFromPayPeriod.Text
                lstrFrequency = "Weekly"
                llngPayPeriod = CInt(cboFromPayPeriod.Text)
            ElseIf (opt2Weekly.Checked) Then
                'Two Weekly
                .PaySelectionPayFrequency = "Week"
                lstrOuput = "Week " & cboFromPayPeriod.Text
                lstrFrequency = "2-weekly"
                llngPayPeriod = CInt(cboFromPayPeriod.Text)
            ElseIf opt4Weekly.Checked Then
                'Four Weekly
                .PaySelectionPayFrequency = "Week"
                lstrOuput = "Week " & cboFromPayPeriod.Text
                lstrFrequency = "4-weekly"
                llngPayPeriod = CInt(cboFromPayPeriod.Text)
            Else
                ' If no frequency option is checked at all, llngPayPeriod stays 0, ProcessCompany
                ' is skipped and the audit is still written with an empty output string.
                If radQuarterly.Checked Then
                    .PaySelectionPayFrequency = "Month"
                    lstrOuput = "Payslip Date " & mecStartDate.Text
                    lstrFrequency = "Quarterly"
                    ' For these frequencies the period comes from the company's month records
                    ' inside the start and end dates, and ReturnPayPeriod also sets TaxPeriodStart
                    ' and TaxPeriodEnd.
                    llngPayPeriod = ReturnPayPeriod("Quarterly", CDate(mecStartDate.Text), CDate(mecEndDate.Text), gobjGlobalData.CurrentCompany.PKCompany)
                ElseIf radHalfYearly.Checked Then
                    .PaySelectionPayFrequency = "Month"
                    lstrOuput = "Payslip Date " & mecStartDate.Text
                    lstrFrequency = "Half-Yearly"
                    llngPayPeriod = ReturnPayPeriod("Half-Yearly", CDate(mecStartDate.Text), CDate(mecEndDate.Text), gobjGlobalData.CurrentCompany.PKCompany)
                ElseIf radAnnual.Checked Then
                    .PaySelectionPayFrequency = "Month"
                    lstrOuput = "Payslip Date " & mecStartDate.Text
                    lstrFrequency = "Annual"
                    llngPayPeriod = ReturnPayPeriod("Annual", CDate(mecStartDate.Text), CDate(mecEndDate.Text), gobjGlobalData.CurrentCompany.PKCompany)
                End If
            End If

            ' The period is stored even when it is 0, so a run that finds no qualifying month
            ' leaves PaySelectionTaxWm at 0.
            .PaySelectionTaxWm = llngPayPeriod

            ' A period of 0 means either that ReturnPayPeriod found no month in range or that no
            ' option was checked; no employees are processed then.
            If llngPayPeriod > 0 Then
                ProcessCompany(CInt(llngPayPeriod), CBool(optPayAll.Checked), CBool(optCloseAll.Checked), lstrFrequency, prgEmployeesProcessed, rlngAnomaliesCount, rlngPaidCount, rlngClosedCount, rlngWarningsCount, venmEmployeeSelectionType)
            End If  'If lngPayPeriod > 0 Then

            'Audit - Write the Company audit record
            lobjEmployee = New clsEmployee
            ' The audit record is written whether or not ProcessCompany ran, and a fresh empty
            ' clsEmployee stands for the employee.
            WriteAuditPayment(gobjGlobalData.CurrentCompany, lobjEmployee, "COMPANY", lstrOuput, "")

            'Recalculate Totals on Main Form
            frmMain1.Calculated = False

            'Remove reference to FrmMain
            frmMain1 = Nothing

            'Reset global value
            .BulkProcess = False
        End With

        Exit Function

ErrLabel:
        gobjGlobalData.BulkProcess = False
        With Err
            ' Only errors whose source is "GALNETEC" get this method's name; others keep their own
            ' source. Raise then passes the error on to the caller.
            If UCase(Err.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.PayCompany"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Picks the period for quarterly, half-yearly or annual runs from the company's month records.
    ''' A month qualifies if its number fits the frequency and its PayDate lies inclusively between
    ''' the two dates. The first qualifying month in collection order is returned, and the highest
    ''' qualifying month number is also tracked. For example, a quarterly run over a full year with
    ''' months listed 1 to 12 returns 3, with TaxPeriodStart = 3 and TaxPeriodEnd = 12. An unknown
    ''' frequency, no records or no match gives 0 for all three.
    ''' </summary>
    Private Function ReturnPayPeriod(ByVal vstrPayFrequency As String, ByVal vdtmStartDate As Date, ByVal vdtmEndDate As Date, ByVal vlngPKCompany As Integer) As Integer
        Dim lblnProceed As Boolean
        Dim lobjCM As clsCompanyMonth
        Dim lobjCMs As New clsCompanyMonths
        Dim llngFKPayPeriod As Long
        Dim llngHighestPayPeriod As Long
        Dim llngPayPeriodToProcess As Long

        llngFKPayPeriod = 0
        llngHighestPayPeriod = 0
        llngPayPeriodToProcess = 0

        On Error GoTo ErrLabel

        ' If the select fails, the loop is skipped and both tax periods are set to 0.
        If gobjCYRITO.TorteTecSelectEntityByFK("CompanyMonth", "Company", vlngPKCompany, lobjCMs, "") Then

            For Each lobjCM In lobjCMs.CollectionObj

                'Reset to false
                lblnProceed = False

                ' lblnProceed is reset for each month, so a frequency string matching no Case lets
                ' no month qualify.
                Select Case vstrPayFrequency

                    Case "Quarterly"
                        'Only deal with March, June, September or December
                        If lobjCM.MonthNumber = 3 Or lobjCM.MonthNumber = 6 Or lobjCM.MonthNumber = 9 Or lobjCM.MonthNumber = 12 Then
                            lblnProceed = True
                        End If

                    Case "Half-Yearly"
                        'Only deal with June and December
                        If lobjCM.MonthNumber = 6 Or lobjCM.MonthNumber = 12 Then
                            lblnProceed = True
                        End If

                    Case "Annual"
                        'Only deal with December
                        If lobjCM.MonthNumber = 12 Then
                            lblnProceed = True
                        End If

                End Select

                If lblnProceed Then
                    ' Both bounds are inclusive, so a PayDate equal to the start or end date
                    ' counts.
                    If lobjCM.PayDate >= vdtmStartDate And lobjCM.PayDate <= vdtmEndDate Then
                        ' The first qualifying month is the period to process; later ones only
                        ' raise the highest.
                        If llngFKPayPeriod = 0 Then
                            'Initialise - Pay Period and Highest Pay Period to Process to the same value
                            llngPayPeriodToProcess = lobjCM.MonthNumber
                            ' llngFKPayPeriod doubles as a "first found" flag; once non-zero,
                            ' later months can only raise the highest value.
                            llngFKPayPeriod = lobjCM.MonthNumber
                            llngHighestPayPeriod = lobjCM.MonthNumber
                        Else
                            'Find the highest payperiod number
                            If lobjCM.MonthNumber > llngHighestPayPeriod Then
                                llngHighestPayPeriod = lobjCM.MonthNumber
                            End If
                        End If
                    End If  'If lobjCM.PayDate >= vdtmStartDate And lobjCM.PayDate <= vdtmEndDate Then
                End If  'If lblnProceed Then
            Next lobjCM
        End If  'If .TorteTecSelectEntityByFK("CompanyMonth", "Company", vlngPKCompany, lobjCMs) Then

        ' Both globals are written on every successful path, overwriting any earlier run's values
        ' even when nothing qualified.
        gobjGlobalData.TaxPeriodStart = llngPayPeriodToProcess
        gobjGlobalData.TaxPeriodEnd = llngHighestPayPeriod

        ' Returning here keeps control from falling into ErrLabel; the Long value is narrowed to
        ' the Integer return type.
        Return llngPayPeriodToProcess

ErrLabel:
        With Err
            If UCase(Err.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.ReturnPayPeriod"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Counts the companies that a pay or close run would cover and shows the count in
    ''' txtCompaniesCount, as well as returning it.
    ''' </summary>
    Private Function GetCompanyCount(ByVal vlngPayAction As Integer, ByVal vlngMostPopularPayPeriod As Integer, ByVal vstrPayFrequency As String, _
                             ByVal vlngFKCurrentSection As Integer, ByVal vdtmStartDate As Date, ByVal vdtmEndDate As Date) As Integer

        Dim llngPayFrequency As Integer
        Dim lblnPayCompaniesIfPaidThisPeriod As Boolean
        Dim lblnReturn As Boolean
        Dim llngCompanyCount As Integer
        Dim lcolLUPayFrequencys As clsLUPayFrequencys
        Dim lobjLUPayFrequency As clsLUPayFrequency

        On Error GoTo ErrLabel

        'Set Pay all on pay period indicator
        'close
        If vlngPayAction = modEnums.qgPayActionEnum.qgPayActionClose Then
            ' On a close, companies already paid this period are included; on a pay they are not.
            lblnPayCompaniesIfPaidThisPeriod = True
        Else
            'pay all
            lblnPayCompaniesIfPaidThisPeriod = False
        End If

        'get pay frequency number 52,26,13 or 12
        lcolLUPayFrequencys = New clsLUPayFrequencys
        ' The lookup result is not checked; if no row's PayFrequency text matches,
        ' llngPayFrequency stays 0 and 0 is passed to the count query.
        lblnReturn = gobjCYRITO.TorteTecSelectEntitiesLookup("LUPayfrequency", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, lcolLUPayFrequencys, False, False)
        For Each lobjLUPayFrequency In lcolLUPayFrequencys.CollectionObj
            ' The match is an exact string compare, so the caller's text (such as "2-weekly") must
            ' equal the lookup's PayFrequency value.
            If lobjLUPayFrequency.PayFrequency = vstrPayFrequency Then
                llngPayFrequency = lobjLUPayFrequency.PKLUPayFrequency
                Exit For
            End If
        Next lobjLUPayFrequency

        ' Period-based frequencies are counted by date range; the others are counted by pay period
        ' number, and vlngMostPopularPayPeriod is used only in that second branch.
        If vstrPayFrequency = "Quarterly" Or _
           vstrPayFrequency = "Half-Yearly" Or _
           vstrPayFrequency = "Annual" Then
            llngCompanyCount = gobjCYRITO.TorteTecSelectCompanyCountByDate(gobjGlobalData.CurrentUser.QPayMode, llngPayFrequency, lblnPayCompaniesIfPaidThisPeriod, vlngFKCurrentSection, vdtmStartDate, vdtmEndDate, vstrPayFrequency)
        Else
            llngCompanyCount = gobjCYRITO.TorteTecSelectCompanyCount(gobjGlobalData.CurrentUser.QPayMode, vlngMostPopularPayPeriod, llngPayFrequency, lblnPayCompaniesIfPaidThisPeriod, vlngFKCurrentSection)
        End If
        txtCompaniesCount.Text = CStr(llngCompanyCount)

        Return llngCompanyCount

ErrLabel:
        With Err
            If UCase(Err.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.GetCompanyCount"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Private Function SaveSelectCompanies() As Integer
        Dim lblnResponse As Boolean

        On Error GoTo ErrLabel

        'Save changes made to configuration table when a log on is performed
        If gobjGlobalData.CompanyClientCode Then
            ' The configuration is saved only when CompanyClientCode evaluates True; otherwise
            ' lblnResponse stays False.
            lblnResponse = gobjCYRITO.TorteTecUpdateEntity("Configuration", gobjGlobalData.CurrentConfiguration)
        End If

        ' The Boolean is converted to the Integer return type, so a successful save returns -1 and
        ' no save returns 0.
        SaveSelectCompanies = lblnResponse

        Exit Function

ErrLabel:
        With Err
            If UCase(Err.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.SaveSelectCompanies"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Builds the end-of-run summary from the first checked option and opens the anomalies report
    ''' when any employee was rejected.
    ''' </summary>
    Private Function ShowAnomalyMessages(ByVal vlngTotalAnomaliesCount As Integer, ByVal vlngTotalPaidCount As Integer, ByVal vlngTotalClosedCount As Integer, ByVal vlngWarningsCount As Integer) As Integer
        Dim lblnResponse As Boolean
        Dim lstrEmployee As String
        Dim lstrMessagePart1 As String
        Dim lobjReportValues As clsReportValues

        On Error GoTo ErrLabel

        lstrMessagePart1 = ""

        'Display appropriate end of run message
        Select Case True

            'Pay All
            Case optPayAll.Checked

                ' Singular only for exactly one; 0 reads "employees". For example, 1 paid, 2
                ' rejected and 3 warnings gives "1 employee paid - 2 rejected - 3 Warnings".
                If vlngTotalPaidCount = 1 Then
                    lstrEmployee = "employee"
                Else
                    lstrEmployee = "employees"
                End If

                lstrMessagePart1 = vlngTotalPaidCount & " " & lstrEmployee & _
                                   " paid - " & vlngTotalAnomaliesCount & " rejected"

                'optCloseAll
            Case optCloseAll.Checked
                If vlngTotalClosedCount = 1 Then
                    lstrEmployee = "employee"
                Else
                    lstrEmployee = "employees"
                End If

                lstrMessagePart1 = vlngTotalClosedCount & "  " & lstrEmployee & _
                                   " closed - " & vlngTotalAnomaliesCount & " rejected"

            ' With neither Pay All nor Close All checked, the message stays empty and only the
            ' warnings suffix can be added.
            Case Else
                'do nothing

        End Select

        'Display warnings count
        If vlngWarningsCount > 0 Then
            lstrMessagePart1 = lstrMessagePart1 & " - " & vlngWarningsCount & " Warnings"
        End If

        ' The message is displayed even when it is empty.
        DisplayInformationMessage(lstrMessagePart1)

        'Anomalies only reported for Close All and Pay All
        If vlngTotalAnomaliesCount > 0 Then
            'output Report
            lobjReportValues = New clsReportValues
            ' The report is chosen by its ID and started through InitReport with no further
            ' parameters.
            lobjReportValues.ReportId = modEnums.QReports.qrptEventLogAnomalies
            modReports.InitReport(lobjReportValues, Nothing)
            lobjReportValues = Nothing
        End If

        ShowAnomalyMessages = lblnResponse

        Exit Function

ErrLabel:
        With Err
            If UCase(Err.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.ShowAnomalyMessages"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function

    ''' <summary>
    ''' Fills cboSection with every section, ordered ascending on the "strSection" field, and
    ''' selects the entry whose ID equals vlngCurrentSection. The argument is only read here.
    ''' </summary>
    Private Function PopulateSections(ByRef vlngCurrentSection As Integer) As Boolean
        Dim lintDefaultIndex As Integer
        Dim lobjSection As clsSection
        Dim lcolSections As clsSections
        Dim lcolSectionCodes As Collection
        Dim lcolSectionNames As Collection
        Dim llngSectionCode As Long

        On Error GoTo ErrLabel

        PopulateSections = False

        'show wait cursor
        Dim lobjMouseCursor As Cursor
        ' The cursor saved here is restored only on the success path; an error leaves the wait
        ' cursor showing.
        lobjMouseCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor


        'create a new instance of the sections collection
        lcolSections = New clsSections

        lcolSectionCodes = New Collection
        lcolSectionCodes.Add("strSection")

        'create a new instance of the section name collection
        lcolSectionNames = New Collection

        'add the names of the section table properties to collection object
        lobjSection = New clsSection
        lcolSectionNames.Add(lobjSection.Description)

        'populate the sections collection object
        PopulateSections = gobjCYRITO.TorteTecSelectEntities("Section", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, lcolSections, lcolSectionCodes, clsQTACBL.TorteTecSortOrderEnum.qgAscending)

        With cboSection

            'empty section combo box
            .Items.Clear()

            'populate section combo box with section descriptions, storing ID against it
            If lcolSections.Count > 0 Then
                For Each lobjSection In lcolSections.CollectionObj
                    ' Each DataItem pairs the section's key with its display text;
                    ' RecalculateTotals later reads the key back through ID.
                    .Items.Add(New DataItem(lobjSection.PKSection, lobjSection.Section))
                Next lobjSection
            End If

            ' Setting SelectedIndex to 0 on an empty combo raises ArgumentOutOfRangeException,
            ' which goes to ErrLabel.
            cboSection.SelectedIndex = 0

            'set default to current section value
            'loop through section combo box contents to find current section
            'and set this as default value for section combo box
            For lintDefaultIndex = 0 To (cboSection.Items.Count - 1)
                Dim oDataItem As DataItem

                oDataItem = CType(cboSection.Items.Item(lintDefaultIndex), DataItem)

                llngSectionCode = CLng(oDataItem.ID)

                If llngSectionCode = CInt(vlngCurrentSection) Then
                    cboSection.SelectedIndex = lintDefaultIndex
                End If
            Next lintDefaultIndex

        End With

        Cursor.Current = lobjMouseCursor
        ' True is returned on success regardless of what TorteTecSelectEntities returned.
        PopulateSections = True

        Exit Function

ErrLabel:
        With Err
            If UCase(Err.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.PopulateSections"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Refreshes the displayed company count from the current form choices by deriving the action,
    ''' frequency, pay number, date range and section, then calling GetCompanyCount.
    ''' </summary>
    Private Function RecalculateTotals() As Boolean
        Dim ldtmFullPayrollCloseEndDate As Date
        Dim ldtmFullPayrollCloseStartDate As Date
        Dim llngPayNumber As Integer
        Dim lstrCompanyFrequency As String
        Dim lintSectionCode As Integer
        Dim lobjDataItem As DataItem
        Dim lenmTorteTecPayAction As modEnums.qgPayActionEnum

        On Error GoTo ErrorHandler

        lstrCompanyFrequency = ""

        'Set pay period depending on pay frequency
        Select Case True

            Case optMonthly.Checked
                lstrCompanyFrequency = "Monthly"
                llngPayNumber = CInt(cboFromPayPeriod.Text)

            Case opt2Weekly.Checked
                lstrCompanyFrequency = "2-weekly"
                llngPayNumber = CInt(cboFromPayPeriod.Text)

            Case opt4Weekly.Checked
                lstrCompanyFrequency = "4-weekly"
                llngPayNumber = CInt(cboFromPayPeriod.Text)

            Case optWeekly.Checked
                lstrCompanyFrequency = "Weekly"
                llngPayNumber = CInt(cboFromPayPeriod.Text)

            ' For quarterly, half-yearly and annual runs llngPayNumber stays 0, since the count is
            ' taken by date range instead.
            Case radQuarterly.Checked
                lstrCompanyFrequency = "Quarterly"

            Case radHalfYearly.Checked
                lstrCompanyFrequency = "Half-Yearly"

            Case radAnnual.Checked
                lstrCompanyFrequency = "Annual"

            Case Else

        End Select

        'Read the date range for quarterly, half-yearly and annual companies
        If lstrCompanyFrequency = "Half-Yearly" Or lstrCompanyFrequency = "Annual" Or lstrCompanyFrequency = "Quarterly" Then
            ' A date box holding DateEmpty() is skipped, so that date keeps the Date type's
            ' default value.
            If mecStartDate.Text <> DateEmpty() Then
                ldtmFullPayrollCloseStartDate = CDate(mecStartDate.Text)
            End If
            If mecEndDate.Text <> DateEmpty() Then
                ldtmFullPayrollCloseEndDate = CDate(mecEndDate.Text)
            End If
        End If

        If optCloseAll.Checked Then
            lenmTorteTecPayAction = modEnums.qgPayActionEnum.qgPayActionClose
        Else
            lenmTorteTecPayAction = modEnums.qgPayActionEnum.qgPayActionPay

            'Close the current period year off.
            If llngPayNumber > 1 Then
                llngPayNumber = llngPayNumber - 1
            End If
        End If

        ' With nothing selected SelectedIndex is -1 and this line raises, so PopulateSections must
        ' have filled and selected the combo first.
        lobjDataItem = CType(cboSection.Items.Item(cboSection.SelectedIndex), DataItem)
        lintSectionCode = CInt(lobjDataItem.ID)

        ' The returned count is discarded here because GetCompanyCount already writes it to
        ' txtCompaniesCount.
        GetCompanyCount(CInt(lenmTorteTecPayAction), llngPayNumber, lstrCompanyFrequency, lintSectionCode, ldtmFullPayrollCloseStartDate, ldtmFullPayrollCloseEndDate)

        RecalculateTotals = True

        Exit Function

ErrorHandler:
        With Err
            If UCase(Err.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.RecalculateTotals"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
