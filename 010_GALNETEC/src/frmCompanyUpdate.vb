' Imports companies from a comma-separated file in which each data row holds up to 68 positional
' columns. Rows whose client number (column 22) already exists update that company, and the
' remaining rows create new companies when chkCreateNewCompanies is ticked. Each row's fields
' first fill a company built from the section's default company. At column 22 that object is
' either merged into the stored company or kept as a new one, and later columns write straight
' into whichever object is current. Problems become pay anomaly records, audits are buffered until
' every row is done, the file is renamed and the employee import then runs in validate-only mode.
' InsertCompanyFourWeekRecords builds the four-weekly calendar that a newly created company
' receives.
Imports CYRITO
Imports GalneRen.Generic.Constants
Imports GalneRen.Pensions.Functions

Partial Friend Class frmCompanyUpdate
    Inherits System.Windows.Forms.Form

#Region "Functions and Subroutines"

    ''' <summary>
    ''' Reads vstrFilePath twice: once to count lines for the progress bar, then again to process
    ''' rows, discarding the first line as a header. The Boolean returned is blnResult, which many
    ''' steps overwrite (selects, inserts, anomaly writes, bank updates), so it holds the outcome of
    ''' the last such call rather than of the whole run. It is assigned in Finally, so the
    ''' missing-file path also returns it. IOExceptions show a warning, and any other exception is
    ''' rethrown after Finally has run.
    ''' </summary>
    Private Function CSVCompanyImport(ByVal vstrFilePath As String) As Boolean

        ' Used in the missing-name anomaly text and as the text replaced in the path when the file
        ' is renamed after import. Replace compares case-sensitively by default, so the rename
        ' only changes the name when lblDestination.Text contains this exact lower-case text.
        Const sFILE_NAME As String = "company.csv"

        Dim blnResult As Boolean
        Dim blnValidName As Boolean
        ' Passed as the validate-only argument to the employee import that follows the company
        ' import.
        Dim blnValidateOnly As Boolean
        ' Per-column flag, cleared at the top of each column. When a column leaves it set, one
        ' anomaly record is written using strLongReportAnomolyDescription and the invalid-format
        ' counter rises by one, so a single row can add several to the count. On its own it never
        ' stops the row from being saved.
        Dim blnErrorFound As Boolean
        ' Per-row flag, cleared at the start of each row. When any column sets it, the row is
        ' neither inserted nor updated. It is set by a missing or unknown client number, a
        ' postcode longer than nine characters or one that fails CheckPostcode, and by invalid
        ' Account Office Reference, ECON, ECON suffix, payslip type, COTAXUTR or SAUTR values.
        Dim blnErrorFound2 As Boolean
        ' These three flags are set by columns 12, 13 and 21 (true when the field is not blank)
        ' and read at column 22 when an existing company is merged. Those columns come earlier in
        ' the row, so each row's own flags are in place before the merge uses them.
        Dim blnNICMethodSet As Boolean
        Dim blnCalculationTypeSet As Boolean
        Dim blnPayFrequencySet As Boolean
        ' Set before the read loop and cleared on its first pass, so only the very first line read
        ' is discarded as the header.
        Dim blnPass1 As Boolean ' first time any actions are taken
        ' At column 22 this becomes true only when the client number is not found and new
        ' companies may be created, which marks the row as a new company. It then selects the
        ' bank-account path in column 22, suppresses the section audit in column 23, skips column
        ' 39, and makes the end of the row insert instead of update.
        Dim blnAssessmentDate As Boolean
        Dim blnVolumentaryOpt As Boolean
        ' Read once from the checkbox before any row is processed, so it applies to every row in
        ' the file.
        Dim blnCreateNewCompanies As Boolean
        Dim blnBankResult As Boolean
        Dim lngColumn As Integer
        Dim lngCount As Integer
        Dim lngNumberOfLinesFound As Integer
        Dim lngNumberOfCompaniesCreated As Integer
        Dim lngNumberOfCompaniesUpdated As Integer
        ' Raised for each column whose error flag is set, for a missing or unknown client number,
        ' and for a failed insert. It is shown in lblInfo, and any value above zero turns on
        ' blnErrorReportOnly.
        Dim lngNumberOfCompaniesInInvalidFormat As Integer ' probably because a name is missing
        Dim lngFKAEGroup As Long
        Dim lngFKPaymentSource As Long
        Dim lngFKLUPayFrequency As Integer
        ' Filled once by IdentifyBlankBankAccountRecord before the rows are read, and given to
        ' every freshly built company as its starting bank account key.
        Dim lngNewBankAccountKey As Integer
        ' Key of the bank account that column 22 updates when an account number is given. For an
        ' existing company it is the stored key; otherwise ReturnBankAccountforVP supplies it. It
        ' is not cleared between rows.
        Dim lngBankAccountKey As Integer
        Dim lngFKBankAccount As Long
        Dim lngFKTaxDistrict As Integer
        Dim lngFKSection As Integer
        Dim lngCompanyKey As Integer
        Dim lngNewCompanyKey As Long
        Dim lngNewNoneRowKey As Integer
        Dim lngNewPayrollGroupKey As Integer
        Dim lngFKReport As Long
        Dim lngFKUser As Integer
        Dim intResult As Integer
        Dim intFKLUBank As Integer
        Dim lngCommaPosition As Integer
        Dim monthNumber As Integer
        Dim weekNumber As Integer
        Dim fortnightNumber As Integer
        Dim dtStart As Date
        Dim dtEnd As Date
        Dim dtPay As Date
        Dim objAEGroup As clsAEGroup
        Dim objAudits As clsAudits
        Dim objBankAccount As clsBankAccount
        Dim objBankAccounts As clsBankAccounts
        Dim objCompany As clsCompany
        ' For a known client number, column 22 copies into this object the company built from
        ' columns 1 to 21 of the row, so those imported values can be compared with and merged
        ' into the stored company that then replaces objCompany.
        Dim objCompany2 As clsCompany
        Dim objCompanys As clsCompanys
        Dim objCompanys2 As clsCompanys
        Dim objCompanyFourWeek As clsCompanyFourWeek
        Dim objCompanyLink As clsCompanyLink
        Dim objCompanyMonth As clsCompanyMonth
        Dim objCompanyMonths As clsCompanyMonths
        Dim objCompanyTwoWeek As clsCompanyTwoWeek
        Dim objCompanyTwoWeek27 As clsCompanyTwoWeek
        Dim objCompanyTwoWeeks As clsCompanyTwoWeeks
        Dim objCompanyWeek As clsCompanyWeek
        Dim objCompanyWeeks As clsCompanyWeeks
        Dim objContact As clsContact
        Dim objDefaultCompany As clsDefaultCompany
        Dim objDefaultCompanys As clsDefaultCompanys
        Dim objDefaultCompanys2 As clsDefaultCompanys
        Dim objEOYTotal As clsEOYTotal
        Dim objFBIRegistrations As clsFBIRegistrations
        Dim objGeneralLedger As clsGeneralLedger
        Dim objLUBank As clsLUBank
        Dim objLUBanks As clsLUBanks
        Dim objLUPayFrequency As clsLUPayFrequency
        Dim objLUPayFrequencys As clsLUPayFrequencys
        Dim objLUTitles As clsLUTitles
        Dim objPaymentSource As clsPaymentSource
        Dim objPeriodWeeks As clsPeriodWeeks
        Dim objReports As clsReports
        Dim objReportValues As clsReportValues
        Dim objSections As clsSections
        Dim objTaxDistrict As clsTaxDistrict
        Dim objTaxDistricts As clsTaxDistricts
        Dim objUserCompany As clsUserCompany
        Dim objUsers As clsUsers
        ' The bank strings collect columns 14 to 20 and are consumed at column 22. Every row
        ' passes through columns 14 to 20 before reaching column 22, so each row overwrites these
        ' values before they are read.
        Dim strBankBranch As String = ""
        Dim strBOBSAutoPayNo As String = ""
        ' Set when any invalid-format count has been recorded. It decides whether the anomaly
        ' report is printed in Finally and is also passed on to the employee import.
        Dim blnErrorReportOnly As Boolean = False
        Dim objDepartment As New VALRAVAN.clsDepartment
        Dim objDivision As New VALRAVAN.clsDivision
        Dim objLocation As New VALRAVAN.clsLocation
        Dim objPensionFunds As New clsPensionFunds
        Dim objPensionFund As New clsPensionFund
        Dim objAEGroups As New clsAEGroups
        Dim objPaymentSources As New clsPaymentSources
        ' Holds DutyStart as it was before column 38 overwrote it. Column 40 passes both the old
        ' and new values to ThreeYearAnniversaryToBeSet.
        Dim dtmDefaultDutyStartDate As Date = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        ' Passed to each InsertNoneRow call made while a new company is being set up.
        Dim objExceptionMessages As New List(Of VALRAVAN.clsBLLMessage)

        Dim strLine As String
        Dim strFirstCharacterOfLine As String
        Dim strField As String
        Dim strFKSection As String
        Dim strNICCode As String
        Dim strNICMethod As String
        ' Carries the three-character district from column 9 to the lookup in column 11. During an
        ' existing company's merge it is also reused to hold the tax district name recorded in the
        ' audit.
        Dim strTaxDistrict As String
        Dim strDelimeter As String
        Dim strAEGroup As String
        Dim strBankSortCode As String
        Dim strBankName As String
        Dim strBankAccountName As String
        Dim strBankAccountNo As String
        Dim strBSocRollNo As String
        Dim strErrorMessage As String
        ' Message text for the next per-column anomaly. Each column that sets blnErrorFound writes
        ' its own message here before the anomaly record is made.
        Dim strLongReportAnomolyDescription As String
        Dim strCompanyName As String
        Dim strFilePath As String
        Dim strNewFilePath As String
        Dim strYear As String
        Dim objStreamReader As System.IO.StreamReader

        Try
            Dim dtmTodaysDate As Date = Today

            ' if function returns true, then the validation or processing has been successful
            ' if function returns false, then the validation or processing has failed

            objCompany = New clsCompany
            objCompany2 = New clsCompany
            objDefaultCompany = New clsDefaultCompany
            objUserCompany = New clsUserCompany
            objCompanyWeek = New clsCompanyWeek
            objCompanyTwoWeek = New clsCompanyTwoWeek
            objCompanyFourWeek = New clsCompanyFourWeek
            ' The result starts as glngTRUE. When the file is missing nothing else assigns it, so
            ' the warning path returns this starting value.
            blnResult = glngTRUE

            strAEGroup = ""
            strTaxDistrict = ""
            strBankSortCode = ""
            strBankName = ""
            strBankAccountNo = ""
            strBankAccountName = ""
            strBSocRollNo = ""
            strLongReportAnomolyDescription = ""
            strField = ""

            ' determine whether new companies are to be created
            blnCreateNewCompanies = (chkCreateNewCompanies.CheckState = CheckState.Checked)

            Cursor.Current = Cursors.WaitCursor
            ' Dir returns an empty string when no normal file matches, which leads to the warning
            ' below. The existence check uses lblDestination.Text, while the reads below open
            ' vstrFilePath.
            If Len(Dir(lblDestination.Text, FileAttribute.Normal)) = 0 Then
                Cursor.Current = Cursors.WaitCursor
                strErrorMessage = "File does not exist."

                Call DisplayWarningMessage(strErrorMessage)
            Else

                ' retrieve the list of Companys
                objCompanys = New clsCompanys
                ' The company list used for client-number matching is loaded once here and
                ' reloaded after each company is created.
                blnResult = gobjCYRITO.TorteTecSelectCompanies(objCompanys)

                objSections = New clsSections
                Call SelectSectionRecords(objSections)

                objTaxDistricts = New clsTaxDistricts
                Call SelectTaxDistrictRecords(objTaxDistricts)

                objLUPayFrequencys = New clsLUPayFrequencys
                Call SelectLUPayFrequencyRecords(objLUPayFrequencys)

                objLUBanks = New clsLUBanks
                Call SelectLUBankRecords(objLUBanks)

                objBankAccounts = New clsBankAccounts
                Call SelectBankAccountRecords(objBankAccounts)
                ' Finds the blank bank account record and puts its key in lngNewBankAccountKey,
                ' which every new company object starts with.
                Call IdentifyBlankBankAccountRecord(objBankAccounts, lngNewBankAccountKey)

                Call SelectAEGroups(objAEGroups)

                Call SelectPaymentSources(objPaymentSources)

                objAudits = New clsAudits

                ' First pass, which only counts lines so the progress bar knows its range. The
                ' field values read here are discarded.
                objStreamReader = System.IO.File.OpenText(vstrFilePath)

                Do While objStreamReader.EndOfStream = False
                    strLine = objStreamReader.ReadLine
                    lngNumberOfLinesFound = lngNumberOfLinesFound + 1
                Loop

                ' The counting reader is released here and a fresh one is opened below, so the
                ' second pass starts again from the first line.
                objStreamReader.Dispose()
                objStreamReader.Close()
                objStreamReader = Nothing

                ' Initialise progress bar
                With prgEmployeeImport
                    .Minimum = 0
                    ' Maximum includes the header line, while Value rises by one for each data row
                    ' at the foot of the loop.
                    .Maximum = lngNumberOfLinesFound
                    .Value = 0
                    .Visible = glngTRUE
                End With

                objStreamReader = System.IO.File.OpenText(vstrFilePath)

                With objStreamReader

                    blnPass1 = glngTRUE
                    Do While objStreamReader.EndOfStream = False
                        ' Row-level state is reset here. Clearing lngFKBankAccount means a
                        ' previous row's stored bank account key cannot leak into a row whose
                        ' client number is new.
                        blnErrorFound2 = glngFALSE
                        lngFKBankAccount = 0
                        If (blnPass1) Then
                            blnPass1 = glngFALSE

                            ' The header line is read and thrown away. If the file holds only a
                            ' header, the loop exits, no rows are processed, and the summary shows
                            ' zero created, zero updated and zero invalid before the file is still
                            ' renamed and the employee import still runs.
                            strLine = objStreamReader.ReadLine ' first line is the field description
                            If objStreamReader.EndOfStream = False Then
                                strLine = objStreamReader.ReadLine
                            Else
                                Exit Do
                            End If
                        Else
                            strLine = objStreamReader.ReadLine
                        End If

                        ' Each pass takes one field from the front of strLine and then removes it.
                        ' A row with fewer than 68 fields leaves strLine empty, so the later
                        ' columns see blank values. Fields beyond the 68th are ignored.
                        For lngColumn = 1 To 68

                            blnValidName = glngFALSE
                            blnErrorFound = glngFALSE
                            strField = ""
                            strFirstCharacterOfLine = LeftString(strLine, 1)
                            ' The field normally ends at the first comma. Without a comma, the
                            ' rest of the line is the field, and lngCommaPosition stays 0 so the
                            ' removal step below empties the line.
                            lngCommaPosition = InStr(1, strLine, ",") ' look for a comma which indicates the end of the field
                            If lngCommaPosition > 0 Then
                                strField = LeftString(strLine, lngCommaPosition - 1)
                            Else
                                strField = strLine
                            End If
                            ' A quoted field may contain commas. For the line "Smith, Ltd",Addr
                            ' the first comma is at 7, but the closing quote is found at 12, so
                            ' the field is the first 12 characters. The position then becomes 13,
                            ' which is the real separator, and the remaining line becomes Addr.
                            If strFirstCharacterOfLine = Chr(34) Then ' the value may be within inverted commas
                                ' check the line length in case the field is just one inverted comma
                                If lngCommaPosition = 0 Then
                                Else
                                    ' check to see if the closing inverted comma is established
                                    lngCommaPosition = InStr(2, strLine, Chr(34))
                                    If lngCommaPosition > 0 Then ' isolate the field
                                        strField = LeftString(strLine, lngCommaPosition)
                                        ' Moves the position onto the character after the closing
                                        ' quote, so the removal step treats that character as the
                                        ' separator.
                                        lngCommaPosition = lngCommaPosition + 1
                                    End If
                                End If
                                ' Every double quote in the field is removed, including any inside
                                ' the value.
                                strField = Replace(strField, Chr(34), "")
                            End If

                            ' All fields are trimmed here, so the length limits checked in the
                            ' Select below apply to trimmed text.
                            strField = Trim(strField)
                            ' Column 1 is the first field of each row, so this block also acts as
                            ' per-row setup. It picks the default company, creates a contact and
                            ' builds a new company object from the defaults. Only after that does
                            ' the Select below store the company name from the same field.
                            If lngColumn = 1 Then

                                objDefaultCompanys = New clsDefaultCompanys
                                ' The default company of the current user's section is preferred.
                                ' If that select fails, the defaults of the "(None)" section are
                                ' used instead, after the section list is refreshed to find its
                                ' key.
                                If gobjCYRITO.TorteTecSelectEntityByFK("DefaultCompany", "Section", gobjGlobalData.CurrentUser.FKCurrentSection, objDefaultCompanys) Then
                                    objDefaultCompany = objDefaultCompanys.Item(1)
                                    lngFKSection = gobjGlobalData.CurrentUser.FKCurrentSection
                                Else
                                    objSections.Clear()
                                    Call SelectSectionRecords(objSections)
                                    Call IdentifySectionRecord("(None)", objSections, lngFKSection)

                                    If gobjCYRITO.TorteTecSelectEntityByFK("DefaultCompany", "Section", lngFKSection, objDefaultCompanys) Then
                                        objDefaultCompany = objDefaultCompanys.Item(1)
                                    End If

                                End If

                                objContact = New clsContact

                                objLUTitles = New clsLUTitles
                                Call SelectLUTitleRecords(objLUTitles)
                                ' A contact is inserted for every row, using the first title from
                                ' the lookup table, before it is known whether the row's company
                                ' already exists.
                                Call InsertContactRecord(objContact, objLUTitles.Item(1).PKLUTitle)

                                objCompany = New clsCompany

                                ' Fills the new company from the defaults for lngFKSection. The
                                ' explicit assignments that follow then override some of those
                                ' values.
                                Call gobjCYRITO.PopulateCompanyFromDefaultCompany(objCompany, lngFKSection)

                                With objCompany
                                    .FKBankAccount = lngNewBankAccountKey
                                    .FKContact = objContact.PKContact

                                    ' The section is set to "(None)" whichever section's defaults
                                    ' were used above. Column 23 can change it later in the row.
                                    strFKSection = "(None)"
                                    Call IdentifySectionRecord(strFKSection, objSections, lngFKSection)
                                    .FKSection = lngFKSection

                                    .PayPeriodsAccepted = glngTRUE
                                    ' The date fields start at the shared default setting value.
                                    ' Column 38 and the three-year anniversary rule in column 40
                                    ' compare against or replace these values.
                                    .EmpAllowSubmissionDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                    .ThreeYearAnniversary = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                    .DBPasingEnd = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                    .DutyStart = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                    .RTIEnabled = glngTRUE
                                    If .enmPortalRowStatus = RowStatus.NewRow Then
                                        .enmPortalRowStatus = RowStatus.NotChanged
                                    End If
                                    .RTIOnboarded = glngTRUE
                                    objFBIRegistrations = New clsFBIRegistrations
                                    ' The first FBI registration supplies the sender id and
                                    ' authentication value. If that select fails, both keep
                                    ' whatever the default population set.
                                    If gobjCYRITO.TorteTecSelectEntities("FBIRegistration", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objFBIRegistrations) Then
                                        .SenderId = objFBIRegistrations.Item(1).SenderId
                                        .AuthenicationValue = objFBIRegistrations.Item(1).AuthenicationValue
                                    End If
                                End With
                            ElseIf lngColumn = 22 Then 'CompanyName
                                blnVolumentaryOpt = glngFALSE

                                ' A blank client number writes its anomaly directly and leaves the
                                ' column loop with Exit For. The remaining columns are never read,
                                ' the per-column error step is skipped, and blnErrorFound2 keeps
                                ' the row from being saved.
                                If strField = "" Then
                                    blnAssessmentDate = glngFALSE
                                    blnErrorFound = glngTRUE
                                    blnValidName = glngTRUE
                                    blnErrorFound2 = glngTRUE
                                    lngNumberOfCompaniesInInvalidFormat = lngNumberOfCompaniesInInvalidFormat + 1
                                    If objCompany2 Is Nothing Then
                                        blnResult = InsertReportPayAnomalyRecord("", "", "Company reference is missing.Company not created", strField, "", "")
                                    Else
                                        blnResult = InsertReportPayAnomalyRecord("", "", "Company Reference does not exist.Company " & objCompany2.CompanyName, objCompany.CompanyName, "", "")
                                    End If
                                    Exit For
                                End If

                                ' The client number is matched against the company list, which is
                                ' read again after each company is created, so a repeated client
                                ' number finds the company created by an earlier row.
                                If IdentifyCompanyRecordByClientNumber(strField, objCompanys, lngCompanyKey) Then

                                    ' Loads the company's pension funds into objPensionFunds,
                                    ' which column 39 searches by name.
                                    If gobjCYRITO.TorteTecSelectEntityByFK("PensionFund", "Company", lngCompanyKey, objPensionFunds) Then
                                    End If

                                    blnAssessmentDate = glngFALSE
                                    objCompanys2 = New clsCompanys

                                    If gobjCYRITO.TorteTecSelectEntity("Company", lngCompanyKey, objCompanys2) Then

                                        objCompany2 = New clsCompany
                                        ' The company built so far from columns 1 to 21 is copied
                                        ' into objCompany2, and objCompany is then pointed at the
                                        ' stored record. From here on, the Select and all later
                                        ' columns change the stored company.
                                        blnResult = gobjCYRITO.CopyTableObjectValues("Company", objCompany, objCompany2)
                                        objCompany = objCompanys2.Item(1)

                                        With objCompany
                                            ' Whilst it is assumed that the Company name is a key field (i.e. it is unlikely to change)
                                            ' there are cases where it will change
                                            ' so check to see if the Company name has changed and if so, then do the following:
                                            ' Copy the imported Company name to the CompanyName field
                                            ' Add an audit record to indicate the old name and new name

                                            If Len(objCompany2.CompanyName) > 0 Then
                                                ' Each text field below follows the same rule: a
                                                ' non-empty imported value replaces the stored one,
                                                ' and an audit entry carrying the new value is added
                                                ' only when the two differ. An empty imported value
                                                ' keeps the stored one. For example, a stored name
                                                ' of A Ltd and an imported name of A Limited audit
                                                ' "Company Name A Ltd Changed." with the value A
                                                ' Limited.
                                                If .CompanyName <> objCompany2.CompanyName Then
                                                    Call AddAudit(objAudits, lngCompanyKey, "Company Name " & .CompanyName & " Changed.", objCompany2.CompanyName)
                                                End If
                                                .CompanyName = objCompany2.CompanyName
                                            End If
                                            If Len(objCompany2.Address1) > 0 Then
                                                If .Address1 <> objCompany2.Address1 Then
                                                    Call AddAudit(objAudits, lngCompanyKey, "Address 1 Changed.", objCompany2.Address1)
                                                End If
                                                .Address1 = objCompany2.Address1
                                            End If

                                            If Len(objCompany2.Address2) > 0 Then
                                                If .Address2 <> objCompany2.Address2 Then
                                                    Call AddAudit(objAudits, lngCompanyKey, "Address 2 Changed.", objCompany2.Address2)
                                                End If
                                                .Address2 = objCompany2.Address2
                                            End If
                                            If Len(objCompany2.Address3) > 0 Or (Len(objCompany2.Address1) > 0 And Len(objCompany2.Address2) > 0) Then
                                                If .Address3 <> objCompany2.Address3 Then
                                                    Call AddAudit(objAudits, lngCompanyKey, "Address 3 Changed.", objCompany2.Address3)
                                                End If
                                                .Address3 = objCompany2.Address3
                                            End If
                                            If Len(objCompany2.Address4) > 0 Or (Len(objCompany2.Address1) > 0 And Len(objCompany2.Address2) > 0) Then
                                                If .Address4 <> objCompany2.Address4 Then
                                                    Call AddAudit(objAudits, lngCompanyKey, "Address 4 Changed.", objCompany2.Address4)
                                                End If
                                                .Address4 = objCompany2.Address4
                                            End If
                                            If Len(objCompany2.Postcode) > 0 Then
                                                If .Postcode <> objCompany2.Postcode Then
                                                    Call AddAudit(objAudits, lngCompanyKey, "Postcode Changed.", objCompany2.Postcode)
                                                End If
                                                .Postcode = objCompany2.Postcode
                                            End If
                                            If Len(objCompany2.Country) > 0 Then
                                                If .Country <> objCompany2.Country Then
                                                    Call AddAudit(objAudits, lngCompanyKey, "Country Changed.", objCompany2.Country)
                                                End If
                                                .Country = objCompany2.Country
                                            End If
                                            If Len(objCompany2.PhoneNumber) > 0 Then
                                                If .PhoneNumber <> objCompany2.PhoneNumber Then
                                                    Call AddAudit(objAudits, lngCompanyKey, "PhoneNumber Changed.", objCompany2.PhoneNumber)
                                                End If
                                                .PhoneNumber = objCompany2.PhoneNumber
                                            End If
                                            If Len(objCompany2.TaxRef) > 0 Then
                                                If .TaxRef <> objCompany2.TaxRef Then
                                                    Call AddAudit(objAudits, lngCompanyKey, "TaxRef Changed.", objCompany2.TaxRef)
                                                End If
                                                .TaxRef = objCompany2.TaxRef
                                            End If

                                            ' The tax district key is only taken when it is above
                                            ' 1. The audit looks up the district name by scanning
                                            ' the loaded districts. If no key matches,
                                            ' strTaxDistrict keeps the code read from column 9.
                                            If objCompany2.FKTaxDistrict > 1 Then
                                                If .FKTaxDistrict <> objCompany2.FKTaxDistrict Then
                                                    For Each objTaxDistrict In objTaxDistricts.CollectionObj
                                                        If objTaxDistrict.PKTaxDistrict = objCompany2.FKTaxDistrict Then
                                                            strTaxDistrict = objTaxDistrict.TaxDistrict
                                                        End If
                                                    Next
                                                    Call AddAudit(objAudits, lngCompanyKey, "TaxDistrict Changed.", strTaxDistrict)
                                                End If
                                                .FKTaxDistrict = objCompany2.FKTaxDistrict
                                            End If

                                            ' NIC method, calculation type, bank account key and
                                            ' pay frequency take the imported value. A blank column
                                            ' 12, 13 or 21 keeps the stored value.
                                            If blnNICMethodSet And .NICMethod <> objCompany2.NICMethod Then

                                                If objCompany2.NICMethod = 0 Then
                                                    strNICMethod = "Exact"
                                                Else
                                                    strNICMethod = "Table"
                                                End If
                                                Call AddAudit(objAudits, lngCompanyKey, "NICMethod Changed.", objCompany2.NICMethod)

                                            End If
                                            ' Assigned after the comparison above, so the audit
                                            ' compares the imported value against the stored
                                            ' value, not against itself.
                                            If blnNICMethodSet Then .NICMethod = objCompany2.NICMethod
                                            If blnCalculationTypeSet And .CalculationType <> objCompany2.CalculationType Then

                                                If objCompany2.CalculationType = 0 Then
                                                    strDelimeter = "Gross to Net"
                                                Else
                                                    strDelimeter = "Net to Gross"
                                                End If
                                                Call AddAudit(objAudits, lngCompanyKey, "Calculation Type Changed.", objCompany2.CalculationType)
                                            End If
                                            If blnCalculationTypeSet Then .CalculationType = objCompany2.CalculationType
                                            ' The stored company's bank account key is kept here
                                            ' before it is overwritten by the imported value.
                                            ' Column 22 later uses it to update that same account
                                            ' instead of creating one. This variable is cleared
                                            ' at the start of every row.
                                            lngFKBankAccount = .FKBankAccount
                                            ' The stored key is replaced by the row-built
                                            ' company's key, which began as the blank account key.
                                            ' The bank handling in the same column then sets
                                            ' .FKBankAccount again, to the stored key or to an
                                            ' updated account's key, when its lookups succeed.
                                            .FKBankAccount = objCompany2.FKBankAccount
                                            If .FKBankAccount <> objCompany2.FKBankAccount Then
                                                If objBankAccounts.Count > 0 Then
                                                    Call AddAudit(objAudits, lngCompanyKey, "BankAccount Changed.", objBankAccounts.Item(1).BankAccountNo)
                                                End If
                                            End If

                                            ' The pay frequency name for the audit is found by
                                            ' scanning the loaded frequencies, and strAEGroup is
                                            ' reused to hold it.
                                            If blnPayFrequencySet And .FKLUPayFrequency <> objCompany2.FKLUPayFrequency Then
                                                For Each objLUPayFrequency In objLUPayFrequencys.CollectionObj
                                                    If objLUPayFrequency.PKLUPayFrequency = objCompany2.FKLUPayFrequency Then
                                                        strAEGroup = objLUPayFrequency.PayFrequency
                                                    End If
                                                Next
                                                Call AddAudit(objAudits, lngCompanyKey, "PayFrequency Changed.", strAEGroup)
                                            End If
                                            If blnPayFrequencySet Then .FKLUPayFrequency = objCompany2.FKLUPayFrequency

                                            If .enmPortalRowStatus = RowStatus.NewRow Then
                                                .enmPortalRowStatus = RowStatus.NotChanged
                                            End If

                                        End With
                                    End If
                                Else
                                    ' An unknown client number either marks the row as a new
                                    ' company or, when creation is not allowed, marks the row as
                                    ' rejected.
                                    If blnCreateNewCompanies Then

                                        blnAssessmentDate = glngTRUE

                                    Else
                                        ' The description built here is written as an anomaly by
                                        ' the per-column error step after the Select, and
                                        ' blnErrorFound2 stops the row from being saved.
                                        blnAssessmentDate = glngFALSE
                                        blnErrorFound = glngTRUE
                                        blnErrorFound2 = glngTRUE
                                        blnValidName = glngTRUE
                                        lngNumberOfCompaniesInInvalidFormat = lngNumberOfCompaniesInInvalidFormat + 1
                                        If objCompany2 Is Nothing Then
                                            strLongReportAnomolyDescription = "Client number: " & strField & " does not exist.Company not created"
                                        Else
                                            strLongReportAnomolyDescription = "Client number: " & strField & " does not exist.Company " & objCompany2.CompanyName & " not created"
                                        End If

                                    End If
                                End If

                            End If

                            ' For columns 1 to 21 objCompany is the row's new company built from
                            ' defaults. After column 22 it is either the stored company (known
                            ' client number) or that same new company.
                            With objCompany
                                Select Case lngColumn
                                    ' A blank name is reported but the row still continues. A name
                                    ' over 50 characters is reported and its first 50 characters
                                    ' are kept; for example, 55 characters become 50.
                                    Case 1 ' company Name
                                        If strField = "" Then
                                            blnErrorFound = glngTRUE
                                            strLongReportAnomolyDescription = "Company name is missing from " & sFILE_NAME
                                        Else
                                            If Trim(strField).Length > 50 Then
                                                blnErrorFound = glngTRUE
                                                strLongReportAnomolyDescription = "Company name is greater than " & (50) & " characters. The company name has been truncated to " & (50) & " characters."
                                                .CompanyName = Strings.Left(strField, 50)
                                            Else
                                                .CompanyName = strField
                                            End If
                                        End If
                                    ' A blank address field leaves the value set by the default
                                    ' population. A value over 50 characters is stored truncated
                                    ' and reported. Columns 3 to 5 follow the same pattern.
                                    Case 2 ' Address 1
                                        If Trim(strField) <> "" Then
                                            If Trim(strField).Length > 50 Then
                                                blnErrorFound = glngTRUE
                                                strLongReportAnomolyDescription = "Address 1 is greater than " & (50) & " characters. The address has been truncated to " & (50) & " characters."
                                                .Address1 = Strings.Left(strField, 50)
                                            Else
                                                .Address1 = strField
                                            End If
                                        End If
                                    Case 3 ' Address 2
                                        If Trim(strField) <> "" Then

                                            If Trim(strField).Length > 50 Then
                                                blnErrorFound = glngTRUE
                                                strLongReportAnomolyDescription = "Address 2 is greater than " & (50) & " characters. The address has been truncated to " & (50) & " characters."
                                                .Address2 = Strings.Left(strField, 50)
                                            Else
                                                .Address2 = strField
                                            End If
                                        End If
                                    Case 4 ' Address 3
                                        If Trim(strField) <> "" Then

                                            If Trim(strField).Length > 50 Then
                                                blnErrorFound = glngTRUE
                                                .Address3 = Strings.Left(strField, 50)
                                                strLongReportAnomolyDescription = "Address 3 is greater than " & (50) & " characters. The address has been truncated to " & (50) & " characters."
                                            Else
                                                .Address3 = strField
                                            End If
                                        End If
                                    Case 5 ' Address 4
                                        If Trim(strField) <> "" Then

                                            If Trim(strField).Length > 50 Then
                                                blnErrorFound = glngTRUE
                                                .Address4 = Strings.Left(strField, 50)

                                                strLongReportAnomolyDescription = "Address 4 is greater than " & (50) & " characters. The address has been truncated to " & (50) & " characters."
                                            Else
                                                .Address4 = strField
                                            End If
                                        End If
                                    Case 6 ' Postcode
                                        strField = Trim(strField)

                                        'constitution of a postcode
                                        'A1A 1AA
                                        'A11 1AA
                                        'A11A 1AA
                                        'A1 1AA
                                        'AA1A 1AA
                                        'AA11 1AA
                                        'AA1 1AA
                                        If Len(strField) > 9 Then
                                            .Postcode = strField.Substring(0, 9)
                                            blnErrorFound2 = glngTRUE
                                            blnErrorFound = glngTRUE
                                            strLongReportAnomolyDescription = "Postcode " & (.Postcode) & " greater than 9 characters."
                                        ElseIf Len(Trim(strField)) > 0 Then
                                            .Postcode = strField
                                        End If
                                        If Len(Trim(strField)) > 0 Then
                                            If CheckPostcode(.Postcode) = glngFALSE Then
                                                blnErrorFound2 = glngTRUE
                                                strLongReportAnomolyDescription = "Invalid UK postcode of " & strField & ". Non UK postcodes should be entered into address line 4."
                                                blnErrorFound = glngTRUE
                                            End If
                                        End If
                                    Case 7 ' Country
                                        ' Country is assigned even when blank. For an existing
                                        ' company the merge ignores an empty value, so the stored
                                        ' country stays.
                                        .Country = strField
                                    Case 8 ' Phone number
                                        ' A phone number over 20 characters is reported and not
                                        ' stored. This does not stop the row from being saved.
                                        If Len(strField) > 20 Then
                                            blnErrorFound = glngTRUE
                                            strLongReportAnomolyDescription = "Phone number is too long."
                                        Else
                                            .PhoneNumber = strField
                                        End If
                                    Case 9 ' Tax District
                                        ' The district code always ends up three characters long.
                                        ' Longer input keeps its first three characters and is
                                        ' reported; shorter input is left-padded with zeros, so 12
                                        ' becomes 012, 7 becomes 007, and a blank field becomes
                                        ' 000.
                                        strTaxDistrict = strField

                                        If Trim(strField).Length > 3 Then
                                            blnErrorFound = glngTRUE
                                            strTaxDistrict = Strings.Left(strField, 3)
                                            strLongReportAnomolyDescription = "Tax District is greater than " & (3) & " characters. The Tax district has been truncated to " & (3) & " characters."
                                        Else
                                            strTaxDistrict = Strings.Right("000" & strTaxDistrict, 3)
                                        End If

                                    Case 10 'Tax Reference
                                        ' TaxRef is cleared first and set only when this column's
                                        ' own checks pass. An existing company's merge ignores an
                                        ' empty TaxRef, so a rejected value leaves the stored
                                        ' reference in place.
                                        .TaxRef = ""

                                        If Len(strField) > 10 Then
                                            strLongReportAnomolyDescription = "Tax District Reference is greater than 10 characters"
                                            blnErrorFound = glngTRUE
                                        Else
                                            If CharacterSetG(strField) = glngFALSE Then
                                                strLongReportAnomolyDescription = "Tax District Reference contains invalid characters."
                                                blnErrorFound = glngTRUE
                                            End If

                                            ' Every space found reports the same message again,
                                            ' but only one anomaly record is written for the
                                            ' column.
                                            For lngCount = 1 To Len(strField)
                                                If Mid(strField, lngCount, 1) = Chr(32) Then
                                                    strLongReportAnomolyDescription = "Tax District Reference has a space in it and is not valid"
                                                    blnErrorFound = glngTRUE
                                                End If
                                            Next lngCount
                                        End If
                                        If Not blnErrorFound Then
                                            .TaxRef = strField
                                        End If
                                    Case 11 ' Tax/NIC Code
                                        ' Column 9 always leaves a three-character district code,
                                        ' so this lookup runs for every row. The key returned in
                                        ' lngFKTaxDistrict is stored, and for an existing company
                                        ' the merge applies it only when it is above 1.
                                        If strField.Length > 0 Or strTaxDistrict.Length > 0 Then
                                            strNICCode = strField
                                            Call IdentifyTaxDistrictRecord(strTaxDistrict, objTaxDistricts, lngFKTaxDistrict, strNICCode)
                                            objCompany.FKTaxDistrict = lngFKTaxDistrict

                                        End If

                                    Case 12
                                        ' A blank value uses the default company's method and
                                        ' clears the flag, so the merge keeps the stored value. A
                                        ' non-blank but non-numeric value also takes the default
                                        ' but sets the flag, so the merge applies the default. A
                                        ' numeric value such as 1 is stored through CInt. Column
                                        ' 13 works the same way.
                                        blnNICMethodSet = (Trim(strField) <> "")
                                        If Trim(strField) = "" Then
                                            .NICMethod = objDefaultCompany.NICMethod
                                        Else
                                            If IsNumeric(strField) = glngFALSE Then
                                                .NICMethod = objDefaultCompany.NICMethod

                                            Else
                                                .NICMethod = CInt(strField)
                                            End If
                                        End If

                                    Case 13
                                        blnCalculationTypeSet = (Trim(strField) <> "")
                                        If Trim(strField) = "" Then
                                            .CalculationType = objDefaultCompany.CalculationType
                                        Else
                                            If IsNumeric(strField) = glngFALSE Then
                                                .CalculationType = objDefaultCompany.CalculationType
                                            Else
                                                .CalculationType = CInt(strField)
                                            End If
                                        End If
                                    Case 14 ' Bank Name
                                        ' The bank name is kept to 30 characters and is only used
                                        ' if column 22 inserts a new bank record for the sort
                                        ' code.
                                        If strField.Length > 30 Then
                                            strBankName = strField.Substring(0, 30)
                                            strLongReportAnomolyDescription = "Bank Name has been truncated to 30 characters."
                                            blnErrorFound = glngTRUE

                                        Else
                                            strBankName = strField

                                        End If
                                    Case 15 ' Bank Sort Code
                                        ' Stored as read here. Column 22 pads and validates it.
                                        strBankSortCode = strField

                                    Case 16 '  Bank Branch
                                        If strField.Length > 30 Then
                                            strBankBranch = strField.Substring(0, 30)

                                            blnErrorFound = glngTRUE
                                            strLongReportAnomolyDescription = "Bank Branch has been truncated to 30 characters."
                                        Else
                                            strBankBranch = strField
                                        End If

                                    Case 17 '  Bank Account No
                                        ' The account number is normalised to eight characters
                                        ' where possible. 123456789 keeps its last eight digits,
                                        ' 23456789; 1234567 becomes 01234567; 12345 becomes
                                        ' 00012345. Values shorter than five characters stay
                                        ' unchanged, and column 22 only writes an eight-character
                                        ' number to the account.
                                        strField = Trim(strField)
                                        If strField.Length > 8 Then
                                            strField = strField.Substring(strField.Length - 8)
                                        ElseIf strField.Length = 7 Then
                                            strField = "0" & strField
                                        ElseIf strField.Length = 6 Then
                                            strField = "00" & strField
                                        ElseIf strField.Length = 5 Then
                                            strField = "000" & strField
                                        Else
                                            strField = Trim(strField)
                                        End If
                                        strBankAccountNo = strField

                                    Case 18 '  Bank Account Name
                                        If strField.Length > 50 Then
                                            strBankAccountName = strField.Substring(0, 50)

                                            blnErrorFound = glngTRUE
                                            strLongReportAnomolyDescription = "Bank Account Name has been truncated to 50 characters."
                                        Else
                                            strBankAccountName = strField
                                        End If

                                    Case 19 '  Building Society No
                                        ' The roll number is kept to 25 characters. Column 20
                                        ' applies the same limit to its value.
                                        If strField.Length > 25 Then
                                            strBSocRollNo = strField.Substring(0, 25)
                                            blnErrorFound = glngTRUE
                                            strLongReportAnomolyDescription = "Building Society Roll No has been truncated to 50 characters."
                                        Else
                                            strBSocRollNo = strField
                                        End If
                                    Case 20 '  BOBS Autopay No
                                        If strField.Length > 25 Then
                                            strBOBSAutoPayNo = strField.Substring(0, 25)
                                            blnErrorFound = glngTRUE
                                            strLongReportAnomolyDescription = "BOBS Auto Pay No has been truncated to 50 characters."
                                        Else
                                            strBOBSAutoPayNo = strField
                                        End If

                                    Case 21 ' Pay Frequency
                                        ' Blank means the default company's frequency and leaves
                                        ' the flag clear, so an existing company's merge keeps its
                                        ' stored frequency. Otherwise the frequency text is
                                        ' resolved to a key by IdentifyLUPayFrequencyRecord.
                                        blnPayFrequencySet = (Trim(strField) <> "")
                                        If Trim(strField) = "" Then
                                            .FKLUPayFrequency = objDefaultCompany.FKLUPayFrequency
                                        Else
                                            Call IdentifyLUPayFrequencyRecord(strField, objLUPayFrequencys, lngFKLUPayFrequency)
                                            .FKLUPayFrequency = lngFKLUPayFrequency

                                        End If

                                    Case 22 ' Payroll Client ID
                                        If strField = "" Then

                                        Else
                                            'check for  Client number
                                            .ClientNumber = strField
                                        End If
                                        ' The bank lookup list is reloaded for every row, so a
                                        ' bank inserted by an earlier row is found by later rows.
                                        objLUBanks = New clsLUBanks
                                        Call SelectLUBankRecords(objLUBanks)

                                        ' -1 means no bank has been identified or created for this
                                        ' row. Later steps only write a bank key to the account
                                        ' when this value has changed.
                                        intFKLUBank = -1

                                        ' A numeric five-digit sort code gains a leading zero:
                                        ' 12345 becomes 012345.
                                        If IsNumericNet(strBankSortCode) = glngTRUE Then
                                            If Len(strBankSortCode) = 5 Then
                                                strBankSortCode = "0" & strBankSortCode
                                            End If
                                        End If
                                        If strBankSortCode <> "" And IsNumericNet(strBankSortCode) And Len(strBankSortCode) = 6 Then
                                            ' When IdentifyLuBankRecord reports no match, a new
                                            ' bank row is inserted using the sort code, name and
                                            ' branch from columns 14 to 16, and its key is
                                            ' returned in intFKLUBank.
                                            If Not IdentifyLuBankRecord(strBankSortCode, objLUBanks, intFKLUBank, blnBankResult) Then
                                                objLUBank = New clsLUBank
                                                objLUBank.BankSortCode = strBankSortCode
                                                objLUBank.BankName = strBankName
                                                objLUBank.BankBranch = strBankBranch
                                                blnResult = gobjCYRITO.TorteTecInsertEntity("LUBank", objLUBank, intFKLUBank)
                                            End If
                                        Else
                                            ' A non-blank sort code that is not six digits is
                                            ' reported. Processing still continues to the account
                                            ' handling below with intFKLUBank still -1.
                                            If strBankSortCode <> "" Then
                                                blnErrorFound = glngTRUE
                                                strLongReportAnomolyDescription = "Bank sort code should be 6 numbers."
                                            End If

                                        End If

                                        ' When an account number is supplied, an existing
                                        ' company's own account is reused, and for a new company
                                        ' ReturnBankAccountforVP provides the account key.
                                        If Len(strBankAccountNo) > 0 Then

                                            If lngFKBankAccount > 0 Then
                                                lngBankAccountKey = lngFKBankAccount

                                            Else
                                                If Not ReturnBankAccountforVP(strBankAccountNo, objBankAccounts, lngBankAccountKey, intFKLUBank, glngTRUE) Then
                                                    blnErrorFound = glngTRUE
                                                    strLongReportAnomolyDescription = "Failed to Create Bank Account."
                                                    If intFKLUBank < 1 Then
                                                        strLongReportAnomolyDescription = strLongReportAnomolyDescription & " Bank Sort Code is Blank."
                                                    End If

                                                End If
                                            End If

                                            ' The account is only updated when a sort code was
                                            ' given, a bank was identified or created, and an
                                            ' account key exists. The account's name, roll number
                                            ' and BOBS number are overwritten even when blank,
                                            ' while its number is only replaced by an
                                            ' eight-character value.
                                            If strBankSortCode <> "" And intFKLUBank <> -1 And lngBankAccountKey > 0 Then
                                                objBankAccounts = New clsBankAccounts
                                                blnResult = gobjCYRITO.TorteTecSelectEntity("BankAccount", lngBankAccountKey, objBankAccounts)
                                                If objBankAccounts.Count > 0 Then
                                                    objBankAccount = objBankAccounts.Item(1)

                                                    If Len(strBankAccountNo) = 8 And strBankAccountNo <> "" Then
                                                        objBankAccount.BankAccountNo = strBankAccountNo
                                                    End If
                                                    objBankAccount.BankAccountName = strBankAccountName
                                                    objBankAccount.BSocRollNo = strBSocRollNo
                                                    objBankAccount.BOBSAutopayNo = strBOBSAutoPayNo
                                                    If intFKLUBank <> -1 Then
                                                        objBankAccount.FKLUBank = intFKLUBank
                                                    End If

                                                    blnResult = gobjCYRITO.TorteTecUpdateEntity("BankAccount", objBankAccount)
                                                    objBankAccount = Nothing
                                                    .FKBankAccount = lngBankAccountKey
                                                End If

                                            Else

                                                ' When any of those three conditions fails, the row
                                                ' is reported and, for an existing company, its
                                                ' stored account key is put back.
                                                blnErrorFound = glngTRUE
                                                strLongReportAnomolyDescription = "Bank Sort code required."
                                                If lngFKBankAccount > 0 Then .FKBankAccount = lngFKBankAccount
                                            End If

                                        Else
                                            ' With no account number, the bank is resolved from
                                            ' the sort code if it is still unknown, so the
                                            ' account's bank key can still be set.
                                            If intFKLUBank = -1 Then
                                                Call IdentifyLuBankRecord(strBankSortCode, objLUBanks, intFKLUBank, blnBankResult)
                                            End If

                                            ' A new company gets a newly inserted account without
                                            ' a number. Its key is then taken from the latest
                                            ' BankAccount row returned by the select.
                                            If blnAssessmentDate Then
                                                objBankAccount = New clsBankAccount
                                                objBankAccount.BankAccountName = strBankAccountName
                                                objBankAccount.BSocRollNo = strBSocRollNo
                                                objBankAccount.BOBSAutopayNo = strBOBSAutoPayNo
                                                If intFKLUBank <> -1 Then
                                                    objBankAccount.FKLUBank = intFKLUBank
                                                End If

                                                blnResult = gobjCYRITO.TorteTecInsertEntity("BankAccount", objBankAccount)

                                                objBankAccount = Nothing
                                                objBankAccounts = New clsBankAccounts
                                                If gobjCYRITO.TorteTecSelectEntityLatest("BankAccount", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, objBankAccounts) Then
                                                    .FKBankAccount = objBankAccounts.Item(1).PKBankAccount
                                                End If
                                            Else

                                                ' An existing company keeps its stored account,
                                                ' which is refreshed with this row's bank details
                                                ' before its key is written back to the company.
                                                If gobjCYRITO.TorteTecSelectEntity("BankAccount", lngFKBankAccount, objBankAccounts) Then
                                                    If objBankAccounts.Count > 0 Then
                                                        objBankAccount = objBankAccounts.Item(1)

                                                        If Len(strBankAccountNo) = 8 And strBankAccountNo <> "" Then
                                                            objBankAccount.BankAccountNo = strBankAccountNo
                                                        End If
                                                        objBankAccount.BankAccountName = strBankAccountName
                                                        objBankAccount.BSocRollNo = strBSocRollNo
                                                        objBankAccount.BOBSAutopayNo = strBOBSAutoPayNo
                                                        If intFKLUBank <> -1 Then
                                                            objBankAccount.FKLUBank = intFKLUBank
                                                        End If

                                                        blnResult = gobjCYRITO.TorteTecUpdateEntity("BankAccount", objBankAccount)
                                                        .FKBankAccount = lngFKBankAccount
                                                        objBankAccount = Nothing

                                                    End If
                                                End If

                                            End If

                                        End If

                                    Case 23 '  Section
                                        ' Only the first six characters of the section are used. A
                                        ' blank value keeps the section already on the company.
                                        strFKSection = LeftString(strField, 6)

                                        If strFKSection = "" Then
                                        Else

                                            'Get FKSection
                                            Call IdentifySectionRecord(strFKSection, objSections, lngFKSection)
                                            ' The change is audited only for existing companies,
                                            ' because a new company has no stored section to
                                            ' compare against.
                                            If .FKSection <> lngFKSection And blnAssessmentDate = glngFALSE Then
                                                Call AddAudit(objAudits, lngCompanyKey, "Section Changed", strFKSection)
                                            End If
                                            .FKSection = lngFKSection

                                            ' When the section differs from the current default
                                            ' company's section, that section's default company is
                                            ' loaded and eight payslip and BACS settings are
                                            ' copied from it. objDefaultCompany stays replaced for
                                            ' the rest of the row, so the fallbacks in columns 26
                                            ' and 35 use the new section's defaults.
                                            objSections = New clsSections
                                            If gobjCYRITO.TorteTecSelectEntities("Section", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objSections) Then
                                                If lngFKSection <> objDefaultCompany.FKSection Then
                                                    objDefaultCompanys2 = New clsDefaultCompanys
                                                    If gobjCYRITO.TorteTecSelectEntityByFK("DefaultCompany", "Section", lngFKSection, objDefaultCompanys2) Then
                                                        objDefaultCompany = objDefaultCompanys2.Item(1)
                                                        .FKLUBACSFileFormat = objDefaultCompany.FKLUBACSFileFormat
                                                        .FKPayslipReport = objDefaultCompany.FKPayslipReport
                                                        .DisplayForenames = objDefaultCompany.DisplayForenames
                                                        .StaffNoLength = objDefaultCompany.StaffNoLength
                                                        .SchemeType = objDefaultCompany.SchemeType
                                                        .SERelief = objDefaultCompany.SERelief
                                                        .ShowBACSHeader = objDefaultCompany.ShowBACSHeader
                                                        .CHAPSAdviceIndicator = objDefaultCompany.CHAPSAdviceIndicator

                                                    End If
                                                End If
                                            End If
                                        End If

                                    Case 24 'Email address
                                        If Trim(strField) <> "" Then
                                            .EmailAddress = strField
                                        End If

                                    Case 25 'Account Office Reference
                                        If Trim(strField) <> "" Then
                                            ' A reference over 13 characters, or one that
                                            ' ValidateAccountOfficeRef rejects, blocks the whole
                                            ' row from being saved. A blank value keeps the
                                            ' current reference.
                                            If strField.Length > 13 Then
                                                blnErrorFound = glngTRUE
                                                blnErrorFound2 = glngTRUE
                                                strLongReportAnomolyDescription = "Account Office Ref should be 13 Characters."
                                            Else
                                                If gobjCYRITO.ValidateAccountOfficeRef(strField) Then
                                                    .AccountOfficeRef = strField
                                                Else
                                                    blnErrorFound = glngTRUE
                                                    blnErrorFound2 = glngTRUE
                                                    strLongReportAnomolyDescription = "Account Office Reference is in an invalid format."
                                                End If
                                            End If
                                        End If

                                    Case 26 'Account Office
                                        If Trim(strField) <> "" Then
                                            ' S becomes Shipley and C becomes Cumbernauld, and the
                                            ' full names are kept as given. Any other non-blank
                                            ' value takes the default company's account office
                                            ' without being reported.
                                            If strField <> "S" And strField <> "Shipley" And strField <> "C" And strField <> "Cumbernauld" Then
                                                .AccountOffice = objDefaultCompany.AccountOffice

                                            ElseIf strField = "S" Then
                                                .AccountOffice = "Shipley"
                                            ElseIf strField = "C" Then
                                                .AccountOffice = "Cumbernauld"
                                            Else
                                                .AccountOffice = strField
                                            End If
                                        End If

                                    Case 27 'Email password
                                        If Trim(strField) <> "" Then
                                            ' Stored exactly as read from the file. A blank value
                                            ' keeps the current password.
                                            .EmailPassword = strField
                                        End If

                                    Case 28 'Label 1
                                        ' The five user-defined labels only change when their
                                        ' field is not blank.
                                        If Trim(strField) <> "" Then
                                            .UserDefinedLabel1 = strField
                                        End If

                                    Case 29 ' Label 2
                                        If Trim(strField) <> "" Then
                                            .UserDefinedLabel2 = strField
                                        End If

                                    Case 30 'Label 3
                                        If Trim(strField) <> "" Then
                                            .UserDefinedLabel3 = strField
                                        End If

                                    Case 31 'Label 4
                                        If Trim(strField) <> "" Then
                                            .UserDefinedLabel4 = strField
                                        End If

                                    Case 32 'Label 5
                                        If Trim(strField) <> "" Then
                                            .UserDefinedLabel5 = strField
                                        End If

                                    Case 33 ' ECON
                                        If Trim(strField) <> "" Then
                                            ' An ECON over seven characters, or a suffix that is
                                            ' not exactly one character, is reported and blocks
                                            ' the row from being saved.
                                            If strField.Length > 7 Then
                                                blnErrorFound = glngTRUE
                                                blnErrorFound2 = glngTRUE
                                                strLongReportAnomolyDescription = "ECON should be 7 Characters."
                                            Else
                                                .ECON = strField
                                            End If
                                        End If

                                    Case 34 'ECON Suffix
                                        If Trim(strField) <> "" Then
                                            If strField.Length <> 1 Then
                                                blnErrorFound = glngTRUE
                                                blnErrorFound2 = glngTRUE
                                                strLongReportAnomolyDescription = "ECON Suffix should be 1 Character."
                                            Else
                                                .ECONSuffix = strField
                                            End If
                                        End If

                                    Case 35 'Payslip Type
                                        If Trim(strField) <> "" Then

                                            ' A payslip type of 0 leaves the current payslip
                                            ' report unchanged. Other numeric types are translated
                                            ' to a report number through the table below, and
                                            ' numbers not listed fall back to the default
                                            ' company's payslip value.
                                            If Trim(strField) = "0" Then
                                            Else

                                                If IsNumeric(strField) Then
                                                    ' The string is compared with numeric Case values,
                                                    ' so Visual Basic converts it to a number first; 03
                                                    ' therefore matches Case 3.
                                                    Select Case strField
                                                        Case 0
                                                            lngFKReport = 15

                                                        Case 1
                                                            lngFKReport = 38

                                                        Case 3
                                                            lngFKReport = 39

                                                        Case 4
                                                            lngFKReport = 83

                                                        Case 5
                                                            lngFKReport = 92

                                                        Case 2
                                                            lngFKReport = 35

                                                        Case 7
                                                            lngFKReport = 15

                                                        Case 8
                                                            lngFKReport = 107

                                                        Case 13
                                                            lngFKReport = 120

                                                        Case 12
                                                            lngFKReport = 114

                                                        Case 9
                                                            lngFKReport = 123

                                                        Case 10
                                                            lngFKReport = 134

                                                        Case 11
                                                            lngFKReport = 135

                                                        Case 14
                                                            lngFKReport = 139

                                                        Case 15
                                                            lngFKReport = 149

                                                        Case 16
                                                            lngFKReport = 159

                                                        Case 17
                                                            lngFKReport = 167

                                                        Case 19
                                                            lngFKReport = 171

                                                        Case 20
                                                            lngFKReport = 184

                                                        Case 21
                                                            lngFKReport = 184

                                                        Case 22
                                                            lngFKReport = 185

                                                        Case 23
                                                            lngFKReport = 207

                                                        Case Else
                                                            lngFKReport = objDefaultCompany.FKPayslipReport
                                                    End Select

                                                    objReports = New clsReports
                                                    ' The report is looked up by ReportNumber, and its
                                                    ' key is only stored when the report is flagged as a
                                                    ' payslip report. If the select finds nothing, the
                                                    ' value is left unchanged and nothing is reported.
                                                    If gobjCYRITO.TorteTecSelectEntityBylng("Report", "ReportNumber", lngFKReport, objReports) Then
                                                        If objReports.Item(1).PayslipReport = True Then
                                                            .FKPayslipReport = objReports.Item(1).PKReport

                                                        Else
                                                            blnErrorFound = glngTRUE
                                                            blnErrorFound2 = glngTRUE
                                                            strLongReportAnomolyDescription = "Invalid Payslip type."
                                                        End If
                                                    End If
                                                Else

                                                    blnErrorFound = glngTRUE
                                                    blnErrorFound2 = glngTRUE
                                                    strLongReportAnomolyDescription = "Payslip Type is not numeric."

                                                End If
                                            End If
                                        End If

                                    Case 36 'COTAXUTR
                                        If Trim(strField) <> "" Then
                                            ' A COTAXUTR over ten characters blocks the row from
                                            ' being saved. Column 37 applies the same limit to
                                            ' SAUTR.
                                            If strField.Length > 10 Then
                                                blnErrorFound = glngTRUE
                                                blnErrorFound2 = glngTRUE
                                                strLongReportAnomolyDescription = "COTAXUTR should be 10 Characters."
                                            Else
                                                .COTAXUTR = strField
                                            End If
                                        End If

                                    Case 37 'SAUTR
                                        If Trim(strField) <> "" Then
                                            If strField.Length > 10 Then
                                                blnErrorFound = glngTRUE
                                                blnErrorFound2 = glngTRUE
                                                strLongReportAnomolyDescription = "SAUTR should be 10 Characters."
                                            Else
                                                .SAUTR = strField
                                            End If
                                        End If

                                    Case 38 ' Duty Start
                                        ' The current DutyStart is kept before any change, because
                                        ' column 40 needs both the old and new dates.
                                        dtmDefaultDutyStartDate = .DutyStart
                                        If Trim(strField) = "" Then
                                        Else
                                            ' IsDate and CDate follow the current culture, so the
                                            ' day and month order of the text depends on the
                                            ' machine's settings. An invalid date is reported and
                                            ' the previous value stays.
                                            If IsDate(strField) Then
                                                .DutyStart = CDate(strField)
                                            Else
                                                blnErrorFound = glngTRUE
                                                strLongReportAnomolyDescription = "Duty Start Date is in an invalid format"
                                            End If

                                        End If
                                    Case 39 ' Pension Scheme
                                        strField = Trim(strField)
                                        ' The pension scheme is skipped for new companies. For an
                                        ' existing one, the name must match a fund loaded at
                                        ' column 22 exactly. The last match wins, and no match
                                        ' leaves the scheme unchanged.
                                        If blnAssessmentDate Then
                                        Else
                                            If objPensionFunds.Count > 0 Then
                                                For Each objPensionFund In objPensionFunds.CollectionObj
                                                    If objPensionFund.PensionFundName = strField Then
                                                        .FKAEPensionSchemeType = objPensionFund.PKPensionFund
                                                    End If
                                                Next
                                            End If

                                        End If

                                    Case 40 ' Allow talmevik to assess workers
                                        If Trim(strField) <> "" Then
                                            ' Yes/no columns all follow this pattern: YES or Y in
                                            ' any case sets the flag, NO or N clears it, any other
                                            ' non-blank text clears it without being reported, and
                                            ' a blank value leaves it unchanged.
                                            If UCase(Trim(strField)) = "NO" Or UCase(Trim(strField)) = "N" Then
                                                .AllowTalmevikToAssessWorkers = glngFALSE
                                            ElseIf UCase(Trim(strField)) = "YES" Or UCase(Trim(strField)) = "Y" Then
                                                .AllowTalmevikToAssessWorkers = glngTRUE
                                            Else
                                                .AllowTalmevikToAssessWorkers = glngFALSE
                                            End If
                                        End If

                                        ' 3 year anniversary calculation business rule
                                        If clsPension.ThreeYearAnniversaryToBeSet(.DutyStart, dtmDefaultDutyStartDate, .AllowTalmevikToAssessWorkers) Then
                                            .ThreeYearAnniversary = clsPension.GetThreeYearAnniversary(.DutyStart)
                                        End If

                                    Case 41 ' AE Group Name

                                        strField = Trim(strField)
                                        ' A name over 40 characters is truncated and reported, and
                                        ' no lookup is made for it. Names within the limit are
                                        ' resolved by IdentifyAEGroupRecord into lngFKAEGroup.
                                        ' Column 42 does the same for payment sources into
                                        ' lngFKPaymentSource.
                                        If Len(strField) > 40 And Len(strField) <> 0 Then
                                            strField = strField.Substring(0, 40)
                                            blnErrorFound = glngTRUE
                                            strLongReportAnomolyDescription = "AE Group truncated to 40 characters."
                                        ElseIf Len(strField) = 0 Then
                                        Else

                                            If IdentifyAEGroupRecord(strField, objAEGroups, lngFKAEGroup) Then
                                            End If
                                        End If
                                    Case 42 ' Payment Source
                                        strField = Trim(strField)

                                        If Len(strField) > 40 And Len(strField) <> 0 Then
                                            strField = strField.Substring(0, 40)
                                            blnErrorFound = glngTRUE
                                            strLongReportAnomolyDescription = "Payment Source truncated to 40 characters."
                                        ElseIf Len(strField) = 0 Then
                                        Else
                                            If IdentifyPaymentSourceRecord(strField, objPaymentSources, lngFKPaymentSource) Then
                                            End If
                                        End If

                                    Case 43 'DBP Allowed
                                        If Trim(strField) <> "" Then
                                            If UCase(Trim(strField)) = "NO" Or UCase(Trim(strField)) = "N" Then
                                                .PostponeAssessonStaging = glngFALSE
                                            ElseIf UCase(Trim(strField)) = "YES" Or UCase(Trim(strField)) = "Y" Then
                                                .PostponeAssessonStaging = glngTRUE
                                            Else
                                                .PostponeAssessonStaging = glngFALSE
                                            End If
                                        End If

                                    Case 44 'Weekly Postponement
                                        ' Postponement columns accept numeric text only and
                                        ' convert it through CLng, which rounds to the nearest
                                        ' even number on a half, so 2.5 becomes 2. A numeric value
                                        ' too large for a Long raises an overflow that is
                                        ' rethrown. The period is then turned into an index for
                                        ' the named frequency.
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .WeeklyPostponement = ConvertPayPeriodToPostponementIndex(CLng(strField), "Weekly")
                                        End If

                                    Case 45 ' Twoweek Postponement
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .TwoWeeklyPostponement = ConvertPayPeriodToPostponementIndex(CLng(strField), "2-weekly")
                                        End If

                                    Case 46 ' Fourweek Postponement
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .FourWeeklyPostponement = ConvertPayPeriodToPostponementIndex(CLng(strField), "4-weekly")
                                        End If

                                    Case 47 ' Monthly Postponement
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .MonthlyPostponement = ConvertPayPeriodToPostponementIndex(CLng(strField), "Monthly")
                                        End If
                                    Case 48 'Define on Staging
                                        If Trim(strField) <> "" Then
                                            If UCase(Trim(strField)) = "NO" Or UCase(Trim(strField)) = "N" Then
                                                .DefineOwnPostponementOnStaging = glngFALSE
                                            ElseIf UCase(Trim(strField)) = "YES" Or UCase(Trim(strField)) = "Y" Then
                                                .DefineOwnPostponementOnStaging = glngTRUE
                                            Else
                                                .DefineOwnPostponementOnStaging = glngFALSE

                                            End If
                                        End If

                                    Case 49 'Delay Assessment Date
                                        strField = Trim(strField)
                                        If Trim(strField) = "" Then
                                        Else
                                            If IsDate(strField) Then
                                                .DelayAssessmentDate = CDate(strField)

                                            Else
                                                blnErrorFound = glngTRUE
                                                strLongReportAnomolyDescription = "Delay Assessment Date is in an invalid format"
                                            End If
                                        End If
                                    Case 50 ' Postpone New Employees
                                        If Trim(strField) <> "" Then
                                            If UCase(Trim(strField)) = "NO" Or UCase(Trim(strField)) = "N" Then
                                                .PostponeNewEmployees = glngFALSE
                                            ElseIf UCase(Trim(strField)) = "YES" Or UCase(Trim(strField)) = "Y" Then
                                                .PostponeNewEmployees = glngTRUE
                                            Else
                                                .PostponeNewEmployees = glngFALSE

                                            End If
                                        End If

                                    Case 51 ' Weekly Postponement New Employees
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .WeeklyPostponementNewEmp = ConvertPayPeriodToPostponementIndex(CLng(strField), "Weekly")
                                        End If

                                    Case 52 ' Twoweek Postponement New Employees
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .TwoWeeklyPostponementNewEmp = ConvertPayPeriodToPostponementIndex(CLng(strField), "2-weekly")
                                        End If

                                    Case 53 ' Fourweek Postponement New Employees
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .FourWeeklyPostponementNewEmp = ConvertPayPeriodToPostponementIndex(CLng(strField), "4-weekly")
                                        End If

                                    Case 54 ' Monthly Postponement New Employees
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .MonthlyPostponementNewEmp = ConvertPayPeriodToPostponementIndex(CLng(strField), "Monthly")
                                        End If
                                    Case 55 ' Whole month postponement on Newly added Employees
                                        If Trim(strField) <> "" Then
                                            If UCase(Trim(strField)) = "NO" Or UCase(Trim(strField)) = "N" Then
                                                .WholeMonthPostponementOnNewEmp = glngFALSE
                                            ElseIf UCase(Trim(strField)) = "YES" Or UCase(Trim(strField)) = "Y" Then
                                                .WholeMonthPostponementOnNewEmp = glngTRUE
                                            Else
                                                .WholeMonthPostponementOnNewEmp = glngFALSE

                                            End If
                                        End If
                                    Case 56 ' Postpone All new Employees
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            ' Stored as a whole number through CLng. Non-numeric
                                            ' values are ignored without being reported, and
                                            ' columns 63 and 65 do the same.
                                            .PostponeAllNewEmps = CLng(strField)
                                        End If
                                    Case 57 'Enable EJ Postponement
                                        If Trim(strField) <> "" Then
                                            If UCase(Trim(strField)) = "NO" Or UCase(Trim(strField)) = "N" Then
                                                .EnableEJPostponement = glngFALSE
                                            ElseIf UCase(Trim(strField)) = "YES" Or UCase(Trim(strField)) = "Y" Then
                                                .EnableEJPostponement = glngTRUE
                                            Else
                                                .EnableEJPostponement = glngFALSE

                                            End If
                                        End If

                                    Case 58 ' Weekly Postponement EJ
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .WeeklyPostponementEJ = ConvertPayPeriodToPostponementIndex(CLng(strField), "Weekly")
                                        End If

                                    Case 59 ' Twoweek Postponement EJ
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .TwoWeeklyPostponementEJ = ConvertPayPeriodToPostponementIndex(CLng(strField), "2-weekly")
                                        End If

                                    Case 60 ' Fourweek Postponement EJ
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .FourWeeklyPostponementEJ = ConvertPayPeriodToPostponementIndex(CLng(strField), "4-weekly")
                                        End If

                                    Case 61 ' Monthly Postponement EJ
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .MonthlyPostponementEJ = ConvertPayPeriodToPostponementIndex(CLng(strField), "Monthly")
                                        End If
                                    Case 62 ' Whole month Postponement on EJ
                                        If Trim(strField) <> "" Then
                                            If UCase(Trim(strField)) = "NO" Or UCase(Trim(strField)) = "N" Then
                                                .WholeMonthPostponementOnEJ = glngFALSE
                                            ElseIf UCase(Trim(strField)) = "YES" Or UCase(Trim(strField)) = "Y" Then
                                                .WholeMonthPostponementOnEJ = glngTRUE
                                            Else
                                                .WholeMonthPostponementOnEJ = glngFALSE

                                            End If
                                        End If
                                    Case 63 'Postpone All EJs
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .PostponeAllEJs = CLng(strField)
                                        End If
                                    Case 64 'PRP Pro Rata Agreement
                                        If Trim(strField) <> "" Then
                                            If UCase(Trim(strField)) = "NO" Or UCase(Trim(strField)) = "N" Then
                                                .ProRataAgreement = glngFALSE
                                            ElseIf UCase(Trim(strField)) = "YES" Or UCase(Trim(strField)) = "Y" Then
                                                .ProRataAgreement = glngTRUE
                                            Else
                                                .ProRataAgreement = glngFALSE

                                            End If
                                        End If
                                    Case 65 ' PRP Basis of Calculating Pay Period
                                        If Trim(strField) <> "" And IsNumeric(strField) Then
                                            .enmPayPeriodPRPType = CLng(strField)
                                        End If
                                    Case 66 ' Use Payroll Groups for Report Distribution
                                        If Trim(strField) <> "" Then
                                            If UCase(Trim(strField)) = "NO" Or UCase(Trim(strField)) = "N" Then
                                                .UsePayrollGroupsForReportDistribution = glngFALSE
                                            ElseIf UCase(Trim(strField)) = "YES" Or UCase(Trim(strField)) = "Y" Then
                                                .UsePayrollGroupsForReportDistribution = glngTRUE
                                            Else
                                                .UsePayrollGroupsForReportDistribution = glngFALSE

                                            End If
                                        End If
                                    Case 67 ' Employment Allowance BF Amount
                                        ' A numeric amount is stored and also sets
                                        ' EmploymentAllowance to 1. A blank amount sets the amount
                                        ' to 0 and leaves EmploymentAllowance unchanged. Anything
                                        ' else is reported.
                                        If Trim(strField).Length > 0 AndAlso IsNumeric(strField) Then

                                            .BFEmpAllowance = CDbl(strField)
                                            .EmploymentAllowance = 1
                                        ElseIf Trim(strField).Length = 0 Then
                                            .BFEmpAllowance = 0
                                        Else

                                            blnErrorFound = glngTRUE
                                            strLongReportAnomolyDescription = "Employment Allowance BF Amount is in an invalid format."

                                        End If
                                    Case 68 ' Employment Allowance BF Period
                                        ' must be numeric and between 0 and 12
                                        If Trim(strField).Length > 0 AndAlso
                                                IsNumeric(strField) AndAlso
                                                CDbl(strField) >= 0 AndAlso
                                                CDbl(strField) <= 12 Then

                                            ' Accepts 0 to 12 inclusive, checked as a Double
                                            ' before CLng, so 12.4 passes and is stored as 12,
                                            ' while 12.6 is rejected.
                                            .EABroughtForwardPeriod = CLng(strField)

                                        ElseIf Trim(strField).Length = 0 Then
                                            .EABroughtForwardPeriod = 0
                                        Else
                                            blnErrorFound = glngTRUE
                                            strLongReportAnomolyDescription = "Employment Allowance BF Period is in an invalid format."

                                        End If

                                End Select

                            End With

                            ' remove the field just processed
                            If lngCommaPosition > 0 Then
                                ' Removes the consumed field together with its separator, so the
                                ' next column reads from the following field.
                                strLine = Mid(strLine, lngCommaPosition + 1)
                            Else
                                strLine = ""
                            End If
                            ' One anomaly record and one count are added per erroneous column,
                            ' tagged with the name currently on the company object.
                            If blnErrorFound Then
                                lngNumberOfCompaniesInInvalidFormat = lngNumberOfCompaniesInInvalidFormat + 1
                                If IsNothing(objCompany.CompanyName) Then
                                    strCompanyName = ""
                                Else
                                    strCompanyName = objCompany.CompanyName
                                End If

                                blnResult = InsertReportPayAnomalyRecord("", "", strLongReportAnomolyDescription, strCompanyName, "", "")
                            End If
                        Next lngColumn

                        ' The row is saved only when no row-level error was found. New companies
                        ' are inserted and existing ones are updated.
                        If Not (blnErrorFound2) Then

                            If (blnAssessmentDate) Then

                                If (blnCreateNewCompanies) Then

                                    ' The insert returns the new key in lngNewCompanyKey.
                                    ' Everything that follows attaches child records to that key.
                                    If gobjCYRITO.TorteTecInsertEntity("company", objCompany, lngNewCompanyKey) Then

                                        lngNumberOfCompaniesCreated = lngNumberOfCompaniesCreated + 1
                                        NewCompanyCreated = glngTRUE
                                        With objCompany
                                            .PKCompany = lngNewCompanyKey

                                            ' The general ledger code layout starts with only the
                                            ' event part, 16 long at position 0. The other parts
                                            ' are set to -1. The company is then updated so these
                                            ' values are stored.
                                            .GLCodeEventLength = 16
                                            .GLCodeCompanyLength = -1
                                            .GLCodeCompanyPosition = -1
                                            .GLCodeDepartmentLength = -1
                                            .GLCodeDepartmentPosition = -1
                                            .GLCodeDivisionLength = -1
                                            .GLCodeDivisionPosition = -1
                                            .GLCodeEventPosition = 0
                                            .GLCodeLocationLength = -1
                                            .GLCodeLocationPosition = -1

                                        End With

                                        If gobjCYRITO.TorteTecUpdateEntity("company", objCompany) Then

                                        End If

                                        'insert a company link record
                                        objCompanyLink = New clsCompanyLink

                                        ' The company is linked to itself.
                                        objCompanyLink.FKCompany = objCompany.PKCompany
                                        objCompanyLink.FKCompanyLinkedTo = objCompany.PKCompany
                                        blnResult = gobjCYRITO.TorteTecInsertEntity("CompanyLink", objCompanyLink)

                                        ' add a general Ledger for the current Company
                                        objGeneralLedger = New clsGeneralLedger
                                        objGeneralLedger.FKCompany = objCompany.PKCompany
                                        objGeneralLedger.GLDescription = ""
                                        blnResult = gobjCYRITO.TorteTecInsertEntity("GeneralLedger", objGeneralLedger)

                                        objAEGroup = New clsAEGroup
                                        With objAEGroup
                                            .FKCompany = objCompany.PKCompany
                                            .AEGroup = "(None)"
                                            blnResult = gobjCYRITO.TorteTecInsertEntity("AEGroup", objAEGroup)
                                        End With

                                        objPaymentSource = New clsPaymentSource
                                        With objPaymentSource
                                            .FKCompany = objCompany.PKCompany
                                            .PaymentSource = "(None)"
                                            blnResult = gobjCYRITO.TorteTecInsertEntity("PaymentSource", objPaymentSource)
                                        End With

                                        'insert an EOY Total record for each month
                                        objEOYTotal = New clsEOYTotal
                                        ' One EOYTotal object is reused and inserted twelve times,
                                        ' with MonthNumber set from 1 to 12 each time.
                                        For lngCount = 1 To 12
                                            objEOYTotal.FKCompany = objCompany.PKCompany
                                            objEOYTotal.MonthNumber = lngCount
                                            blnResult = gobjCYRITO.TorteTecInsertEntity("EOYTotal", objEOYTotal)
                                        Next lngCount

                                        objUsers = New clsUsers

                                        If gobjCYRITO.TorteTecSelectEntities("User", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objUsers) Then
                                            ' A user-company link is created for every user
                                            ' returned by the select, each built by
                                            ' SelectSourceUserRecord and then inserted.
                                            For lngCount = 1 To objUsers.Count
                                                intResult = 1
                                                lngFKUser = objUsers.Item(lngCount).PKUser
                                                Call SelectSourceUserRecord(0, objCompany.PKCompany, intResult, lngFKUser, objUserCompany)
                                                Call InsertUserCompanyRecord(objUserCompany)

                                            Next

                                        End If

                                        Call AddUserCompanyForSVR(objCompany.PKCompany)

                                        objCompanyMonths = New clsCompanyMonths
                                        For monthNumber = 1 To 12
                                            ' Monthly periods are computed from the year given by
                                            ' the first four characters of gobjGlobalData.TaxYear.
                                            ' They are collected first and inserted later, once
                                            ' the company key is set on each.
                                            Call CalcDatesForMonth(CInt(LeftString(gobjGlobalData.TaxYear, 4)), monthNumber, dtStart, dtEnd, dtPay)

                                            objCompanyMonth = objCompanyMonths.Add("")

                                            With objCompanyMonth
                                                .FKCompany = 0 ' this is set locally
                                                .MonthNumber = monthNumber
                                                .MonthStartDate = dtStart
                                                .MonthEndDate = dtEnd
                                                .PayDate = dtPay
                                            End With
                                        Next monthNumber

                                        objPeriodWeeks = New clsPeriodWeeks
                                        Call SelectTargetPeriodWeekRecordsForCurrentTaxYear(objPeriodWeeks)
                                        objCompanyWeeks = New clsCompanyWeeks
                                        ' Weekly periods copy weeks 1 to 53 of the tax year's
                                        ' period weeks, so that collection must hold at least 53
                                        ' entries.
                                        For weekNumber = 1 To 53
                                            objCompanyWeek = objCompanyWeeks.Add("")

                                            With objCompanyWeek
                                                .FKCompany = 0 ' this is set locally
                                                .WeekNumber = weekNumber
                                                .WeekStartDate = objPeriodWeeks(weekNumber).WeekStartDate
                                                .WeekEndDate = objPeriodWeeks(weekNumber).WeekEndDate
                                                .PayDate = objPeriodWeeks(weekNumber).PayDate
                                            End With
                                        Next weekNumber

                                        objCompanyTwoWeeks = New clsCompanyTwoWeeks
                                        ' Two-weekly periods take the period weeks 2, 4 and so on
                                        ' up to 52, which gives 26 entries.
                                        For fortnightNumber = 2 To 52 Step 2
                                            objCompanyTwoWeek = objCompanyTwoWeeks.Add("")

                                            With objCompanyTwoWeek
                                                .FKCompany = 0 ' this is set locally
                                                .WeekNumber = fortnightNumber
                                                .WeekStartDate = objPeriodWeeks(fortnightNumber).WeekStartDate
                                                .WeekEndDate = objPeriodWeeks(fortnightNumber).WeekEndDate
                                                .PayDate = objPeriodWeeks(fortnightNumber).PayDate
                                            End With
                                        Next fortnightNumber

                                        ' create the 27th week
                                        objCompanyTwoWeek27 = objCompanyTwoWeeks.Add("")
                                        With objCompanyTwoWeek27
                                            ' The extra period is numbered 54 and starts the day
                                            ' after week 52 ends. Its end and pay dates are day 05
                                            ' and month 04 of the year taken from week 52's pay
                                            ' date. They are built as text with the current date
                                            ' separator, so converting them into the date fields
                                            ' depends on the culture.
                                            .WeekNumber = objCompanyTwoWeek.WeekNumber + 2
                                            .WeekStartDate = DateAdd(DateInterval.Day, 1, objCompanyTwoWeek.WeekEndDate)
                                            strYear = RightString(FormatString(CStr(objCompanyTwoWeek.PayDate), "dd/mm/yyyy"), 4)
                                            .WeekEndDate = "05" & DateSeparator() & "04" & DateSeparator() & strYear
                                            .PayDate = "05" & DateSeparator() & "04" & DateSeparator() & strYear
                                        End With

                                        ' Each calendar row receives the new company key just
                                        ' before it is inserted.
                                        For Each objCompanyMonth In objCompanyMonths.CollectionObj
                                            objCompanyMonth.FKCompany = objCompany.PKCompany
                                            Call InsertCompanyMonthRecord(objCompanyMonth)
                                        Next
                                        For Each objCompanyWeek In objCompanyWeeks.CollectionObj
                                            objCompanyWeek.FKCompany = objCompany.PKCompany
                                            Call InsertCompanyWeekRecord(objCompanyWeek)
                                        Next
                                        For Each objCompanyTwoWeek In objCompanyTwoWeeks.CollectionObj
                                            objCompanyTwoWeek.FKCompany = objCompany.PKCompany
                                            Call InsertCompanyTwoWeekRecord(objCompanyTwoWeek)
                                        Next
                                        Call InsertCompanyFourWeekRecords(objCompany.PKCompany, objPeriodWeeks)

                                        ' Each new company gets a "(None)" department, division,
                                        ' location and payroll group.
                                        Call objDepartment.InsertNoneRow(objCompany.PKCompany, lngNewNoneRowKey, objExceptionMessages)
                                        Call objDivision.InsertNoneRow(objCompany.PKCompany, lngNewNoneRowKey, objExceptionMessages)
                                        Call objLocation.InsertNoneRow(objCompany.PKCompany, lngNewNoneRowKey, objExceptionMessages)
                                        blnResult = InsertNewPayrollGroup(objCompany.PKCompany, "(None)", lngNewPayrollGroupKey, strLongReportAnomolyDescription)

                                        Call AddAudit(objAudits, objCompany.PKCompany, "***** " & objCompany.CompanyName & " " & objCompany.ClientNumber, "***COMPANY CREATED***")

                                        objCompanys = New clsCompanys
                                        Call gobjCYRITO.TorteTecSelectCompanies(objCompanys)

                                    Else
                                        ' A failed insert is counted and reported. No child
                                        ' records are created for it.
                                        lngNumberOfCompaniesInInvalidFormat = lngNumberOfCompaniesInInvalidFormat + 1
                                        blnResult = InsertReportPayAnomalyRecord("", "", "Failed to Create Company with a Client number of " & objCompany.ClientNumber, strCompanyName, "", "")
                                    End If
                                Else
                                    If IsNothing(objCompany.CompanyName) Then
                                        strCompanyName = ""
                                    Else
                                        strCompanyName = objCompany.CompanyName
                                    End If
                                    lngNumberOfCompaniesInInvalidFormat = lngNumberOfCompaniesInInvalidFormat + 1

                                    blnResult = InsertReportPayAnomalyRecord("", "", "Company with a Client number of " & objCompany.ClientNumber & " does not exist.", strCompanyName, "", "")
                                End If
                            Else
                                ' Errors in columns that set only blnErrorFound are reported above
                                ' and do not stop this update.
                                If blnErrorFound2 = glngFALSE Then
                                    ' The audit value is the trimmed text of the last column
                                    ' processed. On success the updated company also becomes the
                                    ' current company.
                                    If gobjCYRITO.TorteTecUpdateEntity("company", objCompany) Then
                                        lngNumberOfCompaniesUpdated = lngNumberOfCompaniesUpdated + 1
                                        Call AddAudit(objAudits, lngCompanyKey, "Company " & objCompany.CompanyName & " " & objCompany.ClientNumber & " updated ", (Trim(strField)))
                                        gobjGlobalData.CurrentCompany = objCompany
                                    End If

                                End If
                            End If
                        End If

                        ' The progress bar advances once per data row.
                        prgEmployeeImport.Value = prgEmployeeImport.Value + 1

                        ' Sections and tax districts are reloaded after every row, so the next
                        ' row's lookups work from the current tables.
                        objSections.Clear()
                        Call SelectSectionRecords(objSections)

                        objTaxDistricts.Clear()
                        Call SelectTaxDistrictRecords(objTaxDistricts)

                    Loop

                End With
                ' The audits gathered during the run are written only here, after every row. An
                ' exception earlier in the run leaves them unwritten.
                For lngCount = 1 To objAudits.Count
                    Call gobjCYRITO.TorteTecInsertEntity("Audit", objAudits.Item(lngCount))
                Next
                lblInfo.Text = lngNumberOfCompaniesCreated & " Companies Created. " & vbCrLf & lngNumberOfCompaniesUpdated & " Companies Updated. " & vbCrLf & lngNumberOfCompaniesInInvalidFormat & " Companies in Invalid format."

                ' Releases the second reader before the file is renamed.
                objStreamReader.Dispose()
                objStreamReader.Close()
                objStreamReader = Nothing

                ' now rename the file to avoid processing it again
                ' copy the file to a new file
                If System.IO.File.Exists(lblDestination.Text) Then
                    Try
                        strFilePath = (lblDestination.Text)
                        ' For example, a path ending in company.csv becomes one ending in Company
                        ' Imported followed by a timestamp from FormatString and .csv.
                        strNewFilePath = Replace(lblDestination.Text, sFILE_NAME, "Company Imported " & FormatString(Now(), "dd-mm-yyyy mm-hh") & ".csv")

                        ' The copy may overwrite an existing file of that name. The original is
                        ' deleted only after the copy succeeds, which together acts as a rename.
                        System.IO.File.Copy(strFilePath, strNewFilePath, True)

                        System.IO.File.Delete(strFilePath)

                    Catch ex As System.IO.IOException
                        DisplayWarningMessage("Failed to rename Company.csv")
                    End Try
                End If
                blnValidateOnly = glngTRUE

                ' Any invalid-format count makes the employee import produce its error report and
                ' also triggers the anomaly report in Finally.
                If lngNumberOfCompaniesInInvalidFormat > 0 Then
                    blnErrorReportOnly = True
                End If

                ' The employee file is read from the application's file path and processed in
                ' validate-only mode, sharing this form's progress bar and info label.
                Call modMain.CSVEmployeeImport(gobjGlobalData.FilePath & "\" & "Employee.csv", prgEmployeeImport, lblInfo, blnValidateOnly, False, chkP45CheckUsePreBudgetTaxRates.Checked, blnErrorReportOnly, False)

            End If

            ' Jumps past the Catch blocks. Finally still runs before the label is reached.
            GoTo ExitFunction

        Catch exError As System.IO.IOException

            ' A sharing violation is recognised by its message text. Every other IOException is
            ' shown as a write-access problem.
            If exError.Message.Contains("The process cannot access the file") Then
                Call DisplayWarningMessage("File may be open. Cannot access the file " & vstrFilePath)
            Else
                Call DisplayWarningMessage("Cannot rename the file since write access not permitted to " & vstrFilePath)
            End If
            GoTo ExitFunction

        Catch ex As Exception
            ' Finally still runs before the exception leaves the function.
            Throw

        Finally
            ' check the value of blnErrorReportOnly
            If blnErrorReportOnly Then
                ' print the anomaly report
                objReportValues = New clsReportValues
                objReportValues.ReportId = 50
                Call InitReport(objReportValues, Nothing)
                objReportValues = Nothing
                gObjReportValues = Nothing
                objAudits = Nothing

            End If
            ' The reader is also disposed here in case an exception left it open.
            If objStreamReader IsNot Nothing Then
                objStreamReader.Dispose()
            End If
            prgEmployeeImport.Visible = glngFALSE

            Cursor.Current = Cursors.Default

            ' The function result is set in Finally, so every path that completes returns
            ' blnResult.
            CSVCompanyImport = blnResult

        End Try

ExitFunction:

    End Function

    ''' <summary>
    ''' Creates company vlngPKCompany's four-weekly calendar, as the import creates it for a new company:
    ''' the periods ending on weeks 4 to 52 of vcolPeriodWeeks, the tax year's period weeks, and a 13th
    ''' period to 5 April.
    ''' </summary>
    Public Sub InsertCompanyFourWeekRecords(ByVal vlngPKCompany As Integer, ByVal vcolPeriodWeeks As clsPeriodWeeks)

        Dim fortnightNumber As Integer
        Dim objCompanyFourWeek As clsCompanyFourWeek
        Dim objCompanyFourWeek13 As clsCompanyFourWeek
        Dim objCompanyFourWeeks As clsCompanyFourWeeks
        Dim strYear As String

        objCompanyFourWeeks = New clsCompanyFourWeeks
        ' The loop visits period weeks 4, 8 and so on up to 52, because the next step, 56, passes
        ' 54. That gives thirteen entries, and the last of them is week 52.
        For fortnightNumber = 4 To 54 Step 4
            objCompanyFourWeek = objCompanyFourWeeks.Add("")

            With objCompanyFourWeek
                .FKCompany = 0 ' this is set locally
                .WeekNumber = fortnightNumber
                .WeekStartDate = vcolPeriodWeeks(fortnightNumber).WeekStartDate
                .WeekEndDate = vcolPeriodWeeks(fortnightNumber).WeekEndDate
                .PayDate = vcolPeriodWeeks(fortnightNumber).PayDate
            End With
        Next fortnightNumber

        ' create the 13th period
        objCompanyFourWeek13 = objCompanyFourWeeks.Add("")
        With objCompanyFourWeek13
            ' The extra period is numbered 56 and starts the day after week 52 ends. Its end and
            ' pay dates are day 05 and month 04 of the year taken from week 52's pay date, built
            ' as text with the current date separator.
            .WeekNumber = objCompanyFourWeek.WeekNumber + 4
            .WeekStartDate = DateAdd(DateInterval.Day, 1, objCompanyFourWeek.WeekEndDate)
            strYear = RightString(FormatString(CStr(objCompanyFourWeek.PayDate), "dd/mm/yyyy"), 4)
            .WeekEndDate = "05" & DateSeparator() & "04" & DateSeparator() & strYear
            .PayDate = "05" & DateSeparator() & "04" & DateSeparator() & strYear
        End With

        ' Each four-weekly row receives the company key just before it is inserted.
        For Each objCompanyFourWeek In objCompanyFourWeeks.CollectionObj
            objCompanyFourWeek.FKCompany = vlngPKCompany
            Call InsertCompanyFourWeekRecord(objCompanyFourWeek)
        Next

    End Sub

#End Region
End Class
