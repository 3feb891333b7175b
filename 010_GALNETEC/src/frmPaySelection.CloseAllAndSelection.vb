' Closes every pay record for a chosen pay period and validates the end date used by the
' quarterly, half-yearly and annual options. Clicking Close All runs CallCloseAll, which turns the
' company list selection into one or more company keys and calls CloseAll for each key. CloseAll
' collects the division, department and location filter, the pay frequency, the period range, the
' status keys and the worker type from the form and gobjGlobalData, then passes them to
' VALRAVAN.clsPay. The closed counts are added up and shown, the main form's tree is rebuilt, and
' this form closes. Errors go to gobjMessage and are swallowed, so each helper falls back to a
' default value instead of throwing.
#Region "Imports"

Imports CYRITO.clsQTACBL

#End Region 'Imports

Partial Friend Class frmPaySelection
    Inherits System.Windows.Forms.Form

#Region "General Declarations"

#Region "Enumerations"
    Private Enum qgFormStateEnum
        qgFormStateDefault = 0
        qgFormStateModification = 1
    End Enum

    ''' <summary>
    ''' The status values start at 1, so an unassigned variable of this type holds 0 and matches
    ''' none of the named members.
    ''' </summary>
    Private Enum qgImagePayStatus
        qgPayImageStatusUnprocessed = 1
        qgPayImageStatusOpenandNotPaid = 2
        qgPayImageStatusOpenandPaid = 3
        qgPayImageStatusClosed = 4
    End Enum

#End Region 'Enumerations

#End Region 'General Declarations

