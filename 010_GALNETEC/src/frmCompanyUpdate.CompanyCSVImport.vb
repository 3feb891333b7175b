' Reads a company CSV and turns each data row into either an update of an existing company or a
' newly created company with its supporting records. Then it archives the file and hands over to
' the employee import. Lookup collections are loaded once before the rows, and the file is read
' twice: once to count rows for the progress bar and once to process them. Each row is split one
' field at a time from the front of the line. Columns 1 to 21 fill a fresh company object seeded
' from the section defaults. Column 22 then swaps in the stored company when the client number
' matches, and columns 23 to 37 are applied to whichever object is current. Audits are collected
' in memory and written in one pass after every row, while anomaly records are written as soon as
' they are found.
Imports CYRITO
Imports QTACBLL = CYRITO.clsQTACBL
Imports GalneRen.Generic.Constants

Partial Friend Class frmCompanyUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports company rows from the CSV file, then starts the employee import. Each data row has
    ''' up to 37 comma-separated columns in a fixed order, and the first line is a header that is skipped.
    ''' Column 22, the client number, decides whether the row updates the company with that number
    ''' or creates a new one. The rows are read from vstrFilePath, while the existence check and
    ''' the archive step use the path in lblDestination.Text. The return value is the last value
    ''' assigned to booFound, so it reflects only the most recent call that set it.
    ''' </summary>
    Public Function CSVCompanyImportSimplicity(ByVal vstrFilePath As String, ByVal vstrEmployee As String) As Boolean
        ' Any runtime error jumps to CatchError, which raises it again. This includes a failed
        ' CInt on a non-numeric NIC method or calculation type, and failures inside data-layer
        ' calls. Such an error ends the whole import instead of logging an anomaly, and any audits
        ' still held in objAudit are not written.
        On Error GoTo CatchError

        Dim objUpdateCompany As CYRITO.clsCompany
        ' At column 22 this receives a copy of the values parsed from the file so far. Its
        ' non-empty fields are then compared with the stored company and copied onto it, so its
        ' name describes its role only loosely. It is also read when building anomaly text.
        Dim objPreviousCompany As CYRITO.clsCompany
        ' Supplies the starting values for every row's new company object at column 1. It also
        ' supplies fallbacks for blank NIC method, calculation type, pay frequency and
        ' unrecognised account office values. If neither default lookup succeeds, it keeps the
        ' object from the previous row, or the empty one created above.
        Dim objCompanyDefault As CYRITO.clsDefaultCompany
        Dim objUSerCompany As CYRITO.clsUserCompany
        Dim objCompanyWeek As CYRITO.clsCompanyWeek
        Dim objCompanyTwoWeek As CYRITO.clsCompanyTwoWeek
        Dim objCompanyFourWeek As CYRITO.clsCompanyFourWeek
        ' Receives the result of many unrelated calls, such as selects, inserts and anomaly
        ' writes. Whatever the last of these returned is what the function returns.
        Dim booFound As Boolean

        Dim dtmToday As Date
        dtmToday = Today

        objUpdateCompany = New CYRITO.clsCompany
        objPreviousCompany = New CYRITO.clsCompany
        objCompanyDefault = New CYRITO.clsDefaultCompany
        objUSerCompany = New CYRITO.clsUserCompany
        objCompanyWeek = New CYRITO.clsCompanyWeek
        objCompanyTwoWeek = New CYRITO.clsCompanyTwoWeek
        objCompanyFourWeek = New CYRITO.clsCompanyFourWeek
        booFound = True
        '-----------------------------------------
        Dim intCountTotalRecords As Integer
        Dim intColumn As Integer
        Dim intCommaPos As Integer
        Dim strFileLine As String
        Dim strBuild As String
        Dim strChar As String
        Dim strMessage As String

        Dim booCheckForHeader As Boolean
        ' When True at the end of a row, nothing is saved for that row. It is set by an empty
        ' client number and by the length and format checks in columns 25 and 33 to 37. Columns
        ' such as 1, 8 and 22's bank checks set only booError, so they log an anomaly but do not
        ' stop the save.
        Dim booAnomaly As Boolean
        ' Cleared at the start of every column pass. When set, that single column writes one
        ' anomaly record and adds one to the anomaly count.
        Dim booError As Boolean
        Dim booRecordValid As Boolean
        ' Set True once this row has already been counted as an anomaly. The end-of-row branch
        ' uses it so a rejected row is not counted twice. Column 22 resets it to False on every
        ' row before any of its checks.
        Dim booContinue As Boolean
        ' True means the client number was not found and the row will be inserted as a new
        ' company. False means an existing company matched, or the row was rejected at column 22.
        Dim booUpdateCompany As Boolean
        Dim booNewCompany As Boolean
        Dim booEmployee As Boolean
        Dim booAuditCreated As Boolean
        Dim booBanChanged As Boolean
        ' These three flags are recorded at columns 12, 13 and 21 and read at column 22. Only
        ' values actually supplied in the file then replace the stored NIC method, calculation
        ' type and pay frequency.
        Dim booNICMethodSet As Boolean
        Dim booCalculationTypeSet As Boolean
        Dim booPayFrequencySet As Boolean

        ' Located once before the rows. Every row's new company object starts linked to this bank
        ' account until the column 22 bank handling assigns a real one.
        Dim intBlankBankAccountID As Integer
        Dim intCompanyID As Integer
        Dim intNewID As Integer
        Dim intID As Integer
        ' Caches the key of the report named "Payslip QC01" across rows, so the report list is
        ' scanned only while the key is still 0.
        Dim intFKPayslip As Integer
        Dim intDefaultTaxDistrictID As Integer
        Dim intBankAccountID As Integer
        Dim intNewBank As Integer
        Dim intCountIndex As Integer
        Dim intUserSourceCompanyID As Integer
        Dim intUserSourceDefaultCompanyID As Integer
        Dim intMonthNumber As Integer
        Dim intWeekNumber As Integer
        Dim intAudit As Integer

        Dim intCountCompaniesCreated As Integer
        Dim intCountCompaniesUpdated As Integer
        Dim intCountImportAnomalies As Integer

        ' Holds the stored company's bank account key when column 22 matches an existing company.
        ' It is 0 for new companies, and the bank handling uses that difference to choose between
        ' updating and inserting.
        Dim lngBankAccountID As Long
        Dim lngNewID As Long
        Dim lngReportNumber As Long

        Dim objAudit As CYRITO.clsAudits
        Dim objContact As CYRITO.clsContact
        Dim objLUBank As CYRITO.clsLUBank
        Dim objBankAccount1 As CYRITO.clsBankAccount
        Dim objTaxDistrict As CYRITO.clsTaxDistrict
        Dim objLUPayFrequency As CYRITO.clsLUPayFrequency
        Dim objReport As CYRITO.clsReport
        Dim objCompanyLink As CYRITO.clsCompanyLink
        Dim objGeneralLedger As CYRITO.clsGeneralLedger
        Dim objEOYTotal As CYRITO.clsEOYTotal

        Dim mobjCompanys As CYRITO.clsCompanys
        Dim mobjCompanyUpdate As CYRITO.clsCompanys
        Dim mobjSections As CYRITO.clsSections
        Dim mobjTaxDistricts As CYRITO.clsTaxDistricts
        Dim mobjLUPayFrequencys As CYRITO.clsLUPayFrequencys
        Dim mobjLUBanks As CYRITO.clsLUBanks
        Dim mobjBankAccounts As CYRITO.clsBankAccounts
        Dim mobjDefaultCompanys As CYRITO.clsDefaultCompanys
        Dim mobjReports As CYRITO.clsReports
        Dim mobjLUTitles As CYRITO.clsLUTitles
        Dim mobjFBIRegistrations As CYRITO.clsFBIRegistrations
        Dim mobjUsers As CYRITO.clsUsers

        Dim dtmPayDate As Date
        Dim dtmWeekEndDate As Date
        Dim dtmWeekStartDate As Date
        Dim objCompanymonths As CYRITO.clsCompanyMonths
        Dim objCompanyMonth As CYRITO.clsCompanyMonth
        Dim objCompanyWeeks As CYRITO.clsCompanyWeeks
        Dim objCompanyTwoWeeks As CYRITO.clsCompanyTwoWeeks
        Dim objNewCompanyTwoWeek As CYRITO.clsCompanyTwoWeek
        Dim objCompanyFourWeeks As CYRITO.clsCompanyFourWeeks
        Dim objNewCompanyFourWeek As CYRITO.clsCompanyFourWeek
        Dim objPeriodWeeks As CYRITO.clsPeriodWeeks
        Dim strWeekEnd As String
        Dim objReportValuesTemp As clsReportValues

        Dim strAnomolytext As String
        Dim strCompanyName As String
        ' Carries the padded district number from column 9 to the lookup in column 11. At column
        ' 22 it is overwritten with the matched district's name for the audit text.
        Dim strTaxDistrictNumber As String = ""
        Dim strTaxDistrictCode As String
        Dim strPayFrequency As String = ""
        Dim strOld As String
        Dim strReportType As String
        Dim strSection As String

        Dim strBankName As String
        Dim strBankSortCode As String
        Dim strBankAccountBranch As String = ""
        Dim strBankAccountNo As String
        Dim strBankAccountName As String
        Dim strBobsnumber As String = ""
        Dim strRollNumber As String

        Dim strSourceFile As String
        Dim strDestinationFile As String
        '----------------------------------------

        strBankSortCode = ""
        strBankName = ""
        strBankAccountNo = ""
        strBankAccountName = ""
        strRollNumber = ""
        strAnomolytext = ""
        strBuild = ""
        ' Set True once here and read at column 22 to decide that an unknown client number creates
        ' a company.
        booNewCompany = True

        '******************************
        Cursor.Current = Cursors.WaitCursor
        ' The existence check looks at the path in lblDestination.Text. Dir returns an empty
        ' string when no matching file exists, which triggers the warning.
        If Len(Dir(lblDestination.Text, FileAttribute.Normal)) = 0 Then
            Cursor.Current = Cursors.Default

            strMessage = "File does not exist."
            DisplayWarningMessage(strMessage)
            ' The function's own return value has not been assigned yet, so this exit returns
            ' False rather than booFound.
            Exit Function
        End If

        'Load the company records into memory
        mobjCompanys = New CYRITO.clsCompanys
        ' The stored companies are loaded once and used only for client-number matching. The
        ' collection is not reloaded inside the row loop, so a client number created by an earlier
        ' row of the same file is not found by a later row.
        booFound = gobjCYRITO.TorteTecSelectCompanies(mobjCompanys)

        'load section records
        mobjSections = New CYRITO.clsSections
        ' Sections, tax districts, pay frequencies, banks and bank accounts are preloaded for the
        ' Identify lookups. Sections and tax districts are reloaded after every row.
        SelectSectionRecords(mobjSections)

        'load tax district records 
        mobjTaxDistricts = New CYRITO.clsTaxDistricts
        SelectTaxDistrictRecords(mobjTaxDistricts)

        'load LUPayfrequency records
        mobjLUPayFrequencys = New CYRITO.clsLUPayFrequencys
        SelectLUPayFrequencyRecords(mobjLUPayFrequencys)

        'load LuBank records
        mobjLUBanks = New CYRITO.clsLUBanks
        SelectLUBankRecords(mobjLUBanks)

        'load bank account records 
        mobjBankAccounts = New CYRITO.clsBankAccounts
        SelectBankAccountRecords(mobjBankAccounts)

        'identify the blank bank account record
        IdentifyBlankBankAccountRecord(mobjBankAccounts, intBlankBankAccountID)

        'load audit records
        objAudit = New CYRITO.clsAudits

        'count lines in file
        Dim objStreamReader2 As New System.IO.StreamReader(vstrFilePath)

        ' This first read consumes the header, so the loop counts only the lines after it.
        strFileLine = objStreamReader2.ReadLine

        Do While Not strFileLine Is Nothing
            strFileLine = objStreamReader2.ReadLine
            ' The count also goes up on the final read that returns Nothing. With a header and 3
            ' data rows the loop runs 4 times, giving 4, and the subtraction below brings it back
            ' to 3.
            intCountTotalRecords = intCountTotalRecords + 1
        Loop

        intCountTotalRecords = intCountTotalRecords - 1 ' -1 for the header line
        objStreamReader2.Dispose()
        objStreamReader2.Close()
        objStreamReader2 = Nothing

        'display progress bar
        With prgEmployeeImport
            .Minimum = 0
            ' Matches the number of data rows. The bar is advanced once per processed row near the
            ' end of the row loop.
            .Maximum = intCountTotalRecords
            .Value = 0
            .Visible = True
        End With

        ' A second reader is opened so processing starts again from the top of the file. The
        ' header is read immediately and only tested for Nothing.
        Dim objStreamReader As New System.IO.StreamReader(vstrFilePath)
        strFileLine = objStreamReader.ReadLine
        With objStreamReader
            booCheckForHeader = True

            Do While Not strFileLine Is Nothing

                'initialise to false as there is no anomaly before the record is processed
                booAnomaly = False

                ' Both branches simply read the next line. The header was already consumed before
                ' the loop, so each pass of this loop processes exactly one newly read data line,
                ' and reaching end of file leaves the loop.
                If booCheckForHeader Then
                    booCheckForHeader = False
                    strFileLine = objStreamReader.ReadLine
                    If strFileLine Is Nothing Then Exit Do
                Else
                    strFileLine = objStreamReader.ReadLine

                    If strFileLine Is Nothing Then
                        'end of file
                        Exit Do
                    End If
                End If

                ' Column numbers start at 1 for each row and drive the Select Case below. Fields
                ' are consumed from the front of strFileLine, so the line gets shorter as
                ' intColumn rises.
                intColumn = 1

                ' Runs exactly 37 times per row unless column 22 exits early. When the line has
                ' fewer fields, the remaining columns see an empty string because strFileLine
                ' becomes "" after the last field.
                Do
                    ' These are per-column flags. booError raised in one column never carries into
                    ' the next column, which is why the end-of-row update test only sees the last
                    ' column's state.
                    booRecordValid = False
                    booError = False
                    strBuild = ""
                    'get what the character is so that you can identify if it is an apostroph:
                    strChar = LeftString(strFileLine, 1)
                    ' The position of the first comma marks the end of an unquoted field and tells
                    ' the strip step after the Select Case how much of the line to remove.
                    intCommaPos = (InStr(1, strFileLine, ",", CompareMethod.Binary))

                    If intCommaPos > 0 Then
                        strBuild = LeftString(strFileLine, intCommaPos - 1)
                    Else
                        strBuild = strFileLine
                    End If

                    ' Quoted fields may contain commas. For the line "Smith, Ltd",X the first
                    ' comma is at 7, but the closing quote is found at 12. The field becomes
                    ' "Smith, Ltd" and then Smith, Ltd once the quotes are removed, and
                    ' intCommaPos becomes 13 so the rest of the line starts at X.
                    If strChar = """" Then

                        ' A quoted field with no comma anywhere is the last field. It keeps the
                        ' whole remaining line, and only the quotes are stripped.
                        If intCommaPos = 0 Then
                        Else

                            ' The search starts at position 2 to skip the opening quote. If no
                            ' closing quote exists, intCommaPos stays at the first comma and the
                            ' field is cut there as if it were unquoted.
                            intCommaPos = InStr(2, strFileLine, """", CompareMethod.Binary)
                            If intCommaPos > 0 Then
                                strBuild = LeftString(strFileLine, intCommaPos)
                                ' Moves the cut point to the character just after the closing
                                ' quote, which is expected to be the separating comma, so the
                                ' strip step removes quote and comma together.
                                intCommaPos = intCommaPos + 1
                            End If

                        End If
                        ' Every double-quote character in the field is removed, including any
                        ' quotes embedded inside the value.
                        strBuild = Replace(strBuild, """", "", , , CompareMethod.Binary)

                    End If
                    strBuild = Trim(strBuild)

                    '**********COMPANY SECTION***********

                    If intColumn = 1 Then

                        'set up default company
                        mobjDefaultCompanys = New CYRITO.clsDefaultCompanys

                        ' Looks up the default company for the current user's section on every
                        ' row. If none exists, it retries with the section named "(None)" after
                        ' reloading the section list.
                        If gobjCYRITO.TorteTecSelectEntityByFK("DefaultCompany", "Section", CInt(gobjGlobalData.CurrentUser.FKCurrentSection), mobjDefaultCompanys, "") Then
                            objCompanyDefault = mobjDefaultCompanys(1)
                        Else
                            mobjSections.Clear()
                            SelectSectionRecords(mobjSections)
                            IdentifySectionRecord("(None)", mobjSections, intNewID)

                            If gobjCYRITO.TorteTecSelectEntityByFK("DefaultCompany", "Section", intNewID, mobjDefaultCompanys, "") Then
                                objCompanyDefault = mobjDefaultCompanys(1)
                            End If
                        End If

                        ' Fills in a payslip report on the default when it has none. The first
                        ' time, it searches the report list by name; later rows reuse the cached
                        ' intFKPayslip.
                        If objCompanyDefault IsNot Nothing Then
                            If objCompanyDefault.FKPayslipReport < 1 Then
                                If intFKPayslip = 0 Then
                                    strReportType = "Payslip QC01"
                                    mobjReports = New CYRITO.clsReports
                                    If gobjCYRITO.TorteTecSelectEntities("Report", QTACBLL.TorteTecFieldSelectionEnum.qgFieldsAll, mobjReports, Nothing, QTACBLL.TorteTecSortOrderEnum.qgAscending) Then

                                        For Each objReport In mobjReports.CollectionObj
                                            If strReportType = objReport.ReportName Then
                                                intFKPayslip = CInt(objReport.PKReport)
                                                Exit For
                                            End If

                                        Next objReport
                                        ' If no report with that name exists, this assigns 0 and
                                        ' the cache stays 0, so the search is repeated on the next
                                        ' row.
                                        objCompanyDefault.FKPayslipReport = intFKPayslip
                                    End If
                                Else
                                    objCompanyDefault.FKPayslipReport = intFKPayslip
                                End If

                            End If

                        End If
                        'new contact record
                        objContact = New CYRITO.clsContact

                        'load up LU Titles
                        mobjLUTitles = New CYRITO.clsLUTitles
                        ' A new contact is inserted for every row that reaches column 1, using the
                        ' first title in the lookup. This happens even if the row later matches an
                        ' existing company or is rejected.
                        SelectLUTitleRecords(mobjLUTitles)
                        'get default title which is NONE
                        InsertContactRecord(objContact, CInt(mobjLUTitles(1).PKLUTitle))

                        ' Cleared per row so a new company is never treated as having an existing
                        ' bank account. Column 22 sets it only when a stored company matches.
                        lngBankAccountID = 0
                        ' A fresh object for each row. Columns 2 to 21 write into it, so a matched
                        ' company receives those values only through the copy made at column 22.
                        objUpdateCompany = New CYRITO.clsCompany
                        With objUpdateCompany
                            ' New companies start on the placeholder bank account and the "(None)"
                            ' section. Columns 22 and 23 replace these when the file supplies bank
                            ' and section data.
                            .FKBankAccount = intBlankBankAccountID
                            .FKLUPayFrequency = objCompanyDefault.FKLUPayFrequency
                            .FKLUBACSFileFormat = objCompanyDefault.FKLUBACSFileFormat
                            .FKContact = objContact.PKContact
                            .FKPayslipReport = objCompanyDefault.FKPayslipReport
                            .FKTaxDistrict = objCompanyDefault.FKTaxDistrict
                            strSection = "(None)"
                            IdentifySectionRecord(strSection, mobjSections, intNewID)
                            .FKSection = intNewID
                            .DisplayForenames = objCompanyDefault.DisplayForenames
                            .StaffNoLength = objCompanyDefault.StaffNoLength
                            .NICMethod = objCompanyDefault.NICMethod
                            .SchemeType = objCompanyDefault.SchemeType
                            .SERelief = objCompanyDefault.SERelief
                            .ShowBACSHeader = objCompanyDefault.ShowBACSHeader
                            .CHAPSAdviceIndicator = objCompanyDefault.CHAPSAdviceIndicator
                            .PayifNoHours = objCompanyDefault.PayifNoHours
                            .CalculationType = objCompanyDefault.CalculationType
                            .Rounding = objCompanyDefault.Rounding
                            .PayPeriodsAccepted = True
                            'set default date time values
                            .EmpAllowSubmissionDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .ThreeYearAnniversary = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .DBPasingEnd = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .DutyStart = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .RTIEnabled = True
                            .RTIOnboarded = True

                            mobjFBIRegistrations = New CYRITO.clsFBIRegistrations
                            ' The sender id and authentication value are copied from the first FBI
                            ' registration record, if the select returns any.
                            If gobjCYRITO.TorteTecSelectEntities("FBIRegistration", QTACBLL.TorteTecFieldSelectionEnum.qgFieldsAll, mobjFBIRegistrations, Nothing, QTACBLL.TorteTecSortOrderEnum.qgAscending) Then
                                .SenderId = mobjFBIRegistrations.Item(1).SenderId
                                .AuthenicationValue = mobjFBIRegistrations.Item(1).AuthenicationValue
                            End If

                        End With

                    End If

                    ' Column 22, the client number, decides which object the remaining columns
                    ' modify and whether the row ends in an insert or an update.
                    If intColumn = 22 Then

                        booContinue = False

                        ' An empty client number abandons the row. It writes its own anomaly
                        ' record, counts it, and marks it so nothing is saved or counted again.
                        If strBuild = "" Then
                            booUpdateCompany = False
                            booError = True
                            booRecordValid = True
                            booAnomaly = True

                            intCountImportAnomalies = intCountImportAnomalies + 1
                            booContinue = True

                            If objPreviousCompany Is Nothing Then
                                booFound = InsertReportPayAnomalyRecord("", "", "Company Reference: " & strBuild & " does not exist." + "Company not created", "", "", "")
                            Else
                                booFound = InsertReportPayAnomalyRecord("", "", "Company Reference: " & strBuild & " does not exist." + "Company " & objPreviousCompany.CompanyName, objPreviousCompany.CompanyName, "", "")
                            End If

                            ' Leaves the column loop, so columns 23 to 37 are never read for this
                            ' row. The parts of column 22's Select Case branch that set the client
                            ' number and handle bank data are also skipped.
                            Exit Do
                        Else
                            'get company ID that matches Client Number on the file 
                            If IdentifyCompanyRecordByClientNumber(strBuild, mobjCompanys, intCompanyID) Then
                                ' A stored company has this client number, so the row becomes an
                                ' update, and booUpdateCompany stays False.
                                booUpdateCompany = False
                                mobjCompanyUpdate = New CYRITO.clsCompanys

                                If gobjCYRITO.TorteTecSelectEntity("Company", intCompanyID, mobjCompanyUpdate) Then
                                    'copy values from updatecompany to prevcompany
                                    'If these values are different then the audit is created
                                    objPreviousCompany = New CYRITO.clsCompany
                                    ' Copies the values parsed from columns 1 to 21 into
                                    ' objPreviousCompany before objUpdateCompany is replaced by
                                    ' the stored record, because they would otherwise be lost.
                                    booFound = gobjCYRITO.CopyTableObjectValues("Company", objUpdateCompany, objPreviousCompany)

                                    ' From here on, objUpdateCompany is the stored company.
                                    ' Columns 23 to 37 modify it directly, and it is what gets
                                    ' saved at the end of the row.
                                    objUpdateCompany = mobjCompanyUpdate.Item(1)
                                    With objUpdateCompany

                                        ' Each field follows the same rule: a non-empty file value
                                        ' overwrites the stored one. An audit is queued only when
                                        ' the two differ, and it records the file value. For
                                        ' example, stored "Old Name" and file "New Name" queue
                                        ' "Company Name Old Name Changed." and set the name to New
                                        ' Name, while an empty file value leaves the stored name
                                        ' alone.
                                        If Len(objPreviousCompany.CompanyName) > 0 Then
                                            If .CompanyName <> objPreviousCompany.CompanyName Then
                                                AddAudit(objAudit, intCompanyID, "Company Name " & .CompanyName & " Changed.", objPreviousCompany.CompanyName)
                                            End If
                                            .CompanyName = objPreviousCompany.CompanyName
                                        End If

                                        If Len(objPreviousCompany.Address1) > 0 Then
                                            If .Address1 <> objPreviousCompany.Address1 Then
                                                AddAudit(objAudit, intCompanyID, "Address 1 Changed.", objPreviousCompany.Address1)
                                            End If

                                            .Address1 = objPreviousCompany.Address1
                                        End If

                                        If Len(objPreviousCompany.Address2) > 0 Then
                                            If .Address2 <> objPreviousCompany.Address2 Then
                                                AddAudit(objAudit, intCompanyID, "Address 2 Changed.", objPreviousCompany.Address2)
                                            End If
                                            .Address2 = objPreviousCompany.Address2
                                        End If

                                        If Len(objPreviousCompany.Address3) > 0 Or Len(objPreviousCompany.Address1) > 0 And Len(objPreviousCompany.Address2) > 0 Then
                                            If .Address3 <> objPreviousCompany.Address3 Then
                                                AddAudit(objAudit, intCompanyID, "Address 3 Changed.", objPreviousCompany.Address3)
                                            End If
                                            .Address3 = objPreviousCompany.Address3
                                        End If

                                        If Len(objPreviousCompany.Address4) > 0 Or Len(objPreviousCompany.Address1) > 0 And Len(objPreviousCompany.Address2) > 0 Then
                                            If .Address4 <> objPreviousCompany.Address4 Then
                                                AddAudit(objAudit, intCompanyID, "Address 4 Changed.", objPreviousCompany.Address4)
                                            End If
                                            .Address4 = objPreviousCompany.Address4
                                        End If

                                        If Len(objPreviousCompany.Postcode) > 0 Then
                                            If .Postcode <> objPreviousCompany.Postcode Then
                                                AddAudit(objAudit, intCompanyID, "Postcode Changed.", objPreviousCompany.Postcode)
                                            End If
                                            .Postcode = objPreviousCompany.Postcode
                                        End If

                                        If Len(objPreviousCompany.Country) > 0 Then
                                            If .Country <> objPreviousCompany.Country Then
                                                AddAudit(objAudit, intCompanyID, "Country Changed.", objPreviousCompany.Country)
                                            End If
                                            .Country = objPreviousCompany.Country

                                        End If

                                        If Len(objPreviousCompany.PhoneNumber) > 0 Then
                                            If .PhoneNumber <> objPreviousCompany.PhoneNumber Then
                                                AddAudit(objAudit, intCompanyID, "PhoneNumber Changed.", objPreviousCompany.PhoneNumber)
                                            End If
                                            .PhoneNumber = objPreviousCompany.PhoneNumber
                                        End If

                                        If Len(objPreviousCompany.TaxRef) > 0 Then

                                            If .TaxRef <> objPreviousCompany.TaxRef Then
                                                AddAudit(objAudit, intCompanyID, "TaxRef Changed.", objPreviousCompany.TaxRef)
                                            End If
                                            .TaxRef = objPreviousCompany.TaxRef
                                        End If

                                        ' Only a resolved district key above 1 replaces the stored
                                        ' one. The audit text is the district name found by
                                        ' scanning mobjTaxDistricts for the file's key.
                                        If objPreviousCompany.FKTaxDistrict > 1 Then
                                            If .FKTaxDistrict <> objPreviousCompany.FKTaxDistrict Then
                                                For Each objTaxDistrict In mobjTaxDistricts.CollectionObj
                                                    If objTaxDistrict.PKTaxDistrict = objPreviousCompany.FKTaxDistrict Then
                                                        strTaxDistrictNumber = objTaxDistrict.TaxDistrict
                                                    End If
                                                Next objTaxDistrict

                                                AddAudit(objAudit, intCompanyID, "TaxDistrict Changed.", strTaxDistrictNumber)
                                            End If
                                            .FKTaxDistrict = objPreviousCompany.FKTaxDistrict
                                        End If

                                        ' The NIC method is changed and audited only when column
                                        ' 12 was not blank. The audit records the numeric value
                                        ' from the file.
                                        If booNICMethodSet And .NICMethod <> objPreviousCompany.NICMethod Then
                                            If objPreviousCompany.NICMethod = 0 Then
                                                strOld = "Exact"
                                            Else
                                                strOld = "Table"
                                            End If

                                            AddAudit(objAudit, intCompanyID, "NICMethod Changed.", CStr(objPreviousCompany.NICMethod))
                                        End If
                                        If booNICMethodSet Then .NICMethod = objPreviousCompany.NICMethod

                                        ' This follows the same rule as the NIC method, keyed on
                                        ' whether column 13 supplied a value.
                                        If booCalculationTypeSet And .CalculationType <> objPreviousCompany.CalculationType Then
                                            If objPreviousCompany.CalculationType = 0 Then
                                                strOld = "Gross to Net"
                                            Else : strOld = "Net to Gross"
                                            End If
                                            AddAudit(objAudit, intCompanyID, "Calculation Type Changed.", CStr(objPreviousCompany.CalculationType))
                                        End If
                                        If booCalculationTypeSet Then .CalculationType = objPreviousCompany.CalculationType


                                        ' Keeps the stored company's bank account key before the
                                        ' next line replaces it. The bank handling later in this
                                        ' column uses that key to update the existing account.
                                        lngBankAccountID = .FKBankAccount
                                        ' This assigns the placeholder account set at column 1.
                                        ' The bank handling later in this column links a real
                                        ' account again on the paths that assign FKBankAccount.
                                        .FKBankAccount = objPreviousCompany.FKBankAccount
                                        If .FKBankAccount <> objPreviousCompany.FKBankAccount Then
                                            If mobjBankAccounts.Count > 0 Then
                                                AddAudit(objAudit, intCompanyID, "BankAccount Changed.", mobjBankAccounts.Item(1).BankAccountNo)
                                            End If
                                        End If

                                        ' Pay frequency is replaced only when column 21 supplied
                                        ' one. The audit text is the frequency name found for the
                                        ' file's key.
                                        If booPayFrequencySet And .FKLUPayFrequency <> objPreviousCompany.FKLUPayFrequency Then
                                            For Each objLUPayFrequency In mobjLUPayFrequencys.CollectionObj
                                                If objLUPayFrequency.PKLUPayFrequency = objPreviousCompany.FKLUPayFrequency Then
                                                    strPayFrequency = objLUPayFrequency.PayFrequency
                                                End If
                                            Next objLUPayFrequency

                                            AddAudit(objAudit, intCompanyID, "PayFrequency Changed.", strPayFrequency)

                                        End If
                                        If booPayFrequencySet Then .FKLUPayFrequency = objPreviousCompany.FKLUPayFrequency
                                    End With 'objupdatecompany
                                End If
                            Else 'IdentifyCompanyRecordByClientNumber

                                ' An unknown client number makes this row a new company, because
                                ' booNewCompany is True.
                                If booNewCompany Then
                                    booUpdateCompany = True
                                Else
                                    booUpdateCompany = False
                                    booError = True
                                    booRecordValid = True

                                    ' The anomaly text set here is written by the per-column error
                                    ' block after the Select Case, which also counts it a second
                                    ' time.
                                    intCountImportAnomalies = intCountImportAnomalies + 1
                                    If objPreviousCompany Is Nothing Then
                                        strAnomolytext = "Client number: " & strBuild & " does not exist." + "Company not created"
                                    Else : strAnomolytext = "Client number: " & strBuild & " does not exist." + "Company " & objPreviousCompany.CompanyName & " not created"
                                    End If
                                End If
                            End If
                        End If

                    End If

                    '*******************  COMPANY  **************************************

                    With objUpdateCompany
                        ' Columns 1 to 21 write into the fresh per-row object. Columns 23 to 37
                        ' write into whatever column 22 left in objUpdateCompany: the stored
                        ' company or the new one.
                        Select Case intColumn
                            Case 1 'Company Name

                                ' A missing name logs an anomaly but does not set booAnomaly, so a
                                ' new company can still be inserted without a name.
                                If strBuild = "" Then
                                    booError = True
                                    strAnomolytext = "Company name is missing from company.csv"
                                Else
                                    .CompanyName = strBuild

                                End If

                            Case 2 ' Address 1
                                ' Blank address fields leave the property untouched, so an
                                ' existing value from the object is kept.
                                If Trim(strBuild) = "" Then
                                Else
                                    .Address1 = strBuild
                                End If

                            Case 3 ' Address 2
                                If Trim(strBuild) = "" Then
                                Else
                                    .Address2 = strBuild
                                End If
                            Case 4 ' Address 3
                                If Trim(strBuild) = "" Then
                                Else
                                    .Address3 = strBuild
                                End If
                            Case 5 'Address 4
                                If Trim(strBuild) = "" Then
                                Else
                                    .Address4 = strBuild
                                End If
                            Case 6 'postcode
                                If Trim(strBuild) = "" Then
                                Else
                                    .Postcode = strBuild
                                End If
                            Case 7 'Country
                                ' Country is assigned even when blank. At column 22, though, only
                                ' a non-empty country replaces the stored one.
                                .Country = strBuild

                            Case 8 'Phonenumber
                                ' Numbers longer than 20 characters are rejected for this field,
                                ' and the row continues.
                                If Len(strBuild) > 20 Then
                                    booError = True
                                    strAnomolytext = "Phone number is too long."
                                Else
                                    .PhoneNumber = strBuild
                                End If

                            Case 9 'Tax District Number
                                strTaxDistrictNumber = strBuild

                                ' The district number is left-padded to three characters: "7"
                                ' becomes "007" and "45" becomes "045". Longer or empty values are
                                ' kept as they are.
                                If strTaxDistrictNumber.Length = 1 Then
                                    strTaxDistrictNumber = "00" & strTaxDistrictNumber
                                ElseIf strTaxDistrictNumber.Length = 2 Then
                                    strTaxDistrictNumber = "0" & strTaxDistrictNumber
                                End If

                            Case 10 'Tax Ref

                                .TaxRef = strBuild

                            Case 11 'Tax District
                                strTaxDistrictCode = strBuild

                                ' The padded number from column 9 and the code from this column
                                ' together select the district. The key this call leaves in
                                ' intDefaultTaxDistrictID is assigned whether or not a match was
                                ' found.
                                IdentifyTaxDistrictRecord(strTaxDistrictNumber, mobjTaxDistricts, intDefaultTaxDistrictID, strTaxDistrictCode)
                                objUpdateCompany.FKTaxDistrict = CLng(intDefaultTaxDistrictID)

                            Case 12 'NICMethod
                                ' A non-blank value must convert with CInt. Text such as "x"
                                ' raises an error that ends the import through CatchError.
                                booNICMethodSet = (Trim(strBuild) <> "")
                                If Trim(strBuild) = "" Then
                                    .NICMethod = objCompanyDefault.NICMethod
                                Else : .NICMethod = CInt(strBuild)
                                End If

                            Case 13 'Calculation Type
                                ' Blank falls back to the default calculation type. Non-blank
                                ' values must be integers, as for the NIC method.
                                booCalculationTypeSet = (Trim(strBuild) <> "")
                                If Trim(strBuild) = "" Then
                                    .CalculationType = objCompanyDefault.CalculationType
                                Else : .CalculationType = CInt(strBuild)
                                End If

                            Case 14 'Bank Name
                                ' The bank name, sort code, branch, account number, account name,
                                ' roll number and BOBs number are only held in variables here.
                                ' They are applied together at column 22.
                                strBankName = strBuild


                            Case 15 'Bank Sort Code
                                strBankSortCode = strBuild

                            Case 16 'Bank Account Branch
                                strBankAccountBranch = strBuild

                            Case 17 'Bank Account Number
                                strBuild = Trim(strBuild)
                                ' Account numbers are normalised to eight characters. "1234567890"
                                ' keeps its last eight, "34567890", while "12345" becomes
                                ' "00012345". Lengths 0 to 4 and exactly 8 pass through unchanged.
                                If strBuild.Length > 8 Then
                                    strBuild = strBuild.Substring(strBuild.Length - 8)

                                ElseIf strBuild.Length = 7 Then
                                    strBuild = "0" & strBuild
                                ElseIf strBuild.Length = 6 Then
                                    strBuild = "00" & strBuild
                                ElseIf strBuild.Length = 5 Then
                                    strBuild = "000" & strBuild
                                Else
                                    strBuild = Trim(strBuild)
                                End If

                                strBankAccountNo = strBuild

                            Case 18 'BankAccountName

                                strBankAccountName = strBuild

                            Case 19 'BSoc Roll Number
                                strRollNumber = strBuild

                            Case 20 'Bank BOBs AutoPayNo
                                strBobsnumber = strBuild

                            Case 21 'Pay Frequency
                                ' A blank pay frequency takes the default's key. Otherwise the
                                ' name is resolved to a key through the pay frequency lookup.
                                booPayFrequencySet = (Trim(strBuild) <> "")
                                If Trim(strBuild) = "" Then
                                    .FKLUPayFrequency = objCompanyDefault.FKLUPayFrequency
                                Else
                                    IdentifyLUPayFrequencyRecord(strBuild, mobjLUPayFrequencys, intID)
                                    .FKLUPayFrequency = intID
                                End If
                            Case 22 'ClientNumber
                                If strBuild = "" Then
                                    'cannot be null
                                Else
                                    .ClientNumber = strBuild
                                End If
                                'if bank name on file does not match sort code bank name then create bank record - individual company
                                'load LuBank records
                                mobjLUBanks = New CYRITO.clsLUBanks
                                ' Banks are reloaded for every row so a bank inserted by an
                                ' earlier row is found by sort code rather than inserted again.
                                SelectLUBankRecords(mobjLUBanks)
                                intNewBank = -1
                                ' A usable sort code is exactly six numeric characters. "123456"
                                ' passes, while "12-34-56" has length 8 and logs "Bank sort code
                                ' should be 6 numbers.".
                                If strBankSortCode <> "" And IsNumericNet(strBankSortCode) And Len(strBankSortCode) = 6 Then
                                    ' An unknown sort code creates a new bank with the file's name
                                    ' and branch, and intNewBank receives its key. It stays -1
                                    ' when no usable sort code was given.
                                    If IdentifyLuBankRecord(strBankSortCode, mobjLUBanks, intNewBank, booBanChanged) = False Then
                                        'create new bank record
                                        objLUBank = New CYRITO.clsLUBank
                                        objLUBank.BankSortCode = strBankSortCode
                                        objLUBank.BankName = strBankName
                                        objLUBank.BankBranch = strBankAccountBranch
                                        booFound = gobjCYRITO.TorteTecInsertEntity("LUBank", objLUBank, intNewBank)
                                    End If
                                Else
                                    If strBankSortCode <> "" Then
                                        booError = True
                                        strAnomolytext = "Bank sort code should be 6 numbers."
                                    End If
                                End If

                                ' With an account number, the company's bank account is updated in
                                ' place. Without one, a new account is inserted for new companies,
                                ' and the stored account is updated for existing ones.
                                If Len(strBankAccountNo) > 0 Then

                                    ' An existing company keeps its own account key. A new company
                                    ' gets one from ReturnBankAccountforVP, based on the account
                                    ' number.
                                    If lngBankAccountID > 0 Then
                                        intBankAccountID = CInt(lngBankAccountID)
                                    Else
                                        If ReturnBankAccountforVP(strBankAccountNo, mobjBankAccounts, intBankAccountID, intNewBank, True) Then
                                        End If
                                    End If

                                    ' The account is updated only with a sort code, a bank key and
                                    ' an account key all present. Otherwise the row logs "Bank
                                    ' Sort code required." and keeps any stored account link.
                                    If strBankSortCode <> "" And intNewBank <> -1 And intBankAccountID > 0 Then
                                        mobjBankAccounts = New CYRITO.clsBankAccounts
                                        booFound = gobjCYRITO.TorteTecSelectEntity("BankAccount", intBankAccountID, mobjBankAccounts)

                                        If mobjBankAccounts.Count > 0 Then
                                            objBankAccount1 = mobjBankAccounts.Item(1)
                                            'complete check for bank account type as it can fail when current account number is 5 digits and import file is 8.
                                            If Len(strBankAccountNo) = 8 And strBankAccountNo <> "" Then
                                                objBankAccount1.BankAccountNo = strBankAccountNo

                                            End If

                                            ' These three fields are always overwritten from the
                                            ' file, even when the file values are empty.
                                            objBankAccount1.BankAccountName = strBankAccountName
                                            objBankAccount1.BOBSAutopayNo = strBobsnumber
                                            objBankAccount1.BSocRollNo = strRollNumber

                                            If intNewBank <> -1 Then
                                                objBankAccount1.FKLUBank = intNewBank
                                            End If

                                            booFound = gobjCYRITO.TorteTecUpdateEntity("BankAccount", objBankAccount1)

                                            objBankAccount1 = Nothing

                                            ' Links the company to the account that was just
                                            ' updated, replacing the placeholder or stored link.
                                            .FKBankAccount = intBankAccountID

                                        End If

                                    Else
                                        booError = True
                                        strAnomolytext = "Bank Sort code required."
                                        If lngBankAccountID > 0 Then .FKBankAccount = lngBankAccountID
                                    End If
                                Else        'bank account no 
                                    ' Without an account number the sort code is looked up again
                                    ' if no bank key was set above. When the sort code is empty,
                                    ' intNewBank can stay -1, leaving the bank unlinked.
                                    If intNewBank = -1 Then
                                        If IdentifyLuBankRecord(strBankSortCode, mobjLUBanks, intNewBank, booBanChanged) Then
                                        End If
                                    End If

                                    ' For a new company, an account without a number is inserted.
                                    ' Its key is then read back as the latest BankAccount row and
                                    ' linked to the company.
                                    If booUpdateCompany Then
                                        objBankAccount1 = New CYRITO.clsBankAccount
                                        objBankAccount1.BankAccountName = strBankAccountName
                                        objBankAccount1.BOBSAutopayNo = strBobsnumber
                                        objBankAccount1.BSocRollNo = strRollNumber
                                        If intNewBank <> -1 Then
                                            objBankAccount1.FKLUBank = intNewBank
                                        End If
                                        booFound = gobjCYRITO.TorteTecInsertEntity("BankAccount", objBankAccount1, -1)

                                        objBankAccount1 = Nothing
                                        mobjBankAccounts = New CYRITO.clsBankAccounts
                                        If gobjCYRITO.TorteTecSelectEntityLatest("BankAccount", QTACBLL.TorteTecFieldSelectionEnum.qgFieldsKey, mobjBankAccounts) Then
                                            .FKBankAccount = mobjBankAccounts.Item(1).PKBankAccount
                                        End If
                                    Else
                                        ' For an existing company, the stored account is reloaded
                                        ' by the key saved at column 22, refreshed from the file
                                        ' and relinked.
                                        If gobjCYRITO.TorteTecSelectEntity("BankAccount", CInt(lngBankAccountID), mobjBankAccounts) Then
                                            If mobjBankAccounts.Count > 0 Then
                                                objBankAccount1 = mobjBankAccounts.Item(1)
                                                'complete check for bank account type as it can fail when current account number is 5 digits and import file is 8.
                                                If Len(strBankAccountNo) = 8 And strBankAccountNo <> "" Then
                                                    objBankAccount1.BankAccountNo = strBankAccountNo
                                                End If

                                                objBankAccount1.BankAccountName = strBankAccountName
                                                objBankAccount1.BOBSAutopayNo = strBobsnumber
                                                objBankAccount1.BSocRollNo = strRollNumber

                                                If intNewBank <> -1 Then
                                                    objBankAccount1.FKLUBank = intNewBank
                                                End If

                                                booFound = gobjCYRITO.TorteTecUpdateEntity("BankAccount", objBankAccount1)

                                                .FKBankAccount = lngBankAccountID

                                                objBankAccount1 = Nothing

                                            End If
                                        End If
                                    End If


                                End If

                            Case 23 ' Section
                                ' Only the first six characters of the section are used. A blank
                                ' value leaves the section chosen at column 1 or the stored
                                ' section.
                                strSection = LeftString(strBuild, 6)
                                If strSection = "" Then
                                    'cannot be null
                                Else
                                    'validate the section & identify the id
                                    IdentifySectionRecord(strSection, mobjSections, intNewID)
                                    ' Section changes are audited only for existing companies. New
                                    ' companies get the creation audit instead.
                                    If .FKSection <> intNewID And Not booUpdateCompany Then
                                        AddAudit(objAudit, intCompanyID, "Section Changed", strSection)
                                    End If

                                    .FKSection = intNewID

                                    'reload section collection table so you dont get an unnecessary audit created
                                    mobjSections = New CYRITO.clsSections
                                    ' The section list is reloaded after it is used, so the next
                                    ' lookup sees any section that IdentifySectionRecord may have
                                    ' added.
                                    If gobjCYRITO.TorteTecSelectEntities("Section", QTACBLL.TorteTecFieldSelectionEnum.qgFieldsAll, mobjSections, Nothing, QTACBLL.TorteTecSortOrderEnum.qgAscending) Then
                                    End If

                                End If
                            Case 24 'Email Address

                                If Trim(strBuild) = "" Then
                                Else
                                    .EmailAddress = strBuild
                                End If


                            Case 25 'Account Office Ref

                                If Trim(strBuild) = "" Then
                                Else

                                    ' Values longer than 13 characters are rejected before the
                                    ' format check. Either failure sets booAnomaly, so the row is
                                    ' not saved.
                                    If strBuild.Length > 13 Then
                                        booError = True
                                        booAnomaly = True
                                        strAnomolytext = "Account Office Ref should be 13 Characters."
                                    Else
                                        If gobjCYRITO.ValidateAccountOfficeRef(strBuild) Then
                                            .AccountOfficeRef = strBuild

                                        Else
                                            booError = True
                                            booAnomaly = True
                                            strAnomolytext = "Account Office Reference is in an invalid format."
                                        End If
                                    End If
                                End If

                            Case 26 'Account Office

                                If Trim(strBuild) = "" Then
                                Else
                                    ' "S" and "C" are expanded to "Shipley" and "Cumbernauld", and
                                    ' the full names are kept as they are. Any other non-blank
                                    ' value takes the default company's account office.
                                    If strBuild <> "S" And strBuild <> "Shipley" And strBuild <> "C" And strBuild <> "Cumbernauld" Then
                                        .AccountOffice = objCompanyDefault.AccountOffice
                                    Else
                                        If strBuild = "S" Then
                                            .AccountOffice = "Shipley"

                                        ElseIf strBuild = "C" Then
                                            .AccountOffice = "Cumbernauld"
                                        Else
                                            .AccountOffice = strBuild

                                        End If
                                    End If
                                End If

                            Case 27 ' Email Password
                                If Trim(strBuild) = "" Then
                                Else
                                    .EmailPassword = strBuild

                                End If

                            Case 28 ' UserDefinedLabel1
                                If Trim(strBuild) = "" Then
                                Else
                                    .UserDefinedLabel1 = strBuild

                                End If

                            Case 29 ' UserDefinedLabel2
                                If Trim(strBuild) = "" Then
                                Else
                                    .UserDefinedLabel2 = strBuild

                                End If

                            Case 30 ' UserDefinedLabel3
                                If Trim(strBuild) = "" Then
                                Else
                                    .UserDefinedLabel3 = strBuild

                                End If

                            Case 31 ' UserDefinedLabel4
                                If Trim(strBuild) = "" Then
                                Else
                                    .UserDefinedLabel4 = strBuild

                                End If

                            Case 32 ' UserDefinedLabel5

                                If Trim(strBuild) = "" Then
                                Else
                                    .UserDefinedLabel5 = strBuild

                                End If

                            Case 33 ' ECON

                                If Trim(strBuild) = "" Then
                                Else
                                    ' An ECON longer than 7 characters blocks the whole row
                                    ' through booAnomaly. A suffix must be exactly one character.
                                    If strBuild.Length > 7 Then
                                        booError = True
                                        booAnomaly = True
                                        strAnomolytext = "ECON should be 7 Characters."
                                    Else
                                        .ECON = strBuild

                                    End If
                                End If
                            Case 34 ' ECON Suffix

                                If Trim(strBuild) = "" Then
                                Else
                                    If strBuild.Length <> 1 Then
                                        booError = True
                                        booAnomaly = True
                                        strAnomolytext = "ECON Suffix should be 1 Character."
                                    Else
                                        .ECONSuffix = strBuild
                                    End If


                                End If
                            Case 35 'Default Payslip Report

                                If Trim(strBuild) = "" Then
                                Else
                                    ' "0" is accepted and changes nothing. Other numeric codes are
                                    ' mapped to a report number and looked up by ReportNumber.
                                    If Trim(strBuild) = "0" Then

                                    ElseIf IsNumeric(strBuild) Then
                                        ' The string is compared with integer cases: "4" selects
                                        ' 83 and "20" or "21" both select 184. Codes 6 and 18 have
                                        ' no case, so they fall to Case Else like any unlisted
                                        ' number.
                                        Select Case strBuild

                                            Case 0
                                                lngReportNumber = 15
                                            Case 1
                                                lngReportNumber = 38
                                            Case 3
                                                lngReportNumber = 39
                                            Case 4
                                                lngReportNumber = 83
                                            Case 5
                                                lngReportNumber = 92
                                            Case 2
                                                lngReportNumber = 35
                                            Case 7
                                                lngReportNumber = 15
                                            Case 8
                                                lngReportNumber = 107
                                            Case 13
                                                lngReportNumber = 120
                                            Case 12
                                                lngReportNumber = 114
                                            Case 9
                                                lngReportNumber = 123
                                            Case 10
                                                lngReportNumber = 134
                                            Case 11
                                                lngReportNumber = 135
                                            Case 14
                                                lngReportNumber = 139
                                            Case 15
                                                lngReportNumber = 149
                                            Case 16
                                                lngReportNumber = 159
                                            Case 17
                                                lngReportNumber = 167
                                            Case 19
                                                lngReportNumber = 171
                                            Case 20
                                                lngReportNumber = 184
                                            Case 21
                                                lngReportNumber = 184
                                            Case 22
                                                lngReportNumber = 185
                                            Case 23
                                                lngReportNumber = 207
                                            ' Unknown codes mark the row as an anomaly, but the
                                            ' lookup below still runs with report number 0.
                                            Case Else
                                                lngReportNumber = 0
                                                booError = True
                                                booAnomaly = True
                                                strAnomolytext = "Invalid Payslip type."
                                        End Select

                                        mobjReports = New CYRITO.clsReports
                                        ' A report is accepted only when its PayslipReport flag is
                                        ' set. If no report has that number, nothing is assigned
                                        ' and no anomaly is logged.
                                        If gobjCYRITO.TorteTecSelectEntityBylng("Report", "ReportNumber", CInt(lngReportNumber), mobjReports) Then
                                            If mobjReports.Item(1).PayslipReport = True Then
                                                .FKPayslipReport = mobjReports.Item(1).PKReport
                                            Else
                                                booError = True
                                                booAnomaly = True
                                                strAnomolytext = "Invalid Payslip type."
                                            End If
                                        End If
                                    Else
                                        booError = True
                                        booAnomaly = True
                                        strAnomolytext = "Payslip Type is not numeric."
                                    End If


                                End If
                            Case 36 ' COTAXUTR

                                If Trim(strBuild) = "" Then

                                Else
                                    ' COTAXUTR and SAUTR are each limited to 10 characters, and a
                                    ' longer value blocks the save.
                                    If strBuild.Length > 10 Then
                                        booError = True
                                        booAnomaly = True
                                        strAnomolytext = "COTAXUTR should be 10 Characters."
                                    Else
                                        .COTAXUTR = strBuild
                                    End If

                                End If

                            Case 37 ' SAUTR

                                If Trim(strBuild) = "" Then

                                Else
                                    If strBuild.Length > 10 Then
                                        booError = True
                                        booAnomaly = True
                                        strAnomolytext = "SAUTR should be 10 Characters."
                                    Else
                                        .SAUTR = strBuild
                                    End If
                                End If
                        End Select
                    End With


                    '*********************  END COMPANY RECORD   ******************************


                    'remove first field 
                    'remove all text before and including 1st comma
                    If intCommaPos > 0 Then
                        ' Removes the field and its comma. For "A,B,C" the cut is at comma 2,
                        ' leaving "B,C". A quoted field cuts after its closing quote.
                        strFileLine = Mid(strFileLine, intCommaPos + 1)

                    Else
                        'last field of data     
                        strFileLine = ""
                    End If

                    ' Each failing column writes its own anomaly record, so one row can produce
                    ' several. The record uses the company name parsed or stored at that point, or
                    ' "" when none is set.
                    If booError Then
                        intCountImportAnomalies = intCountImportAnomalies + 1
                        booContinue = True
                        'insert into anomolies table

                        If IsNothing(objUpdateCompany.CompanyName) Then
                            strCompanyName = ""
                        Else
                            strCompanyName = objUpdateCompany.CompanyName
                        End If

                        booFound = InsertReportPayAnomalyRecord("", "", strAnomolytext, strCompanyName, "", "")
                    End If
                    ' After column 37 the loop ends. Any extra fields on the line are ignored, and
                    ' missing ones were read as empty.
                    intColumn = intColumn + 1


                Loop Until intColumn > 37


                ' Rows with an anomaly from column 22, 25 or 33 to 37 skip both insert and update.
                If Not booAnomaly Then

                    If booUpdateCompany Then

                        'insert company
                        If booNewCompany Then


                            ' Inserts the new company, and lngNewID receives its key, which the
                            ' records below use as their company key.
                            If gobjCYRITO.TorteTecInsertEntity("company", objUpdateCompany, lngNewID) Then
                                intCountCompaniesCreated = intCountCompaniesCreated + 1
                                ' Sets NewCompanyCreated to True whenever at least one company is
                                ' inserted during this run.
                                NewCompanyCreated = True

                                With objUpdateCompany
                                    .PKCompany = lngNewID
                                    ' GL code layout defaults are applied after the insert and
                                    ' saved with a second update: event length 16 at position 0,
                                    ' and the other segments -1.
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
                                If gobjCYRITO.TorteTecUpdateEntity("company", objUpdateCompany) Then

                                End If

                                'LINK
                                objCompanyLink = New CYRITO.clsCompanyLink
                                ' Each new company is linked to itself in CompanyLink.
                                objCompanyLink.FKCompany = objUpdateCompany.PKCompany
                                objCompanyLink.FKCompanyLinkedTo = objUpdateCompany.PKCompany

                                booFound = gobjCYRITO.TorteTecInsertEntity("CompanyLink", objCompanyLink, -1)

                                objGeneralLedger = New CYRITO.clsGeneralLedger
                                objGeneralLedger.FKCompany = objUpdateCompany.PKCompany
                                objGeneralLedger.GLDescription = ""
                                booFound = gobjCYRITO.TorteTecInsertEntity("GeneralLedger", objGeneralLedger, -1)

                                'Create the EOY Table

                                objEOYTotal = New CYRITO.clsEOYTotal

                                intCountIndex = 1

                                ' The same object is inserted 12 times with MonthNumber changed
                                ' each time, giving one EOYTotal row per month from 1 to 12.
                                Do Until intCountIndex > 12
                                    'insert 12 records - 1 for each month of the year
                                    objEOYTotal.FKCompany = objUpdateCompany.PKCompany
                                    objEOYTotal.MonthNumber = intCountIndex
                                    booFound = gobjCYRITO.TorteTecInsertEntity("EOYTotal", objEOYTotal, -1)
                                    intCountIndex = intCountIndex + 1
                                Loop

                                'Create the user company records 
                                'First of all load the Users table with all the users available.
                                mobjUsers = New CYRITO.clsUsers

                                If gobjCYRITO.TorteTecSelectEntities("User", QTACBLL.TorteTecFieldSelectionEnum.qgFieldsAll, mobjUsers, Nothing, QTACBLL.TorteTecSortOrderEnum.qgAscending) Then


                                    ' A user-company record is built through
                                    ' SelectSourceUserRecord and inserted for every user returned
                                    ' by the select.
                                    For intCountIndex = 1 To mobjUsers.Count
                                        intUserSourceCompanyID = 1
                                        intUserSourceDefaultCompanyID = CInt(mobjUsers(intCountIndex).PKUser)
                                        SelectSourceUserRecord(0, CInt(objUpdateCompany.PKCompany), intUserSourceCompanyID, intUserSourceDefaultCompanyID, objUSerCompany)
                                        InsertUserCompanyRecord(objUSerCompany)
                                    Next intCountIndex

                                End If

                                'If the User is SVR no company exists - Insert
                                AddUserCompanyForSVR(CInt(objUpdateCompany.PKCompany))


                                'add company months using global fiscal yr dates
                                'create date range table values
                                objCompanymonths = New CYRITO.clsCompanyMonths
                                ' Month ranges come from CalcDatesForMonth, using the first four
                                ' characters of the global tax year as the start year. The company
                                ' key is filled in later by the save loops.
                                For intMonthNumber = 1 To 12
                                    CalcDatesForMonth(CInt(LeftString(gobjGlobalData.TaxYear, 4)), intMonthNumber, dtmWeekStartDate, dtmWeekEndDate, dtmPayDate)

                                    objCompanyMonth = objCompanymonths.Add("")
                                    With objCompanyMonth
                                        .FKCompany = 0
                                        .MonthNumber = intMonthNumber
                                        .MonthStartDate = dtmWeekStartDate
                                        .MonthEndDate = dtmWeekEndDate
                                        .PayDate = dtmPayDate
                                    End With
                                Next intMonthNumber

                                'period weeks
                                objPeriodWeeks = New CYRITO.clsPeriodWeeks
                                ' Period weeks for the current tax year supply every weekly,
                                ' two-weekly and four-weekly date, indexed 1 to 53 by week number.
                                SelectTargetPeriodWeekRecordsForCurrentTaxYear(objPeriodWeeks)

                                'company weeks
                                objCompanyWeeks = New CYRITO.clsCompanyWeeks
                                ' 53 weekly entries are copied straight from the period weeks.
                                For intWeekNumber = 1 To 53
                                    objCompanyWeek = objCompanyWeeks.Add("")
                                    With objCompanyWeek
                                        .FKCompany = 0
                                        .WeekNumber = intWeekNumber
                                        .WeekStartDate = objPeriodWeeks(intWeekNumber).WeekStartDate
                                        .WeekEndDate = objPeriodWeeks(intWeekNumber).WeekEndDate
                                        .PayDate = objPeriodWeeks(intWeekNumber).PayDate
                                    End With
                                Next intWeekNumber

                                'set up two week weeks
                                objCompanyTwoWeeks = New CYRITO.clsCompanyTwoWeeks
                                ' Weeks 2 to 52 in steps of two give 26 entries, each using the
                                ' dates of its even-numbered period week.
                                For intWeekNumber = 2 To 52 Step 2
                                    objCompanyTwoWeek = objCompanyTwoWeeks.Add("")
                                    With objCompanyTwoWeek
                                        .FKCompany = 0
                                        .WeekNumber = intWeekNumber
                                        .WeekStartDate = objPeriodWeeks(intWeekNumber).WeekStartDate
                                        .WeekEndDate = objPeriodWeeks(intWeekNumber).WeekEndDate
                                        .PayDate = objPeriodWeeks(intWeekNumber).PayDate

                                    End With
                                Next intWeekNumber
                                'add on extra week at the end of the year
                                objNewCompanyTwoWeek = objCompanyTwoWeeks.Add("")
                                With objNewCompanyTwoWeek
                                    ' This relies on objCompanyTwoWeek still pointing at the last
                                    ' entry from the loop, week 52, so the extra period is
                                    ' numbered 54.
                                    .WeekNumber = objCompanyTwoWeek.WeekNumber + 2
                                    .WeekStartDate = DateAdd(DateInterval.Day, 1, objCompanyTwoWeek.WeekEndDate)

                                    ' The extra period starts the day after week 52 ends. It ends
                                    ' on a date built as day 05, month 04, with the year of
                                    ' week 52's pay date.
                                    strWeekEnd = RightString(FormatString(CStr(objCompanyTwoWeek.PayDate), "dd/mm/yyyy"), 4)
                                    .WeekEndDate = New Date(CInt(strWeekEnd), 4, 5)
                                    .PayDate = New Date(CInt(strWeekEnd), 4, 5)
                                End With
                                'set up four week weeks
                                objCompanyFourWeeks = New CYRITO.clsCompanyFourWeeks
                                ' 52 plus 4 is 56, which is past 54, so the loop yields weeks 4 to
                                ' 52: 13 entries.
                                For intWeekNumber = 4 To 54 Step 4
                                    objCompanyFourWeek = objCompanyFourWeeks.Add("")
                                    With objCompanyFourWeek
                                        .FKCompany = 0
                                        .WeekNumber = intWeekNumber
                                        .WeekStartDate = objPeriodWeeks(intWeekNumber).WeekStartDate
                                        .WeekEndDate = objPeriodWeeks(intWeekNumber).WeekEndDate
                                        .PayDate = objPeriodWeeks(intWeekNumber).PayDate
                                    End With
                                Next intWeekNumber
                                'add one extra for this period necessary

                                objNewCompanyFourWeek = objCompanyFourWeeks.Add("")
                                With objNewCompanyFourWeek
                                    ' The extra four-week period follows week 52, so it is
                                    ' numbered 56. Like the two-week extra, its end and pay date
                                    ' use the year of week 52's pay date.
                                    .WeekNumber = objCompanyFourWeek.WeekNumber + 4
                                    .WeekStartDate = DateAdd(DateInterval.Day, 1, objCompanyFourWeek.WeekEndDate)

                                    strWeekEnd = RightString(FormatString(CStr(objCompanyFourWeek.PayDate), "dd/mm/yyyy"), 4)
                                    .WeekEndDate = New Date(CInt(strWeekEnd), 4, 5)
                                    .PayDate = New Date(CInt(strWeekEnd), 4, 5)

                                End With
                                'save date ranges of company
                                For Each objCompanyMonth In objCompanymonths.CollectionObj
                                    ' The company key is set here for every month, week, two-week
                                    ' and four-week entry, including the extra entries that were
                                    ' never given one.
                                    objCompanyMonth.FKCompany = objUpdateCompany.PKCompany
                                    InsertCompanyMonthRecord(objCompanyMonth)
                                Next objCompanyMonth
                                'save week ending dates of company

                                For Each objCompanyWeek In objCompanyWeeks.CollectionObj
                                    objCompanyWeek.FKCompany = objUpdateCompany.PKCompany
                                    InsertCompanyWeekRecord(objCompanyWeek)
                                Next objCompanyWeek
                                For Each objCompanyTwoWeek In objCompanyTwoWeeks.CollectionObj
                                    objCompanyTwoWeek.FKCompany = objUpdateCompany.PKCompany
                                    InsertCompanyTwoWeekRecord(objCompanyTwoWeek)
                                Next objCompanyTwoWeek

                                For Each objCompanyFourWeek In objCompanyFourWeeks.CollectionObj
                                    objCompanyFourWeek.FKCompany = objUpdateCompany.PKCompany
                                    InsertCompanyFourWeekRecord(objCompanyFourWeek)
                                Next objCompanyFourWeek
                            'setup other departments, divisions and locations
                            Dim objDepartment As New CYRITO.clsDepartment
                            Dim objDivision As New CYRITO.clsDivision
                            Dim objLocation As New CYRITO.clsLocation

                            objDepartment.FKCompany = objUpdateCompany.PKCompany
                            ' One department, division and location are inserted with only the
                            ' company key set. The creation audit that follows is queued in
                            ' objAudit and written after the last row.
                            booFound = gobjCYRITO.TorteTecInsertEntity("Department", objDepartment, -1)

                            objDivision.FKCompany = objUpdateCompany.PKCompany
                            booFound = gobjCYRITO.TorteTecInsertEntity("Division", objDivision, -1)

                            objLocation.FKCompany = objUpdateCompany.PKCompany
                            booFound = gobjCYRITO.TorteTecInsertEntity("Location", objLocation, -1)

                            'Audit the client creation event
                            AddAudit(objAudit, CInt(lngNewID), "***** " & objUpdateCompany.CompanyName & " " & objUpdateCompany.ClientNumber, "***COMPANY CREATED***")
                            End If

                        Else
                            ' This branch reports the row as an anomaly naming its client number
                            ' instead of inserting it.
                            If IsNothing(objUpdateCompany.CompanyName) Then
                                strCompanyName = ""
                            Else
                                strCompanyName = objUpdateCompany.CompanyName
                            End If
                            intCountImportAnomalies = intCountImportAnomalies + 1
                            booFound = InsertReportPayAnomalyRecord("", "", "Company with a Client number of " & objUpdateCompany.ClientNumber & " does not exist.", strCompanyName, "", "")
                        End If

                    Else
                        'save changes to Company records
                        If Not booError Then
                            ' booError is cleared at the start of every column, so here it
                            ' reflects only column 37. The audit's last argument is likewise
                            ' column 37's trimmed value. On success, the saved company becomes the
                            ' current company.
                            If gobjCYRITO.TorteTecUpdateEntity("company", objUpdateCompany) Then
                                intCountCompaniesUpdated = intCountCompaniesUpdated + 1
                                AddAudit(objAudit, intCompanyID, "Company " & objUpdateCompany.CompanyName & " " & objUpdateCompany.ClientNumber & " updated ", Trim(strBuild))
                                gobjGlobalData.CurrentCompany = objUpdateCompany
                            End If
                        End If

                    End If
                Else    'no changes to be made
                    ' Rows blocked by booAnomaly were normally counted already by the column error
                    ' block. This adds one only when that has not happened.
                    If Not booContinue Then
                        intCountImportAnomalies = intCountImportAnomalies + 1
                    End If
                End If

                ' The bar advances once per row that was read, matching the count taken in the
                ' first pass.
                prgEmployeeImport.Value = prgEmployeeImport.Value + 1

                'load section records
                mobjSections.Clear()
                ' Sections and tax districts are reloaded after every row, so the next row's
                ' lookups see any records added meanwhile.
                SelectSectionRecords(mobjSections)

                'load tax district records 
                mobjTaxDistricts.Clear()
                SelectTaxDistrictRecords(mobjTaxDistricts)

            Loop
        End With

        ' All queued audits are inserted now. booAuditCreated becomes True if at least one insert
        ' succeeds.
        For intAudit = 1 To objAudit.Count
            If gobjCYRITO.TorteTecInsertEntity("Audit", objAudit.Item(intAudit), -1) Then
                booAuditCreated = True
            End If
        Next intAudit

        ' The anomaly figure counts anomaly records rather than distinct rows, because one row can
        ' add several.
        lblInfo.Text = CStr(intCountCompaniesCreated) + " Companies Created. " + vbCrLf + CStr(intCountCompaniesUpdated) + " Companies Updated. " + vbCrLf + CStr(intCountImportAnomalies) + " Companies in Invalid format."

        objStreamReader.Dispose()
        objStreamReader.Close()
        objStreamReader = Nothing

        ''''''''''''''''''''''''''''''''''''''
        ' rename first file to imported time '
        ''''''''''''''''''''''''''''''''''''''
        If System.IO.File.Exists(lblDestination.Text) = True Then
            ' The archive step works on lblDestination.Text, not on vstrFilePath, and it runs only
            ' after the reader has been closed.
            strSourceFile = lblDestination.Text
            ' Replace uses binary comparison by default, so only the exact lowercase text
            ' company.csv is swapped for the timestamped name.
            strDestinationFile = Replace(lblDestination.Text, "company.csv", "Company Imported " & FormatString(CStr(Now), "dd-mm-yyyy mm-hh") & ".csv")
            System.IO.File.Copy(strSourceFile, strDestinationFile, True)  '<==== renames original file
            ' Copy followed by Delete acts as a rename that overwrites any existing archive of the
            ' same name.
            System.IO.File.Delete(strSourceFile)    ' Delete previous file 
        End If
        booEmployee = True
        ' The employee import runs from vstrEmployee and is passed the same progress bar and info
        ' label, so it reuses them after the company pass.
        CSVEmployeeImportSimplicity(vstrEmployee, prgEmployeeImport, lblInfo, booEmployee, False, chkP45CheckUsePreBudgetTaxRates.Checked, False)

        '*********************************
        '   SET REPORT VALUES ACCORDINGLY
        '*********************************
        'Errors found
        If booAuditCreated = True Or intCountImportAnomalies > 0 Then

            ' The anomaly report is shown when at least one anomaly was counted.
            If intCountImportAnomalies > 0 Then
                objReportValuesTemp = New clsReportValues
                ' Report 50 is opened through InitReport with no further values.
                objReportValuesTemp.ReportId = 50
                InitReport(objReportValuesTemp, Nothing)
                objReportValuesTemp = Nothing
            End If
            ' The shared report values and the audit collection are released only when audits were
            ' written or anomalies were counted.
            gObjReportValues = Nothing
            objAudit = Nothing
        End If

clear:
        ' This is reached only by normal completion. The progress bar is hidden and the cursor
        ' restored before booFound is returned.
        prgEmployeeImport.Visible = False
        Cursor.Current = Cursors.Default
        Return booFound
CatchError:
        ' Errors whose source is GALNETEC are relabelled with this form and method before being
        ' raised again. On this path the progress bar stays visible.
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmCompanyUpdate.CSVCompanyImport"
        End If
        ' The original error number and description are kept, so callers see the same error with,
        ' at most, a new source.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

End Class
