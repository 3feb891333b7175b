Option Strict Off
Option Explicit On

''' <summary>
''' Company maintenance: shows the current company (gobjGlobalData.CurrentCompany) and saves it
''' through the business layer; with no company selected, or after New, it creates one (Monthly unless
''' another pay frequency is chosen) with the rows a new company needs and its twelve end of year total
''' rows, filled first from the default company. Its calendar lists the tax months and weeks; Accept all
''' Dates saves the changed pay dates and accepts the pay periods, which a pay needs.
''' gobjGlobalData.CompanyTab picks the part of the screen that takes the focus (1 tax and NI,
''' 2 calendar, 3 or 10 File by Internet).
''' </summary>
Partial Friend Class frmCompany
    Inherits System.Windows.Forms.Form

    ''' <summary>True once a save has changed the company name.</summary>
    Public Property CompanyNameChangedandSaved As Boolean

    Private mblnNewCompany As Boolean
    Private mcolTaxDistricts As New CYRITO.clsTaxDistricts

    Private Sub frmCompany_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer

        On Error GoTo ErrHandler
        txtAuthenticationValue.PasswordChar = "*"c
        mblnNewCompany = (gobjGlobalData.CurrentCompany Is Nothing) OrElse gobjGlobalData.CurrentCompany.PKCompany <= 0
        If mblnNewCompany Then
            Me.Text = "New Company"
        Else
            With gobjGlobalData.CurrentCompany
                txtCompanyName.Text = .CompanyName
                txtClientNumber.Text = .ClientNumber
                txtAddress1.Text = .Address1
                txtPostcode.Text = .Postcode
                txtTaxRef.Text = .TaxRef
                txtAccountOfficeRef.Text = .AccountOfficeRef
                txtCMECReference.Text = .CMECReference
                txtSenderId.Text = .SenderId
                txtAuthenticationValue.Text = .AuthenicationValue
            End With
        End If

        ' The pay frequencies, the company's selected (Monthly for a new one), then the tax districts,
        ' read last so that the company shows even when they cannot be read.
        Dim colLUPayFrequencys As New CYRITO.clsLUPayFrequencys
        If SelectLUPayFrequencyRecords(colLUPayFrequencys) Then
            For i = 1 To colLUPayFrequencys.Count
                cboPayFrequency.Items.Add(New DataItem(CStr(colLUPayFrequencys.Item(i).PKLUPayFrequency), colLUPayFrequencys.Item(i).PayFrequency))
            Next i
        End If
        SelectPayFrequency(If(mblnNewCompany, gobjGlobalData.PayFrequencyMonthlyPK, gobjGlobalData.CurrentCompany.FKLUPayFrequency))
        If gobjCYRITO.TorteTecSelectEntities("TaxDistrict", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, mcolTaxDistricts) Then
            For i = 1 To mcolTaxDistricts.Count
                cboTaxDistrict.Items.Add(New DataItem(CStr(mcolTaxDistricts.Item(i).PKTaxDistrict), mcolTaxDistricts.Item(i).TaxDistrict))
                If Not mblnNewCompany AndAlso mcolTaxDistricts.Item(i).PKTaxDistrict = gobjGlobalData.CurrentCompany.FKTaxDistrict Then cboTaxDistrict.SelectedIndex = i - 1
            Next i
        End If
        PopulateCalendar()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCompany.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Selects the pay frequency whose key is vlngFKLUPayFrequency, else Monthly.</summary>
    Private Sub SelectPayFrequency(ByVal vlngFKLUPayFrequency As Long)
        Dim i As Integer
        For i = 0 To cboPayFrequency.Items.Count - 1
            If CLng(CType(cboPayFrequency.Items(i), DataItem).ID) = vlngFKLUPayFrequency OrElse (cboPayFrequency.SelectedIndex = -1 AndAlso CType(cboPayFrequency.Items(i), DataItem).ToString() = "Monthly") Then cboPayFrequency.SelectedIndex = i
        Next i
    End Sub

    ''' <summary>The typed text picks the first district it begins; the district's name shows beside it.</summary>
    Private Sub cboTaxDistrict_TextUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTaxDistrict.TextUpdate
        If Not SetComboTaxDistrict(cboTaxDistrict, cboTaxDistrict.Text, mcolTaxDistricts) Then lblTaxDistrictName.Text = ""
    End Sub

    Private Sub cboTaxDistrict_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTaxDistrict.SelectedIndexChanged
        If cboTaxDistrict.SelectedIndex <> -1 Then PopulateLabelsforTaxDistrict(cboTaxDistrict, lblTaxDistrictName, mcolTaxDistricts)
    End Sub

    Private Sub frmCompany_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Select Case gobjGlobalData.CompanyTab
            Case qgCompanyTabNumberEnum.qgTabTaxNI
                Me.ActiveControl = cboTaxDistrict
            Case qgCompanyTabNumberEnum.qgTabCalendar
                Me.ActiveControl = dgvCalendar
            Case qgCompanyTabNumberEnum.qgTabFBI, 10
                Me.ActiveControl = txtSenderId
            Case Else
                Me.ActiveControl = txtCompanyName
        End Select
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim objCompany As CYRITO.clsCompany
        Dim lngPKCompany As Long
        Dim blnNameChanged As Boolean
        Dim objContact As New CYRITO.clsContact
        Dim colLUTitles As New CYRITO.clsLUTitles
        Dim colBankAccounts As New CYRITO.clsBankAccounts
        Dim colPeriodWeeks As New CYRITO.clsPeriodWeeks
        Dim intPKBankAccount As Integer
        Dim intPKGeneralLedger As Integer

        On Error GoTo ErrHandler
        If Trim(txtCompanyName.Text) = "" Then
            DisplayValidationMessage("Please enter the company name.")
            Exit Sub
        End If

        If mblnNewCompany Then
            objCompany = New CYRITO.clsCompany
            gobjCYRITO.PopulateCompanyFromDefaultCompany(objCompany, gobjGlobalData.CurrentUser.FKCurrentSection)
        Else
            objCompany = gobjGlobalData.CurrentCompany
            If Not SaveCalendar() Then Exit Sub
        End If
        blnNameChanged = (objCompany.CompanyName <> Trim(txtCompanyName.Text))
        With objCompany
            .CompanyName = Trim(txtCompanyName.Text)
            .ClientNumber = Trim(txtClientNumber.Text)
            .Address1 = Trim(txtAddress1.Text)
            .Postcode = Trim(txtPostcode.Text)
            If cboPayFrequency.SelectedIndex <> -1 Then .FKLUPayFrequency = CLng(CType(cboPayFrequency.SelectedItem, DataItem).ID)
            If cboTaxDistrict.SelectedIndex <> -1 Then .FKTaxDistrict = CLng(CType(cboTaxDistrict.SelectedItem, DataItem).ID)
            .TaxRef = Trim(txtTaxRef.Text)
            .AccountOfficeRef = Trim(txtAccountOfficeRef.Text)
            .CMECReference = Trim(txtCMECReference.Text)
            .SenderId = Trim(txtSenderId.Text)
            .AuthenicationValue = txtAuthenticationValue.Text
        End With

        If mblnNewCompany Then
            ' As the company import makes a company, it has a contact of its own and the blank bank account, and
            ' once inserted, a blank general ledger and its four-weekly calendar.
            Using frmImport As New frmCompanyUpdate
                If SelectLUTitleRecords(colLUTitles) AndAlso frmImport.InsertContactRecord(objContact, colLUTitles.Item(1).PKLUTitle) Then objCompany.FKContact = objContact.PKContact
                If SelectBankAccountRecords(colBankAccounts) AndAlso IdentifyBlankBankAccountRecord(colBankAccounts, intPKBankAccount) Then objCompany.FKBankAccount = intPKBankAccount
                If Not gobjCYRITO.TorteTecInsertEntity("Company", objCompany, lngPKCompany) Then Exit Sub
                objCompany.PKCompany = lngPKCompany
                If Not InsertCompanyRows(CInt(lngPKCompany)) Then DisplayWarningMessage("The calendars, users and (None) rows of the new company could not be created.")
                If Not InsertEOYTotals(CInt(lngPKCompany)) Then DisplayWarningMessage("The end of year totals of the new company could not be created.")
                If InsertBlankGeneralLedger(intPKGeneralLedger, CInt(lngPKCompany)) AndAlso frmImport.SelectTargetPeriodWeekRecordsForCurrentTaxYear(colPeriodWeeks) Then frmImport.InsertCompanyFourWeekRecords(CInt(lngPKCompany), colPeriodWeeks)
            End Using
            gobjGlobalData.CurrentCompany = objCompany
        ElseIf Not gobjCYRITO.TorteTecUpdateEntity("Company", objCompany) Then
            Exit Sub
        End If
        If blnNameChanged Then CompanyNameChangedandSaved = True
        Me.Close()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCompany.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Lists the company's calendar as the new company's rows made it: its tax months, then its weeks, each
    ''' with its period start, period end and pay date (the one column that can be changed).
    ''' </summary>
    Private Sub PopulateCalendar()
        Dim colCompanyMonths As New CYRITO.clsCompanyMonths
        Dim colCompanyWeeks As New CYRITO.clsCompanyWeeks
        Dim i As Integer

        dgvCalendar.Rows.Clear()
        cmdAcceptAllDates.Enabled = Not mblnNewCompany AndAlso Not gobjGlobalData.CurrentCompany.PayPeriodsAccepted
        If mblnNewCompany Then Exit Sub
        If gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, colCompanyMonths) Then
            For i = 1 To colCompanyMonths.Count
                With colCompanyMonths.Item(i)
                    dgvCalendar.Rows(dgvCalendar.Rows.Add("Month " & .MonthNumber, .MonthStartDate, .MonthEndDate, .PayDate)).Tag = colCompanyMonths.Item(i)
                End With
            Next i
        End If
        If gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, colCompanyWeeks) Then
            For i = 1 To colCompanyWeeks.Count
                With colCompanyWeeks.Item(i)
                    dgvCalendar.Rows(dgvCalendar.Rows.Add("Week " & .WeekNumber, .WeekStartDate, .WeekEndDate, .PayDate)).Tag = colCompanyWeeks.Item(i)
                End With
            Next i
        End If
    End Sub

    ''' <summary>Saves, through the business layer, each calendar row whose pay date was changed.</summary>
    Private Function SaveCalendar() As Boolean
        For Each objRow As DataGridViewRow In dgvCalendar.Rows
            If CDate(objRow.Cells(colPayDate.Index).Value) <> objRow.Tag.PayDate Then
                objRow.Tag.PayDate = CDate(objRow.Cells(colPayDate.Index).Value)
                If Not gobjCYRITO.TorteTecUpdateEntity(If(TypeOf objRow.Tag Is CYRITO.clsCompanyMonth, "CompanyMonth", "CompanyWeek"), objRow.Tag) Then Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>Saves the changed pay dates and the company, its pay periods now accepted, as OK saves it.</summary>
    Private Sub cmdAcceptAllDates_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAcceptAllDates.Click
        On Error GoTo ErrHandler
        If Not SaveCalendar() Then Exit Sub
        gobjGlobalData.CurrentCompany.PayPeriodsAccepted = True
        If gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany) Then cmdAcceptAllDates.Enabled = False
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCompany.cmdAcceptAllDates_Click"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Makes the rows every new company needs, as the business layer makes them for a company that
    ''' comes from the portal: its pay calendars, its (None) division, department, location, payment
    ''' source, payroll group and AE group, every user's rights to it, its link and its extension.
    ''' </summary>
    Private Function InsertCompanyRows(ByVal vintPKCompany As Integer) As Boolean
        Dim strConnection As String = ""
        Dim lsMessages As New List(Of VALRAVAN.clsBLLMessage)

        Call New VALRAVAN.clsConnection().GetConnectionString(strConnection)
        Using cnn As New SqlClient.SqlConnection(strConnection)
            cnn.Open()
            Dim trn As SqlClient.SqlTransaction = cnn.BeginTransaction()
            If Not New VALRAVAN.clsPortalCompany().SavePortalCompanyRelatedTables(vintPKCompany, 0, lsMessages, cnn, trn) Then Return False
            trn.Commit()
        End Using
        Return True
    End Function

    ''' <summary>Gives every user a user-company row, with full rights, for company vlngPKCompany.</summary>
    Public Function InsertUserCompany(ByVal vlngPKCompany As Integer) As Boolean
        Dim colUsers As New CYRITO.clsUsers
        Dim objUserCompany As CYRITO.clsUserCompany
        Dim i As Integer

        If Not gobjCYRITO.TorteTecSelectEntities("User", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colUsers) Then Return False
        For i = 1 To colUsers.Count
            objUserCompany = New CYRITO.clsUserCompany
            objUserCompany.FKUser = colUsers.Item(i).PKUser
            objUserCompany.FKCompany = vlngPKCompany
            objUserCompany.CompanyView = True : objUserCompany.CompanyEdit = True : objUserCompany.EmployeeView = True
            objUserCompany.EmployeeEdit = True : objUserCompany.EmployeeDelete = True : objUserCompany.EmployeeBackProcess = True
            If Not gobjCYRITO.TorteTecInsertEntity("UserCompany", objUserCompany) Then Return False
        Next i
        Return True
    End Function

    ''' <summary>Creates the end of year total rows, one for each tax month, of company vlngPKCompany.</summary>
    Public Function InsertEOYTotals(ByVal vlngPKCompany As Integer) As Boolean
        Dim objEOYTotal As New CYRITO.clsEOYTotal
        Dim lngMonth As Integer

        For lngMonth = 1 To 12
            objEOYTotal.FKCompany = vlngPKCompany
            objEOYTotal.MonthNumber = lngMonth
            If Not gobjCYRITO.TorteTecInsertEntity("EOYTotal", objEOYTotal) Then Return False
        Next lngMonth
        Return True
    End Function

    ''' <summary>Starts a further company: the fields are cleared and OK creates it.</summary>
    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        mblnNewCompany = True
        Me.Text = "New Company"
        For Each txtField As TextBox In {txtCompanyName, txtClientNumber, txtAddress1, txtPostcode, txtTaxRef, txtAccountOfficeRef, txtCMECReference, txtSenderId, txtAuthenticationValue}
            txtField.Text = ""
        Next
        cboTaxDistrict.SelectedIndex = -1
        cboPayFrequency.SelectedIndex = -1
        SelectPayFrequency(gobjGlobalData.PayFrequencyMonthlyPK)
        PopulateCalendar()
        Me.ActiveControl = txtCompanyName
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