#Region "Form Event Procedures"

    ''' <summary>
    ''' Cancels leaving the end-date box when the text is not a real date, falls outside the tax
    ''' year, or comes before a filled-in start date. The end date is checked against the start date
    ''' here, not the other way round.
    ''' </summary>
    Private Sub mecEndDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mecEndDate.Validating
        Dim blnValid As Boolean
        Dim strTaxYear As String = ""
        blnValid = True
        ' Only the first four characters of TaxYear are passed on as the year to check against.
        strTaxYear = LeftString(gobjGlobalData.TaxYear, 4)
        With mecEndDate
            'if EndDate is not empty AND startDate less than Enddate then
            If .Text <> DateEmpty() Then
                Dim strDate As String = mecEndDate.Text
                ' Rearranges day-month-year text into year, month, day around DateSeparator so
                ' that IsDate reads it in one fixed order, whatever the culture. It assumes the
                ' day in characters 1-2, the month in 4-5 and the year in the last four.
                strDate = RightString(strDate, 4) _
                        + DateSeparator() + Mid$(strDate, 4, 2) _
                        + DateSeparator() + LeftString(strDate, 2)
                ' Cases are tried in order against IsDate's result. After the False case fails,
                ' that result is True, so each later case matches only when its own expression is
                ' True.
                Select Case IsDate(strDate)
                    Case False
                        DisplayValidationMessage("Invalid Date")
                        blnValid = False
                    ' The tax-year test converts the original box text with CDate, not the
                    ' rearranged string, so it uses the current culture's date order.
                    Case IsDateWithinTaxYear(strTaxYear, CDate(mecEndDate.Text)) = False
                        If gobjGlobalData.CurrentUser.QPayMode = False Then
                            DisplayValidationMessage("End Date must be within selected tax year.")
                        Else
                            DisplayValidationMessage("End Date must be within current tax year.")
                        End If
                        blnValid = False
                    ' Reached only for a valid date inside the tax year. The order check is
                    ' skipped while the start date is still empty.
                    Case mecStartDate.Text <> DateEmpty()

                        'at present cant compare dates so convert both to julian
                        Dim dteJulianStartDate As Integer
                        Dim dteJulianEndDate As Integer

                        ' Both dates become Julian day numbers so they can be compared as
                        ' integers. An equal start and end gives equal numbers and passes.
                        dteJulianStartDate = CDate2Julian(mecStartDate.Text)
                        dteJulianEndDate = CDate2Julian(mecEndDate.Text)

                        If dteJulianStartDate > dteJulianEndDate Then
                            DisplayValidationMessage("Start Date must be before End Date.")
                            blnValid = False
                        End If
                End Select
                ' A disabled box cannot take focus, so the text is selected again only when the
                ' user can fix it.
                If blnValid = False Then
                    If .Enabled = True Then
                        SelectMaskedEditText(mecEndDate, 0)
                        mecEndDate.Focus()
                    End If
                End If
                ' Setting Cancel keeps focus in the box until the date passes.
                e.Cancel = Not blnValid
            Else
                ' An empty end date shows a message, but Cancel stays unset, so focus still leaves
                ' the box.
                DisplayInformationMessage("You must enter a Start date.")
                blnValid = False
            End If
        End With
    End Sub

    Private Sub fraProcess_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles fraProcess.Enter

    End Sub

    Private Sub fraProcess_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles fraProcess.Layout

    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optProcessPAYEOnly.CheckedChanged

    End Sub

    Private Sub cmdCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseAll.Click
        'CloseAll for a PayPeriod
        Try
            ' Closing runs first so the refreshed tree shows the closed records. CallCloseAll
            ' handles its own errors, so the refresh and the form close still run after a failed
            ' close. A missing company selection keeps the form open.
            If CType(CallCloseAll(), Boolean) = False Then
                Exit Sub
            End If
            PopulateTreeView()
            Me.Close()

        Catch exErr As Exception
            gobjMessage.DisplayExceptionError(exErr)
        End Try
    End Sub

#End Region 'Form Event Procedures

#Region "Code for close all"
    ''' <summary>
    ''' Returns False only when the company list is visible and nothing is selected. Every other
    ''' path returns True, including one where an exception was caught and shown.
    ''' </summary>
    Private Function CallCloseAll()
        Dim lngEmployeesClosed As Integer
        Dim lngClosed As Integer
        Dim blnCISOnly As Boolean

        blnCISOnly = False
        Dim strTextTemp As String

        Dim udtCompany As DataItem
        Dim lngCompanyPK As Integer

        Try
            ' The three longer pay frequencies mark a CIS-only run. This forces each selected
            ' company to be closed separately, even when all are selected.
            Select Case (True)
                Case (radQuarterly.Checked = True) Or (radHalfYearly.Checked = True) Or (radAnnual.Checked = True)
                    blnCISOnly = True
            End Select

            If lstCompany.Visible = True Then

                ' Select Case True picks the first true branch. For example, a one-item list with
                ' its item selected goes to the single-company branch, not to the select-all
                ' branch.
                Select Case (True)
                    Case lstCompany.SelectedItems.Count = 0
                        strTextTemp = "A company must be selected from the list."
                        DisplayInformationMessage(strTextTemp)
                        ' No record is closed on this path, and the click handler leaves the
                        ' form open.
                        Return False

                    Case lstCompany.SelectedItems.Count = 1
                        udtCompany = CType(lstCompany.SelectedItem, DataItem)
                        lngCompanyPK = CType(udtCompany.ID, Integer)
                        lngClosed = CloseAll(lngCompanyPK)

                    ' When every company is selected for a non-CIS run, one call with -1 as the
                    ' company key replaces one call per company.
                    Case lstCompany.SelectedItems.Count = lstCompany.Items.Count And blnCISOnly = False
                        lngCompanyPK = -1
                        lngClosed = CloseAll(lngCompanyPK)

                    ' And binds tighter than Or, so this reads (more than one and fewer than all)
                    ' Or CIS-only. That is how a CIS run with every company selected lands here.
                    Case lstCompany.SelectedItems.Count > 1 And lstCompany.SelectedItems.Count < lstCompany.Items.Count Or blnCISOnly = True
                        Dim iCounter As Integer
                        For iCounter = 0 To lstCompany.Items.Count - 1
                            If lstCompany.GetSelected(iCounter) = True Then
                                udtCompany = CType(lstCompany.Items.Item(iCounter), DataItem)
                                lngCompanyPK = CType(udtCompany.ID, Integer)
                                lngEmployeesClosed = CloseAll(lngCompanyPK)

                                ' The counts add up from zero. For example, companies closing 3
                                ' and 2 records give a total of 5.
                                lngClosed = lngClosed + lngEmployeesClosed
                            End If
                        Next

                End Select

            Else 'cannot chose company
                ' With the list hidden, the only company used is the current one from
                ' gobjGlobalData.
                lngClosed = CloseAll(gobjGlobalData.CurrentCompany.PKCompany)

            End If

            ' A total of exactly 1 gets the singular wording. Zero and every other total get the
            ' plural, as in "0 employees have been closed."
            If lngClosed = 1 Then
                strTextTemp = lngClosed.ToString & " employee has been closed."
            Else
                strTextTemp = lngClosed.ToString & " employees have been closed."
            End If

            DisplayInformationMessage(strTextTemp)

        Catch exErr As Exception
            gobjMessage.DisplayExceptionError(exErr)
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Gathers every filter for one company key and hands them to clsPay.CloseAllForPayPeriod.
    ''' Returns the record count, which is 0 when the period range cannot be read.
    ''' </summary>
    Private Function CloseAll(ByVal lngFKCompany As Integer) As Integer

        Dim blnResult As Boolean = True
        Dim lngPKPayFrequency As Integer
        Dim intTotalPayPeriodRecords As Integer = 0
        Dim intTotalPayPeriods As Integer
        Dim lngPKPayPeriodReference As Integer
        Dim intPayPeriodLocks As Integer
        Dim lngPKDivision As Integer
        Dim lngPKDepartment As Integer
        Dim lngPKLocation As Integer
        Dim lngOnHoldPKStatus As Integer
        Dim lngLeftStatusFK As Integer
        Dim lngLeaveStatusFK As Integer
        Dim objPay As New VALRAVAN.clsPay
        Dim enuEmployeeTypeSelection As enmEmployeeTypeSelection
        Dim objPayrollStatusBL As New VALRAVAN.clsLUPayrollStatus

        intTotalPayPeriodRecords = 0

        Dim strPaySetUpData As String = ""

        Try
            GetDivDepLocPKs(lngPKDivision, lngPKDepartment, lngPKLocation)

            lngPKPayFrequency = GetPayFrequencyPK()

            'Get the Pay Period Data
            If GetPayPeriodStartAndEnd(intTotalPayPeriods, intPayPeriodLocks, lngFKCompany) = False Then
                ' A period range that cannot be read stops the close before any records are
                ' touched.
                Return intTotalPayPeriodRecords
            End If

            ' The status keys are looked up by their description text, so these three descriptions
            ' must exist in the payroll status lookup.
            lngOnHoldPKStatus = GetPayrollStatusPKFromDescription("On-hold")
            lngLeaveStatusFK = GetPayrollStatusPKFromDescription("Due to Leave")
            lngLeftStatusFK = GetPayrollStatusPKFromDescription("Left")
            enuEmployeeTypeSelection = GetEmployeeSelectionType()
            ' intTotalPayPeriods carries the first period and intPayPeriodLocks the last period,
            ' as filled in by GetPayPeriodStartAndEnd. The returned count is
            ' intTotalPayPeriodRecords after this call, which stays 0 unless the call sets it.
            objPay.CloseAllForPayPeriod(lngFKCompany, lngPKDivision, lngPKDepartment, lngPKLocation, lngPKPayFrequency, intTotalPayPeriods, intPayPeriodLocks, lngOnHoldPKStatus, enuEmployeeTypeSelection, lngLeaveStatusFK, lngLeftStatusFK, intTotalPayPeriodRecords)

        Catch exErr As Exception
            gobjMessage.DisplayExceptionError(exErr)
        End Try

        ' If an exception was caught above, this returns whatever count had been reached, usually
        ' 0.
        Return intTotalPayPeriodRecords

    End Function

    ''' <summary>
    ''' Each key starts at -1 and is replaced only by a where-level that names its field. Levels are
    ''' applied 1, 2 then 3, so a later level naming the same field wins. The result is always True.
    ''' </summary>
    Private Function GetDivDepLocPKs(ByRef rlngPKDivision As Integer, ByRef rlngPKDepartment As Integer, ByRef rlngPKLocation As Integer) As Boolean
        Dim blnResult As Boolean = True

        Try
            rlngPKDivision = -1
            rlngPKDepartment = -1
            rlngPKLocation = -1

            'get the first lookup
            Select Case gobjGlobalData.WhereLevel1Field
                Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                    rlngPKDivision = gobjGlobalData.WhereLevel1Value
                Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                    rlngPKDepartment = gobjGlobalData.WhereLevel1Value
                Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                    rlngPKLocation = gobjGlobalData.WhereLevel1Value
            End Select

            'now get the 2nd lookup
            Select Case gobjGlobalData.WhereLevel2Field
                Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                    rlngPKDivision = gobjGlobalData.WhereLevel2Value
                Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                    rlngPKDepartment = gobjGlobalData.WhereLevel2Value
                Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                    rlngPKLocation = gobjGlobalData.WhereLevel2Value
            End Select

            'Finally set the third lookup
            Select Case gobjGlobalData.WhereLevel3Field
                Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                    rlngPKDivision = gobjGlobalData.WhereLevel3Value
                Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                    rlngPKDepartment = gobjGlobalData.WhereLevel3Value
                Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                    rlngPKLocation = gobjGlobalData.WhereLevel3Value
            End Select

        Catch exErr As Exception
            gobjMessage.DisplayExceptionError(exErr)
        End Try

        Return blnResult

    End Function

    ''' <summary>
    ''' The first checked frequency option gives the description that is looked up. If none is
    ''' checked, an empty description is looked up. If the lookup throws, the result stays 0.
    ''' </summary>
    Private Function GetPayFrequencyPK() As Integer
        Dim blnResult As Boolean = True
        Dim lngPayFrequencyPK As Integer
        Dim strPayFreq As String = ""

        lngPayFrequencyPK = 0

        Try
            Select Case True
                Case optMonthly.Checked
                    strPayFreq = "Monthly"
                Case optWeekly.Checked
                    strPayFreq = "Weekly"
                Case opt2Weekly.Checked
                    strPayFreq = "2-weekly"
                Case opt4Weekly.Checked
                    strPayFreq = "4-weekly"
                    'Added below for Quarterly and Annually
                Case radQuarterly.Checked
                    strPayFreq = "Quarterly"
                Case radHalfYearly.Checked
                    strPayFreq = "Half-Yearly"
                Case radAnnual.Checked
                    strPayFreq = "Annual"
            End Select

            lngPayFrequencyPK = GetPayFrequencyPKFromDescription(strPayFreq)

        Catch exErr As Exception
            gobjMessage.DisplayExceptionError(exErr)
        End Try

        Return lngPayFrequencyPK

    End Function

    ''' <summary>
    ''' Fills the first and last period numbers through the ByRef arguments. Returns False if the
    ''' combo text or a date box will not convert, and that makes CloseAll skip the company.
    ''' </summary>
    Private Function GetPayPeriodStartAndEnd(ByRef intPayPeriodFrom As Integer, ByRef intPayPeriodTo As Integer, ByVal lngPKCompany As Integer) As Boolean
        Dim blnResult As Boolean = True
        Dim strPayPeriodTemp As String = ""

        Try
            Select Case True
                Case optMonthly.Checked Or optWeekly.Checked Or opt2Weekly.Checked Or opt4Weekly.Checked
                    ' Convert.ToInt32 throws on empty or non-numeric combo text, which the Catch
                    ' below turns into a False result.
                    intPayPeriodFrom = Convert.ToInt32(cboFromPayPeriod.Text)
                    If cboToPayPeriod.Visible = True Then
                        intPayPeriodTo = Convert.ToInt32(cboToPayPeriod.Text)
                    Else
                        ' A hidden To combo means a single period. For example, a From value of 3
                        ' gives the range 3 to 3.
                        intPayPeriodTo = intPayPeriodFrom
                    End If

                Case Else

                    Select Case True
                        Case radQuarterly.Checked
                            strPayPeriodTemp = "Quarterly"
                        Case radHalfYearly.Checked
                            strPayPeriodTemp = "Half-Yearly"
                        Case radAnnual.Checked
                            strPayPeriodTemp = "Annual"

                    End Select

                    ' For the CIS frequencies, a single period number comes from the start and end
                    ' dates and the company, so the first and last periods are the same.
                    intPayPeriodFrom = ReturnPayPeriod(strPayPeriodTemp, CType(mecStartDate.Text, Date), CType(mecEndDate.Text, Date), lngPKCompany)
                    intPayPeriodTo = intPayPeriodFrom

            End Select

        Catch exErr As Exception
            gobjMessage.DisplayExceptionError(exErr)
            blnResult = False
        End Try

        Return blnResult

    End Function

    ''' <summary>
    ''' The result is set by assigning to the function name. If no worker option is checked, the
    ''' enum's zero value is returned.
    ''' </summary>
    Private Function GetEmployeeSelectionType() As enmEmployeeTypeSelection

        Try
            Select Case True
                Case optProcessAllWorkers.Checked
                    GetEmployeeSelectionType = enmEmployeeTypeSelection.enmAllWorkers
                Case optProcessPAYEOnly.Checked
                    GetEmployeeSelectionType = enmEmployeeTypeSelection.qenmPAYEOnly
                Case optProcessCISOnly.Checked
                    GetEmployeeSelectionType = enmEmployeeTypeSelection.enmCISOnly
            End Select

        Catch exErr As Exception
            gobjMessage.DisplayExceptionError(exErr)
        End Try

    End Function

    ''' <summary>
    ''' Finds the open main form by its name in Application.OpenForms and rebuilds its tree for the
    ''' current company. If that form is not open, the lookup gives Nothing and the exception is
    ''' shown, not thrown.
    ''' </summary>
    Private Function PopulateTreeView()
        Dim frmM As frmMain
        Dim frms As FormCollection
        Try
            frms = Application.OpenForms
            frmM = CType(frms.Item("frmMain"), frmMain)

            frmM.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)

        Catch exErr As Exception
            gobjMessage.DisplayExceptionError(exErr)
        End Try

    End Function

#End Region 'Code for Close All

End Class
