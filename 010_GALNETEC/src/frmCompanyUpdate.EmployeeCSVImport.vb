' Imports employee rows from a comma-separated file into the payroll database, creating new
' employee records or updating matched ones, together with their bank, pay history, P46
' declaration and previous-employment rows. Each problem found along the way is logged as a pay
' anomaly. The function first settles which companies to process: the current company, every
' company returned by TorteTecSelectCompanies, or, when vblnCompRef is set, a company looked up
' for each row by its client code. For each company pass it reads the file, skips the header line,
' and walks each row's 86 fields in order. Later steps such as bank resolution, pay history and
' previous employment read values captured by earlier fields, so the field order is significant.
' At the end it writes the created, updated and rejected counts to the label, moves the file to an
' archive copy, and opens a report when any row was rejected.
Imports System.IO
Imports CYRITO
Imports GalneRen.Generic.Constants

Partial Friend Class frmCompanyUpdate
    Inherits System.Windows.Forms.Form

#Region " CSVEmployeeImport "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	CSVEmployeeImportSimplicity - Runs the import of Employee data from a Simplicity exported 
    '''   csv file.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function CSVEmployeeImportSimplicity(ByVal vstrFilePath As String, _
          ByRef rprgEmployeeImport As System.Windows.Forms.ProgressBar, _
          ByRef rlblInfo As System.Windows.Forms.Label, _
          ByVal vblnCompRef As Boolean, _
          ByVal vblnMamut As Boolean, _
          ByVal vblnP45CheckUsePreBudgetTaxRates As Boolean, _
          Optional ByVal vblnPurgeAnomalies As Boolean = True) As Boolean
        ' Reused in two roles. During the tokenising passes it holds the not-yet-consumed tail of
        ' the line that GetNextStr reads from. Inside the field loop it holds the text of the
        ' current field only.
        Dim strValueLine As String = ""
        ' Holds the employee being built for the current row. It is declared once for the whole
        ' import, so anomaly messages composed before field 1 of a row has run still see the
        ' previous row's employee.
        Dim objEmployee As New clsEmployee
        Dim objEmployees As New clsEmployees
        ' The staff list that IdentifyEmployeeRecordByStaffNo searches when matching field 1. It
        ' is reloaded whenever the active company changes, so a staff number is only matched
        ' within the company being processed.
        Dim objEmployeesForCompany As New clsEmployeesForCompanys
        Dim objLUTitles As New clsLUTitles
        ' Receives the title row read back by key in the gender field, so the title can be checked
        ' against the gender just parsed.
        Dim objResultLUTitles As New clsLUTitles
        Dim objLUTitle As clsLUTitle
        Dim strMessage As String = ""
        Dim strP46Declaration As String = ""
        Dim objLUNICodes As New clsLUNICodes
        Dim objLUPayMethods As New clsLUPaymentMethods
        Dim objLUPayrollStatuses As New clsLUPayrollStatuss
        Dim objLUPayFrequencies As New clsLUPayFrequencys
        Dim objDepartments As New clsDepartments
        ' The company's bank accounts, passed to ReturnBankAccount to find an existing account by
        ' number. The bank step replaces it with fresh selections while a row is processed.
        Dim objBankAccounts As New clsBankAccounts
        Dim objLUBanks As New clsLUBanks
        Dim objLUBanks2 As New clsLUBanks
        ' Bank details are captured by fields 37 to 42 and only acted on at field 43, once the
        ' whole bank group has been read.
        Dim strBankName As String = ""
        Dim strBankSortCode As String = ""
        Dim strBankBranch As String = ""
        Dim strBankAccountNo As String = ""
        Dim strBankAccountName As String = ""
        Dim strBSocRollNo As String = ""
        Dim strBOBSAutopayNo As String = ""
        Dim objLUBank As New clsLUBank
        Dim objResultBanks As New clsBankAccounts
        Dim objBankAccount As clsBankAccount
        ' Key of the bank account chosen for the current row. It is set to -1 before each lookup
        ' so that "nothing found" can be told apart from a real key.
        Dim intBankAccountId As Integer
        ' Written by field 49. Field 28 runs earlier in the same row, so when field 28 calls
        ' ReturnEffectiveDate it uses whatever value this variable holds at that moment.
        Dim strOrigPayFrequency As String = ""
        Dim strPayMethod As String = ""
        Dim objDivisions As New clsDivisions
        Dim objLocations As New clsLocations
        Dim objCompany As New clsCompany
        Dim objCompanys As New clsCompanys
        Dim strCSVFilePath As String = ""
        Dim strArchiveFilePath As String = ""
        Dim strImportDirectory As String = ""
        Dim strFileName As String = ""
        ' Copies of the incoming and stored staff numbers with leading zeros stripped. They are
        ' used only to decide whether the stored staff number really changes.
        Dim strNewStaffNo As String = ""
        Dim strOldStaffNo As String = ""
        Dim strSalaried As String = ""
        Dim objPayHistorys As New clsPayHistorys
        Dim objTempPayHistory As clsPayHistory
        ' In vblnCompRef mode each row carries its own client code. The company is only re-queried
        ' when that code differs from the previous row's, so consecutive rows for the same client
        ' reuse the loaded lists.
        Dim strClientNumber As String = ""
        Dim strLastClient As String = ""
        Dim strRegistration As String = ""
        Dim strStaffNo As String = ""
        Dim strSurname As String = ""
        Dim objP46Declarations As New clsP46Declarations
        ' Declared for building a P46 declaration after a new employee is inserted.
        Dim objP46Declaration As clsP46Declaration
        Dim strAnomalies As String = ""
        Dim strEmployeeFullName As String = ""
        Dim strEmployeeRef As String = ""
        Dim objPreviousEmployment As New clsPreviousEmployment
        Dim objPreviousEmployments As New clsPreviousEmployments
        ' Set by field 56 when the employee already has a new tax code and the file leaves it
        ' blank. Field 58 then leaves the new-code effective date alone.
        Dim blnCopyNewP11Tax As Boolean = False
        Dim blnCopyPayDate As Boolean = False
        Dim strTaxDistrictCode As String = ""
        ' Leave date used for the previous-employment row. It starts at the default sentinel and
        ' only field 79 replaces it with a parsed date.
        Dim dtmLeaveDate As Date = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        Dim strLastTaxCode As String = ""
        ' Fields 80 to 86 fill these split-tax values. The previous-employment step copies them
        ' onto the PreviousEmployment row and feeds them to P45Check.
        Dim blnCumTaxBasis As Boolean = False
        Dim strTaxRef As String = ""
        Dim blnSplitTaxCodeWeekly As Boolean = False
        Dim blnSplitTaxCodeNoPayApril As Boolean = False
        Dim lngSplitTaxCodeLastPeriod As Long = 0
        Dim blnStudentLoan As Boolean = False
        ' The frequency text handed to P45Check. It stays "Monthly" unless field 84 says Y, which
        ' switches it to "Weekly".
        Dim strSplitTaxCodeFrequency As String = "Monthly"

        Dim strValue As String
        Dim strLine As String
        Dim strFieldTag As String
        Dim strFullAnomalies As String
        Dim objTaxDistricts As clsTaxDistricts
        Dim objTaxDistrict As clsTaxDistrict
        Dim objReportValues As clsReportValues
        Dim colValues As Collection
        Dim dtmToday As Date
        Dim objReader As StreamReader
        Dim eCaught As ErrObject

        ' Line count from the first read of the file. The trace for a header plus three data rows
        ' is: the loop runs four times (three lines, then Nothing) and the decrement leaves 3.
        Dim intCount As Integer
        Dim intEmployeesCreated As Integer
        Dim intEmployeeError As Integer
        Dim intEmployeesUpdated As Integer
        Dim intDivisionId As Integer
        ' Primary key of the employee matched by staff number. A positive value counts as a match
        ' even when the identify call itself returned False.
        Dim intKeyField As Integer
        Dim intLocationId As Integer
        Dim intTitleId As Integer
        ' Keys of the "Mr" and "Mrs" title rows, found once per company pass. The gender field
        ' uses intMrs to move a new female employee off a defaulted "Mr" title.
        Dim intMr As Integer
        Dim intMrs As Integer
        Dim intVPDBNameId As Integer
        Dim intDepartmentId As Integer
        Dim intBankId As Integer
        Dim intNICodeId As Integer
        Dim intPayFrequencyId As Integer
        Dim intPayMethodId As Integer
        Dim intPayrollStatusId As Integer
        Dim intUpdatedBankId As Integer
        Dim intFieldNumber As Integer
        Dim intIntroduced As Integer
        Dim intLoop As Integer
        ' Position just past the current field's text in strLine: the comma that ends it, or one
        ' past a closing quote. After each field the line is cut at this position.
        Dim intPosition As Integer
        ' Incremented when a leaver status is imported as Active for lack of a leave date, and
        ' when an unknown business type defaults to Sole Trader.
        Dim lngLeavers As Long
        ' Cached key of the tax district described as "(None)". It stays 0 until the first search
        ' finds that district, after which later rows skip the full district scan.
        Dim lngDistrictNone As Long
        ' Number of comma-separated tokens on the current line. Fields 71 to 86 are only applied
        ' when the line holds at least that many tokens, so shorter lines in an older layout still
        ' import their first 70 fields.
        Dim lngValue As Long
        Dim lngAnomaliesPurged As Long
        Dim dblNewValue As Double
        Dim dblPayRate As Double
        Dim dblSalary As Double
        Dim dblStdHours As Double
        ' P45 gross pay and tax from fields 34 and 35. They are reset at the start of every row,
        ' and later fields (80, 84, 86) test the gross figure to require the split-tax details.
        Dim dblTempP45GP As Double
        Dim dblTempP45Tax As Double
        Dim dtmPayEffectiveDate As Date
        Dim bTaxCodeConvert As Boolean
        Dim blnNewEmployee As Boolean
        Dim blnOKToUpdateEmployeeFromLine As Boolean
        Dim bNewLUBank As Boolean
        ' Set when field 1 has already logged a company-reference anomaly for this row. The final
        ' error branch checks it so the row is not counted or logged twice.
        Dim blnErrorReported As Boolean
        Dim blnPayHistoryUpdated As Boolean
        ' blnEmployeeError rejects the whole row, so nothing is saved. blnFatalError only marks a
        ' warning for the current field and is cleared at the start of every field.
        Dim blnEmployeeError As Boolean
        Dim blnFatalError As Boolean
        Dim blnFirstRecord As Boolean
        Dim blnFound As Boolean
        Dim blnPrevEmpSaved As Boolean
        Dim blnNewPreviousEmployment As Boolean = False
        Dim blnOK As Boolean
        ' Taken from the SearchAllCompaniesForEmployee setting. When true, and vblnCompRef is
        ' false, every selectable company is processed and the archive file name omits the company
        ' name.
        Dim blnAutoEnrolmentFunctionality As Boolean

        ' Any runtime error jumps to ErrorHandler, which closes the reader and re-raises. The
        ' whole import then stops rather than skipping the bad row. This includes a failed
        ' implicit conversion of a field value, such as non-numeric text in field 22 reaching
        ' CDbl.
        On Error GoTo ErrorHandler

        colValues = New Collection
        dtmToday = Today
        blnOK = True
        blnEmployeeError = False

        ' By default earlier anomaly records are purged first, so the anomaly report only reflects
        ' this run. blnOK is overwritten by many later calls, so this result does not survive to
        ' the return value on its own.
        If vblnPurgeAnomalies Then
            blnOK = gobjCYRITO.TorteTecPurgeAnomalies(gobjGlobalData.CurrentUser.PKUser, lngAnomaliesPurged)
        End If

        ' The wait cursor is restored to the arrow only on the normal exit path at the end of the
        ' function.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        blnAutoEnrolmentFunctionality = gobjGlobalData.CurrentConfiguration.SearchAllCompaniesForEmployee
        objCompanys = New clsCompanys

        ' In client-code mode the loop is seeded with a single copy of the current company so the
        ' file is read exactly once. Each row then switches objCompany itself from its client
        ' code. The label text is kept in strRegistration as a prefix for the final summary.
        If vblnCompRef Then
            objCompany = objCompanys.Add("")
            blnOK = gobjCYRITO.CopyTableObjectValues("Company", gobjGlobalData.CurrentCompany, objCompany)
            intIntroduced = 1

            strRegistration = rlblInfo.Text & ChrW(13) & ChrW(10)
        Else

            ' With SearchAllCompaniesForEmployee on, every company returned by
            ' TorteTecSelectCompanies gets its own pass over the whole file. Otherwise only a copy
            ' of the current company is processed.
            If blnAutoEnrolmentFunctionality Then
                blnOK = gobjCYRITO.TorteTecSelectCompanies(objCompanys)
            Else
                objCompany = objCompanys.Add("")
                blnOK = gobjCYRITO.CopyTableObjectValues("Company", gobjGlobalData.CurrentCompany, objCompany)
            End If

        End If

        ' One full pass over the file for each company in the collection. The created, updated and
        ' error counters are never reset between passes, so the final summary totals all passes.
        For Each objCompany In objCompanys.CollectionObj

            ' Lookup tables are reloaded at the start of each company pass. The Mr and Mrs keys
            ' are picked out by exact title text.
            SelectLUTitleRecords(objLUTitles)
            For Each objLUTitle In objLUTitles.CollectionObj
                If objLUTitle.Title = "Mr" Then
                    intMr = objLUTitle.PKLUTitle
                ElseIf objLUTitle.Title = "Mrs" Then
                    intMrs = objLUTitle.PKLUTitle
                End If
            Next objLUTitle
            SelectLUNICodeRecords(objLUNICodes)
            SelectLUBankRecords(objLUBanks)
            SelectLUPaymentMethodRecords(objLUPayMethods)
            SelectLUPayrollStatusRecords(objLUPayrollStatuses)
            SelectLUPayFrequencyRecords(objLUPayFrequencies)

            ' Outside client-code mode the company is fixed for the pass, so its employees, bank
            ' accounts, departments, divisions and locations are loaded once here. Client-code
            ' mode loads them per row when the code changes.
            If vblnCompRef = False Then

                objEmployeesForCompany = New clsEmployeesForCompanys
                '	removes employees from previous company to prevent duplicate staff no's
                blnOK = gobjCYRITO.TorteTecSelectEmployeesForCompany(objCompany.PKCompany, True, objEmployeesForCompany)

                SelectBankAccountforCompanyRecords(objBankAccounts, objCompany.PKCompany)
                SelectDepartmentRecordsByCompany(objDepartments, objCompany.PKCompany)
                SelectDivisionRecordsforCompany(objDivisions, objCompany.PKCompany)
                SelectLocationRecordsforCompany(objLocations, objCompany.PKCompany)
            End If

            ' First read of the file, used only to count lines. The opening ReadLine takes the
            ' header, and each loop iteration reads one more line until Nothing is returned.
            objReader = New StreamReader(vstrFilePath)
            strLine = objReader.ReadLine()

            Do While Not (strLine Is Nothing)

                strLine = objReader.ReadLine()
                intCount += 1

            Loop
            ' The last iteration counted the Nothing read, so one is taken off. A header plus
            ' three rows therefore gives 3.
            intCount -= 1

            ' The counting reader is released before a second reader is opened on the same path
            ' for the real import.
            objReader.Dispose()
            objReader.Close()
            objReader = Nothing

            objReader = New StreamReader(vstrFilePath)
            ' This first ReadLine consumes the header. The loop reads a fresh line at the top of
            ' each iteration, so the header is never parsed as an employee.
            strLine = objReader.ReadLine()

            With objReader

                blnFirstRecord = True

                ' Each iteration handles one data row. Per-row P45 figures, the
                ' new-previous-employment flag, the row error flag and the P46 option are cleared
                ' first so nothing carries over from the previous row.
                Do While Not (strLine Is Nothing)
                    dblTempP45GP = 0
                    dblTempP45Tax = 0
                    blnNewPreviousEmployment = False
                    blnEmployeeError = False
                    strP46Declaration = ""

                    ' Both branches read the next line and leave the loop at end of file.
                    ' blnFirstRecord only records that the first data row has been reached.
                    If blnFirstRecord Then
                        blnFirstRecord = False

                        strLine = objReader.ReadLine()

                        If strLine Is Nothing Then
                            Exit Do
                        End If
                    Else
                        strLine = objReader.ReadLine()

                        If strLine Is Nothing Then
                            Exit Do
                        End If
                    End If

                    ' In client-code mode the row is pre-scanned with a plain comma split to pick
                    ' out the client code (field 61). Fields 1, 3 and 4 are also joined into a
                    ' label for the anomaly message used when that code is missing.
                    If vblnCompRef Then

                        strValueLine = strLine
                        strClientNumber = ""

                        ' GetNextStr is called repeatedly on strValueLine, taking one
                        ' comma-separated token per call. This pre-scan does not treat quoted
                        ' fields specially.
                        For intFieldNumber = 1 To 86
                            strValue = GetNextStr(strValueLine, ",")

                            If intFieldNumber = 61 Then
                                strClientNumber = strValue

                                ' A blank client code rejects the row and logs the staff label
                                ' built so far under "Unknown Company". Field 61 comes after
                                ' fields 1 to 5 in this pass, so the label is already complete
                                ' when the message is built.
                                If strClientNumber = "" Then
                                    strMessage = "*********** Employee " & strStaffNo & " - Company Ref Number not provided"
                                    strStaffNo = ""
                                    blnEmployeeError = True
                                    blnFatalError = True

                                    If objEmployee Is Nothing Then
                                        strEmployeeFullName = ""
                                        strEmployeeRef = ""
                                    End If

                                    blnOK = InsertReportPayAnomalyRecord(strEmployeeFullName, strEmployeeRef, strMessage, "Unknown Company", "", "")

                                End If

                            ElseIf intFieldNumber = 1 Then
                                strStaffNo = strValue
                            ElseIf intFieldNumber = 3 Then
                                strStaffNo = strStaffNo & " " & strValue
                            ElseIf intFieldNumber = 4 Then
                                strStaffNo = strStaffNo & ", " & strValue
                                strSurname = strValue
                            ElseIf intFieldNumber = 5 Then
                                strSurname = strSurname & " " & strValue
                            End If

                        Next

                        ' A new client code triggers a company search by exact client-code match.
                        ' When it finds nothing, objCompanys is left as the new empty collection,
                        ' and the check below rejects the row.
                        If strLastClient <> strClientNumber Then

                            objCompanys = New clsCompanys
                            If gobjCYRITO.TorteTecSelectCompanyforClientCodeSearch( _
                              objCompanys, gobjGlobalData.CurrentUser.PKUser, _
                              clsQTACBL.TorteTecSearchField.qgSearchFieldClientCode, _
                              clsQTACBL.TorteTecSearchComparison.qgSearchComparisonEquals, _
                              strClientNumber) Then
                                ' The first company that matches the client code is used. Its
                                ' employees and company-level lists are then reloaded so staff
                                ' numbers and lookups resolve within that company.
                                objCompany = objCompanys.Item(1)
                                objEmployeesForCompany = New clsEmployeesForCompanys
                                blnOK = gobjCYRITO.TorteTecSelectEmployeesForCompany(objCompany.PKCompany, True, objEmployeesForCompany)
                                SelectBankAccountforCompanyRecords(objBankAccounts, objCompany.PKCompany)
                                SelectDepartmentRecordsByCompany(objDepartments, objCompany.PKCompany)
                                SelectDivisionRecordsforCompany(objDivisions, objCompany.PKCompany)
                                SelectLocationRecordsforCompany(objLocations, objCompany.PKCompany)
                            End If

                        End If

                        strLastClient = strClientNumber

                    End If

                    '	Quick count of fields to check and make sure 86 columns have been sent
                    lngValue = 0
                    ' Token-count trace: for "a,b,c" the first call takes "a", the loop takes "b"
                    ' and "c" (count 2), and the extra increment gives 3. lngValue therefore
                    ' equals the number of comma-separated tokens on the line.
                    strValueLine = strLine
                    strValue = GetNextStr(strValueLine, ",")

                    Do While strValueLine <> vbNullString

                        strValue = GetNextStr(strValueLine, ",")
                        lngValue += 1
                    Loop
                    '	increment once to account for difference
                    lngValue += 1

                    ' In client-code mode an empty or missing company collection after the lookup
                    ' rejects the row as "Company Ref Number can not be found".
                    If vblnCompRef Then
                        If Not objCompanys Is Nothing Then

                            If objCompanys.Count = 0 Then
                                blnEmployeeError = True
                                blnFatalError = True
                                strMessage = "Employee's Company Ref Number can not be found."
                            End If

                        Else
                            blnEmployeeError = True
                            blnFatalError = True
                            strMessage = "Employee's Company Ref Number can not be found."

                        End If

                    End If

                    ' In client-code mode a row with no client code skips field parsing entirely.
                    ' It goes straight to the error branch with the flags set during the pre-scan.
                    If Len(strClientNumber) = 0 And vblnCompRef Then
                    Else

                        ' Fields are consumed from the front of strLine one at a time. After each
                        ' field the line is cut past its delimiter, so the Select Case below
                        ' always sees field N's text.
                        For intFieldNumber = 1 To 86

                            blnFatalError = False
                            strValueLine = ""
                            ' A field that starts with a double quote may contain commas. The text
                            ' is taken up to the closing quote instead of the first comma, and the
                            ' quotes are then stripped.
                            strFieldTag = Strings.Left(strLine, 1)

                            intPosition = InStr(1, strLine, ",")

                            If intPosition > 0 Then
                                strValueLine = Strings.Left(strLine, intPosition - 1)
                            Else
                                strValueLine = strLine
                            End If

                            If strFieldTag = """" Then

                                ' Trace for the line "Smith, J",x: the first comma is at 7, the
                                ' closing quote is found at 10, the field becomes "Smith, J" after
                                ' stripping quotes, intPosition becomes 11, and the cut below
                                ' leaves "x".
                                If intPosition = 0 Then
                                Else
                                    intPosition = InStr(2, strLine, """")

                                    If intPosition > 0 Then
                                        strValueLine = Strings.Left(strLine, intPosition)
                                        intPosition += 1
                                    End If

                                End If

                                strValueLine = Replace(strValueLine, """", "")
                            End If

                            ' Field 1 (staff number) decides which employee the rest of the row
                            ' applies to. It either loads the matched record or creates a new
                            ' object with defaults.
                            If intFieldNumber = 1 Then
                                strValueLine = Trim$(strValueLine)
                                blnErrorReported = False

                                ' In client-code mode a row already flagged in error is counted
                                ' and logged here. It is marked as reported, and the remaining 85
                                ' fields are skipped.
                                If blnEmployeeError And vblnCompRef Then
                                    intEmployeeError += 1
                                    If objEmployee Is Nothing Then
                                        strEmployeeFullName = ""
                                        strEmployeeRef = ""
                                    Else
                                        strEmployeeFullName = objEmployee.Surname & " " & objEmployee.Forenames
                                        strEmployeeRef = objEmployee.StaffNo
                                    End If
                                    strMessage = "*********** Employee " & strEmployeeRef & " " & strEmployeeFullName & " - Company Ref Number not provided"
                                    blnOK = InsertReportPayAnomalyRecord(strEmployeeFullName, strEmployeeRef, strMessage, "Unknown Company", "", "")
                                    blnErrorReported = True
                                    Exit For
                                End If

                                ' The match is by staff number within the current company's
                                ' employee list. intKeyField receives the matched employee's key.
                                blnFound = IdentifyEmployeeRecordByStaffNo(strValueLine, objEmployeesForCompany, intKeyField, blnOKToUpdateEmployeeFromLine)

                                If intKeyField > 0 Then
                                    blnFound = True
                                End If

                                If blnFound Then
                                    '	Update record
                                    blnNewEmployee = False
                                    ' A matched employee is reloaded from the database by key, so
                                    ' the row's changes are applied over the stored values. Blank
                                    ' fields for existing employees generally leave those values
                                    ' untouched.
                                    objEmployees = New clsEmployees
                                    If gobjCYRITO.TorteTecSelectEntity("Employee", intKeyField, objEmployees) Then
                                        objEmployee = objEmployees.Item(1)
                                    End If

                                Else

                                    ' A new employee starts with every date column at the default
                                    ' sentinel, today's creation date, and the current company.
                                    ' Its division, location and department come from
                                    ' Identify*Record called with an empty name.
                                    objEmployee = New clsEmployee
                                    With objEmployee
                                        .PayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .CreationDate = Today
                                        .ModificationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .P45EnteredDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .P453Received = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .P46Received = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .NewTaxCodeEffectiveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .SLoanStopDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .EffectiveDateOfCurrentTaxCode = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .P45EnteredDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .WorkerPostponeDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .JobholderOptOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .OptInEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .EmpPostponementEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .DateEmpLastOptedOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .DateEmpCeasedContribs = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .EJPostponementDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .ContractualEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        .FKCompany = objCompany.PKCompany

                                        IdentifyDivisionRecord("", objDivisions, intDivisionId, objCompany.PKCompany)
                                        .FKDivision = intDivisionId
                                        IdentifyLocationRecord("", objLocations, intLocationId, objCompany.PKCompany)
                                        .FKLocation = intLocationId
                                        IdentifyDepartmentRecord("", objDepartments, intDepartmentId, objCompany.PKCompany)
                                        .FKDepartment = intDepartmentId

                                        ' The VPDB name key is only assigned when
                                        ' TorteTecSelectPrimaryKeyNone succeeds for the company.
                                        ' Otherwise FKLUVPDBName keeps its initial value.
                                        If gobjCYRITO.TorteTecSelectPrimaryKeyNone("LUVPDBName", objCompany.PKCompany, intVPDBNameId) = True Then
                                            .FKLUVPDBName = intVPDBNameId
                                        End If

                                        .QPayMode = True
                                    End With

                                    blnNewEmployee = True

                                End If
                            End If

                            Select Case intFieldNumber

                                Case 1
                                    ' An over-long staff number is cut to 20 characters and
                                    ' flagged as a warning. Import of the row continues.
                                    If Len(strValueLine) > 20 Then
                                        strValueLine = Strings.Left(strValueLine, 20)
                                        blnFatalError = True
                                        strMessage = "Staff number truncated to 20 characters."
                                        strAnomalies = strMessage
                                    End If

                                    If Len(strValueLine) > 0 Then
                                        strNewStaffNo = strValueLine
                                        strOldStaffNo = objEmployee.StaffNo

                                        ' Leading zeros are stripped from both numbers before
                                        ' comparing, so "00123" and "123" count as the same and
                                        ' the stored value is not rewritten. When they differ, the
                                        ' stored number becomes the raw field text, zeros
                                        ' included. The loop bound is fixed at the starting
                                        ' length, so an all-zero number reduces to "".
                                        For intLoop = 1 To Len(strNewStaffNo)
                                            If Strings.Left(strNewStaffNo, 1) = "0" Then
                                                strNewStaffNo = Strings.Right(strNewStaffNo, Len(strNewStaffNo) - 1)
                                            Else
                                                Exit For
                                            End If
                                        Next

                                        For intLoop = 1 To Len(strOldStaffNo)
                                            If Strings.Left(strOldStaffNo, 1) = "0" Then
                                                strOldStaffNo = Strings.Right(strOldStaffNo, Len(strOldStaffNo) - 1)
                                            Else
                                                Exit For
                                            End If
                                        Next

                                        If strNewStaffNo = strOldStaffNo Then
                                        Else
                                            objEmployee.StaffNo = strValueLine
                                            ' Under the UseSystemDate setting the email password
                                            ' follows the staff number whenever the staff number
                                            ' changes.
                                            If gobjGlobalData.CurrentConfiguration.UseSystemDate Then
                                                objEmployee.EmailPassword = objEmployee.StaffNo
                                            End If
                                        End If

                                        ' Under the RenretroCouncil setting, an employee with no
                                        ' IRPRNumber takes the staff number as its IRPRNumber.
                                        If Not (objEmployee.StaffNo = "") And objEmployee.IRPRNumber = "" And gobjGlobalData.CurrentConfiguration.RenretroCouncil Then
                                            objEmployee.IRPRNumber = objEmployee.StaffNo
                                        End If
                                    End If

                                Case 2
                                    strValueLine = Trim$(strValueLine)

                                    ' A new employee with no title defaults to "Mr". Dots are
                                    ' removed so "Mrs." matches the "Mrs" lookup row.
                                    If Trim$(strValueLine) = "" And blnNewEmployee Then
                                        strValueLine = "Mr"
                                    End If

                                    strValueLine = Replace(strValueLine, ".", "")

                                    If Len(Trim(strValueLine)) > 0 Then

                                        ' An unknown title rejects the row. FKLUTitle is still
                                        ' assigned whatever key intTitleId holds after the lookup.
                                        If Not IdentifyLUTitleRecord(strValueLine, objLUTitles, intTitleId) Then
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Invalid title for employee"
                                            strAnomalies = strMessage
                                        End If

                                        objEmployee.FKLUTitle = intTitleId

                                    End If

                                Case 3
                                    strValueLine = Trim$(strValueLine)

                                    ' Names longer than 50 characters are cut to 50 with a
                                    ' warning. Either way the name is checked by ValidateName
                                    ' against the letters, apostrophe and hyphen listed; a failure
                                    ' rejects the row.
                                    If Len(strValueLine) > 50 Then
                                        objEmployee.Surname = Strings.Left(strValueLine, 50)
                                        blnFatalError = True
                                        strMessage = "Surname truncated to 50 characters."

                                        If gobjCYRITO.ValidateName(Trim$(objEmployee.Surname), "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-") = False Then
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Surname contains an invalid character for staff number " & objEmployee.StaffNo
                                            strAnomalies = strMessage
                                        End If
                                    Else
                                        ' For an existing employee a blank surname leaves the
                                        ' stored surname unchanged. For a new employee the blank
                                        ' is stored and then validated.
                                        If Len(Trim$(strValueLine)) > 0 Or blnNewEmployee = True Then

                                            objEmployee.Surname = strValueLine

                                            If gobjCYRITO.ValidateName(Trim$(objEmployee.Surname), "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-") = False Then
                                                blnEmployeeError = True
                                                blnFatalError = True
                                                strMessage = "Surname contains an invalid character for staff number " & objEmployee.StaffNo
                                                strAnomalies = strMessage
                                            End If

                                        End If
                                    End If

                                Case 4
                                    strValueLine = Trim$(strValueLine)

                                    If Len(strValueLine) > 50 Then
                                        objEmployee.Forenames = Strings.Left(strValueLine, 50)
                                        blnFatalError = True
                                        strMessage = "Forenames truncated to 50 characters."

                                        If gobjCYRITO.ValidateName(Trim$(objEmployee.Forenames), "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-") = False Then
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Forenames contains an invalid character for staff number " & objEmployee.StaffNo
                                            strAnomalies = strMessage
                                        End If
                                    Else
                                        ' Forenames follow the same rules as surname: a
                                        ' 50-character limit, blank kept for existing employees,
                                        ' and character validation that rejects the row.
                                        If Len(Trim$(strValueLine)) > 0 Or blnNewEmployee Then
                                            objEmployee.Forenames = strValueLine

                                            If gobjCYRITO.ValidateName(Trim$(objEmployee.Forenames), "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-") = False Then
                                                blnEmployeeError = True
                                                blnFatalError = True
                                                strMessage = "Forename contains an invalid character for staff number " & objEmployee.StaffNo
                                                strAnomalies = strMessage
                                            End If

                                        End If
                                    End If

                                    ' The label is refreshed and DoEvents lets the form repaint
                                    ' during a long import. The employee name shown is the one
                                    ' built from fields 3 and 4 of this row.
                                    rlblInfo.Text = vbCrLf & "Processing " & objEmployee.StaffNo & " " & objEmployee.Forenames & " " & objEmployee.Surname
                                    System.Windows.Forms.Application.DoEvents()

                                Case 5
                                    strValueLine = Trim$(strValueLine)
                                    If Len(strValueLine) > 60 Then
                                        strValueLine = Strings.Left(strValueLine, 60)
                                        blnFatalError = True
                                        strMessage = "Salutation truncated to 60 characters."
                                        strAnomalies = strMessage
                                    End If

                                    ' With vblnMamut the fifth field is appended to the forenames
                                    ' and validated with the same character set. Otherwise it is
                                    ' the salutation, stored only when not blank.
                                    If vblnMamut Then
                                        If Len(Trim$(strValueLine)) > 0 Or blnNewEmployee Then
                                            objEmployee.Forenames = objEmployee.Forenames & " " & strValueLine

                                            If gobjCYRITO.ValidateName(Trim$(strValueLine), "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-") = False Then
                                                blnEmployeeError = True
                                                blnFatalError = True
                                                strMessage = "Forename contains an invalid character for staff number " & objEmployee.StaffNo
                                                strAnomalies = strMessage
                                            End If

                                        End If

                                        rlblInfo.Text = vbCrLf & "Processing " & objEmployee.StaffNo & " " & objEmployee.Forenames & " " & objEmployee.Surname

                                    Else
                                        If Len(Trim$(strValueLine)) > 0 Then
                                            objEmployee.Salutation = strValueLine

                                        End If
                                    End If

                                Case 6
                                    strValueLine = Trim$(strValueLine)

                                    ' Gender is taken from the first letter: M or blank-for-new
                                    ' gives 0, and F gives 1. Any other value leaves the stored
                                    ' gender unchanged.
                                    If Trim$(strValueLine) = "" And blnNewEmployee Then
                                        objEmployee.Gender = 0
                                    ElseIf Strings.Left(strValueLine, 1) = "M" Then
                                        objEmployee.Gender = 0
                                    ElseIf Strings.Left(strValueLine, 1) = "F" Then
                                        objEmployee.Gender = 1
                                    End If

                                    objResultLUTitles = New clsLUTitles

                                    ' The employee's current title is read back by key so it can
                                    ' be checked against the gender just parsed. A new female
                                    ' employee whose title row is "Mr" is moved to the "Mrs" key.
                                    If gobjCYRITO.TorteTecSelectEntity("LUTitle", objEmployee.FKLUTitle, objResultLUTitles) Then

                                        If blnNewEmployee And objEmployee.Gender = 1 And objResultLUTitles.Item(1).Title = "Mr" Then
                                            objEmployee.FKLUTitle = intMrs
                                        End If

                                        ' Gender 1 accepts only the female-compatible titles
                                        ' listed, and other genders only the male-compatible list.
                                        ' Dr, Prof, Rev, Rt.Hon., Cllr and "(None)" appear in both
                                        ' lists; anything outside the list rejects the row.
                                        If objEmployee.Gender = 1 Then

                                            If objResultLUTitles.Item(1).Title <> "Mrs" And _
                                              objResultLUTitles.Item(1).Title <> "Miss" And _
                                              objResultLUTitles.Item(1).Title <> "Ms" And _
                                              objResultLUTitles.Item(1).Title <> "Dr" And _
                                              objResultLUTitles.Item(1).Title <> "Prof" And _
                                              objResultLUTitles.Item(1).Title <> "Rev" And _
                                              objResultLUTitles.Item(1).Title <> "Lady" And _
                                              objResultLUTitles.Item(1).Title <> "Duchess" And _
                                              objResultLUTitles.Item(1).Title <> "Princess" And _
                                              objResultLUTitles.Item(1).Title <> "Rt.Hon." And _
                                              objResultLUTitles.Item(1).Title <> "Cllr" And _
                                              objResultLUTitles.Item(1).Title <> "Dame" And _
                                              objResultLUTitles.Item(1).Title <> "(None)" Then

                                                blnEmployeeError = True
                                                blnFatalError = True
                                                strMessage = "Title and Gender incompatible"
                                                strAnomalies = strMessage

                                            End If
                                        Else
                                            If objResultLUTitles.Item(1).Title <> "Mr" And _
                                              objResultLUTitles.Item(1).Title <> "Dr" And _
                                              objResultLUTitles.Item(1).Title <> "Prof" And _
                                              objResultLUTitles.Item(1).Title <> "Sir" And _
                                              objResultLUTitles.Item(1).Title <> "Rev" And _
                                              objResultLUTitles.Item(1).Title <> "Lord" And _
                                              objResultLUTitles.Item(1).Title <> "Earl" And _
                                              objResultLUTitles.Item(1).Title <> "Duke" And _
                                              objResultLUTitles.Item(1).Title <> "Prince" And _
                                              objResultLUTitles.Item(1).Title <> "Rt.Hon." And _
                                              objResultLUTitles.Item(1).Title <> "Cllr" And _
                                              objResultLUTitles.Item(1).Title <> "(None)" Then

                                                blnEmployeeError = True
                                                blnFatalError = True
                                                strMessage = "Title and Gender incompatible"
                                                strAnomalies = strMessage

                                            End If

                                        End If

                                    End If

                                Case 7
                                    strValueLine = Trim$(strValueLine)

                                    ' An address over 255 characters is cut and flagged as a
                                    ' warning. A value within the limit that fails
                                    ' ValidateEmailAddress rejects the row.
                                    If Len(strValueLine) > 255 Then
                                        objEmployee.EmailAddress = Strings.Left(strValueLine, 255)
                                        blnFatalError = True
                                        strMessage = "Email Address truncated to 255 characters."
                                        strAnomalies = strMessage

                                        If ValidateEmailAddress(objEmployee.EmailAddress) Then
                                            If Len(Trim$(objEmployee.EmailAddress)) > 0 Then
                                                objEmployee.EmailAddress = objEmployee.EmailAddress
                                            End If
                                        End If
                                    Else
                                        If ValidateEmailAddress(strValueLine) Then
                                            If Len(Trim$(strValueLine)) > 0 Then
                                                objEmployee.EmailAddress = strValueLine
                                            End If
                                        Else
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Email Address contains an invalid character for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                            strAnomalies = strMessage
                                        End If
                                    End If

                                Case 8
                                    strValueLine = Trim$(strValueLine)

                                    ' Address1 is only overwritten by a non-blank value. Address2
                                    ' to Address4 below are overwritten even when blank, so an
                                    ' empty field clears them.
                                    If Len(strValueLine) > 50 Then
                                        objEmployee.Address1 = Strings.Left(strValueLine, 50)
                                        blnFatalError = True
                                        strMessage = "Address1 truncated to 50 characters."
                                        strAnomalies = strMessage

                                    Else
                                        If Len(Trim$(strValueLine)) > 0 Then
                                            objEmployee.Address1 = strValueLine

                                        End If
                                    End If

                                Case 9
                                    strValueLine = Trim$(strValueLine)

                                    If Len(strValueLine) > 50 Then
                                        objEmployee.Address2 = Strings.Left(strValueLine, 50)
                                        blnFatalError = True
                                        strMessage = "Address2 truncated to 50 characters."
                                        strAnomalies = strMessage

                                    Else
                                        objEmployee.Address2 = strValueLine

                                    End If
                                Case 10
                                    strValueLine = Trim$(strValueLine)

                                    If Len(strValueLine) > 50 Then
                                        objEmployee.Address3 = Strings.Left(strValueLine, 50)
                                        blnFatalError = True
                                        strMessage = "Address3 truncated to 50 characters."
                                        strAnomalies = strMessage

                                    Else
                                        objEmployee.Address3 = Trim(strValueLine)

                                    End If
                                Case 11
                                    strValueLine = Trim$(strValueLine)

                                    If Len(strValueLine) > 50 Then
                                        objEmployee.Address4 = Strings.Left(strValueLine, 50)
                                        blnFatalError = True
                                        strMessage = "Address4 truncated to 50 characters."
                                        strAnomalies = strMessage

                                    Else
                                        objEmployee.Address4 = Trim$(strValueLine)

                                    End If

                                Case 12
                                    strValueLine = Trim$(strValueLine)

                                    ' Postcode (9 characters) and phone number (20 characters) are
                                    ' cut with a warning when too long. A blank value keeps the
                                    ' stored one.
                                    If Len(strValueLine) > 9 Then
                                        objEmployee.Postcode = Strings.Left(strValueLine, 9)
                                        blnFatalError = True
                                        strMessage = "Postcode truncated to 9 characters."
                                        strAnomalies = strMessage
                                    Else
                                        If Len(Trim$(strValueLine)) > 0 Then
                                            objEmployee.Postcode = strValueLine
                                        End If
                                    End If

                                Case 13
                                    strValueLine = Trim$(strValueLine)

                                    If Len(strValueLine) > 20 Then
                                        objEmployee.PhoneNumber = Strings.Left(strValueLine, 20)
                                        blnFatalError = True
                                        strMessage = "Phone Number truncated to 20 characters."
                                        strAnomalies = strMessage
                                    Else
                                        If Len(Trim$(strValueLine)) > 0 Then
                                            objEmployee.PhoneNumber = strValueLine
                                        End If
                                    End If

                                Case 14
                                    strValueLine = Trim$(strValueLine)

                                    ' Marital status is matched ignoring case against four words.
                                    ' A blank value gives Single for a new employee; anything
                                    ' unrecognised leaves the stored status.
                                    If UCase(strValueLine) = UCase("Divorced") Then
                                        objEmployee.MaritalStatus = clsQTACBL.TorteTecMaritalStatusEnum.qgMaritalDivorced
                                    ElseIf UCase(strValueLine) = UCase("Married") Then
                                        objEmployee.MaritalStatus = clsQTACBL.TorteTecMaritalStatusEnum.qgMaritalMarried
                                    ElseIf UCase(strValueLine) = UCase("Single") Then
                                        objEmployee.MaritalStatus = clsQTACBL.TorteTecMaritalStatusEnum.qgMaritalSingle
                                    ElseIf UCase(strValueLine) = UCase("Widowed") Then
                                        objEmployee.MaritalStatus = clsQTACBL.TorteTecMaritalStatusEnum.qgMaritalWidowed
                                    ElseIf Trim(strValueLine) = "" And blnNewEmployee Then
                                        objEmployee.MaritalStatus = clsQTACBL.TorteTecMaritalStatusEnum.qgMaritalSingle
                                    End If

                                Case 15
                                    strValueLine = Trim$(strValueLine)

                                    If IsDate(strValueLine) Then

                                        ' Today minus the birth date is compared as OLE Automation
                                        ' day counts: a span under 5840 days is reported as a
                                        ' warning. The date is still stored either way.
                                        If System.DateTime.FromOADate(Now.ToOADate - CDate(strValueLine).ToOADate) < System.DateTime.FromOADate(5840) Then
                                            blnFatalError = True
                                            strMessage = "Date of Birth is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If
                                        objEmployee.DOB = CDate(strValueLine)
                                    Else
                                        ' A blank or unparseable birth date is only acted on for
                                        ' new employees. They get the default sentinel and a
                                        ' warning, while existing employees keep their stored
                                        ' date.
                                        If strValueLine = "" And blnNewEmployee Then

                                            objEmployee.DOB = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            blnFatalError = True
                                            strMessage = "Date of Birth null for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                            strAnomalies = strMessage
                                        Else
                                            If blnNewEmployee Then

                                                objEmployee.DOB = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                blnFatalError = True
                                                strMessage = "Date of Birth is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                                strAnomalies = strMessage

                                            End If

                                        End If

                                    End If

                                Case 16
                                    strValueLine = Trim$(strValueLine)

                                    If IsDate(strValueLine) Then

                                        ' A join date before the birth date is a warning only. The
                                        ' join date is still stored.
                                        objEmployee.JoinDate = CDate(strValueLine)

                                        If IsDate(objEmployee.DOB) Then
                                            If objEmployee.JoinDate < objEmployee.DOB Then
                                                blnFatalError = True
                                                strMessage = "Date of Birth must be before Date of Joining Company for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                                strAnomalies = strMessage
                                            End If
                                        End If
                                    Else
                                        If blnNewEmployee Then

                                            objEmployee.JoinDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            blnFatalError = True
                                            strMessage = "Date of Joining null for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If

                                    End If

                                Case 17
                                    strValueLine = Trim$(strValueLine)

                                    ' With vblnMamut the literal "/  /" means no leave date and
                                    ' stores the default sentinel. A real date is stored, and a
                                    ' blank leaves an existing employee's leave date unchanged.
                                    If vblnMamut = True And Trim(strValueLine) = Trim("/  /") Then
                                        objEmployee.LeaveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                                    ElseIf IsDate(strValueLine) Then
                                        objEmployee.LeaveDate = CDate(strValueLine)

                                    ElseIf strValueLine = "" And blnNewEmployee Then
                                        objEmployee.LeaveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                                    Else
                                        If strValueLine = "" Then

                                            System.Windows.Forms.Application.DoEvents()

                                        ElseIf blnNewEmployee Then

                                            objEmployee.LeaveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            blnFatalError = True
                                            strMessage = "Leave Date is in an invalid format for Employee " _
                                                     & objEmployee.StaffNo & " " _
                                                     & objEmployee.Surname & ", " _
                                                     & objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If

                                    End If

                                Case 18
                                    strValueLine = Trim$(strValueLine)

                                    ' Only Y or N change the director flag. A blank value gives
                                    ' False for new employees only.
                                    If UCase(Trim(strValueLine)) = "N" Then
                                        objEmployee.Director = False
                                    ElseIf UCase(Trim(strValueLine)) = "Y" Then
                                        objEmployee.Director = True
                                    ElseIf strValueLine = "" And blnNewEmployee Then
                                        objEmployee.Director = False
                                    End If

                                Case 19
                                    strValueLine = Trim$(strValueLine)

                                    ' The value "0" sets bTaxCodeConvert. Under vblnMamut that
                                    ' value is the only one that avoids resetting the director
                                    ' date to the default.
                                    If Len(strValueLine) > 0 Then
                                        If strValueLine = "0" Then
                                            bTaxCodeConvert = True
                                        End If
                                    End If

                                    ' A stored director date outside the fixed window in this
                                    ' condition is reset to the default, and the field value is
                                    ' then applied.
                                    If CDate2Julian(objEmployee.DirectorDate) < CDate2Julian("06/04/2018") _
                                        Or CDate2Julian(objEmployee.DirectorDate) > CDate2Julian("2019-04-05") Then
                                        objEmployee.DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                    End If
                                        ' Under vblnMamut any value other than "0" resets the
                                        ' director date. Otherwise a parseable date is stored, and
                                        ' an unparseable value only warns for new employees.
                                        If vblnMamut = True And bTaxCodeConvert = False Then
                                            objEmployee.DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                                        ElseIf IsDate(strValueLine) Then
                                            objEmployee.DirectorDate = CDate(strValueLine)

                                        ElseIf strValueLine = "" And blnNewEmployee Then

                                            objEmployee.DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                                        Else
                                            If blnNewEmployee Then

                                                objEmployee.DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                blnFatalError = True
                                                strMessage = "Director date is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                                strAnomalies = strMessage

                                            End If

                                        End If

                                    ' Cleared at the end of the field so the "0" marker cannot
                                    ' carry into the next row.
                                    bTaxCodeConvert = False
                                Case 20
                                    strValueLine = Trim$(strValueLine)

                                    ' A tax code over 8 characters is cut with a warning. A blank
                                    ' code gives a new employee the value GetTaxCode returns for
                                    ' the current tax year and leaves an existing employee's code
                                    ' unchanged. Any other value must pass IsValidTaxCode or the
                                    ' row is rejected.
                                    If Len(strValueLine) > 8 Then

                                        objEmployee.CurTaxCode = Strings.Left(strValueLine, 8)

                                        blnFatalError = True
                                        strMessage = "Current Tax Code truncated to 8 characters."
                                        strAnomalies = strMessage

                                    Else
                                        If Len(Trim$(strValueLine)) = 0 And blnNewEmployee Then
                                            objEmployee.CurTaxCode = GetTaxCode(gobjGlobalData.TaxYear)

                                        ElseIf Len(Trim$(strValueLine)) = 0 And blnNewEmployee = False Then
                                        ElseIf IsValidTaxCode(Trim(strValueLine)) Then
                                            objEmployee.CurTaxCode = strValueLine

                                        Else
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Tax code is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If
                                    End If

                                Case 21
                                    strValueLine = Trim$(strValueLine)

                                    ' The cumulative basis defaults to True for new employees. Y
                                    ' and N are matched ignoring case, and other text leaves the
                                    ' stored value.
                                    If Len(Trim$(strValueLine)) = 0 And blnNewEmployee Then

                                        objEmployee.CumulativeTaxBasis = True

                                    ElseIf UCase(Trim$(strValueLine)) = UCase("Y") Then

                                        objEmployee.CumulativeTaxBasis = True

                                    ElseIf UCase(Trim$(strValueLine)) = UCase("Y") Then

                                        objEmployee.CumulativeTaxBasis = True

                                    ElseIf UCase(Trim$(strValueLine)) = UCase("N") Then
                                        objEmployee.CumulativeTaxBasis = False

                                    End If

                                Case 22
                                    strValueLine = Trim$(strValueLine)

                                    ' The file code is mapped to the stored calculation type: 0
                                    ' stays 0, 1 stays 1, and 3 is stored as 2. Other numbers
                                    ' leave the stored type unchanged. Non-numeric text makes CDbl
                                    ' raise, which aborts the import through the error handler.
                                    If vblnMamut Then
                                        objEmployee.CalculationType = 0

                                    ElseIf Len(Trim$(strValueLine)) = 0 And blnNewEmployee Then

                                        objEmployee.CalculationType = 0

                                    ElseIf Len(strValueLine) = 0 Then
                                        objEmployee.CalculationType = 0

                                    ElseIf CDbl(Trim$(strValueLine)) = 0 Then

                                        objEmployee.CalculationType = 0

                                    ElseIf CDbl(Trim$(strValueLine)) = 1 Then

                                        objEmployee.CalculationType = 1

                                    ElseIf CDbl(Trim$(strValueLine)) = 3 Then

                                        objEmployee.CalculationType = 2

                                    End If

                                Case 23
                                    strValueLine = Trim$(strValueLine)

                                    If Len(strValueLine) > 0 Then

                                        objEmployee.NINumber = strValueLine

                                        ' Invalid NI numbers starting "TN" are cleared with a
                                        ' warning, and the row still saves. Every other invalid
                                        ' form rejects the row, with a message picked by shape: a
                                        ' 9-character value ending A to D, any other 8- or
                                        ' 9-character value, or anything else.
                                        If IsValidNINumber(objEmployee.NINumber) = False Then

                                            If Strings.Left(objEmployee.NINumber, 2) = "TN" Then
                                                objEmployee.NINumber = ""
                                                strMessage = "Temporary NI Number not added for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                                strAnomalies = strMessage
                                                blnFatalError = True
                                            ElseIf Len(objEmployee.NINumber) = 9 And (objEmployee.NINumber.EndsWith("A") Or objEmployee.NINumber.EndsWith("B") _
                                                  Or objEmployee.NINumber.EndsWith("C") Or objEmployee.NINumber.EndsWith("D")) Then
                                                strMessage = "Invalid NI number prefix for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                                strAnomalies = strMessage
                                                blnEmployeeError = True

                                            ElseIf Len(objEmployee.NINumber) = 8 Or Len(objEmployee.NINumber) = 9 Then
                                                strMessage = "Last character on NI Number must be a space or a valid character not blank for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                                strAnomalies = strMessage
                                                blnEmployeeError = True
                                            Else
                                                strMessage = "Invalid NI Number for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                                strAnomalies = strMessage
                                                blnEmployeeError = True

                                            End If

                                            blnFatalError = True

                                        Else

                                            ' A "TN" number that passes IsValidNINumber is also
                                            ' dropped, with a warning, so these numbers are never
                                            ' stored.
                                            If Strings.Left(objEmployee.NINumber, 2) = "TN" Then
                                                objEmployee.NINumber = ""
                                                strMessage = "Temporary NI Number not added for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                                strAnomalies = strMessage
                                                blnFatalError = True

                                            End If
                                        End If

                                    ElseIf blnNewEmployee Then
                                        objEmployee.NINumber = ""
                                    End If

                                Case 24
                                    strValueLine = Trim$(strValueLine)

                                    ' A new employee with no NI category defaults to "A". Any
                                    ' letter given must exist in the NI code lookup or the row is
                                    ' rejected.
                                    If Len(Trim$(strValueLine)) = 0 And blnNewEmployee Then
                                        strValueLine = "A"
                                    End If

                                    If Len(Trim$(strValueLine)) > 0 Then
                                        If (IdentifyLUNICodeRecord(Trim$(strValueLine), objLUNICodes, intNICodeId)) Then
                                            objEmployee.FKLUNICode = intNICodeId
                                        Else
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Invalid NI Code Letter for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                            strAnomalies = strMessage
                                        End If
                                    End If

                                Case 25
                                    strValueLine = Trim$(strValueLine)

                                    ' The pay rate is held in dblPayRate for the pay-history step
                                    ' rather than stored on the employee. A non-numeric rate only
                                    ' rejects new employees, and a blank rate leaves 0.
                                    If Len(strValueLine) > 0 Then
                                        If IsNumericNet(strValueLine) Then
                                            dblPayRate = CDbl(strValueLine)
                                        Else

                                            If blnNewEmployee Then
                                                blnEmployeeError = True
                                                blnFatalError = True
                                                strMessage = "Pay rate is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                                strAnomalies = strMessage

                                            End If

                                        End If

                                    Else
                                        dblPayRate = 0
                                    End If

                                Case 26
                                    strValueLine = Trim$(strValueLine)

                                    ' The salaried flag goes to strSalaried as "Y" or "N".
                                    ' Unrecognised text leaves it empty, which the pay-history
                                    ' update treats as "leave Salaried unchanged".
                                    If vblnMamut = True Then
                                        strSalaried = "Y"
                                    ElseIf Len(Trim$(strValueLine)) = 0 And blnNewEmployee Then
                                        strSalaried = "Y"
                                    ElseIf UCase(Trim$(strValueLine)) = UCase("Y") Or UCase(Trim$(strValueLine)) = "Y" Then
                                        strSalaried = "Y"
                                    ElseIf UCase(Trim$(strValueLine)) = UCase("N") Or UCase(Trim$(strValueLine)) = "N" Then
                                        strSalaried = "N"

                                    End If

                                Case 27
                                    strValueLine = Trim$(strValueLine)

                                    ' Salary and standard hours are held for the pay-history step.
                                    ' A non-numeric value rejects the row; a blank leaves 0, which
                                    ' the update path treats as "do not overwrite".
                                    If Len(strValueLine) > 0 Then
                                        If IsNumericNet(strValueLine) Then
                                            dblSalary = CDbl(strValueLine)
                                        Else
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Salary is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If
                                    End If

                                Case 28
                                    strValueLine = Trim$(strValueLine)

                                    If Len(strValueLine) > 0 Then
                                        ' An explicit pay date becomes the pay-history effective
                                        ' date. A non-date value rejects the row.
                                        If IsDate(strValueLine) Then
                                            dtmPayEffectiveDate = CDate(strValueLine)
                                        Else
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Pay date is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If

                                    Else

                                        ' With no pay date and no last tax period, a fixed start
                                        ' date is used. Otherwise ReturnEffectiveDate derives the
                                        ' date from the pay frequency and the employee's last tax
                                        ' period.
                                        If objEmployee.LastTaxWM = 0 Then
                                            dtmPayEffectiveDate = "06/04/2018"
                                            blnCopyPayDate = True

                                        Else
                                            blnCopyPayDate = False
                                            dtmPayEffectiveDate = ReturnEffectiveDate(strOrigPayFrequency, objEmployee.LastTaxWM, objEmployee.FKLUPayFrequency)
                                        End If
                                    End If

                                    ' Any effective date at or before the sentinel check value
                                    ' sets blnCopyPayDate.
                                    If dtmPayEffectiveDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

                                        blnCopyPayDate = True

                                    End If

                                Case 29
                                    strValueLine = Trim$(strValueLine)

                                    If Len(strValueLine) > 0 Then
                                        If IsNumericNet(strValueLine) Then
                                            dblStdHours = CDbl(strValueLine)
                                        Else
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Standard Hours is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If

                                    End If

                                Case 30
                                    strValueLine = Trim$(strValueLine)

                                    ' The current tax period is 0 under vblnMamut or when the
                                    ' field is blank. A new employee also takes the given period
                                    ' as StartPayWM. Non-numeric text rejects the row.
                                    If vblnMamut = True Then
                                        objEmployee.CurTaxPeriodWM = CInt("0")
                                    ElseIf IsNumericNet(strValueLine) = True Then

                                        objEmployee.CurTaxPeriodWM = CInt(strValueLine)
                                        If blnNewEmployee Then
                                            objEmployee.StartPayWM = CInt(strValueLine)
                                        End If
                                    ElseIf Trim(strValueLine) = "" Then
                                        objEmployee.CurTaxPeriodWM = CInt("0")
                                    Else
                                        blnEmployeeError = True
                                        blnFatalError = True
                                        strMessage = "Current Tax Period WM is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                        strAnomalies = strMessage

                                    End If

                                Case 31
                                    strValueLine = Trim$(strValueLine)

                                    ' Holiday hours default to False for vblnMamut and for new
                                    ' employees with a blank value. Otherwise only Y or N change
                                    ' them.
                                    If vblnMamut Then
                                        objEmployee.HolidayHours = False
                                    ElseIf Len(Trim$(strValueLine)) = 0 And blnNewEmployee Then
                                        objEmployee.HolidayHours = False
                                    ElseIf UCase(Trim$(strValueLine)) = "N" Then
                                        objEmployee.HolidayHours = False
                                    ElseIf UCase(Trim$(strValueLine)) = "Y" Then
                                        objEmployee.HolidayHours = True

                                    End If

                                Case 32
                                    strValueLine = Trim$(strValueLine)

                                    ' Holiday allowance and holidays taken are stored only when
                                    ' the value is numeric. A non-numeric value rejects the row,
                                    ' and a blank keeps the stored figure.
                                    If Len(strValueLine) > 0 Then
                                        If IsNumericNet(strValueLine) Then
                                            objEmployee.HolsAllowance = CDbl(strValueLine)
                                        Else
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Holiday Allowance is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If
                                    End If

                                Case 33
                                    strValueLine = Trim$(strValueLine)

                                    If Len(strValueLine) > 0 Then
                                        If IsNumericNet(strValueLine) Then
                                            objEmployee.HolsTaken = CDbl(strValueLine)
                                        Else
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Holiday Taken is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If
                                    End If

                                Case 34

                                    strValueLine = Trim$(strValueLine)

                                    ' P45 gross pay is skipped when blank or under vblnMamut. A
                                    ' numeric value is stored on the employee and kept in
                                    ' dblTempP45GP for the later previous-employment and split-tax
                                    ' checks.
                                    If strValueLine = "" Or vblnMamut Then
                                    ElseIf IsNumericNet(strValueLine) Then
                                        objEmployee.P45GP = strValueLine
                                        dblTempP45GP = objEmployee.P45GP

                                        ' For an existing employee the first PreviousEmployment
                                        ' row is updated at once with the new gross and the
                                        ' "(None)" tax district. When no row is found, the
                                        ' creation is left to the save step by setting
                                        ' blnNewPreviousEmployment.
                                        If blnNewEmployee = False Then

                                            If gobjCYRITO.TorteTecSelectEntityByFK("PreviousEmployment", "Employee", objEmployee.PKEmployee, objPreviousEmployments, "") Then

                                                If objPreviousEmployments.Count = 0 Then
                                                    blnNewPreviousEmployment = True
                                                Else
                                                    objPreviousEmployments.Item(1).FKEmployee = objEmployee.PKEmployee
                                                    objPreviousEmployments.Item(1).P45GP = dblTempP45GP

                                                    ' The "(None)" district key is found by a full scan
                                                    ' of TaxDistrict only the first time. The key is
                                                    ' then cached in lngDistrictNone for later rows and
                                                    ' fields.
                                                    If lngDistrictNone > 0 Then
                                                        objPreviousEmployments.Item(1).FKTaxDistrict = lngDistrictNone
                                                    Else
                                                        objTaxDistricts = New clsTaxDistricts

                                                        If gobjCYRITO.TorteTecSelectEntities("TaxDistrict", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objTaxDistricts) Then

                                                            For Each objTaxDistrict In objTaxDistricts.CollectionObj

                                                                If objTaxDistrict.Description = "(None)" Then
                                                                    objPreviousEmployments.Item(1).FKTaxDistrict = objTaxDistrict.PKTaxDistrict
                                                                    lngDistrictNone = objTaxDistrict.PKTaxDistrict
                                                                    Exit For
                                                                End If

                                                            Next objTaxDistrict
                                                        End If

                                                    End If

                                                End If

                                                If gobjCYRITO.TorteTecUpdateEntity("PreviousEmployment", objPreviousEmployments.Item(1)) Then
                                                End If
                                            Else
                                                blnNewPreviousEmployment = True
                                            End If
                                        Else
                                            ' A new employee has no key yet, so a positive gross
                                            ' only flags that a PreviousEmployment row must be
                                            ' created after the employee is inserted.
                                            If dblTempP45GP > 0 Then
                                                blnNewPreviousEmployment = True
                                            End If

                                        End If

                                    Else
                                        blnEmployeeError = True
                                        blnFatalError = True
                                        strMessage = "P45 Gross Pay is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                        strAnomalies = strMessage

                                    End If

                                Case 35
                                    strValueLine = Trim$(strValueLine)

                                    ' P45 tax mirrors the gross-pay handling. It updates the first
                                    ' existing PreviousEmployment row's tax, or flags a new row
                                    ' for a new employee with tax above zero.
                                    If strValueLine = "" Or vblnMamut Then
                                    ElseIf IsNumericNet(strValueLine) Then
                                        objEmployee.P45Tax = strValueLine
                                        dblTempP45Tax = objEmployee.P45Tax

                                        If blnNewEmployee = False Then
                                            objPreviousEmployments = New clsPreviousEmployments

                                            If gobjCYRITO.TorteTecSelectEntityByFK("PreviousEmployment", "Employee", objEmployee.PKEmployee, objPreviousEmployments, "") Then
                                                If objPreviousEmployments.Count = 0 Then
                                                    blnNewPreviousEmployment = True
                                                Else
                                                    objPreviousEmployments.Item(1).FKEmployee = objEmployee.PKEmployee
                                                    objPreviousEmployments.Item(1).P45Tax = dblTempP45Tax

                                                    If lngDistrictNone > 0 Then
                                                        objPreviousEmployments.Item(1).FKTaxDistrict = lngDistrictNone
                                                    Else
                                                        objTaxDistricts = New clsTaxDistricts

                                                        If gobjCYRITO.TorteTecSelectEntities("TaxDistrict", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objTaxDistricts) Then
                                                            For Each objTaxDistrict In objTaxDistricts.CollectionObj

                                                                If objTaxDistrict.Description = "(None)" Then
                                                                    objPreviousEmployments.Item(1).FKTaxDistrict = objTaxDistrict.PKTaxDistrict
                                                                    lngDistrictNone = objTaxDistrict.PKTaxDistrict
                                                                    Exit For
                                                                End If

                                                            Next objTaxDistrict
                                                        End If

                                                    End If

                                                End If

                                                If gobjCYRITO.TorteTecUpdateEntity("PreviousEmployment", objPreviousEmployments.Item(1)) Then
                                                End If
                                            Else
                                                blnNewPreviousEmployment = True
                                            End If
                                        Else
                                            If dblTempP45Tax > 0 Then
                                                blnNewPreviousEmployment = True
                                            End If
                                        End If

                                    Else
                                        blnEmployeeError = True
                                        blnFatalError = True
                                        strMessage = "P45 Tax is in an invalid format for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                        strAnomalies = strMessage

                                    End If

                                Case 36
                                    strValueLine = Trim$(strValueLine)

                                    ' The IRPR number is ignored under vblnMamut. Otherwise a
                                    ' non-blank value replaces the stored one, and a new employee
                                    ' left without one gets a random value when saved.
                                    If vblnMamut Then
                                    ElseIf Len(strValueLine) > 0 Then
                                        objEmployee.IRPRNumber = strValueLine
                                    End If

                                Case 37
                                    strValueLine = Trim$(strValueLine)

                                    ' The bank name is cut to 30 characters with a warning. For a
                                    ' new employee a blank name is stored as blank.
                                    If Len(strValueLine) > 30 Then
                                        strBankName = Strings.Left(strValueLine, 30)
                                        blnFatalError = True
                                        strMessage = "Bank Name truncated to 30 characters."
                                        strAnomalies = strMessage
                                    Else
                                        If Len(strValueLine) > 0 Then
                                            strBankName = strValueLine
                                        Else
                                            If blnNewEmployee Then
                                                strMessage = "Bank Name"
                                                strBankName = strValueLine
                                            End If
                                        End If
                                    End If

                                Case 38
                                    ' A sort code that IsDate accepts rejects the row.
                                    If IsDate(strValueLine) Then
                                        blnFatalError = True
                                        blnEmployeeError = True
                                        strMessage = "Bank Sort code is in date format."
                                        strAnomalies = strMessage
                                    Else

                                        strValueLine = Trim$(strValueLine)
                                        strBankSortCode = strValueLine
                                        strBankSortCode = Replace(strBankSortCode, "-", "")

                                        ' Dashes are removed and the code is left-padded to six
                                        ' characters, so "12-34-5" becomes "012345". A blank field
                                        ' becomes "000000", which the bank step treats as "no sort
                                        ' code".
                                        strBankSortCode = Strings.Right("000000" & strBankSortCode, 6)

                                    End If

                                Case 39
                                    strValueLine = Trim$(strValueLine)

                                    If Len(strValueLine) > 30 Then
                                        strBankBranch = Strings.Left(strValueLine, 30)
                                        blnFatalError = True
                                        strMessage = "Bank Branch truncated to 30 characters."
                                        strAnomalies = strMessage
                                    Else
                                        strBankBranch = strValueLine
                                    End If

                                Case 40
                                    strValueLine = Trim$(strValueLine)
                                    ' Account numbers over 8 characters keep their last 8, so
                                    ' "1234567890" becomes "34567890". Numbers of 5 to 7
                                    ' characters are left-padded with zeros to 8, so "12345"
                                    ' becomes "00012345". Shorter ones are kept as they are.
                                    If (strValueLine.Length > 8) Then
                                        strValueLine = strValueLine.Substring(strValueLine.Length - 8)

                                    ElseIf (strValueLine.Length = 7) Then
                                        strValueLine = "0" & strValueLine

                                    ElseIf (strValueLine.Length = 6) Then
                                        strValueLine = "00" & strValueLine

                                    ElseIf (strValueLine.Length = 5) Then
                                        strValueLine = "000" & strValueLine

                                    Else

                                        strValueLine = Trim$(strValueLine)

                                    End If
                                    strBankAccountNo = strValueLine

                                Case 41
                                    strValueLine = Trim$(strValueLine)

                                    ' Account name (50 characters), building society roll number
                                    ' (25) and BOBS autopay number (25) are cut with a warning
                                    ' when too long. They are only applied by the bank step below.
                                    If Len(strValueLine) > 50 Then
                                        strBankAccountName = Strings.Left(strValueLine, 50)
                                        blnFatalError = True
                                        strMessage = "Bank Account Name truncated to 50 characters."
                                        strAnomalies = strMessage
                                    Else
                                        strBankAccountName = strValueLine

                                    End If

                                Case 42
                                    strValueLine = Trim$(strValueLine)

                                    If Len(strValueLine) > 25 Then
                                        strBSocRollNo = Strings.Left(strValueLine, 25)
                                        blnFatalError = True
                                        strMessage = "BSoc Roll No truncated to 25 characters."
                                        strAnomalies = strMessage
                                    Else
                                        strBSocRollNo = strValueLine

                                    End If

                                Case 43
                                    strValueLine = Trim$(strValueLine)

                                    ' Under vblnMamut the autopay field is ignored. The bank step
                                    ' still runs because it sits after this test.
                                    If vblnMamut Then
                                    Else
                                        If Len(strValueLine) > 25 Then
                                            strBOBSAutopayNo = Strings.Left(strValueLine, 25)
                                            blnFatalError = True
                                            strMessage = "BOBS Autopay No. truncated to 25 characters."
                                            strAnomalies = strMessage

                                        Else
                                            strBOBSAutopayNo = strValueLine

                                        End If
                                    End If

                                    ' The bank step runs at field 43 because every bank field has
                                    ' been captured by now. A real sort code resolves the bank
                                    ' row, and the bank list is reloaded first so banks added
                                    ' earlier in this import are found.
                                    If Len(strBankSortCode) > 0 And strBankSortCode <> "000000" Then

                                        If InStr(1, strBankSortCode, "-") > 0 Then
                                            strBankSortCode = Replace(strBankSortCode, "-", "")
                                        End If

                                        objLUBanks = New clsLUBanks
                                        SelectLUBankRecords(objLUBanks)

                                        If Len(strBankSortCode) = 6 Then
                                            If ReturnBankCodeforVP(strBankSortCode, objLUBanks, intBankId, bNewLUBank) Then

                                                ' When the sort code gives a new bank row while a
                                                ' name or branch was also supplied, the row is
                                                ' rejected.
                                                If bNewLUBank And (Len(strBankBranch) > 0 Or Len(strBankName) > 0) Then
                                                    blnEmployeeError = True
                                                    blnFatalError = True
                                                    strMessage = "Bank Sort code must be entered to update Bank Name or Branch for Employee " & _
                                                        objEmployee.StaffNo & " " & _
                                                        objEmployee.Surname & ", " & _
                                                        objEmployee.Forenames
                                                    strAnomalies = strMessage
                                                End If

                                                objLUBanks2 = New clsLUBanks

                                                ' The matched bank row is made modifiable and
                                                ' updated with any non-blank name, sort code and
                                                ' branch, each cut to 30 characters.
                                                ' intUpdatedBankId records which bank this row's
                                                ' account should point to.
                                                If gobjCYRITO.TorteTecSelectEntity("LUBank", intBankId, objLUBanks2) Then
                                                    objLUBanks2.Item(1).Modifiable = True
                                                    If Len(strBankName) > 0 Then
                                                        objLUBanks2.Item(1).BankName = Strings.Left(strBankName, 30)
                                                    End If

                                                    If Len(strBankSortCode) > 0 Then
                                                        objLUBanks2.Item(1).BankSortCode = strBankSortCode
                                                    End If

                                                    If Len(strBankBranch) > 0 Then
                                                        objLUBanks2.Item(1).BankBranch = Strings.Left(strBankBranch, 30)
                                                    End If

                                                    blnOK = gobjCYRITO.TorteTecUpdateEntity("LUBank", objLUBanks2.Item(1))
                                                    intUpdatedBankId = intBankId

                                                End If

                                            End If

                                        Else
                                            ' A sort code that is not six characters after padding
                                            ' rejects the row. Padding only lengthens short
                                            ' values, so only codes longer than six characters can
                                            ' reach this branch.
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Bank Sort code must be 6 digits for Employee " & _
                                                objEmployee.StaffNo & " " & _
                                                objEmployee.Surname & ", " & _
                                                objEmployee.Forenames
                                            strAnomalies = strMessage
                                        End If

                                    End If

                                    intBankAccountId = -1

                                    ' An account number together with a bank key leads to an
                                    ' account lookup. An existing FKBankAccount is checked first,
                                    ' then ReturnBankAccount searches by number and may set
                                    ' intBankAccountId, which becomes the employee's account.
                                    If strBankAccountNo <> "" And intBankId <> 0 Then

                                        If Len(strBankAccountNo) < 16 Then

                                            If objEmployee.FKBankAccount > 0 Then
                                                objBankAccounts = New clsBankAccounts

                                                If gobjCYRITO.TorteTecSelectEntity("BankAccount", objEmployee.FKBankAccount, objBankAccounts) Then
                                                    intBankAccountId = objEmployee.FKBankAccount
                                                End If

                                            End If

                                            If ReturnBankAccount(strBankAccountNo, objBankAccounts, intBankAccountId, intBankId, False) Then
                                                objEmployee.FKBankAccount = intBankAccountId
                                            End If

                                            ' When an account is found it is repointed at
                                            ' intUpdatedBankId and given any non-blank name, roll
                                            ' number, autopay number and account number. Otherwise
                                            ' a new account is inserted with these details.
                                            If intBankAccountId > 0 Then
                                                objResultBanks = New clsBankAccounts

                                                If gobjCYRITO.TorteTecSelectEntity("BankAccount", intBankAccountId, objResultBanks) Then
                                                    objResultBanks.Item(1).FKLUBank = intUpdatedBankId

                                                    If Len(strBankAccountName) > 0 Then
                                                        objResultBanks.Item(1).BankAccountName = strBankAccountName
                                                    End If

                                                    If Len(strBSocRollNo) > 0 Then
                                                        objResultBanks.Item(1).BSocRollNo = strBSocRollNo
                                                    End If

                                                    If Len(strBOBSAutopayNo) > 0 Then
                                                        objResultBanks.Item(1).BOBSAutopayNo = strBOBSAutopayNo
                                                    End If

                                                    If Len(strBankAccountNo) > 0 Then
                                                        objResultBanks.Item(1).BankAccountNo = strBankAccountNo
                                                    End If

                                                    blnOK = gobjCYRITO.TorteTecUpdateEntity("BankAccount", objResultBanks.Item(1))

                                                End If
                                            Else
                                                objBankAccount = New clsBankAccount

                                                objBankAccount.FKLUBank = intBankId

                                                If Len(strBankAccountName) > 0 Then
                                                    objBankAccount.BankAccountName = strBankAccountName
                                                End If

                                                If Len(strBSocRollNo) > 0 Then
                                                    objBankAccount.BSocRollNo = strBSocRollNo
                                                End If

                                                If Len(strBOBSAutopayNo) > 0 Then
                                                    objBankAccount.BOBSAutopayNo = strBOBSAutopayNo
                                                End If

                                                If Len(strBankAccountNo) > 0 Then
                                                    objBankAccount.BankAccountNo = strBankAccountNo
                                                End If

                                                blnOK = gobjCYRITO.TorteTecInsertEntity("BankAccount", objBankAccount, -1)

                                                objBankAccounts = New clsBankAccounts

                                                ' The new account's key is taken from the most
                                                ' recent BankAccount row, read back immediately
                                                ' after the insert.
                                                blnOK = gobjCYRITO.TorteTecSelectEntityLatest("BankAccount", _
                                                    clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objBankAccounts)

                                                objEmployee.FKBankAccount = objBankAccounts.Item(1).PKBankAccount
                                            End If
                                        Else
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Bank Account must not be more than 15 characters for Employee " & objEmployee.StaffNo & " " & objEmployee.Surname & ", " & objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If
                                    Else
                                        ' An employee with no account key (-1 or 0) and no usable
                                        ' account number gets an empty account on bank key 1, so
                                        ' FKBankAccount always points at a row after this step.
                                        If objEmployee.FKBankAccount = -1 Or objEmployee.FKBankAccount = 0 Then
                                            objBankAccount = New clsBankAccount
                                            objBankAccount.FKLUBank = 1
                                            blnOK = gobjCYRITO.TorteTecInsertEntity("BankAccount", objBankAccount, -1)
                                            objBankAccounts = New clsBankAccounts
                                            blnOK = gobjCYRITO.TorteTecSelectEntityLatest("BankAccount", _
                                              clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objBankAccounts)
                                            objEmployee.FKBankAccount = objBankAccounts.Item(1).PKBankAccount
                                        ElseIf Len(strBankSortCode) > 0 And strBankSortCode <> "000000" Then

                                            If objEmployee.FKBankAccount > 0 Then
                                                objBankAccounts = New clsBankAccounts

                                                If gobjCYRITO.TorteTecSelectEntity("BankAccount", objEmployee.FKBankAccount, objBankAccounts) Then
                                                    objBankAccounts.Item(1).FKLUBank = intUpdatedBankId
                                                    blnOK = gobjCYRITO.TorteTecUpdateEntity("BankAccount", objBankAccounts.Item(1))
                                                End If
                                            End If
                                        End If

                                    End If

                                Case 44
                                    strValueLine = Trim$(strValueLine)

                                    ' Department names are cut to 40 characters with a warning. A
                                    ' non-blank name is resolved by ReturnFKDepartmentforVP, and
                                    ' the employee's department changes only when that call
                                    ' succeeds.
                                    If Len(strValueLine) > 40 Then

                                        strValueLine = Strings.Left(strValueLine, 40)
                                        blnFatalError = True
                                        strMessage = "Department truncated to 40 characters."
                                        strAnomalies = strMessage
                                    End If

                                    If Len(strValueLine) > 0 Then

                                        If ReturnFKDepartmentforVP(strValueLine, objDepartments, objCompany.PKCompany, intDepartmentId) Then
                                            objEmployee.FKDepartment = intDepartmentId
                                        End If

                                    End If

                                Case 45
                                    strValueLine = Trim$(strValueLine)

                                    ' Division and location are ignored under vblnMamut. A blank
                                    ' value keeps the stored one; a value within 40 characters is
                                    ' resolved like the department.
                                    If vblnMamut Then
                                    Else
                                        If Len(strValueLine) > 40 Then

                                            strValueLine = Strings.Left(strValueLine, 40)
                                            blnFatalError = True
                                            strMessage = "Division truncated to 40 characters."
                                            strAnomalies = strMessage

                                        ElseIf Len(strValueLine) = 0 Then
                                        ElseIf ReturnFKDivisionforVP(strValueLine, objDivisions, objCompany.PKCompany, intDivisionId) Then
                                            objEmployee.FKDivision = intDivisionId
                                        End If
                                    End If

                                Case 46
                                    strValueLine = Trim$(strValueLine)

                                    If vblnMamut Then
                                    Else

                                        If Len(strValueLine) > 40 And Len(strValueLine) <> 0 Then

                                            strValueLine = Strings.Left(strValueLine, 40)
                                            blnFatalError = True
                                            strMessage = "Location truncated to 40 characters."
                                            strAnomalies = strMessage
                                        ElseIf Len(strValueLine) = 0 Then
                                        ElseIf ReturnFKLocationforVP(strValueLine, objLocations, objCompany.PKCompany, intLocationId) Then
                                            objEmployee.FKLocation = intLocationId
                                        End If
                                    End If

                                Case 47
                                    strValueLine = Trim$(strValueLine)

                                    ' Status letters map to lookup names: A, or blank for a new
                                    ' employee, gives Active. H gives On-hold, T Trade Dispute, D
                                    ' Deceased, DL Due to Leave and L Left. Field 17 has already
                                    ' set the leave date that the leaver codes depend on.
                                    If Trim(strValueLine) = "A" Or vblnMamut Then
                                        strValueLine = "Active"
                                    ElseIf Trim(strValueLine) = "" And blnNewEmployee Then
                                        strValueLine = "Active"
                                    ElseIf Trim(strValueLine) = "H" Then
                                        strValueLine = "On-hold"
                                    ElseIf Trim(strValueLine) = "T" Then
                                        strValueLine = "Trade Dispute"

                                    ElseIf Trim(strValueLine) = "D" Then
                                        ' A leaver status needs a leave date later than the
                                        ' sentinel check value. Without one the employee is
                                        ' imported as Active with a warning, and lngLeavers is
                                        ' incremented.
                                        If objEmployee.LeaveDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

                                            strValueLine = "Active"
                                            blnFatalError = True
                                            strMessage = " Added as Active since no leave date specified."
                                            lngLeavers += 1
                                        Else

                                            strValueLine = "Deceased"
                                        End If
                                    ElseIf Trim(strValueLine) = "DL" Then
                                        If objEmployee.LeaveDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

                                            strValueLine = "Active"
                                            blnFatalError = True
                                            strMessage = " Added as Active since no leave date specified."
                                            lngLeavers += 1
                                        Else
                                            strValueLine = "Due to Leave"
                                        End If
                                    ElseIf Trim(strValueLine) = "L" Then
                                        If objEmployee.LeaveDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

                                            strValueLine = "Active"
                                            blnFatalError = True
                                            strMessage = " Added as Active since no leave date specified."
                                            lngLeavers += 1
                                        Else
                                            strValueLine = "Left"

                                        End If
                                    End If

                                    ' When the status field is blank but the employee has a real
                                    ' leave date, the status becomes "Left".
                                    If objEmployee.LeaveDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And strValueLine.Length = 0 Then
                                        strValueLine = "Left"
                                    End If

                                    ' Unrecognised letters reach the lookup unchanged. A failed
                                    ' lookup only rejects new employees, so an existing employee
                                    ' keeps their status.
                                    If IdentifyLUPayrollStatusRecord(strValueLine, objLUPayrollStatuses, intPayrollStatusId) Then
                                        objEmployee.FKLUPayrollStatus = intPayrollStatusId
                                    Else
                                        If blnNewEmployee Then
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Payroll Status is in an invalid format for Employee " & _
                                                objEmployee.StaffNo & " " & _
                                                objEmployee.Surname & ", " & _
                                                objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If

                                    End If

                                Case 48
                                    strValueLine = Trim$(strValueLine)

                                    ' A blank payment method for a new employee defaults to code
                                    ' 1. Numeric codes up to 10 are turned into a method name by
                                    ' ReturnPayMethodFromEnum and then looked up by that name.
                                    If Len(Trim$(strValueLine)) = 0 And blnNewEmployee Then
                                        strValueLine = 1

                                    End If

                                    If IsNumericNet(strValueLine) Then
                                        If CDbl(strValueLine) <= 10 Then
                                            If ReturnPayMethodFromEnum(strPayMethod, CInt(strValueLine)) Then
                                                If IdentifyLUPaymentMethodRecord(strPayMethod, objLUPayMethods, intPayMethodId) Then
                                                    objEmployee.FKLUPaymentMethod = intPayMethodId
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' An employee still without a payment method key after this
                                    ' field is rejected only when new.
                                    If objEmployee.FKLUPaymentMethod < 1 Then
                                        If blnNewEmployee Then
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Payment Method is in an invalid format for Employee " & _
                                                objEmployee.StaffNo & " " & _
                                                objEmployee.Surname & ", " & _
                                                objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If

                                    End If

                                Case 49
                                    strValueLine = Trim$(strValueLine)

                                    ' A blank frequency for a new employee defaults to "M".
                                    ' ReturnPayFreqFromLetter turns the letter into a frequency
                                    ' name; when it fails, the raw text is used as the name.
                                    If Len(Trim$(strValueLine)) = 0 And blnNewEmployee Then
                                        strValueLine = "M"

                                    End If

                                    If Not ReturnPayFreqFromLetter(strOrigPayFrequency, Trim(strValueLine)) Then
                                        strOrigPayFrequency = Trim(strValueLine)

                                    End If

                                    ' Unless DoNotAdjustEffectiveDates is set, an employee with a
                                    ' last tax period gets the effective date recomputed from this
                                    ' frequency. That replaces the date chosen at field 28.
                                    If strOrigPayFrequency.Length > 0 And gobjGlobalData.CurrentConfiguration.DoNotAdjustEffectiveDates = False Then
                                        If objEmployee.LastTaxWM > 0 Then

                                            dtmPayEffectiveDate = ReturnEffectiveDate(strOrigPayFrequency, objEmployee.LastTaxWM, objEmployee.FKLUPayFrequency)

                                        End If

                                    End If

                                    ' The frequency key is written to the employee only when none
                                    ' is stored, so an existing frequency is never changed here.
                                    ' intPayFrequencyId is still passed to the pay-history step.
                                    If IdentifyLUPayFrequencyRecord(strOrigPayFrequency, objLUPayFrequencies, intPayFrequencyId) Then
                                        If objEmployee.FKLUPayFrequency = 0 Then
                                            objEmployee.FKLUPayFrequency = intPayFrequencyId
                                        End If
                                    End If

                                    If intPayFrequencyId < 1 Then
                                        If blnNewEmployee Then
                                            blnEmployeeError = True
                                            blnFatalError = True
                                            strMessage = "Pay Frequency is in an invalid format for Employee " & _
                                                objEmployee.StaffNo & " " & _
                                                objEmployee.Surname & ", " & _
                                                objEmployee.Forenames
                                            strAnomalies = strMessage

                                        End If

                                    End If

                                Case 50
                                    strValueLine = Trim$(strValueLine)

                                    ' Y selects gross payment. Every other value, including blank,
                                    ' selects net.
                                    If UCase(Trim(strValueLine)) = "N" Then
                                        objEmployee.PaymentType = modEnums.enmPaymentType.qgcNet
                                    ElseIf UCase(Trim(strValueLine)) = "Y" Then
                                        objEmployee.PaymentType = modEnums.enmPaymentType.qgcGross
                                    Else
                                        objEmployee.PaymentType = modEnums.enmPaymentType.qgcNet
                                    End If

                                Case 51
                                    strValueLine = Trim$(strValueLine)

                                    ' Each user-defined flag is only written when the company has
                                    ' a label for that slot. Y sets it and any other value clears
                                    ' it.
                                    If objCompany.UserDefinedLabel1 <> "" Then

                                        If UCase(Trim$(strValueLine)) = "Y" Then
                                            objEmployee.UserDefinedFlag1 = True
                                        Else
                                            objEmployee.UserDefinedFlag1 = False
                                        End If

                                    End If

                                Case 52
                                    strValueLine = Trim$(strValueLine)

                                    If objCompany.UserDefinedLabel2 <> "" Then

                                        If UCase(Trim$(strValueLine)) = "Y" Then
                                            objEmployee.UserDefinedFlag2 = True
                                        Else
                                            objEmployee.UserDefinedFlag2 = False
                                        End If

                                    End If

                                Case 53
                                    strValueLine = Trim$(strValueLine)

                                    If objCompany.UserDefinedLabel3 <> "" Then

                                        If UCase(Trim$(strValueLine)) = "Y" Then
                                            objEmployee.UserDefinedFlag3 = True
                                        Else
                                            objEmployee.UserDefinedFlag3 = False
                                        End If

                                    End If

                                Case 54
                                    strValueLine = Trim$(strValueLine)

                                    If objCompany.UserDefinedLabel4 <> "" Then

                                        If UCase(Trim$(strValueLine)) = "Y" Then
                                            objEmployee.UserDefinedFlag4 = True
                                        Else
                                            objEmployee.UserDefinedFlag4 = False
                                        End If

                                    End If

                                Case 55
                                    strValueLine = Trim$(strValueLine)

                                    If objCompany.UserDefinedLabel5 <> "" Then

                                        If UCase(Trim$(strValueLine)) = "Y" Then
                                            objEmployee.UserDefinedFlag5 = True
                                        Else
                                            objEmployee.UserDefinedFlag5 = False
                                        End If

                                    End If

                                Case 56
                                    strValueLine = Trim$(strValueLine)

                                    ' The new tax code is only touched when the employee object
                                    ' holds a non-Nothing NewTaxCode. A stored code with a blank
                                    ' field sets blnCopyNewP11Tax; otherwise a non-blank value
                                    ' replaces it, cut to 8 characters.
                                    If Not objEmployee.NewTaxCode Is Nothing Then

                                        If objEmployee.NewTaxCode.Length > 0 And strValueLine.Length = 0 Then
                                            blnCopyNewP11Tax = True
                                        Else
                                            strMessage = "New Tax Code"
                                            If Len(strValueLine) > 8 And Len(strValueLine) <> 0 Then
                                                objEmployee.NewTaxCode = LeftString(strValueLine, 8)
                                                blnFatalError = True
                                                strMessage = "New Tax Code truncated to 8 characters."
                                            ElseIf Len(strValueLine) > 0 Then
                                                objEmployee.NewTaxCode = strValueLine
                                            End If
                                        End If
                                    End If

                                Case 57
                                    strValueLine = Trim$(strValueLine)

                                    If Len(Trim$(strValueLine)) = 0 And blnNewEmployee Then
                                        objEmployee.NewTaxCodeTaxBasis = False
                                    ElseIf UCase(Trim$(strValueLine)) = UCase("Y") Then
                                        objEmployee.NewTaxCodeTaxBasis = True
                                    ElseIf UCase(Trim$(strValueLine)) = UCase("N") Then
                                        objEmployee.NewTaxCodeTaxBasis = False
                                    End If

                                Case 58
                                    strValueLine = Trim$(strValueLine)

                                    ' The effective date is only written when a value is given and
                                    ' the stored new code was not kept. The string is converted to
                                    ' a Date on assignment, so unparseable text raises and aborts
                                    ' the import.
                                    If blnCopyNewP11Tax = False And strValueLine.Length > 0 Then

                                        If strValueLine = "" Then
                                            objEmployee.NewTaxCodeEffectiveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        Else
                                            objEmployee.NewTaxCodeEffectiveDate = strValueLine
                                        End If

                                    End If

                                Case 59
                                    strValueLine = Trim$(strValueLine)

                                    ' A non-blank student-loan stop date is converted to a Date on
                                    ' assignment, so text that is not a date aborts the import
                                    ' through the error handler.
                                    If strValueLine = "" Then
                                    Else
                                        objEmployee.SLoanStopDate = strValueLine
                                    End If

                                Case 60
                                    strValueLine = Trim$(strValueLine)

                                    ' The email password is cut to 40 characters with a warning. A
                                    ' blank value keeps the stored password.
                                    If Len(strValueLine) > 40 Then
                                        objEmployee.EmailPassword = Strings.Left(strValueLine, 40)
                                        blnFatalError = True
                                        strMessage = "Email Password truncated to 40 characters."
                                        strAnomalies = strMessage
                                    Else
                                        If Len(strValueLine) > 0 Then
                                            objEmployee.EmailPassword = strValueLine

                                        End If
                                    End If

                                ' Field 61 is the client code. It is only read by the client-code
                                ' pre-scan and stores nothing on the employee.
                                Case 61

                                Case 62
                                    strValueLine = Trim$(strValueLine)

                                    ' Student loan and subcontractor flags default to False for
                                    ' new employees with a blank value. Otherwise only Y or N
                                    ' change them.
                                    If Len(Trim$(strValueLine)) = 0 And blnNewEmployee Then
                                        objEmployee.StudentLoan = False
                                    ElseIf UCase(Trim$(strValueLine)) = "N" Then
                                        objEmployee.StudentLoan = False
                                    ElseIf UCase(Trim$(strValueLine)) = "Y" Then
                                        objEmployee.StudentLoan = True
                                    End If

                                Case 63
                                    strValueLine = Trim$(strValueLine)

                                    If Len(Trim$(strValueLine)) = 0 And blnNewEmployee Then
                                        objEmployee.Subcontractor = False
                                    ElseIf UCase(Trim$(strValueLine)) = "N" Then
                                        objEmployee.Subcontractor = False
                                    ElseIf UCase(Trim$(strValueLine)) = "Y" Then
                                        objEmployee.Subcontractor = True
                                    End If

                                Case 64
                                    strValueLine = Trim$(strValueLine)

                                    ' Business types 0 to 3 map to the enum, with 2 and 3 both
                                    ' giving Partnership. Any other number gives Sole Trader with
                                    ' a warning, and non-numeric text is ignored.
                                    If IsNumericNet(strValueLine) Then
                                        If Trim(strValueLine) = "0" Then
                                            objEmployee.BusinessType = GalneRen.Payroll.Enums.BusinessType.SoleTrader
                                        ElseIf Trim(strValueLine) = "1" Then
                                            objEmployee.BusinessType = GalneRen.Payroll.Enums.BusinessType.LimitedCompany
                                        ElseIf Trim(strValueLine) = "2" Then
                                            objEmployee.BusinessType = GalneRen.Payroll.Enums.BusinessType.Partnership
                                        ElseIf Trim(strValueLine) = "3" Then
                                            objEmployee.BusinessType = GalneRen.Payroll.Enums.BusinessType.Partnership
                                        Else
                                            objEmployee.BusinessType = GalneRen.Payroll.Enums.BusinessType.SoleTrader
                                            strMessage = "Added as a Sole Trader since Business Type invalid."
                                            blnFatalError = True
                                            lngLeavers += 1
                                        End If
                                    End If

                                Case 65
                                    strValueLine = Trim$(strValueLine)

                                    ' A subcontractor UTR must be numeric and exactly 10
                                    ' characters. Otherwise it is not stored and a warning is
                                    ' raised; a blank value is ignored.
                                    If Trim(strValueLine) = "" Then

                                    ElseIf IsNumericNet(strValueLine) = False Then
                                        blnFatalError = True
                                        strMessage = "SubContractor UTR must be 10 numbers."
                                        strAnomalies = strMessage

                                    ElseIf Len(strValueLine) <> 10 Then
                                        blnFatalError = True
                                        strMessage = "SubContractor UTR must be 10 numbers."
                                        strAnomalies = strMessage
                                    Else
                                        objEmployee.SubContractorUTR = strValueLine
                                    End If

                                Case 66
                                    strValueLine = Trim$(strValueLine)

                                    ' The verification number must start with "V" and be 11 to 13
                                    ' characters long. It is stored as given when it passes, and
                                    ' any failure is a warning only.
                                    If Trim(strValueLine) = "" Then

                                    ElseIf Strings.Left(Trim(strValueLine), 1) <> "V" Then
                                        blnFatalError = True
                                        strMessage = "Verification number should be 11-13 numbers and start with letter V."
                                        strAnomalies = strMessage

                                    ElseIf Len(Trim(strValueLine)) < 11 Then
                                        blnFatalError = True
                                        strMessage = "Verification number should be 11-13 numbers and start with letter V."
                                        strAnomalies = strMessage

                                    ElseIf Len(Trim(strValueLine)) > 13 Then
                                        blnFatalError = True
                                        strMessage = "Verification number should be 11-13 numbers and start with letter V."
                                        strAnomalies = strMessage
                                    Else
                                        objEmployee.SubcontractorVerificationNumber = strValueLine
                                    End If

                                Case 67
                                    strValueLine = Trim$(strValueLine)

                                    ' The trading name is cut to 56 characters with a warning. A
                                    ' blank value keeps the stored name.
                                    If Len(strValueLine) > 56 Then
                                        objEmployee.TradingName = Strings.Left(strValueLine, 56)
                                        blnFatalError = True
                                        strMessage = "Trading Name truncated to 56 characters."
                                        strAnomalies = strMessage
                                    Else
                                        If Len(strValueLine) > 0 Then
                                            strMessage = "Trading Name"
                                            objEmployee.TradingName = strValueLine
                                        End If
                                    End If

                                Case 68
                                    strValueLine = Trim$(strValueLine)

                                    ' A registration number is accepted as 8 digits ("12345678")
                                    ' or as two letters followed by six digits ("AB123456"). Any
                                    ' other 8-character value only sets a message and is not
                                    ' stored.
                                    If IsNumericNet(strValueLine) = True And Len(strValueLine) = 8 Then
                                        objEmployee.CompanyRegistrationNumber = Strings.Left(strValueLine, 8)

                                    ElseIf Len(strValueLine) = 8 Then
                                        If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ", LeftString(UCase(strValueLine), 1)) > 0 And _
                                            InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ", Mid(UCase(strValueLine), 2, 1)) > 0 And _
                                            IsNumericNet(RightString(strValueLine, 6)) = True Then
                                            objEmployee.CompanyRegistrationNumber = Strings.Left(strValueLine, 8)
                                        Else
                                            strMessage = "Invalid characters. Company Registration must be in format of 'AA999999' or '99999999'."
                                        End If
                                    Else
                                        ' Values over 8 characters are cut with a warning.
                                        ' Non-blank values under 8 characters reject the row.
                                        If Len(strValueLine) > 8 Then
                                            objEmployee.CompanyRegistrationNumber = Strings.Left(strValueLine, 8)
                                            blnFatalError = True
                                            strMessage = "Company Registration Number truncated to 8 characters."
                                            strAnomalies = strMessage
                                        Else
                                            If Len(strValueLine) > 0 Then
                                                strMessage = "Invalid characters. Company Registration must be in format of 'AA999999' or '99999999'."
                                                strAnomalies = strMessage
                                                blnEmployeeError = True
                                            End If
                                        End If
                                    End If

                                Case 69
                                    strValueLine = Trim$(strValueLine)

                                    ' The partnership UTR and partnership name follow the same
                                    ' rules as the subcontractor UTR and the trading name.
                                    If Trim(strValueLine) = "" Then

                                    ElseIf IsNumericNet(strValueLine) = False Then
                                        blnFatalError = True
                                        strMessage = "Partnership UTR must be 10 numbers."
                                        strAnomalies = strMessage

                                    ElseIf Len(strValueLine) <> 10 Then
                                        blnFatalError = True
                                        strMessage = "Partnership UTR must be 10 numbers."
                                        strAnomalies = strMessage
                                    Else
                                        objEmployee.PartnershipUTR = strValueLine
                                    End If

                                Case 70
                                    strValueLine = Trim$(strValueLine)

                                    If Len(strValueLine) > 56 And Len(strValueLine) <> 0 Then
                                        objEmployee.PartnershipName = Strings.Left(strValueLine, 56)
                                        blnFatalError = True
                                        strMessage = "Partneship Name truncated to 56 characters."
                                        strAnomalies = strMessage
                                    Else
                                        If Len(strValueLine) > 0 Then
                                            strMessage = "Partneship Name"
                                            objEmployee.PartnershipName = strValueLine
                                        End If
                                    End If

                                Case 71
                                    ' Fields 71 to 86 are only read when the line has at least
                                    ' that many tokens. The P46 option is kept in
                                    ' strP46Declaration, where option C later forces a BR,
                                    ' non-cumulative tax code when the employee is saved.
                                    If Not lngValue < 71 Then
                                        strValueLine = Trim$(strValueLine)
                                        strP46Declaration = Trim$(strValueLine)

                                        If Len(strValueLine) > 1 Then
                                            blnFatalError = True
                                            strMessage = "P46 Option in invalid format."
                                            strAnomalies = strMessage

                                        ElseIf Len(strValueLine) > 0 Then

                                            ' For an existing employee the first P46 declaration
                                            ' row is updated. A, B and C select Declaration1 to
                                            ' Declaration3, "2" selects DECLARATION4, and the
                                            ' other three are cleared.
                                            If Not blnNewEmployee Then
                                                objP46Declarations = New clsP46Declarations

                                                If gobjCYRITO.TorteTecSelectEntityByFK("P46Declaration", "Employee", objEmployee.PKEmployee, objP46Declarations, "") Then
                                                    If strValueLine = "A" Then
                                                        objP46Declarations.Item(1).Declaration1 = True
                                                        objP46Declarations.Item(1).Declaration2 = False
                                                        objP46Declarations.Item(1).Declaration3 = False
                                                        objP46Declarations.Item(1).DECLARATION4 = False

                                                    ElseIf strValueLine = "B" Then
                                                        objP46Declarations.Item(1).Declaration1 = False
                                                        objP46Declarations.Item(1).Declaration2 = True
                                                        objP46Declarations.Item(1).Declaration3 = False
                                                        objP46Declarations.Item(1).DECLARATION4 = False

                                                    ElseIf strValueLine = "C" Then
                                                        objP46Declarations.Item(1).Declaration1 = False
                                                        objP46Declarations.Item(1).Declaration2 = False
                                                        objP46Declarations.Item(1).Declaration3 = True
                                                        objP46Declarations.Item(1).DECLARATION4 = False

                                                    ElseIf strValueLine = "2" Then
                                                        objP46Declarations.Item(1).Declaration1 = False
                                                        objP46Declarations.Item(1).Declaration2 = False
                                                        objP46Declarations.Item(1).Declaration3 = False
                                                        objP46Declarations.Item(1).DECLARATION4 = True
                                                    End If

                                                    If gobjCYRITO.TorteTecUpdateEntity("P46Declaration", objP46Declarations.Item(1)) Then

                                                    End If

                                                End If
                                            End If

                                        End If

                                    End If

                                Case 72
                                    If Not lngValue < 72 Then
                                        strValueLine = Trim$(strValueLine)

                                        ' Passport number and foreign country are cut to 35
                                        ' characters with a warning. Unlike most fields, a blank
                                        ' value clears the stored one.
                                        If Len(strValueLine) > 35 Then
                                            objEmployee.PassportNo = Strings.Left(strValueLine, 35)
                                            blnFatalError = True
                                            strMessage = "Passport No truncated to 35 characters."
                                            strAnomalies = strMessage

                                        Else
                                            objEmployee.PassportNo = strValueLine

                                        End If
                                    End If

                                Case 73
                                    If Not lngValue < 73 Then
                                        strValueLine = Trim$(strValueLine)

                                        If Len(strValueLine) > 35 Then
                                            objEmployee.ForeignCountry = Strings.Left(strValueLine, 35)
                                            blnFatalError = True
                                            strMessage = "Foreign Country truncated to 35 characters."
                                            strAnomalies = strMessage

                                        Else
                                            objEmployee.ForeignCountry = strValueLine

                                        End If
                                    End If

                                Case 74
                                    If Not lngValue < 74 Then
                                        strValueLine = Trim$(strValueLine)

                                        ' The irregular-payment flag defaults to False for new
                                        ' employees with a blank value. Otherwise only Y or N
                                        ' change it.
                                        If Len(Trim$(strValueLine)) = 0 And blnNewEmployee Then
                                            objEmployee.IrregularPayment = False
                                        ElseIf UCase(Trim$(strValueLine)) = UCase("Y") Or UCase(Trim$(strValueLine)) = "Y" Then
                                            objEmployee.IrregularPayment = True
                                        ElseIf UCase(Trim$(strValueLine)) = UCase("N") Or UCase(Trim$(strValueLine)) = "N" Then
                                            objEmployee.IrregularPayment = False
                                        End If

                                    End If

                                Case 75
                                    If Not lngValue < 75 Then
                                        strValueLine = Trim$(strValueLine)

                                        If strValueLine.Length > 0 Then

                                            ' A multi-character value is stored as "C" with a
                                            ' warning. A single A to D value is stored. When
                                            ' neither the field nor the stored value is A to D,
                                            ' the company's NormalHoursWorked is used.
                                            If Len(strValueLine) > 1 Then
                                                '  2017/18 
                                                '30 or more = C
                                                '16-29 = B
                                                '1-15= A
                                                objEmployee.NormalHoursWorked = "C"
                                                blnFatalError = True
                                                strMessage = "Normal Hours Worked set to 30 or more."
                                                strAnomalies = strMessage
                                            Else
                                                If strValueLine <> "A" And strValueLine <> "B" And strValueLine <> "C" And strValueLine <> "D" _
                                                    And objEmployee.NormalHoursWorked <> "A" And objEmployee.NormalHoursWorked <> "B" And objEmployee.NormalHoursWorked <> "C" And objEmployee.NormalHoursWorked <> "D" Then

                                                    objEmployee.NormalHoursWorked = objCompany.NormalHoursWorked

                                                Else
                                                    objEmployee.NormalHoursWorked = strValueLine
                                                End If

                                            End If
                                        End If
                                    Else
                                        '  2017/18 As existing employees were being set to C as some had set hours in old format
                                        '  should not be setting to null as company record is being brought in as C

                                        If blnNewEmployee Then
                                            ' This branch runs when the line has fewer than 75
                                            ' tokens. Only new employees then take the company's
                                            ' NormalHoursWorked.
                                            objEmployee.NormalHoursWorked = objCompany.NormalHoursWorked
                                        End If
                                    End If

                                Case 76
                                    If Not lngValue < 76 Then
                                        ' Holiday credits and holiday GP percentage are assigned
                                        ' only when IsNumeric accepts the text.
                                        If IsNumeric(strValueLine) Then
                                            objEmployee.CFHolidayCreditsAccrued = strValueLine
                                        End If
                                    End If

                                Case 77
                                    If Not lngValue < 77 Then
                                        If IsNumeric(strValueLine) Then
                                            objEmployee.HolidayGPPer = strValueLine
                                        End If
                                    End If

                                Case 78
                                    If Not lngValue < 78 Then
                                        If strValueLine.Length > 0 Then
                                            ' The district code is formatted with the mask "000"
                                            ' so it can match TaxDistrict.TaxDistrict values in
                                            ' the previous-employment step. A blank code means the
                                            ' "(None)" district is used.
                                            strTaxDistrictCode = FormatString(strValueLine, "000")
                                        Else
                                            strTaxDistrictCode = ""
                                        End If

                                    End If

                                Case 79
                                    If Not lngValue < 79 Then
                                        ' A date in field 79 becomes the previous-employment leave
                                        ' date. A non-date value is a warning only.
                                        If Trim(strValueLine) = "" Then
                                            '	empty assume employee has not left
                                        Else
                                            If IsDate(strValueLine) Then
                                                dtmLeaveDate = CDate(strValueLine)
                                            Else
                                                blnFatalError = True
                                                strMessage = "Date Left in invalid format.."
                                                strAnomalies = strMessage
                                            End If
                                        End If

                                    End If

                                Case 80
                                    If Not lngValue < 80 Then
                                        ' When P45 gross pay was given, the last tax code (field
                                        ' 80) must be present. Likewise field 84 must be Y or N
                                        ' and field 86 must give a positive period, or the row is
                                        ' rejected.
                                        If strValueLine.Length > 0 Then
                                            strLastTaxCode = strValueLine

                                        Else
                                            If dblTempP45GP > 0 Then
                                                blnFatalError = True
                                                strMessage = "Tax Code not entered when P45GP figure is present."
                                                strAnomalies = strMessage
                                                blnEmployeeError = True
                                            End If

                                        End If

                                    End If

                                Case 81
                                    If Not lngValue < 81 Then
                                        ' Cumulative basis and student loan for the previous
                                        ' employment default to False for anything other than Y.
                                        If UCase(Trim(strValueLine)) = "N" Then
                                            blnCumTaxBasis = False
                                        ElseIf UCase(Trim(strValueLine)) = "Y" Then
                                            blnCumTaxBasis = True
                                        Else
                                            blnCumTaxBasis = False
                                        End If
                                    End If

                                Case 82
                                    If Not lngValue < 82 Then
                                        If UCase(Trim(strValueLine)) = "N" Then
                                            blnStudentLoan = False
                                        ElseIf UCase(Trim(strValueLine)) = "Y" Then
                                            blnStudentLoan = True
                                        Else
                                            blnStudentLoan = False
                                        End If
                                    End If

                                Case 83
                                    If Not lngValue < 83 Then
                                        strTaxRef = strValueLine
                                    End If

                                Case 84
                                    If Not lngValue < 84 Then
                                        If UCase(Trim(strValueLine)) = "N" Then
                                            blnSplitTaxCodeWeekly = False
                                            strSplitTaxCodeFrequency = "Monthly"
                                        ElseIf UCase(Trim(strValueLine)) = "Y" Then
                                            blnSplitTaxCodeWeekly = True
                                            strSplitTaxCodeFrequency = "Weekly"
                                        Else
                                            If dblTempP45GP > 0 Then
                                                blnFatalError = True
                                                strMessage = "Weekly not entered when P45GP figure is present."
                                                strAnomalies = strMessage
                                                blnEmployeeError = True
                                            End If
                                        End If
                                    End If

                                Case 85
                                    If Not lngValue < 85 Then
                                        If UCase(Trim(strValueLine)) = "N" Then
                                            blnSplitTaxCodeNoPayApril = False
                                        ElseIf UCase(Trim(strValueLine)) = "Y" Then
                                            blnSplitTaxCodeNoPayApril = True
                                        Else
                                            blnSplitTaxCodeNoPayApril = False
                                        End If
                                    End If

                                Case 86
                                    If Not lngValue < 86 Then

                                        ' A positive numeric last pay period is stored. Zero,
                                        ' negative or non-numeric values reject the row only when
                                        ' a P45 gross figure was given.
                                        If IsNumeric(strValueLine) = True Then

                                            If CLng(strValueLine) > 0 Then
                                                lngSplitTaxCodeLastPeriod = strValueLine
                                            Else
                                                If dblTempP45GP > 0 Then
                                                    blnFatalError = True
                                                    strMessage = "Last Pay Period not entered when P45GP figure is present."
                                                    strAnomalies = strMessage
                                                    blnEmployeeError = True
                                                End If
                                            End If

                                        Else
                                            If dblTempP45GP > 0 Then
                                                blnFatalError = True
                                                strMessage = "Last Pay Period not entered when P45GP figure is present."
                                                strAnomalies = strMessage
                                                blnEmployeeError = True
                                            End If
                                        End If

                                    End If

                            End Select

                            ' The line is cut just past the field's delimiter, or closing quote
                            ' plus comma. After the last field it becomes "".
                            If intPosition > 0 Then
                                strLine = Mid(strLine, intPosition + 1)

                            Else
                                strLine = ""
                            End If
                            ' Refreshes the name and reference used for anomaly logging when a
                            ' field raised a warning and the row has not already been reported.
                            If blnFatalError And blnErrorReported = False Then
                                If objEmployee Is Nothing Then
                                    strEmployeeFullName = ""
                                    strEmployeeRef = ""
                                Else
                                    strEmployeeFullName = objEmployee.Surname & " " & objEmployee.Forenames
                                    strEmployeeRef = objEmployee.StaffNo
                                End If
                            End If

                        Next

                    End If

                    ' Rows without blnEmployeeError are saved as new employees or updates. Rows
                    ' with the flag go to the anomaly branch, and nothing from them is written
                    ' except changes the field handlers already saved, such as bank and
                    ' previous-employment rows.
                    If blnEmployeeError = False Then

                        If blnNewEmployee = True Then

                            ' Columns not carried in the file are set to defaults before insert,
                            ' including the sentinel date on every date column that the field
                            ' handlers did not set.
                            With objEmployee
                                .LongTermSicknessenddate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .StudentLoanStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .SSPStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .LastPIWDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .SSPQualifyingDays = 62
                                .SSPAllowed = True
                                .TUPE = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                                ' An employee with no paid or taxed period yet gets LastPayStatus
                                ' 0.
                                If objEmployee.LastPayWM = 0 And objEmployee.LastTaxWM = 0 Then
                                    objEmployee.LastPayStatus = 0
                                End If

                                ' P46 option C forces the tax code to BR on a non-cumulative
                                ' basis, overriding field 20. The update path applies the same
                                ' rule.
                                If strP46Declaration = "C" Then
                                    .CurTaxCode = "BR"
                                    .CumulativeTaxBasis = False
                                End If

                                ' An IRPR number that is Nothing or empty is replaced with an
                                ' 8-character random string from GenerateRandomString.
                                If .IRPRNumber Is Nothing Then
                                    .IRPRNumber = GenerateRandomString(8, True)
                                ElseIf .IRPRNumber.Length = 0 Then
                                    .IRPRNumber = GenerateRandomString(8, True)
                                End If

                                '	New Auto enrolment fields which are not included in the import file to be defaulted on the creation of a new employee record.
                                .WorkerPostponeDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .JobholderOptOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .OptInEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .EffectiveDateOfCurrentTaxCode = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .P45EnteredDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .EmpPostponementEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .DateEmpLastOptedOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .DateEmpCeasedContribs = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .EJPostponementDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .AssessAfterOptIn = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                .ContractualEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            End With

                            '	Insert employee record
                            If gobjCYRITO.TorteTecInsertEntity("employee", objEmployee, -1) Then
                                intEmployeesCreated += 1
                            End If

                            objEmployees = New clsEmployees

                            ' The new employee's key is read back from the most recent Employee
                            ' row. The P46, pay-history and previous-employment rows all hang off
                            ' that key.
                            If gobjCYRITO.TorteTecSelectEntityLatest("Employee", _
                              clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objEmployees) Then
                                If Len(strP46Declaration) > 0 Then
                                    '	Insert P46 record
                                    objP46Declaration = New clsP46Declaration

                                    objP46Declaration.SLoan = objEmployee.StudentLoan
                                    objP46Declaration.FKEmployee = objEmployees.Item(1).PKEmployee

                                    If strValueLine = "A" Then
                                        objP46Declaration.Declaration1 = True
                                        objP46Declaration.Declaration2 = False
                                        objP46Declaration.Declaration3 = False
                                        objP46Declaration.DECLARATION4 = False

                                    ElseIf strValueLine = "B" Then
                                        objP46Declaration.Declaration1 = False
                                        objP46Declaration.Declaration2 = True
                                        objP46Declaration.Declaration3 = False
                                        objP46Declaration.DECLARATION4 = False

                                    ElseIf strValueLine = "C" Then
                                        objP46Declaration.Declaration1 = False
                                        objP46Declaration.Declaration2 = False
                                        objP46Declaration.Declaration3 = True
                                        objP46Declaration.DECLARATION4 = False

                                    ElseIf strValueLine = "C" Then
                                        objP46Declaration.Declaration1 = False
                                        objP46Declaration.Declaration2 = False
                                        objP46Declaration.Declaration3 = False
                                        objP46Declaration.DECLARATION4 = True

                                    End If
                                Else
                                    ' Without a P46 option in the file, InsertP46Declaration is
                                    ' given the new employee's key.
                                    InsertP46Declaration(objEmployees.Item(1).PKEmployee)

                                End If

                            End If

                            ' The initial pay history is built from salary, rate, hours, effective
                            ' date, salaried flag and frequency captured by fields 25 to 29 and
                            ' 49.
                            InsertPayHistory(dblSalary, dblPayRate, dblStdHours, dtmPayEffectiveDate, objEmployees.Item(objEmployees.Count).PKEmployee, strSalaried, objEmployees.Item(objEmployees.Count).CalculationType, intPayFrequencyId)

                            ' A new employee gets a PreviousEmployment row only when P45 gross pay
                            ' is positive and field 34 or 35 flagged it. P45Tax and P11Tax both
                            ' start from the file's tax figure.
                            If dblTempP45GP > 0 And blnNewPreviousEmployment Then
                                With objPreviousEmployment
                                    .FKEmployee = objEmployees.Item(1).PKEmployee
                                    .P45Tax = dblTempP45Tax
                                    .P11Tax = dblTempP45Tax
                                    .P45GP = dblTempP45GP
                                    ' The tax district is the cached "(None)" key when no code was
                                    ' given. Otherwise all districts are scanned for the formatted
                                    ' code while noting the "(None)" key, and "(None)" is the
                                    ' fallback when the code is not found.
                                    If lngDistrictNone > 0 And strTaxDistrictCode.Length = 0 Then
                                        .FKTaxDistrict = lngDistrictNone
                                    Else
                                        objTaxDistricts = New clsTaxDistricts

                                        If gobjCYRITO.TorteTecSelectEntities("TaxDistrict", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objTaxDistricts) Then
                                            For Each objTaxDistrict In objTaxDistricts.CollectionObj

                                                If objTaxDistrict.TaxDistrict = strTaxDistrictCode Then
                                                    .FKTaxDistrict = objTaxDistrict.PKTaxDistrict
                                                    Exit For
                                                End If

                                                If objTaxDistrict.Description = "(None)" Then
                                                    lngDistrictNone = objTaxDistrict.PKTaxDistrict
                                                End If

                                            Next objTaxDistrict
                                        End If

                                        If .FKTaxDistrict < 1 Then
                                            .FKTaxDistrict = lngDistrictNone

                                        End If
                                    End If
                                    ' IsDate receives a Date here, so DateLeft takes dtmLeaveDate.
                                    ' That value stays at the default sentinel when field 79 gave
                                    ' no date.
                                    If IsDate(dtmLeaveDate) Then

                                        .DateLeft = dtmLeaveDate
                                    End If

                                    .TaxCode = strLastTaxCode
                                    .CumulativeTaxBasis = blnCumTaxBasis
                                    .StudentLoan = blnStudentLoan
                                    .TaxRef = strTaxRef
                                    .Weekly = blnSplitTaxCodeWeekly
                                    .NoPayUntilApril = blnSplitTaxCodeNoPayApril
                                    .LastPayPeriod = lngSplitTaxCodeLastPeriod
                                    ' P45Check computes a tax figure from the split-tax details
                                    ' using the current company's key. When it differs from the
                                    ' file's P45 tax, the computed value becomes P11Tax; otherwise
                                    ' P11Tax keeps the file's figure.
                                    P45Check(dblNewValue, vblnP45CheckUsePreBudgetTaxRates, .TaxCode, strSplitTaxCodeFrequency, .P45GP, .LastPayPeriod, gobjGlobalData.CurrentCompany.PKCompany)
                                    If dblNewValue = .P45Tax Then
                                    Else
                                        .P11Tax = dblNewValue
                                    End If
                                End With

                                blnPrevEmpSaved = gobjCYRITO.TorteTecInsertEntity("PreviousEmployment", objPreviousEmployment, -1)

                            End If
                        Else
                            If strP46Declaration = "C" Then
                                objEmployee.CurTaxCode = "BR"
                                objEmployee.CumulativeTaxBasis = False
                            End If

                            ' Only a portal row status of 1 is moved to 2 when the employee is
                            ' updated. Other values are saved unchanged.
                            If objEmployee.enmPortalRowStatus = 1 Then _
                              objEmployee.enmPortalRowStatus = 2

                            ' The updated count only rises when the update succeeds, and the pay
                            ' history and P46 checks below only run in that case.
                            If gobjCYRITO.TorteTecUpdateEntity("employee", objEmployee) Then

                                intEmployeesUpdated += 1

                                objPayHistorys = New clsPayHistorys

                                '	In most cases where employee's hours have been updated, the hours change will be the only data amended on the history record done this way for speed.  If there are different hours in the same pay period,
                                '	these further hours will be entered manually by the user.
                                If gobjCYRITO.TorteTecSelectEntityByFK("PayHistory", "Employee", objEmployee.PKEmployee, objPayHistorys, "") Then
                                    ' The history row whose StartDate equals the effective date is
                                    ' updated. Salary, rate and hours are only overwritten when
                                    ' non-zero, and Salaried only on an explicit Y or N. Only the
                                    ' first match is touched.
                                    For Each objTempPayHistory In objPayHistorys.CollectionObj
                                        If objTempPayHistory.StartDate = dtmPayEffectiveDate Then
                                            If strSalaried = "Y" Then
                                                objTempPayHistory.Salaried = True
                                            ElseIf strSalaried = "N" Then
                                                objTempPayHistory.Salaried = False

                                            End If

                                            If dblSalary > 0 Then
                                                objTempPayHistory.Salary = dblSalary
                                            End If

                                            objTempPayHistory.StartDate = dtmPayEffectiveDate

                                            If dblPayRate > 0 Then
                                                objTempPayHistory.PayRate = dblPayRate
                                            End If
                                            objTempPayHistory.FKPayFrequency = intPayFrequencyId

                                            If dblStdHours > 0 Then
                                                objTempPayHistory.StdHours = dblStdHours

                                                ' For salaried rows the rate is recomputed as salary
                                                ' divided by hours and formatted to two decimals.
                                                ' For example, 26000 over 40 hours gives 650.00.
                                                If objTempPayHistory.Salaried Then
                                                    objTempPayHistory.PayRate = FormatString(objTempPayHistory.Salary / objTempPayHistory.StdHours, "################0.00")

                                                End If

                                            End If
                                            If gobjCYRITO.TorteTecUpdateEntity("PayHistory", objTempPayHistory) Then
                                                blnPayHistoryUpdated = True
                                            End If
                                            Exit For
                                        End If

                                    Next objTempPayHistory

                                    objP46Declarations = New clsP46Declarations

                                    ' An existing employee with no P46 declaration row gets one
                                    ' through InsertP46Declaration.
                                    If gobjCYRITO.TorteTecSelectEntityByFK("P46Declaration", _
                                        "Employee", objEmployee.PKEmployee, objP46Declarations, "") = False Then
                                        InsertP46Declaration(objEmployee.PKEmployee)
                                    End If

                                    If blnPayHistoryUpdated = False Then

                                        ' With no matching history row, a new one is inserted when
                                        ' the frequency differs from the employee's, or when
                                        ' salary is non-zero, or when rate and hours are both
                                        ' non-zero. And binds tighter than Or, so rate 10 with
                                        ' hours 0 and salary 0 inserts nothing unless the
                                        ' frequency changed. objEmployees still holds the row
                                        ' selected when field 1 matched this employee.
                                        If intPayFrequencyId <> objEmployee.FKLUPayFrequency Or (dblSalary <> 0 Or _
                                          dblPayRate <> 0 And dblStdHours <> 0) Then
                                            InsertPayHistory(dblSalary, dblPayRate, dblStdHours, dtmPayEffectiveDate, objEmployees.Item(objEmployees.Count).PKEmployee, strSalaried, objEmployees.Item(objEmployees.Count).CalculationType, intPayFrequencyId)
                                        End If
                                    End If
                                End If
                            End If

                            ' An existing employee with P45 gross pay takes the first stored
                            ' PreviousEmployment row. When none is found, the step below inserts a
                            ' new row instead of updating.
                            If dblTempP45GP > 0 Then

                                objPreviousEmployments = New clsPreviousEmployments

                                If gobjCYRITO.TorteTecSelectEntityByFK("PreviousEmployment", "Employee", objEmployee.PKEmployee, objPreviousEmployments, "") Then
                                    objPreviousEmployment = objPreviousEmployments.Item(1)
                                    blnNewPreviousEmployment = False
                                Else
                                    blnNewPreviousEmployment = True
                                End If
                            End If

                            If dblTempP45GP > 0 Then
                                With objPreviousEmployment

                                    .FKEmployee = objEmployee.PKEmployee
                                    .P45Tax = dblTempP45Tax
                                    .P11Tax = dblTempP45Tax
                                    .P45GP = dblTempP45GP
                                    If lngDistrictNone > 0 And strTaxDistrictCode.Length = 0 Then
                                        If objPreviousEmployments.Count > 0 And strTaxDistrictCode.Length = 0 Then
                                            objPreviousEmployments.Item(1).FKTaxDistrict = lngDistrictNone
                                        End If
                                    Else
                                        objTaxDistricts = New clsTaxDistricts

                                        If gobjCYRITO.TorteTecSelectEntities("TaxDistrict", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objTaxDistricts) Then
                                            ' Unlike the new-employee path, this scan has no early
                                            ' exit. A matching district code sets the key, the
                                            ' "(None)" key is recorded along the way, and "(None)"
                                            ' is the fallback when nothing matched.
                                            For Each objTaxDistrict In objTaxDistricts.CollectionObj

                                                If objTaxDistrict.TaxDistrict = strTaxDistrictCode Then
                                                    .FKTaxDistrict = objTaxDistrict.PKTaxDistrict
                                                ElseIf objTaxDistrict.Description = "(None)" Then
                                                    lngDistrictNone = objTaxDistrict.PKTaxDistrict
                                                End If

                                            Next objTaxDistrict
                                        End If

                                        If .FKTaxDistrict < 1 Then
                                            .FKTaxDistrict = lngDistrictNone

                                        End If
                                    End If

                                    If IsDate(dtmLeaveDate) Then
                                        .DateLeft = dtmLeaveDate
                                    End If

                                    ' The split-tax values and the P45Check recalculation are
                                    ' applied exactly as for a new employee before the row is
                                    ' saved.
                                    .TaxCode = strLastTaxCode
                                    .CumulativeTaxBasis = blnCumTaxBasis
                                    .StudentLoan = blnStudentLoan
                                    .TaxRef = strTaxRef
                                    .Weekly = blnSplitTaxCodeWeekly
                                    .NoPayUntilApril = blnSplitTaxCodeNoPayApril
                                    .LastPayPeriod = lngSplitTaxCodeLastPeriod
                                    P45Check(dblNewValue, vblnP45CheckUsePreBudgetTaxRates, .TaxCode, strSplitTaxCodeFrequency, .P45GP, .LastPayPeriod, gobjGlobalData.CurrentCompany.PKCompany)
                                    If dblNewValue = .P45Tax Then
                                    Else
                                        .P11Tax = dblNewValue
                                    End If
                                End With

                                If blnNewPreviousEmployment = False Then
                                    blnPrevEmpSaved = gobjCYRITO.TorteTecUpdateEntity("PreviousEmployment", objPreviousEmployment)
                                Else
                                    blnPrevEmpSaved = gobjCYRITO.TorteTecInsertEntity("PreviousEmployment", objPreviousEmployment, -1)
                                End If
                            End If
                        End If
                    Else
                        ' Rejected rows are counted and logged unless field 1 already did so. The
                        ' message names the staff number when there is one, else the surname, and
                        ' is filed under the current company's name and client number.
                        If Not blnErrorReported Then
                            intEmployeeError += 1
                            If objEmployee Is Nothing Then
                                strEmployeeFullName = ""
                                strEmployeeRef = ""
                                strFullAnomalies = "Invalid Employee. " & strAnomalies
                            Else
                                If objEmployee.StaffNo Is Nothing Then
                                    strEmployeeFullName = ""
                                    strEmployeeRef = ""
                                    If objEmployee.Surname Is Nothing Then
                                        strFullAnomalies = "Invalid Employee. " & strAnomalies
                                    Else
                                        strFullAnomalies = "Invalid Employee. Surname: " & objEmployee.Surname & ". " & strAnomalies
                                    End If
                                Else
                                    If objEmployee.StaffNo.Trim <> "" Then
                                        strFullAnomalies = "Invalid Employee. Staff Number: " & objEmployee.StaffNo & ". " & strAnomalies
                                    Else
                                        strFullAnomalies = "Invalid Employee. Surname: " & objEmployee.Surname & ". " & strAnomalies
                                    End If
                                    strEmployeeFullName = objEmployee.Surname & " " & objEmployee.Forenames
                                    strEmployeeRef = objEmployee.StaffNo
                                End If
                            End If

                            blnOK = InsertReportPayAnomalyRecord(strEmployeeFullName, strEmployeeRef, _
                                                                 strFullAnomalies, objCompany.CompanyName, objCompany.ClientNumber, "")
                        End If

                    End If

                    ' The pay-history inputs are cleared for the next row. Bank, tax-district and
                    ' split-tax variables are left as they are and are only replaced when their
                    ' fields assign them.
                    strValueLine = strLine

                    'Reset variables
                    dblPayRate = 0
                    strSalaried = ""
                    dblSalary = 0
                    dtmPayEffectiveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                    dblStdHours = 0
                    blnPayHistoryUpdated = False
                Loop

            End With

        Next objCompany

        ' The summary prefixes the label text saved in client-code mode and reports counts
        ' totalled across every company pass.
        rlblInfo.Text = strRegistration & intEmployeesCreated & " Employees Created. " & ChrW(13) & ChrW(10) & intEmployeesUpdated & _
        " Employees Updated. " & ChrW(13) & ChrW(10) & intEmployeeError & " " & "Employees in Invalid format."
        If objCompanys.Count > 0 Then
            objCompany = objCompanys.Item(objCompanys.Count)
        End If

        ' After a run the file is copied to an archive name beside it and the original deleted, so
        ' the same file is not imported twice. Copy overwrites, so two runs with the same
        ' timestamp text leave only the later archive.
        If File.Exists(vstrFilePath) Then

            strCSVFilePath = vstrFilePath

            strFileName = GetFileNameFromFileSpec(strCSVFilePath)
            intPosition = InStr(1, strCSVFilePath, strFileName)
            ' The import directory is the path up to where the file name starts, including the
            ' trailing separator.
            strImportDirectory = Strings.Left(strCSVFilePath, intPosition - 1)

            If vblnCompRef Then

                strArchiveFilePath = strImportDirectory & " " & "Employee Imported" & " " & _
                FormatString(Now, "dd-mm-yyyy mm-hh") & ".csv"

                File.Copy(strCSVFilePath, strArchiveFilePath, True)

                File.Delete(strCSVFilePath)

            Else
                ' The archive name includes the current company's name only when a single company
                ' was processed outside client-code mode.
                If blnAutoEnrolmentFunctionality = False Then
                    strArchiveFilePath = strImportDirectory & gobjGlobalData.CurrentCompany.CompanyName & " " & "Employee Update " & FormatString(Now, "dd-mm-yyyy mm-hh") & ".csv"
                    File.Copy(strCSVFilePath, strArchiveFilePath, True)
                    File.Delete(strCSVFilePath)
                Else
                    strArchiveFilePath = strImportDirectory & "Employee Update " & FormatString(Now, "dd-mm-yyyy mm-hh") & ".csv"
                    File.Copy(strCSVFilePath, strArchiveFilePath, True)
                    File.Delete(strCSVFilePath)
                End If
            End If
        End If

        ' The error report is opened only when at least one row was rejected, with EmployeeUpdate
        ' set and ReportId 50.
        If intEmployeeError > 0 Then
            objReportValues = New clsReportValues()
            objReportValues.EmployeeUpdate = True
            objReportValues.ReportId = 50
            InitReport(objReportValues, Nothing)
            objReportValues = Nothing
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Arrow

        ' blnOK holds the result of whichever call last assigned it, not an aggregate of every
        ' step in the run.
        Return blnOK

ErrorHandler:
        ' The error object is captured before anything else runs. A source of "GALNETEC" is
        ' relabelled with this method's name so the re-raised error points here.
        eCaught = Err()
        If UCase(eCaught.Source) = "GALNETEC" Then
            eCaught.Source = "frmCompanyUpdate.CSVEmployeeImportSimplicity"
        End If
        ' The open reader is closed so the file is not left locked before the error is re-raised
        ' to the caller with its original number and description.
        If objReader IsNot Nothing Then
            objReader.Close()
        End If
        eCaught.Raise(Err().Number, eCaught.Source, Err().Description)
        eCaught = Nothing

    End Function

#End Region
End Class
