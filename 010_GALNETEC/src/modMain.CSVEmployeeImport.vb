' Reads a comma-separated employee file and creates or updates employee records through the
' gobjCYRITO data layer, along with each employee's bank account, pay history, P46 declaration,
' previous-employment row and automatic-enrolment pension fund. The companies to match against
' come from one of three places: the current company, every company the company search returns,
' or, when vblnCompRef is set, a company reference in field 61 of each line. For each company the
' file is read twice, once to size the progress bar and once to process it after skipping the
' header line. Each data line is taken apart one field at a time for 109 positions. The error,
' warning and created flags set along the way decide, at the end of the line, whether the employee
' is inserted, updated or written as a pay anomaly. When all lines are done, the file is moved to
' a timestamped name, and if any line failed an anomaly report is opened.
Imports System.IO
Imports CYRITO
Imports GalneRen.Generic.Constants
Imports GalneRen.Payroll.Enums

Partial Module modMain

    ''' <summary>
    ''' Returns whatever blnError last held. That is True at the start, then the result of the
    ''' anomaly purge, the company copy or the most recent data-layer call; it is not a success
    ''' count. The created, updated and invalid totals are shown in rlblInfo instead. vblnCompRef
    ''' switches company selection to the per-line reference. vblnMamut changes how many fields are
    ''' read. vblnP45CheckUsePreBudgetTaxRates is passed through to P45Check.
    ''' blnRunCompanyAuditReport suppresses the anomaly report at the end. vblnPurgeAnomalies
    ''' defaults to True. The progress bar and label are driven directly as lines are processed.
    ''' </summary>
    Public Function CSVEmployeeImport(ByVal vstrFilePath As String,
                                      ByRef rprgEmployeeImport As System.Windows.Forms.ProgressBar,
                                      ByRef rlblInfo As System.Windows.Forms.Label,
                                      ByVal vblnCompRef As Boolean,
                                      ByVal vblnMamut As Boolean,
                                      ByVal vblnP45CheckUsePreBudgetTaxRates As Boolean,
                                      ByVal blnRunCompanyAuditReport As Boolean,
                                      Optional ByVal vblnPurgeAnomalies As Boolean = True) As Boolean

        'Purpose : Imports employee records from a CSV file.

        Dim blnDirector As Boolean
        ' Set by a field step when it has something to report. It is cleared at the start of every
        ' field, so at the end of a line it only tells whether the last field processed raised a
        ' warning.
        Dim blnWarning As Boolean
        ' True when field 1 found no existing employee and built a new cEmployee. Many field steps
        ' use it to fill company defaults for blank values, and the end of the line uses it to
        ' choose between insert and update.
        Dim blnCreated As Boolean
        Dim blnEmployeeIdentified As Boolean
        Dim blnNewLUBank As Boolean
        ' Holds the result of the last data-layer or helper call and becomes the function's return
        ' value in the Finally block; it is not checked between steps.
        Dim blnError As Boolean
        ' Set when field 1 abandons a line whose company reference could not be resolved. It stops
        ' a second anomaly being written for that line at the end.
        Dim blnJump As Boolean
        ' Filled by ValidateLeavingDate; it decides whether a rejected leave date is an error or
        ' only a warning.
        Dim blnInvalidRecord As Boolean
        Dim blnPHUpdated As Boolean
        ' Effective date for pay history. Field 28 sets it and field 49 may replace it. It is used
        ' to match or insert PayHistory rows and to derive the tax period for postponement, and it
        ' is reset to the default sentinel after each line.
        Dim dtmPayDate As Date
        Dim PastEmployeeP45Tax As Double
        Dim fltPayrate As Double
        Dim fltSalary As Double
        Dim dblHoursPerWeek As Double
        Dim dtmPayReferencePeriodEnd As Date
        Dim dtmPayReferencePeriodStart As Date
        Dim dtmPostponementDateForEmployee As Date
        Dim intNewPayrollGroup As Integer
        Dim intNoOfRecords As Integer
        Dim intNew As Integer
        Dim intBadRecord As Integer
        Dim intUpdated As Integer
        Dim lngNoOfActive As Long
        Dim intPRPCheck As Integer
        Dim intPKDivision As Integer
        Dim intPKEmployee As Integer
        Dim intPKLocation As Integer
        Dim intPKLUTitle As Integer
        Dim intPKLUTitleMr As Integer
        Dim intPKLUTitleMrs As Integer
        Dim intFKLUVPDBName As Integer
        ' Caches the key of the tax district described as (None) once any P45 step has found it.
        ' It is kept across lines and companies, so later steps skip the district search.
        Dim lngPKTaxDistrict As Long
        ' Bank key that an existing account pointed to before this line changed it, or -1. It is
        ' handed to WriteAuditEmployee so the audit can show the earlier bank.
        Dim intHoldLUBank As Integer
        Dim intPKDepartment As Integer
        Dim intPKLUBank As Integer
        Dim intNICode As Integer
        Dim intFKLUPayFrequency As Integer
        Dim intPKLUPaymentMethod As Integer
        Dim intFKLUPayrollStatus As Integer
        Dim lngAEPension As Long
        Dim lngErr As Long
        ' Key of the bank row updated from the sort code in field 43. It is written into the
        ' employee's bank account when that account is updated.
        Dim intBankCode As Integer
        ' Line-level error flag. Once any field sets it, the line is not saved and is reported as
        ' an anomaly instead; it is cleared at the start of each line.
        Dim blnEmpError As Boolean
        Dim blnNewEmployee As Boolean = False
        Dim blnFirst As Boolean
        Dim blnFoundStaffNo As Boolean
        Dim blnPreviousEmploymentSaved As Boolean
        Dim blnInsertPreviousEmployment As Boolean
        Dim blnDeleteNewTaxCode As Boolean = False
        Dim blnNoPayUntilApril As Boolean = False
        Dim blnCumuTaxBasis As Boolean = False
        Dim blnStudentLoan As Boolean = False
        Dim blnCompanySearch As Boolean
        Dim blnWeekly As Boolean = False
        Dim cAEGroups As CYRITO.clsAEGroups = New CYRITO.clsAEGroups
        Dim cBankAccounts As CYRITO.clsBankAccounts = New CYRITO.clsBankAccounts
        Dim cCompanys As CYRITO.clsCompanys = New CYRITO.clsCompanys
        Dim cBankAccountsForUpdate As CYRITO.clsBankAccounts = New CYRITO.clsBankAccounts
        Dim cLUBanksForUpdate As CYRITO.clsLUBanks = New CYRITO.clsLUBanks
        Dim cDepartments As CYRITO.clsDepartments = New CYRITO.clsDepartments
        Dim cDivisions As CYRITO.clsDivisions = New CYRITO.clsDivisions
        Dim cLUTitlesForEmployee As CYRITO.clsLUTitles = New CYRITO.clsLUTitles
        Dim cEmployees As CYRITO.clsEmployees = New CYRITO.clsEmployees
        ' Employees of the company being processed, loaded per company pass or per company
        ' reference. Field 1 searches it by staff number.
        Dim cEmployeesForCompanys As CYRITO.clsEmployeesForCompanys = New CYRITO.clsEmployeesForCompanys
        Dim cEmployeesArr As Collection
        Dim cLocations As CYRITO.clsLocations = New CYRITO.clsLocations
        Dim cLUBanks As CYRITO.clsLUBanks = New CYRITO.clsLUBanks
        Dim cLUNICodes As CYRITO.clsLUNICodes = New CYRITO.clsLUNICodes
        Dim cLUPayFrequencys As CYRITO.clsLUPayFrequencys = New CYRITO.clsLUPayFrequencys
        Dim cLUPaymentMethods As CYRITO.clsLUPaymentMethods = New CYRITO.clsLUPaymentMethods
        Dim cLUPayrollStatuses As CYRITO.clsLUPayrollStatuss = New CYRITO.clsLUPayrollStatuss
        Dim cLUPensionSchemeTypes As CYRITO.clsLUPensionSchemeTypes
        Dim cLUTitles As CYRITO.clsLUTitles = New CYRITO.clsLUTitles
        Dim cP46Declarations As CYRITO.clsP46Declarations = New CYRITO.clsP46Declarations
        Dim cPayHistorys As CYRITO.clsPayHistorys = New CYRITO.clsPayHistorys
        Dim cPaymentSources As CYRITO.clsPaymentSources = New CYRITO.clsPaymentSources
        Dim cPensionFunds As CYRITO.clsPensionFunds
        Dim cPreviousEmployments As CYRITO.clsPreviousEmployments = New CYRITO.clsPreviousEmployments
        Dim cTaxDistricts As CYRITO.clsTaxDistricts
        Dim dtmToday As Date
        ' P45 gross pay from field 34 for this line. A positive value makes fields 80, 84 and 86
        ' mandatory and triggers the previous-employment save at the end of the line.
        Dim fltP45GP As Double
        Dim fltP45Tax As Double
        ' P45 leaving date from field 79, kept apart from the employee's own LeaveDate in field
        ' 17; it is reset to the default for every line.
        Dim dtmLeaveDate As Date = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        Dim dstPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable = New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim intTabIndex As Integer
        Dim intPKCompanyOffset As Integer
        Dim lngLastPayPeriod As Long = 0
        Dim intCharIndex As Integer
        ' Number of fields on the current line. Fields 71 onwards run only when the line is long
        ' enough, and field 15 uses it to decide whether date of birth is validated there or at
        ' field 63.
        Dim lngTotalNoOfItems As Long
        Dim lngPayFrequency As Long
        Dim lngCurrentTaxWM As Long
        Dim intFKBankAccount As Integer
        ' Company key resolved from the company reference and passed to GetPayReferencePeriod. It
        ' stays 0 unless vblnCompRef is set and a reference was found.
        Dim intTempPKCompany As Integer = 0
        Dim intCurrentNICode As Integer
        ' Position of the separator after the current field, or 0 for the last field; after each
        ' field strLine is cut just past it. It is reused at the end to find the file name within
        ' the path.
        Dim intCommaPosition As Integer
        Dim cCompany As CYRITO.clsCompany = New CYRITO.clsCompany
        Dim cCompanyBLL As VALRAVAN.clsCompany = New VALRAVAN.clsCompany
        Dim cBankAccount As CYRITO.clsBankAccount
        Dim cEmployee As CYRITO.clsEmployee = New CYRITO.clsEmployee
        Dim cEmployeePensionFund As CYRITO.clsEmployeePensionFund
        Dim cReportValues As clsReportValues
        Dim cLUBank As CYRITO.clsLUBank = New CYRITO.clsLUBank
        Dim cLUTitle As CYRITO.clsLUTitle
        Dim cP46Declaration As CYRITO.clsP46Declaration
        Dim clsPT As VALRAVAN.clsPay = New VALRAVAN.clsPay
        Dim cPayHistory As CYRITO.clsPayHistory
        Dim cPayrollGroup As VALRAVAN.clsPayrollGroup = New VALRAVAN.clsPayrollGroup
        Dim cPensionFund As CYRITO.clsPensionFund
        Dim cPreviousEmployment As CYRITO.clsPreviousEmployment = New CYRITO.clsPreviousEmployment
        Dim cTaxDistrict As CYRITO.clsTaxDistrict
        Dim strBankAccount As String = ""
        Dim strPayReference As String = ""
        Dim strBankBranch As String = ""
        Dim strBankName As String = ""
        Dim strBankSortCode As String = ""
        Dim strBOBSAutopayNo As String = ""
        Dim strBSocRollNo As String = ""
        Dim strOffsetCompanyRef As String = ""
        Dim strCompany As String = ""
        Dim strNewCompany As String
        Dim strFilePath As String = ""
        ' Raw date-of-birth text from field 15. It is kept so ValidateDOB can run again at field
        ' 63, once the subcontractor flag is known.
        Dim strDOB As String = ""
        Dim strRealdeName As String = ""
        ' Message for the most recent finding on the line. It is not cleared between fields, so a
        ' message set by one field can survive to the end of the line and be written there as an
        ' informational anomaly.
        Dim strAudit As String = ""
        ' Holds the text of whichever field is current, after quote removal; each Case trims and
        ' reads it.
        Dim strEmployeeId As String = ""
        Dim strCompanyLine As String = ""
        Dim strEmployeeLine As String = ""
        Dim strFileName As String = ""
        Dim strLeftField As String
        Dim strForename As String = ""
        ' Last warning text. It becomes the detail of the anomaly written when a line fails.
        Dim strWarning As String = ""
        Dim strLine As String
        Dim strText As String
        Dim strNICChangeNotes As String = ""
        Dim strCompanyName As String = ""
        Dim strLineetypeRead As String
        Dim strNewPath As String = ""
        Dim strStaffNoNew As String = ""
        Dim strStaffNoOld As String = ""
        ' Field 71 value, kept until the end of the line. A value of C forces a BR non-cumulative
        ' tax code, and any non-empty value is stored on a new employee's P46 declaration.
        Dim strReceivedP46 As String = ""
        ' Monthly unless field 84 says weekly. It is passed to P45Check, and field 86 uses it to
        ' reject period numbers above 12.
        Dim strP45PayFrequency As String = "Monthly"
        ' Pay frequency name from field 49. It is not reset per line, so field 28, which runs
        ' before field 49, sees the previous line's value.
        Dim strPayFrequency As String = ""
        Dim strPaymentMethod As String = ""
        ' Raw postcode from field 12. Field 73 clears the stored postcode when a foreign country
        ' is given and this is blank.
        Dim strPostcode As String = ""
        ' Company reference of the previous line. The company and its lists are reloaded only when
        ' the reference changes.
        Dim strDuplicateCompRefLine As String = ""
        ' YES or NO when field 26 gives one, or the company's Salaried flag converted to text for
        ' a blank field on a new employee. Pay history updates act only on YES and NO.
        Dim strSalaried As String = ""
        Dim strOldPath As String = ""
        Dim strStaffNumber As String = ""
        Dim strTaxCode As String = ""
        Dim strTaxDistrictStr As String = ""
        Dim strTaxRef As String = ""
        Dim objFile As System.IO.StreamReader
        Dim enumPayFrequency As PayFrequency
        ' Declared as Object, so the Description and PKLUPensionSchemeType members read near the
        ' end are resolved by late binding.
        Dim eblPensionScheme As Object

        Try
            cEmployeesArr = New Collection

            dtmToday = Today

            ' Starts as True, so with the purge skipped the function returns True unless a later
            ' call changes blnError.
            blnError = True
            blnEmpError = False
            ' Unless the caller passes False, TorteTecPurgeAnomalies runs for the current user
            ' before the file is touched, and its result becomes the starting return value.
            If vblnPurgeAnomalies = True Then
                blnError = gobjCYRITO.TorteTecPurgeAnomalies(gobjGlobalData.CurrentUser.PKUser, lngErr)
            End If
            ' The wait cursor is put back to the arrow in the Finally block, whichever way the
            ' function exits.
            Cursor.Current = Cursors.WaitCursor

            'Make sure file exists
            If Len(Dir(vstrFilePath, FileAttribute.Normal)) = 0 Then
                Cursor.Current = Cursors.Arrow
                strText = "Employee CSV file does not exist."
                Call DisplayWarningMessage(strText)
                Exit Function
            End If

            ' Read once. It decides both which companies are searched and, at the end, how the
            ' processed file is renamed.
            blnCompanySearch = gobjGlobalData.CurrentConfiguration.SearchAllCompaniesForEmployee
            cCompanys = New CYRITO.clsCompanys

            ' There are three ways to pick companies. With vblnCompRef, a copy of the current
            ' company seeds the loop and each line's field 61 reference replaces it. With the
            ' search option, every company returned by TorteTecSelectCompanies is processed in
            ' turn against the whole file. Otherwise only a copy of the current company is used.
            If vblnCompRef = True Then
                cCompany = cCompanys.Add("")
                blnError = gobjCYRITO.CopyTableObjectValues("Company", gobjGlobalData.CurrentCompany, cCompany)
                intPKCompanyOffset = 1
                ' In company-reference mode the label's existing text is kept as the first part of
                ' the closing summary.
                strCompany = rlblInfo.Text & vbCrLf
            Else
                If blnCompanySearch = True Then
                    blnError = gobjCYRITO.TorteTecSelectCompanies(cCompanys)
                Else
                    cCompany = cCompanys.Add("")
                    blnError = gobjCYRITO.CopyTableObjectValues("Company", gobjGlobalData.CurrentCompany, cCompany)
                End If
            End If

            ' Opening and at once closing the file makes a locked or unreadable file fail here
            ' with an IOException, before any lookup work is done. The outer handler then reports
            ' it.
            objFile = System.IO.File.OpenText(vstrFilePath)
            objFile.Close()
            objFile.Dispose()
            objFile = Nothing

            ' Each company pass reads the whole file again. In vblnCompRef mode the loop
            ' enumerates the original single-company collection even though cCompanys is replaced
            ' inside the loop, so that pass runs once.
            For Each cCompany In cCompanys.CollectionObj

                ' The keys for the Mr and Mrs titles are cached from the title list. The Mrs key
                ' lets field 6 correct a new female employee whose title defaulted to Mr.
                Call SelectLUTitleRecords(cLUTitles)

                For Each cLUTitle In cLUTitles.CollectionObj

                    If cLUTitle.Title = "Mr" Then
                        intPKLUTitleMr = cLUTitle.PKLUTitle
                    Else
                        If cLUTitle.Title = "Mrs" Then
                            intPKLUTitleMrs = cLUTitle.PKLUTitle
                        End If
                    End If

                Next

                ' Lookup lists are reloaded for every company pass, and the field steps resolve
                ' codes and names against these in-memory lists.
                Call SelectLUNICodeRecords(cLUNICodes)
                Call SelectLUBankRecords(cLUBanks)
                Call SelectLUPaymentMethodRecords(cLUPaymentMethods)
                Call SelectLUPayrollStatusRecords(cLUPayrollStatuses)
                Call SelectLUPayFrequencyRecords(cLUPayFrequencys)
                Call SelectAEGroups(cAEGroups)
                Call SelectPaymentSources(cPaymentSources)

                ' Outside company-reference mode, the company's employees and its bank,
                ' department, division and location lists are loaded once per pass. In that mode
                ' they are loaded instead whenever a line's reference changes.
                If vblnCompRef = False Then
                    cEmployeesForCompanys = New CYRITO.clsEmployeesForCompanys
                    blnError = gobjCYRITO.TorteTecSelectEmployeesForCompany(cCompany.PKCompany,
                                                                             True,
                                                                             cEmployeesForCompanys,
                                                                             0,
                                                                             clsQTACBL.TorteTecSortEmployeeField.qgSortStaffName,
                                                                             True,
                                                                             clsQTACBL.TorteTecSearchField.qgSearchFieldNone,
                                                                             clsQTACBL.TorteTecSearchComparison.qgSearchComparisonNone,
                                                                             "")

                    Call SelectBankAccountforCompanyRecords(cBankAccounts, cCompany.PKCompany)
                    Call SelectDepartmentRecordsByCompany(cDepartments, cCompany.PKCompany)
                    Call SelectDivisionRecordsforCompany(cDivisions, cCompany.PKCompany)
                    Call SelectLocationRecordsforCompany(cLocations, cCompany.PKCompany)
                End If

                ' A pass after the first finds the file still open from the previous company's
                ' processing, so it is closed before being reopened.
                If objFile IsNot Nothing Then
                    objFile.Close()
                End If

                'Count the records in the file
                objFile = System.IO.File.OpenText(vstrFilePath)

                ' The first read counts every line, header included, to set the progress bar
                ' maximum.
                Do While Not objFile.EndOfStream
                    strLine = objFile.ReadLine()
                    intNoOfRecords = intNoOfRecords + 1
                Loop

                With rprgEmployeeImport
                    .Minimum = 0
                    .Maximum = intNoOfRecords
                    .Value = 0
                    .Visible = True
                End With

                objFile.Close()
                objFile.Dispose()
                objFile = Nothing

                'Open the file and start to process it
                objFile = System.IO.File.OpenText(vstrFilePath)

                With objFile

                    ' blnFirst makes the first iteration read and discard the header before taking
                    ' the first data line.
                    blnFirst = True

                    Do While Not .EndOfStream

                        'Reinitialise variables
                        fltP45GP = 0
                        fltP45Tax = 0
                        blnInsertPreviousEmployment = False
                        ' Clearing the error flag per line stops one bad line from blocking the
                        ' next. blnWarning and strAudit are handled per field instead.
                        blnEmpError = False
                        strReceivedP46 = ""
                        blnDeleteNewTaxCode = False
                        strTaxDistrictStr = ""
                        ' This is the P45 leaving date for the previous-employment row, not the
                        ' employee's LeaveDate.
                        dtmLeaveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                        strTaxCode = ""
                        blnCumuTaxBasis = False
                        blnStudentLoan = False
                        strTaxRef = ""
                        blnWeekly = False
                        strP45PayFrequency = "Monthly"
                        blnNoPayUntilApril = False
                        lngLastPayPeriod = 0

                        If blnFirst = True Then
                            'First record is the header so move on
                            blnFirst = False
                            strLine = .ReadLine()
                            ' The first data line is read in the same iteration as the header. If
                            ' the file holds only the header, the header text stays in strLine and
                            ' goes through the field loop.
                            If .EndOfStream = False Then
                                strLine = .ReadLine()
                            Else
                            End If
                        Else
                            strLine = .ReadLine()
                        End If

                        ' In company-reference mode a copy of the line is scanned first to find
                        ' its company. This happens before any employee field is applied, because
                        ' the employee must be looked up among that company's staff.
                        If vblnCompRef = True Then
                            strCompanyLine = strLine

                            strOffsetCompanyRef = ""

                            ' Only fields 1, 3, 4, 5 and 61 matter here. The loop walks all 109
                            ' positions so that field 61 is reached, taking one field from
                            ' strCompanyLine per call.
                            For intTabIndex = 1 To 109
                                strLineetypeRead = GetNextStr(strCompanyLine, ",")

                                Select Case intTabIndex
                                    ' Case 61 is listed first but runs after fields 1 to 5,
                                    ' because fields are visited in order. So strCompanyName
                                    ' already holds the employee label when the missing-reference
                                    ' message is built.
                                    Case 61
                                        strOffsetCompanyRef = strLineetypeRead
                                        If strOffsetCompanyRef = "" Then
                                            ' A blank reference is reported at once under Unknown
                                            ' Company, and the whole field loop is then skipped
                                            ' for this line.
                                            strAudit = "*********** Employee " & strCompanyName & " - Company Ref Number not provided"

                                            strCompanyName = ""

                                            blnEmpError = True
                                            blnWarning = True
                                            If cEmployee Is Nothing Then
                                                strRealdeName = ""
                                                strStaffNumber = ""
                                            End If
                                            blnError = InsertReportPayAnomalyRecord(strRealdeName, strStaffNumber, strAudit, "Unknown Company", "", "")
                                        End If

                                    ' Despite the variable's name, the label is built from fields
                                    ' 1, 3 and 4, giving for example 123 Smith, John. It is used
                                    ' only in the company-reference messages.
                                    Case 1
                                        strCompanyName = strLineetypeRead
                                    Case 3
                                        strCompanyName = strCompanyName & " " & strLineetypeRead
                                    Case 4
                                        strCompanyName = strCompanyName & ", " & strLineetypeRead
                                        strForename = strLineetypeRead
                                    Case 5
                                        strForename = strForename & " " & strLineetypeRead
                                End Select
                            Next

                            ' The company is looked up only when the reference differs from the
                            ' previous line's. Runs of lines for the same company therefore reuse
                            ' the loaded employees and lists; for references A, A, B the search
                            ' runs on the first and third lines.
                            If strDuplicateCompRefLine <> strOffsetCompanyRef Then
                                cCompanys = New CYRITO.clsCompanys

                                ' The search matches the client code exactly for the current user,
                                ' and on success the first match becomes cCompany. If it fails,
                                ' cCompanys stays as the freshly created collection, and the check
                                ' after the field count turns an empty one into an error for the
                                ' line.
                                If gobjCYRITO.TorteTecSelectCompanyforClientCodeSearch(cCompanys, gobjGlobalData.CurrentUser.PKUser, clsQTACBL.TorteTecSearchField.qgSearchFieldClientCode, clsQTACBL.TorteTecSearchComparison.qgSearchComparisonEquals, strOffsetCompanyRef) = True Then
                                    cCompany = cCompanys.Item(1)
                                    ' Kept for GetPayReferencePeriod, which is used when a new
                                    ' employee's postponement date is worked out.
                                    intTempPKCompany = cCompany.PKCompany

                                    cEmployeesForCompanys = New CYRITO.clsEmployeesForCompanys
                                    blnError = gobjCYRITO.TorteTecSelectEmployeesForCompany(cCompany.PKCompany,
                                                                                             True,
                                                                                             cEmployeesForCompanys,
                                                                                             0,
                                                                                             clsQTACBL.TorteTecSortEmployeeField.qgSortStaffName,
                                                                                             True,
                                                                                             clsQTACBL.TorteTecSearchField.qgSearchFieldNone,
                                                                                             clsQTACBL.TorteTecSearchComparison.qgSearchComparisonNone,
                                                                                             "")

                                    Call SelectBankAccountforCompanyRecords(cBankAccounts, cCompany.PKCompany)
                                    Call SelectDepartmentRecordsByCompany(cDepartments, cCompany.PKCompany)
                                    Call SelectDivisionRecordsforCompany(cDivisions, cCompany.PKCompany)
                                    Call SelectLocationRecordsforCompany(cLocations, cCompany.PKCompany)
                                End If
                            End If
                            strDuplicateCompRefLine = strOffsetCompanyRef
                        End If

                        'Count the items on the line
                        strEmployeeLine = strLine
                        ' Counts the fields on a copy of the line. The first field is taken off
                        ' before the loop and added back by the +1 after it, so the loop relies on
                        ' GetNextStr shortening strEmployeeLine until it is empty.
                        lngTotalNoOfItems = 0
                        strLineetypeRead = GetNextStr(strEmployeeLine, ",")

                        Do While strEmployeeLine <> ""

                            strLineetypeRead = GetNextStr(strEmployeeLine, ",")
                            lngTotalNoOfItems = lngTotalNoOfItems + 1

                        Loop

                        lngTotalNoOfItems = lngTotalNoOfItems + 1

                        ' In reference mode, a missing company or an empty company result marks
                        ' the line as an error before any field runs. Field 1 then reports it and
                        ' abandons the line.
                        If vblnCompRef = True Then
                            If cCompanys Is Nothing Then
                                blnEmpError = True
                                blnWarning = True
                                strAudit = "Employee's Company Ref Number: " & strOffsetCompanyRef & " can not be found."
                            Else
                                If cCompanys.Count = 0 Then
                                    blnEmpError = True
                                    blnWarning = True
                                    strAudit = "Employee's Company Ref Number: " & strOffsetCompanyRef & " can not be found."
                                End If
                            End If
                        End If

                        'Skip the line if the company ref is not provided
                        If Len(strOffsetCompanyRef) = 0 And vblnCompRef = True Then

                        Else
                            ' Each pass takes the field at the front of strLine and then cuts it
                            ' off, so intTabIndex is the 1-based column number. Once the line is
                            ' used up, strLine is empty and later positions see an empty field.
                            ' Fields 71 onwards also check lngTotalNoOfItems, so that this padding
                            ' leaves their values untouched.
                            For intTabIndex = 1 To 109

                                ' The warning flag and the field text are reset for every field;
                                ' strAudit is not, so its message can outlive the field that set
                                ' it.
                                blnWarning = False
                                strEmployeeId = ""

                                ' Field extraction: everything before the first comma is taken, or
                                ' the whole remainder when this is the last field.
                                strLeftField = Left(strLine, 1)

                                intCommaPosition = InStr(1, strLine, ",", CompareMethod.Binary)

                                If intCommaPosition > 0 Then
                                    strEmployeeId = Left(strLine, intCommaPosition - 1)
                                Else
                                    strEmployeeId = strLine
                                End If

                                ' A field that starts with a quote may contain commas. The closing
                                ' quote is searched for from the second character, the field ends
                                ' there, and intCommaPosition moves to the character after it. For
                                ' "Smith, J",Mr the first comma is at 7 and the closing quote at
                                ' 10, so the field becomes Smith, J and the remainder starts at
                                ' Mr. All quote characters are then removed.
                                If strLeftField = """" Then

                                    ' A quoted last field with no comma after it is used whole,
                                    ' and only its quotes are stripped.
                                    If intCommaPosition = 0 Then
                                        'do nothing
                                    Else
                                        intCommaPosition = InStr(2, strLine, """", CompareMethod.Binary)
                                        If intCommaPosition > 0 Then
                                            strEmployeeId = Left(strLine, intCommaPosition)
                                            intCommaPosition = intCommaPosition + 1
                                        End If

                                    End If

                                    strEmployeeId = Replace(strEmployeeId, """", "", 1, -1, CompareMethod.Binary)
                                End If

                                ' Field 1 also decides which employee object the rest of the line
                                ' writes to, so this block must run before the Select Case below.
                                If intTabIndex = 1 Then
                                    strEmployeeId = Trim(strEmployeeId)
                                    blnJump = False

                                    ' A line already in error in reference mode is counted,
                                    ' reported under Unknown Company and abandoned here with Exit
                                    ' For, before any field is applied. blnJump stops the
                                    ' end-of-line step from reporting it again.
                                    If blnEmpError = True And vblnCompRef = True Then
                                        intBadRecord = intBadRecord + 1
                                        If cEmployee Is Nothing Then
                                            strRealdeName = ""
                                            strStaffNumber = ""
                                        Else
                                            strRealdeName = cEmployee.Surname & " " & cEmployee.Forenames
                                            strStaffNumber = cEmployee.StaffNo
                                        End If

                                        strAudit = "Employee " & strCompanyName & " - Company Ref Number: " & strOffsetCompanyRef & " could not be found."

                                        blnError = InsertReportPayAnomalyRecord("", "", strAudit, "Unknown Company", "", "")
                                        strAudit = ""

                                        blnJump = True
                                        Exit For
                                    End If

                                    'Identify the employee by staff number
                                    blnFoundStaffNo = IdentifyEmployeeRecordByStaffNo(strEmployeeId, cEmployeesForCompanys, intPKEmployee, blnEmployeeIdentified)

                                    ' Either a True result or a positive key from
                                    ' IdentifyEmployeeRecordByStaffNo counts as a match.
                                    If intPKEmployee > 0 Then
                                        blnFoundStaffNo = True
                                    End If

                                    ' For an existing employee, the stored row is loaded and
                                    ' edited in place, and blank fields generally leave its values
                                    ' as they are.
                                    If blnFoundStaffNo = True Then
                                        blnCreated = False
                                        cEmployees = New CYRITO.clsEmployees
                                        If gobjCYRITO.TorteTecSelectEntity("Employee", intPKEmployee, cEmployees) = True Then
                                            cEmployee = cEmployees.Item(1)
                                        End If

                                    Else
                                        'Create a new employee so initialise an employee object
                                        cEmployee = New CYRITO.clsEmployee
                                        ' For a new employee, every date the record carries is set
                                        ' to the default sentinel. The company, division,
                                        ' location, department, payroll group and VPDB name keys
                                        ' are filled from the company's defaults before any field
                                        ' is read.
                                        With cEmployee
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
                                            .ApprenticeshipEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .WorkerPostponeDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .JobholderOptOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .OptInEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .EmpPostponementEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .DateEmpLastOptedOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .DateEmpCeasedContribs = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .EJPostponementDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .ContractualEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .AESchemeJoinDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .AEEmployeeEligibleDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .CategorisationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .NoPostponement = False
                                            .EffectiveDateOfCurrentTaxCode = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .P45EnteredDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .AssessAfterOptIn = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .ContractualEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .ApprenticeshipEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .LongTermSicknessenddate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .StudentLoanStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .SSPStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .LastPIWDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            ' The SSP settings are fixed starting values for a new
                                            ' record; no field in the file changes them.
                                            .SSPQualifyingDays = 62
                                            .SSPAllowed = True
                                            .TUPE = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            .FKCompany = cCompany.PKCompany
                                            ' Division, location and department are looked up with
                                            ' an empty name for this company. Fields 44 to 46 may
                                            ' replace them.
                                            Call IdentifyDivisionRecord("", cDivisions, intPKDivision, cCompany.PKCompany)
                                            .FKDivision = intPKDivision
                                            Call IdentifyLocationRecord("", cLocations, intPKLocation, cCompany.PKCompany)
                                            .FKLocation = intPKLocation
                                            Call IdentifyDepartmentRecord("", cDepartments, intPKDepartment, cCompany.PKCompany)
                                            .FKDepartment = intPKDepartment

                                            dstPayrollGroup = New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable

                                            ' The payroll group row returned by GetNoneByFKCompany
                                            ' becomes the default, and field 109 may replace it.
                                            If cPayrollGroup.GetNoneByFKCompany(cCompany.PKCompany, dstPayrollGroup) = True Then
                                                .FKPayrollGroup = dstPayrollGroup.Item(0).lngPKPayrollGroup
                                            End If

                                            If gobjCYRITO.TorteTecSelectPrimaryKeyNone("LUVPDBName", cCompany.PKCompany, intFKLUVPDBName) = True Then
                                                .FKLUVPDBName = intFKLUVPDBName
                                            End If
                                            ' A portal row status of 1 is moved to 2 whenever the
                                            ' record is changed. The same step is repeated after
                                            ' each field and before the saves.
                                            If .enmPortalRowStatus = 1 Then
                                                .enmPortalRowStatus = 2
                                            End If
                                            .QPayMode = True
                                        End With
                                        ' blnCreated marks the line for an insert at the end
                                        ' rather than an update.
                                        blnCreated = True

                                    End If

                                End If

                                ' A field holding only a semicolon is skipped without changing
                                ' anything, and the line still moves on to the next field.
                                If strEmployeeId <> ";" Then
                                    Select Case intTabIndex

                                        ' Staff numbers longer than 20 characters are cut to 20
                                        ' with a warning.
                                        Case 1
                                            If Len(strEmployeeId) > 20 Then
                                                strEmployeeId = Left(strEmployeeId, 20)
                                                blnWarning = True
                                                strAudit = "Staff number truncated to 20 characters."
                                                strWarning = strAudit
                                            End If

                                            ' Leading zeros are ignored in the comparison, so a
                                            ' file value of 0042 against a stored 42 leaves the
                                            ' stored number alone. Any real difference overwrites
                                            ' it.
                                            If Len(strEmployeeId) > 0 Then
                                                'Compare staff numbers without leading zeros
                                                strStaffNoNew = strEmployeeId
                                                strStaffNoOld = cEmployee.StaffNo

                                                ' Each pass removes one leading zero and stops at
                                                ' the first other character. The bound is the
                                                ' starting length, so the loop cannot run past the
                                                ' text.
                                                For intCharIndex = 1 To Len(strStaffNoNew)
                                                    If Left(strStaffNoNew, 1) = "0" Then
                                                        strStaffNoNew = Right(strStaffNoNew, Len(strStaffNoNew) - 1)
                                                    Else
                                                        Exit For
                                                    End If
                                                Next

                                                For intCharIndex = 1 To Len(strStaffNoOld)
                                                    If Left(strStaffNoOld, 1) = "0" Then
                                                        strStaffNoOld = Right(strStaffNoOld, Len(strStaffNoOld) - 1)
                                                    Else
                                                        Exit For
                                                    End If
                                                Next

                                                If strStaffNoNew = strStaffNoOld Then
                                                Else
                                                    cEmployee.StaffNo = strEmployeeId
                                                    ' With the UseSystemDate option on, a changed staff
                                                    ' number also becomes the email password.
                                                    If gobjGlobalData.CurrentConfiguration.UseSystemDate = True Then
                                                        cEmployee.EmailPassword = cEmployee.StaffNo
                                                    End If
                                                End If

                                                ' With TelveRa set, an empty IRPR number takes the
                                                ' staff number. Field 36 may still overwrite it.
                                                If cEmployee.StaffNo <> "" And cEmployee.IRPRNumber = "" And gobjGlobalData.CurrentConfiguration.TelveRa = True Then
                                                    cEmployee.IRPRNumber = cEmployee.StaffNo
                                                End If
                                            End If

                                        ' A blank title on a new employee defaults to Mr, and dots
                                        ' are removed so that Mr. matches Mr. A title that is not
                                        ' in the loaded list is an error, and the key is written
                                        ' only when some text was given.
                                        Case 2
                                            strEmployeeId = Trim(strEmployeeId)
                                            If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                strEmployeeId = "Mr"
                                            End If
                                            'If the title is Mr. strip the dot.
                                            strEmployeeId = Replace(strEmployeeId, ".", "", 1, -1, CompareMethod.Binary)

                                            If Len(Trim(strEmployeeId)) > 0 Then
                                                If IdentifyLUTitleRecord(strEmployeeId, cLUTitles, intPKLUTitle) = False Then
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "Invalid title for employee"
                                                    strWarning = strAudit
                                                End If

                                                cEmployee.FKLUTitle = intPKLUTitle
                                            End If

                                        ' Surname: a value longer than 50 characters is cut to 50
                                        ' with a warning. Otherwise a blank is written only for a
                                        ' new employee, so an existing surname is not wiped. In
                                        ' both cases ValidateName checks the name against letters,
                                        ' apostrophe and hyphen, and a failure is an error.
                                        Case 3
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 50 Then
                                                cEmployee.Surname = Left(strEmployeeId, 50)
                                                blnWarning = True
                                                strAudit = "Surname truncated to 50 characters."
                                                If gobjCYRITO.ValidateName(Trim(cEmployee.Surname), "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-") = False Then
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "Surname contains an invalid character for staff number " & cEmployee.StaffNo
                                                    strWarning = strAudit
                                                End If

                                            Else
                                                If Len(Trim(strEmployeeId)) > 0 Or blnCreated = True Then
                                                    cEmployee.Surname = strEmployeeId

                                                    If gobjCYRITO.ValidateName(Trim(cEmployee.Surname), "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-") = False Then
                                                        blnEmpError = True
                                                        blnWarning = True
                                                        strAudit = "Surname contains an invalid character for staff number " & cEmployee.StaffNo
                                                        strWarning = strAudit
                                                    End If
                                                End If

                                            End If

                                        ' Forenames follow the same rules as the surname: the
                                        ' 50-character cut, a blank written only for a new
                                        ' employee, and the same ValidateName check.
                                        Case 4
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 50 Then
                                                cEmployee.Forenames = Left(strEmployeeId, 50)
                                                blnWarning = True
                                                strAudit = "Forenames truncated to 50 characters."

                                                If gobjCYRITO.ValidateName(Trim(cEmployee.Forenames), "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-") = False Then
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "Forenames contains an invalid character for staff number " & cEmployee.StaffNo
                                                    strWarning = strAudit
                                                End If

                                            Else
                                                If Len(Trim(strEmployeeId)) > 0 Or blnCreated = True Then
                                                    cEmployee.Forenames = strEmployeeId

                                                    If gobjCYRITO.ValidateName(Trim(cEmployee.Forenames), "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-") = False Then
                                                        blnEmpError = True
                                                        blnWarning = True
                                                        strAudit = "Forename contains an invalid character for staff number " & cEmployee.StaffNo
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                            ' After the forenames are known, the progress label
                                            ' shows staff number and name. DoEvents lets the form
                                            ' repaint during the long loop.
                                            rlblInfo.Text = vbCrLf & "Processing " & cEmployee.StaffNo & " " & cEmployee.Forenames & " " & cEmployee.Surname

                                            Application.DoEvents()

                                        ' With vblnMamut, field 5 is treated as a further
                                        ' forename: it is appended after a space and given the
                                        ' same character check. Otherwise a non-blank value
                                        ' becomes the salutation. The 60-character limit applies
                                        ' in both cases.
                                        Case 5
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 60 Then
                                                strEmployeeId = Left(strEmployeeId, 60)
                                                blnWarning = True
                                                strAudit = "Salutation truncated to 60 characters."
                                                strWarning = strAudit
                                            End If

                                            If vblnMamut = True Then
                                                If Len(Trim(strEmployeeId)) > 0 Or blnCreated = True Then

                                                    cEmployee.Forenames = cEmployee.Forenames & " " & strEmployeeId

                                                    If gobjCYRITO.ValidateName(Trim(strEmployeeId), "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-") = False Then
                                                        blnEmpError = True
                                                        blnWarning = True
                                                        strAudit = "Forename contains an invalid character for staff number " & cEmployee.StaffNo
                                                        strWarning = strAudit
                                                    End If

                                                End If
                                                rlblInfo.Text = vbCrLf & "Processing " & cEmployee.StaffNo & " " & cEmployee.Forenames & " " & cEmployee.Surname
                                            Else
                                                If Len(Trim(strEmployeeId)) > 0 Then
                                                    cEmployee.Salutation = strEmployeeId
                                                End If
                                            End If

                                        ' Gender is read from the first letter: M gives 0 and F
                                        ' gives 1. A blank on a new employee means 0, and any
                                        ' other value leaves the stored gender unchanged.
                                        Case 6
                                            strEmployeeId = Trim(strEmployeeId)
                                            If Trim(strEmployeeId) = "" And blnCreated = True Then

                                                cEmployee.Gender = 0

                                            Else

                                                If Left(strEmployeeId, 1) = "M" Then
                                                    cEmployee.Gender = 0
                                                Else
                                                    If Left(strEmployeeId, 1) = "F" Then
                                                        cEmployee.Gender = 1
                                                    End If
                                                End If
                                            End If

                                            ' The title is read back from the database so it can
                                            ' be checked against gender. A new female employee
                                            ' whose title defaulted to Mr is moved to Mrs first,
                                            ' so a line with a blank title and F passes.
                                            cLUTitlesForEmployee = New CYRITO.clsLUTitles
                                            If gobjCYRITO.TorteTecSelectEntity("LUTitle", cEmployee.FKLUTitle, cLUTitlesForEmployee) = True Then

                                                If blnCreated = True And cEmployee.Gender = 1 And cLUTitlesForEmployee.Item(1).Title = "Mr" Then
                                                    cEmployee.FKLUTitle = intPKLUTitleMrs
                                                End If

                                                ' Each gender has its own list of allowed titles,
                                                ' and neutral ones such as Dr, Prof and (None)
                                                ' appear in both. Any other pairing is an error.
                                                If cEmployee.Gender = 1 Then
                                                    If cLUTitlesForEmployee.Item(1).Title <> "Mrs" And cLUTitlesForEmployee.Item(1).Title <> "Miss" And cLUTitlesForEmployee.Item(1).Title <> "Ms" And cLUTitlesForEmployee.Item(1).Title <> "Dr" And cLUTitlesForEmployee.Item(1).Title <> "Prof" And cLUTitlesForEmployee.Item(1).Title <> "Rev" And cLUTitlesForEmployee.Item(1).Title <> "Lady" And cLUTitlesForEmployee.Item(1).Title <> "Duchess" And cLUTitlesForEmployee.Item(1).Title <> "Princess" And cLUTitlesForEmployee.Item(1).Title <> "Rt.Hon." And cLUTitlesForEmployee.Item(1).Title <> "Cllr" And cLUTitlesForEmployee.Item(1).Title <> "Dame" And cLUTitlesForEmployee.Item(1).Title <> "(None)" Then
                                                        blnEmpError = True
                                                        blnWarning = True
                                                        strAudit = "Title and Gender incompatible"
                                                        strWarning = strAudit
                                                    End If
                                                Else
                                                    If cLUTitlesForEmployee.Item(1).Title <> "Mr" And cLUTitlesForEmployee.Item(1).Title <> "Dr" And cLUTitlesForEmployee.Item(1).Title <> "Prof" And cLUTitlesForEmployee.Item(1).Title <> "Sir" And cLUTitlesForEmployee.Item(1).Title <> "Rev" And cLUTitlesForEmployee.Item(1).Title <> "Lord" And cLUTitlesForEmployee.Item(1).Title <> "Earl" And cLUTitlesForEmployee.Item(1).Title <> "Duke" And cLUTitlesForEmployee.Item(1).Title <> "Prince" And cLUTitlesForEmployee.Item(1).Title <> "Rt.Hon." And cLUTitlesForEmployee.Item(1).Title <> "Cllr" And cLUTitlesForEmployee.Item(1).Title <> "(None)" Then
                                                        blnEmpError = True
                                                        blnWarning = True
                                                        strAudit = "Title and Gender incompatible"
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                        ' Email: a value over 255 characters is cut and kept with
                                        ' a warning. A value containing a semicolon is stored
                                        ' without validation, which allows several addresses.
                                        ' Otherwise ValidateEmailAddress must pass or the line is
                                        ' in error, and only a non-blank value that passes is
                                        ' written.
                                        Case 7
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 255 Then

                                                cEmployee.EmailAddress = Left(strEmployeeId, 255)
                                                blnWarning = True
                                                strAudit = "Email Address truncated to 255 characters."
                                                strWarning = strAudit

                                                If ValidateEmailAddress(cEmployee.EmailAddress) = True Then
                                                    If Len(Trim(cEmployee.EmailAddress)) > 0 Then
                                                        cEmployee.EmailAddress = cEmployee.EmailAddress
                                                    End If
                                                End If
                                            Else
                                                If strEmployeeId.Contains(";") = True Then
                                                    cEmployee.EmailAddress = strEmployeeId
                                                Else

                                                    If ValidateEmailAddress(strEmployeeId) = True Then

                                                        If Len(Trim(strEmployeeId)) > 0 Then
                                                            cEmployee.EmailAddress = strEmployeeId
                                                        End If

                                                    Else
                                                        blnEmpError = True
                                                        blnWarning = True
                                                        strAudit = "Email Address contains an invalid character for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If

                                                End If
                                            End If

                                        ' Address1 keeps its stored value when the field is blank.
                                        ' Address2 to Address4 are always overwritten, so a blank
                                        ' field clears them.
                                        Case 8
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 50 Then
                                                cEmployee.Address1 = Left(strEmployeeId, 50)
                                                blnWarning = True
                                                strAudit = "Address1 truncated to 50 characters."
                                                strWarning = strAudit
                                            Else
                                                If Len(Trim(strEmployeeId)) > 0 Then
                                                    cEmployee.Address1 = strEmployeeId
                                                End If

                                            End If

                                        Case 9
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 50 Then
                                                cEmployee.Address2 = Left(strEmployeeId, 50)
                                                blnWarning = True
                                                strAudit = "Address2 truncated to 50 characters."
                                                strWarning = strAudit
                                            Else
                                                cEmployee.Address2 = strEmployeeId
                                            End If

                                        Case 10
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 50 Then
                                                cEmployee.Address3 = Left(strEmployeeId, 50)
                                                blnWarning = True
                                                strAudit = "Address3 truncated to 50 characters."
                                                strWarning = strAudit
                                            Else
                                                cEmployee.Address3 = Trim(strEmployeeId)
                                            End If

                                        Case 11
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 50 Then
                                                cEmployee.Address4 = Left(strEmployeeId, 50)
                                                blnWarning = True
                                                strAudit = "Address4 truncated to 50 characters."
                                                strWarning = strAudit
                                            Else
                                                cEmployee.Address4 = Trim(strEmployeeId)
                                            End If

                                        ' The raw trimmed postcode is kept in strPostcode for
                                        ' field 73. A postcode over 9 characters is stored cut to
                                        ' 9 with a warning, and a blank keeps the stored one.
                                        Case 12
                                            strEmployeeId = Trim(strEmployeeId)
                                            strPostcode = strEmployeeId
                                            If Len(strEmployeeId) > 9 Then
                                                cEmployee.Postcode = Left(strEmployeeId, 9)
                                                blnWarning = True
                                                strAudit = "Postcode truncated to 9 characters."
                                                strWarning = strAudit
                                            Else
                                                If Len(Trim(strEmployeeId)) > 0 Then
                                                    cEmployee.Postcode = strEmployeeId
                                                End If

                                            End If

                                        ' Phone numbers over 20 characters are cut with a warning,
                                        ' and a blank keeps the stored number.
                                        Case 13
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 20 Then
                                                cEmployee.PhoneNumber = Left(strEmployeeId, 20)
                                                blnWarning = True
                                                strAudit = "Phone Number truncated to 20 characters."
                                                strWarning = strAudit
                                            Else
                                                If Len(Trim(strEmployeeId)) > 0 Then
                                                    cEmployee.PhoneNumber = strEmployeeId
                                                End If
                                            End If

                                        ' Marital status codes are Single 0, Married 1, Widowed 2
                                        ' and Divorced 3, matched case-insensitively. A blank
                                        ' gives Single only on a new employee, and other text
                                        ' leaves the stored value.
                                        Case 14
                                            strEmployeeId = Trim(strEmployeeId)

                                            If UCase(strEmployeeId) = UCase("Divorced") Then
                                                cEmployee.MaritalStatus = 3
                                            Else
                                                If UCase(strEmployeeId) = UCase("Married") Then
                                                    cEmployee.MaritalStatus = 1
                                                Else
                                                    If UCase(strEmployeeId) = UCase("Single") Then
                                                        cEmployee.MaritalStatus = 0
                                                    Else
                                                        If UCase(strEmployeeId) = UCase("Widowed") Then
                                                            cEmployee.MaritalStatus = 2
                                                        Else
                                                            If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                                cEmployee.MaritalStatus = 0
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' Date of birth is validated here only on lines with fewer
                                        ' than 63 fields. Longer lines wait for field 63, so that
                                        ' a subcontractor can skip the check. ValidateDOB receives
                                        ' the flags and counters it may change.
                                        Case 15
                                            strEmployeeId = Trim(strEmployeeId)
                                            strDOB = strEmployeeId

                                            If lngTotalNoOfItems < 63 Then
                                                Call ValidateDOB(strDOB, blnWarning, strAudit, strWarning, blnEmpError, strStaffNumber, strRealdeName, intBadRecord, blnCreated, cCompany, cEmployee)
                                            End If

                                        ' Join date: a valid date is stored, and a join date
                                        ' before the date of birth only warns. A blank or
                                        ' unreadable value sets the default with a warning on a
                                        ' new employee and is ignored for an existing one.
                                        Case 16
                                            strEmployeeId = Trim(strEmployeeId)

                                            If IsDate(strEmployeeId) Then
                                                cEmployee.JoinDate = CDate(strEmployeeId)
                                                If IsDate(cEmployee.DOB) Then
                                                    If cEmployee.JoinDate < cEmployee.DOB Then
                                                        blnWarning = True
                                                        strAudit = "Date of Birth must be before Date of Joining Company for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            Else
                                                If blnCreated = True Then
                                                    cEmployee.JoinDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                    blnWarning = True
                                                    strAudit = "Date of Joining null for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                    strWarning = strAudit
                                                End If

                                            End If

                                        ' Leave date: with vblnMamut, the placeholder /  / clears
                                        ' it. When a valid date replaces an empty one,
                                        ' FPSSubmitted is cleared first. ValidateLeavingDate
                                        ' checks the date against the tax year taken from the
                                        ' first four characters of the main form's tax-year box. A
                                        ' failure always warns, and it becomes an error only when
                                        ' it reports an invalid record; an earlier error is kept.
                                        Case 17
                                            strEmployeeId = Trim(strEmployeeId)

                                            If vblnMamut = True And Trim(strEmployeeId) = Trim("/  /") Then
                                                cEmployee.LeaveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            Else
                                                If IsDate(strEmployeeId) Then
                                                    If cEmployee.LeaveDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                                        'Not submitted yet
                                                        cEmployee.FPSSubmitted = False
                                                    End If
                                                    cEmployee.LeaveDate = CDate(strEmployeeId)

                                                    If ValidateLeavingDate(cEmployee.LeaveDate, strAudit, blnInvalidRecord, Left(frmMDI.cboTaxYear.Text, 4)) = False Then
                                                        If blnEmpError = False Then
                                                            blnEmpError = blnInvalidRecord
                                                        End If
                                                        blnWarning = True
                                                        strAudit = strAudit & " for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    Else

                                                    End If
                                                Else
                                                    ' A blank value clears the date only for a new
                                                    ' employee. An unreadable value resets a new
                                                    ' employee's date with a warning and is ignored for
                                                    ' an existing one.
                                                    If strEmployeeId = "" And blnCreated = True Then
                                                        cEmployee.LeaveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                    Else
                                                        If strEmployeeId = "" Then
                                                            Application.DoEvents()
                                                        Else
                                                            If blnCreated = True Then
                                                                cEmployee.LeaveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                                blnWarning = True
                                                                strAudit = "Leave Date is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                                strWarning = strAudit
                                                            End If
                                                        End If
                                                    End If

                                                End If
                                            End If

                                        ' Director: YES and NO set the flag, a blank means not a
                                        ' director only for a new employee, and anything else
                                        ' leaves the flag as it is.
                                        Case 18
                                            strEmployeeId = Trim(strEmployeeId)

                                            If UCase(Trim(strEmployeeId)) = "NO" Then
                                                cEmployee.Director = False
                                            Else
                                                If UCase(Trim(strEmployeeId)) = "YES" Then
                                                    cEmployee.Director = True
                                                Else
                                                    If strEmployeeId = "" And blnCreated = True Then
                                                        cEmployee.Director = False
                                                    End If
                                                End If
                                            End If

                                        ' A value of exactly 0 sets blnDirector. It matters only
                                        ' to the vblnMamut test below and is cleared again at the
                                        ' end of this field.
                                        Case 19
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 0 Then
                                                If strEmployeeId = "0" Then
                                                    blnDirector = True
                                                End If
                                            End If

                                            ' The stored director date is tested here, not the
                                            ' file value. A stored date outside the range
                                            ' bounded by these two literals is reset, and the
                                            ' file value is then applied. The first literal is
                                            ' parsed in the current culture's date order, and
                                            ' the second is ISO.
                                            If CDate2Julian(cEmployee.DirectorDate) < CDate2Julian(CDate("06/04/2018")) Or CDate2Julian(cEmployee.DirectorDate) > CDate2Julian(CDate("2019-04-05")) Then
                                                cEmployee.DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            End If
                                                ' CInt(False) is 0 and CInt(True) is -1, so with
                                                ' vblnMamut the director date is cleared unless the
                                                ' field was 0. Otherwise, and always without
                                                ' vblnMamut, a valid date is stored. A blank or
                                                ' unreadable value resets only a new employee's
                                                ' date, and an unreadable one also warns.
                                                If vblnMamut = True And CInt(blnDirector) = 0 Then
                                                    cEmployee.DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                Else

                                                    If IsDate(strEmployeeId) Then
                                                        cEmployee.DirectorDate = CDate(strEmployeeId)
                                                    Else
                                                        If strEmployeeId = "" And blnCreated = True Then
                                                            cEmployee.DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                        Else
                                                            If blnCreated = True Then
                                                                cEmployee.DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                                blnWarning = True
                                                                strAudit = "Director date is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                                strWarning = strAudit
                                                            End If
                                                        End If

                                                    End If

                                                End If
                                            blnDirector = False

                                        ' Current tax code: a code over 8 characters is cut with a
                                        ' warning. A blank gives GetTaxCode for the current tax
                                        ' year on a new employee and keeps the stored code
                                        ' otherwise. Any other value must pass IsValidTaxCode, or
                                        ' the line is in error.
                                        Case 20
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 8 Then
                                                cEmployee.CurTaxCode = Left(strEmployeeId, 8)
                                                blnWarning = True
                                                strAudit = "Current Tax Code truncated to 8 characters."
                                                strWarning = strAudit
                                            Else
                                                If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                    cEmployee.CurTaxCode = GetTaxCode(gobjGlobalData.TaxYear)
                                                Else
                                                    If Trim(strEmployeeId) = "" And blnCreated = False Then
                                                        'Do nothing
                                                    Else
                                                        If IsValidTaxCode(Trim(strEmployeeId)) = True Then
                                                            cEmployee.CurTaxCode = strEmployeeId
                                                        Else
                                                            blnEmpError = True
                                                            blnWarning = True
                                                            strAudit = "Tax code is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                            strWarning = strAudit
                                                        End If

                                                    End If

                                                End If
                                            End If

                                        ' Cumulative basis: YES or Y sets it, NO clears it, and a
                                        ' blank sets it only on a new employee. N and other values
                                        ' leave it unchanged.
                                        Case 21
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                cEmployee.CumulativeTaxBasis = True
                                            Else
                                                If UCase(Trim(strEmployeeId)) = UCase("YES") Then
                                                    cEmployee.CumulativeTaxBasis = True
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = UCase("Y") Then
                                                        cEmployee.CumulativeTaxBasis = True
                                                    Else
                                                        If UCase(Trim(strEmployeeId)) = UCase("NO") Then
                                                            cEmployee.CumulativeTaxBasis = False
                                                        End If
                                                    End If
                                                End If

                                            End If

                                        ' Calculation type: vblnMamut forces 0. A blank takes the
                                        ' company's type for a new employee and sets 0 for an
                                        ' existing one. File values 0, 1 and 3 map to 0, 1 and 2,
                                        ' and other numbers leave it. A non-numeric value makes
                                        ' CDbl throw, and the outer handler rethrows that after
                                        ' the Finally block.
                                        Case 22
                                            strEmployeeId = Trim(strEmployeeId)

                                            If vblnMamut = True Then
                                                cEmployee.CalculationType = 0
                                            Else
                                                If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                    cEmployee.CalculationType = cCompany.CalculationType
                                                Else
                                                    If strEmployeeId.Length = 0 Then
                                                        cEmployee.CalculationType = 0
                                                    Else
                                                        If CDbl(Trim(strEmployeeId)) = 0 Then
                                                            cEmployee.CalculationType = 0
                                                        Else

                                                            If CDbl(Trim(strEmployeeId)) = 1 Then
                                                                cEmployee.CalculationType = 1
                                                            Else
                                                                If CDbl(Trim(strEmployeeId)) = 3 Then
                                                                    cEmployee.CalculationType = 2
                                                                End If
                                                            End If

                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' NI number: an invalid value with a TN prefix is cleared
                                        ' with only a warning. Any other invalid value is an
                                        ' error, with a message chosen by length and last
                                        ' character: nine characters ending in A to D, other
                                        ' values of eight or nine characters, and the rest. A
                                        ' valid value starting TN is also cleared. A blank clears
                                        ' the number only on a new employee.
                                        Case 23
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 0 Then
                                                cEmployee.NINumber = strEmployeeId
                                                If IsValidNINumber(cEmployee.NINumber) = False Then
                                                    If Left(cEmployee.NINumber, 2) = "TN" Then
                                                        'Temporary NI numbers are not added
                                                        cEmployee.NINumber = ""
                                                        strAudit = "Temporary NI Number not added for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                        blnWarning = True
                                                    Else

                                                        If Len(cEmployee.NINumber) = 9 And (cEmployee.NINumber.EndsWith("A") Or cEmployee.NINumber.EndsWith("B") Or cEmployee.NINumber.EndsWith("C") Or cEmployee.NINumber.EndsWith("D")) Then
                                                            strAudit = "Invalid NI number prefix for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                            strWarning = strAudit
                                                            blnEmpError = True
                                                        Else

                                                            If Len(cEmployee.NINumber) = 8 Or Len(cEmployee.NINumber) = 9 Then
                                                                strAudit = "Last character on NI Number must be a space or a valid character not blank for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                                strWarning = strAudit
                                                                blnEmpError = True
                                                            Else
                                                                strAudit = "Invalid NI Number for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                                strWarning = strAudit
                                                                blnEmpError = True
                                                            End If
                                                        End If
                                                    End If
                                                    blnWarning = True

                                                Else
                                                    If Left(cEmployee.NINumber, 2) = "TN" Then
                                                        cEmployee.NINumber = ""
                                                        strAudit = "Temporary NI Number not added for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                        blnWarning = True
                                                    End If
                                                End If
                                            Else
                                                If blnCreated = True Then
                                                    cEmployee.NINumber = ""
                                                End If
                                            End If

                                        ' NI code letter: a blank takes the company's letter for a
                                        ' new employee and keeps the stored one otherwise, while a
                                        ' given letter is looked up. No key is an error. With a
                                        ' stored date of birth, ChangeAgeRelatedNICodes may
                                        ' substitute an age-related code. When it does, that code
                                        ' is stored, the warning flag is cleared, and its notes go
                                        ' into strAudit, where they may later be written as an
                                        ' informational anomaly.
                                        Case 24
                                            intNICode = 0
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(Trim(strEmployeeId)) = 0 And blnCreated = True Then
                                                intNICode = cCompany.FKLUNICode
                                            Else
                                                If Len(Trim(strEmployeeId)) > 0 Then
                                                    Call IdentifyLUNICodeRecord(Trim(strEmployeeId), cLUNICodes, intNICode)
                                                Else
                                                    intNICode = cEmployee.FKLUNICode
                                                End If
                                            End If

                                            If intNICode <= 0 Then
                                                blnEmpError = True
                                                blnWarning = True
                                                strAudit = "Invalid NI Code Letter for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                strWarning = strAudit
                                            Else

                                                cEmployee.FKLUNICode = intNICode

                                                If IsDate(cEmployee.DOB) Then

                                                    intCurrentNICode = intNICode

                                                    strNICChangeNotes = ""

                                                    If ChangeAgeRelatedNICodes(strEmployeeId, intCurrentNICode, cEmployee.DOB, qgNICodeAgeCheckOperation.qgMember65, "", strNICChangeNotes, #1/1/1800#, False, #1/1/1800#) = True Then
                                                        cEmployee.FKLUNICode = intCurrentNICode
                                                        blnWarning = False
                                                        strAudit = strNICChangeNotes
                                                    End If
                                                End If

                                            End If

                                        ' Pay rate: a number is stored and kept in fltPayrate for
                                        ' pay history. A non-number is an error only for a new
                                        ' employee. A blank takes the company rate for a new
                                        ' employee and sets 0 for an existing one.
                                        Case 25
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 0 Then
                                                If IsNumericNet(strEmployeeId) = True Then
                                                    fltPayrate = CDbl(strEmployeeId)
                                                    cEmployee.PayRate = fltPayrate
                                                Else
                                                    If blnCreated = True Then
                                                        blnEmpError = True
                                                        blnWarning = True
                                                        strAudit = "Pay rate is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            Else
                                                If blnCreated = True Then
                                                    fltPayrate = cCompany.PayRate
                                                    cEmployee.PayRate = cCompany.PayRate
                                                Else
                                                    fltPayrate = 0
                                                    cEmployee.PayRate = 0
                                                End If
                                            End If

                                        ' Salaried: vblnMamut forces YES. strSalaried records the
                                        ' choice as YES or NO for pay history; for a blank on a
                                        ' new employee it holds the company flag converted with
                                        ' CStr, which is True or False.
                                        Case 26
                                            strEmployeeId = Trim(strEmployeeId)

                                            If vblnMamut = True Then
                                                strSalaried = "YES"
                                                cEmployee.Salaried = True
                                            Else
                                                If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                    strSalaried = CStr(cCompany.Salaried)
                                                    cEmployee.Salaried = cCompany.Salaried
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = UCase("Yes") Or UCase(Trim(strEmployeeId)) = "Y" Then
                                                        strSalaried = "YES"
                                                        cEmployee.Salaried = True
                                                    Else
                                                        If UCase(Trim(strEmployeeId)) = UCase("NO") Or UCase(Trim(strEmployeeId)) = "N" Then
                                                            strSalaried = "NO"
                                                            cEmployee.Salaried = False
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' Salary: a blank leaves fltSalary at 0, which the pay
                                        ' history steps treat as no change. A non-number is an
                                        ' error.
                                        Case 27
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 0 Then
                                                If IsNumericNet(strEmployeeId) = True Then
                                                    fltSalary = CDbl(strEmployeeId)
                                                    cEmployee.Salary = fltSalary
                                                Else
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "Salary is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                    strWarning = strAudit
                                                End If
                                            End If

                                        ' Pay date: a given date must parse. When the field is
                                        ' blank, an employee with no last tax period gets a fixed
                                        ' date literal, parsed in the current culture's date
                                        ' order, and is marked new. Otherwise ReturnEffectiveDate
                                        ' works the date out from the last tax period. Field 49
                                        ' runs later, so strPayFrequency here still holds an
                                        ' earlier line's value, and field 49 may replace
                                        ' dtmPayDate.
                                        Case 28
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 0 Then
                                                If IsDate(strEmployeeId) = True Then
                                                    dtmPayDate = CDate(strEmployeeId)
                                                Else
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "Pay date is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                    strWarning = strAudit
                                                End If
                                            Else
                                                If cEmployee.LastTaxWM = 0 Then
                                                    dtmPayDate = CDate("06/04/2018")
                                                    blnNewEmployee = True
                                                Else
                                                    blnNewEmployee = False
                                                    dtmPayDate = ReturnEffectiveDate(strPayFrequency, cEmployee.LastTaxWM, cEmployee.FKLUPayFrequency)
                                                End If
                                            End If

                                            If dtmPayDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                                blnNewEmployee = True
                                            End If

                                        ' Standard hours feed pay history only. A blank takes the
                                        ' company's StdHours for a new employee.
                                        Case 29
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 0 Then
                                                If IsNumericNet(strEmployeeId) = True Then
                                                    dblHoursPerWeek = CDbl(strEmployeeId)
                                                Else
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "Standard Hours is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                    strWarning = strAudit
                                                End If
                                            Else
                                                If blnCreated = True Then
                                                    dblHoursPerWeek = cCompany.StdHours
                                                End If
                                            End If

                                        ' Current tax period: vblnMamut and a blank both give 0. A
                                        ' number is stored and, for a new employee, also becomes
                                        ' StartPayWM. Field 49 later checks it against the pay
                                        ' frequency.
                                        Case 30
                                            strEmployeeId = Trim(strEmployeeId)

                                            If vblnMamut = True Then
                                                cEmployee.CurTaxPeriodWM = CInt("0")
                                            Else

                                                If IsNumericNet(strEmployeeId) = True Then
                                                    cEmployee.CurTaxPeriodWM = CInt(strEmployeeId)

                                                    If blnCreated = True Then
                                                        cEmployee.StartPayWM = CInt(strEmployeeId)
                                                    End If
                                                Else
                                                    If Trim(strEmployeeId) = "" Then
                                                        cEmployee.CurTaxPeriodWM = CInt("0")
                                                    Else
                                                        blnEmpError = True
                                                        blnWarning = True
                                                        strAudit = "Current Tax Period WM is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                        ' Holiday hours: vblnMamut forces No, and a blank on a new
                                        ' employee takes the company setting. YES and NO set it,
                                        ' and other values leave it.
                                        Case 31
                                            strEmployeeId = Trim(strEmployeeId)

                                            If vblnMamut = True Then
                                                cEmployee.HolidayHours = False
                                            Else
                                                If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                    cEmployee.HolidayHours = cCompany.HolidayHours
                                                Else

                                                    If UCase(Trim(strEmployeeId)) = "NO" Then
                                                        cEmployee.HolidayHours = False
                                                    Else
                                                        If UCase(Trim(strEmployeeId)) = "YES" Then
                                                            cEmployee.HolidayHours = True
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' Holiday allowance: a blank takes the company allowance
                                        ' only for a new employee, and a non-numeric value is an
                                        ' error.
                                        Case 32
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 0 Then
                                                If IsNumericNet(strEmployeeId) = True Then
                                                    cEmployee.HolsAllowance = CDbl(strEmployeeId)
                                                Else
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "Holiday Allowance is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                    strWarning = strAudit
                                                End If
                                            Else
                                                If blnCreated = True Then
                                                    cEmployee.HolsAllowance = cCompany.HolsAllowance
                                                End If
                                            End If

                                        ' Holidays taken: a blank leaves the stored figure, and a
                                        ' non-numeric value is an error.
                                        Case 33
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 0 Then
                                                If IsNumericNet(strEmployeeId) = True Then
                                                    cEmployee.HolsTaken = CDbl(strEmployeeId)
                                                Else
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "Holiday Taken is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                    strWarning = strAudit
                                                End If
                                            End If

                                        ' P45 gross pay is ignored when blank or with vblnMamut.
                                        ' For an existing employee, the first PreviousEmployment
                                        ' row is updated at once with the figure and a tax
                                        ' district; with no row, an insert is flagged for the end
                                        ' of the line. For a new employee, only a positive figure
                                        ' flags the insert.
                                        Case 34
                                            strEmployeeId = Trim(strEmployeeId)

                                            If strEmployeeId = "" Or vblnMamut = True Then
                                                'do nothing
                                            Else
                                                If IsNumericNet(strEmployeeId) = True Then
                                                    cEmployee.P45GP = CDbl(strEmployeeId)
                                                    fltP45GP = cEmployee.P45GP
                                                    If blnCreated = False Then

                                                        If gobjCYRITO.TorteTecSelectEntityByFK("PreviousEmployment", "Employee", cEmployee.PKEmployee, cPreviousEmployments, "") = True Then

                                                            If cPreviousEmployments.Count = 0 Then
                                                                blnInsertPreviousEmployment = True
                                                            Else

                                                                cPreviousEmployments.Item(1).FKEmployee = cEmployee.PKEmployee
                                                                cPreviousEmployments.Item(1).P45GP = fltP45GP
                                                                ' The cached (None) district key is used when one
                                                                ' has been found; otherwise the districts are
                                                                ' searched for it and the key is cached for later
                                                                ' lines.
                                                                If lngPKTaxDistrict > 0 Then
                                                                    cPreviousEmployments.Item(1).FKTaxDistrict = lngPKTaxDistrict
                                                                Else
                                                                    cTaxDistricts = New CYRITO.clsTaxDistricts

                                                                    If gobjCYRITO.TorteTecSelectEntities("TaxDistrict", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, cTaxDistricts) = True Then

                                                                        For Each cTaxDistrict In cTaxDistricts.CollectionObj

                                                                            If cTaxDistrict.Description = "(None)" Then
                                                                                cPreviousEmployments.Item(1).FKTaxDistrict = cTaxDistrict.PKTaxDistrict
                                                                                lngPKTaxDistrict = cTaxDistrict.PKTaxDistrict
                                                                                Exit For
                                                                            End If

                                                                        Next
                                                                    End If

                                                                End If

                                                            End If

                                                            Call gobjCYRITO.TorteTecUpdateEntity("PreviousEmployment", cPreviousEmployments.Item(1))

                                                        Else
                                                            blnInsertPreviousEmployment = True
                                                        End If
                                                    Else
                                                        If fltP45GP > 0 Then
                                                            blnInsertPreviousEmployment = True
                                                        End If
                                                    End If
                                                Else
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "P45 Gross Pay is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                    strWarning = strAudit
                                                End If
                                            End If

                                        ' P45 tax mirrors field 34. It is ignored when blank or
                                        ' with vblnMamut, written straight to an existing
                                        ' employee's first PreviousEmployment row, or flagged for
                                        ' insert when there is no row or the employee is new with
                                        ' a positive figure.
                                        Case 35
                                            strEmployeeId = Trim(strEmployeeId)

                                            If strEmployeeId = "" Or vblnMamut = True Then
                                                'Do nothing
                                            Else
                                                If IsNumericNet(strEmployeeId) = True Then
                                                    cEmployee.P45Tax = CDbl(strEmployeeId)
                                                    fltP45Tax = cEmployee.P45Tax

                                                    If blnCreated = False Then
                                                        cPreviousEmployments = New CYRITO.clsPreviousEmployments
                                                        If gobjCYRITO.TorteTecSelectEntityByFK("PreviousEmployment", "Employee", cEmployee.PKEmployee, cPreviousEmployments, "") = True Then

                                                            If cPreviousEmployments.Count = 0 Then
                                                                blnInsertPreviousEmployment = True
                                                            Else

                                                                cPreviousEmployments.Item(1).FKEmployee = cEmployee.PKEmployee
                                                                cPreviousEmployments.Item(1).P45Tax = fltP45Tax

                                                                If lngPKTaxDistrict > 0 Then
                                                                    cPreviousEmployments.Item(1).FKTaxDistrict = lngPKTaxDistrict
                                                                Else
                                                                    cTaxDistricts = New CYRITO.clsTaxDistricts

                                                                    If gobjCYRITO.TorteTecSelectEntities("TaxDistrict", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, cTaxDistricts) = True Then
                                                                        For Each cTaxDistrict In cTaxDistricts.CollectionObj
                                                                            If cTaxDistrict.Description = "(None)" Then
                                                                                cPreviousEmployments.Item(1).FKTaxDistrict = cTaxDistrict.PKTaxDistrict
                                                                                lngPKTaxDistrict = cTaxDistrict.PKTaxDistrict
                                                                                Exit For
                                                                            End If
                                                                        Next
                                                                    End If

                                                                End If

                                                            End If

                                                            Call gobjCYRITO.TorteTecUpdateEntity("PreviousEmployment", cPreviousEmployments.Item(1))

                                                        Else
                                                            blnInsertPreviousEmployment = True
                                                        End If

                                                    Else
                                                        If fltP45Tax > 0 Then
                                                            blnInsertPreviousEmployment = True
                                                        End If
                                                    End If

                                                Else
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "P45 Tax is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                    strWarning = strAudit
                                                End If
                                            End If

                                        ' An IRPR number from the file replaces any value copied
                                        ' from the staff number in field 1, unless vblnMamut is
                                        ' set or the field is blank.
                                        Case 36
                                            strEmployeeId = Trim(strEmployeeId)

                                            If vblnMamut = True Then
                                                'Do nothing
                                            Else
                                                If Len(strEmployeeId) > 0 Then
                                                    cEmployee.IRPRNumber = strEmployeeId
                                                End If
                                            End If

                                        ' Bank fields 37 to 43 are only collected into locals
                                        ' here; they are applied together once field 43 has been
                                        ' read. A bank name over 30 characters is cut with a
                                        ' warning.
                                        Case 37
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 30 Then
                                                strBankName = Left(strEmployeeId, 30)
                                                blnWarning = True
                                                strAudit = "Bank Name truncated to 30 characters."
                                                strWarning = strAudit
                                            Else
                                                strBankName = strEmployeeId
                                            End If

                                        ' A sort code that parses as a date is an error. Otherwise
                                        ' dashes are removed, and the value is left-padded with
                                        ' zeros and kept to its last six characters, so 1234 gives
                                        ' 001234 and 1234567 gives 234567.
                                        Case 38
                                            If IsDate(strEmployeeId) Then
                                                blnWarning = True
                                                blnEmpError = True
                                                strAudit = "Bank Sort code is in date format."
                                                strWarning = strAudit
                                            Else
                                                strEmployeeId = Trim(strEmployeeId)

                                                strBankSortCode = strEmployeeId

                                                strBankSortCode = Replace(strBankSortCode, "-", "", 1, -1, CompareMethod.Binary)
                                                strBankSortCode = Right("000000" & strBankSortCode, 6)
                                            End If

                                        ' The bank branch is cut to 30 characters with a warning;
                                        ' a blank is kept as blank.
                                        Case 39
                                            'Bank Branch
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 30 Then
                                                strBankBranch = Left(strEmployeeId, 30)
                                                blnWarning = True
                                                strAudit = "Bank Branch truncated to 30 characters."
                                                strWarning = strAudit
                                            Else
                                                strBankBranch = strEmployeeId
                                            End If

                                        ' Account number: a value longer than 8 keeps its last 8
                                        ' characters. Five to seven characters are left-padded
                                        ' with zeros to 8, so 12345 gives 00012345, and four or
                                        ' fewer are kept as given. The result is held in
                                        ' strPayReference.
                                        Case 40
                                            'Bank Account Number
                                            strEmployeeId = Trim(strEmployeeId)

                                            If strEmployeeId.Length > 8 Then
                                                strEmployeeId = strEmployeeId.Substring(strEmployeeId.Length - 8)
                                            Else
                                                If strEmployeeId.Length = 7 Then
                                                    strEmployeeId = "0" & strEmployeeId
                                                Else
                                                    If strEmployeeId.Length = 6 Then
                                                        strEmployeeId = "00" & strEmployeeId
                                                    Else
                                                        If strEmployeeId.Length = 5 Then
                                                            strEmployeeId = "000" & strEmployeeId
                                                        Else
                                                            strEmployeeId = Trim(strEmployeeId)
                                                        End If
                                                    End If
                                                End If
                                            End If

                                            strPayReference = strEmployeeId

                                        ' The account name is cut to 50 characters, and the roll
                                        ' number in field 42 to 25, each with a warning.
                                        Case 41
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 50 Then
                                                strBankAccount = Left(strEmployeeId, 50)
                                                blnWarning = True
                                                strAudit = "Bank Account Name truncated to 50 characters."
                                                strWarning = strAudit
                                            Else
                                                strBankAccount = strEmployeeId
                                            End If

                                        Case 42
                                            'BSoc Roll No
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 25 Then
                                                strBSocRollNo = Left(strEmployeeId, 25)
                                                blnWarning = True
                                                strAudit = "BSoc Roll No truncated to 25 characters."
                                                strWarning = strAudit
                                            Else
                                                strBSocRollNo = strEmployeeId
                                            End If

                                        ' The BOBS autopay number is ignored with vblnMamut. After
                                        ' it, this field applies all the bank data collected from
                                        ' fields 37 to 43.
                                        Case 43
                                            'BOBS Autopay No
                                            strEmployeeId = Trim(strEmployeeId)

                                            If vblnMamut = True Then
                                                'do nothing
                                            Else

                                                If Len(strEmployeeId) > 25 Then
                                                    strBOBSAutopayNo = Left(strEmployeeId, 25)
                                                    blnWarning = True
                                                    strAudit = "BOBS Autopay No. truncated to 25 characters."
                                                    strWarning = strAudit
                                                Else
                                                    strBOBSAutopayNo = strEmployeeId
                                                End If
                                            End If

                                            intPKLUBank = 0

                                            ' A blank field 38 pads to 000000, so that value means
                                            ' no sort code was given. Dashes are stripped again
                                            ' before the lookup, and any other sort code must be
                                            ' exactly six characters.
                                            If Len(strBankSortCode) > 0 And strBankSortCode <> "000000" Then
                                                If InStr(1, strBankSortCode, "-", CompareMethod.Binary) > 0 Then
                                                    strBankSortCode = Replace(strBankSortCode, "-", "", 1, -1, CompareMethod.Binary)
                                                End If

                                                cLUBanks = New CYRITO.clsLUBanks

                                                Call SelectLUBankRecords(cLUBanks)

                                                If Len(strBankSortCode) = 6 Then
                                                    ' ReturnBankCodeforVP resolves the sort code against
                                                    ' the freshly reloaded bank list and reports through
                                                    ' blnNewLUBank whether the bank is new. A new bank
                                                    ' that was given a name or branch is an error.
                                                    If ReturnBankCodeforVP(strBankSortCode, cLUBanks, intPKLUBank, blnNewLUBank) = True Then

                                                        If blnNewLUBank = True And (Len(strBankBranch) > 0 Or Len(strBankName) > 0) Then
                                                            'New bank so the Sort Code is invalid
                                                            blnEmpError = True
                                                            blnWarning = True
                                                            strAudit = "Bank Sort code must be entered to update Bank Name or Branch for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                            strWarning = strAudit
                                                        End If

                                                        cLUBanksForUpdate = New CYRITO.clsLUBanks

                                                        ' The bank row is reloaded, made modifiable and
                                                        ' updated with the non-blank name and branch, each
                                                        ' cut to 30 characters, and with the sort code. Its
                                                        ' key is kept in intBankCode for the account updates
                                                        ' that follow.
                                                        If gobjCYRITO.TorteTecSelectEntity("LUBank", intPKLUBank, cLUBanksForUpdate) = True Then
                                                            cLUBanksForUpdate.Item(1).Modifiable = True
                                                            If Len(strBankName) > 0 Then
                                                                cLUBanksForUpdate.Item(1).BankName = Left(strBankName, 30)
                                                            End If
                                                            If Len(strBankSortCode) > 0 Then
                                                                cLUBanksForUpdate.Item(1).BankSortCode = strBankSortCode
                                                            End If

                                                            If Len(strBankBranch) > 0 Then
                                                                cLUBanksForUpdate.Item(1).BankBranch = Left(strBankBranch, 30)
                                                            End If
                                                            blnError = gobjCYRITO.TorteTecUpdateEntity("LUBank", cLUBanksForUpdate.Item(1))

                                                            intBankCode = intPKLUBank
                                                        End If
                                                    End If
                                                Else
                                                    'Wrong length bank sort code
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "Bank Sort code must be 6 digits for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                    strWarning = strAudit
                                                End If

                                            End If

                                            ' intFKBankAccount starts at -1 for no account, and
                                            ' intHoldLUBank at -1 for no earlier bank to audit.
                                            intFKBankAccount = -1

                                            intHoldLUBank = -1

                                            ' This branch needs both an account number and a
                                            ' resolved bank, and numbers of 16 characters or more
                                            ' are an error. The employee's current account, if
                                            ' any, is loaded so ReturnBankAccount can match
                                            ' against it. The account found is updated with the
                                            ' new bank and any non-blank details. When none is
                                            ' found, a new account is inserted and linked.
                                            If strPayReference <> "" And intPKLUBank <> 0 Then
                                                If Len(strPayReference) < 16 Then
                                                    If cEmployee.FKBankAccount > 0 Then
                                                        cBankAccounts = New CYRITO.clsBankAccounts

                                                        If gobjCYRITO.TorteTecSelectEntity("BankAccount", cEmployee.FKBankAccount, cBankAccounts) = True Then
                                                            intFKBankAccount = cEmployee.FKBankAccount
                                                        End If
                                                    End If

                                                    If ReturnBankAccount(strPayReference, cBankAccounts, intFKBankAccount, intPKLUBank, False) = True Then
                                                        cEmployee.FKBankAccount = intFKBankAccount
                                                    End If

                                                    'Update the bank account if the bank name / number needs changing
                                                    If intFKBankAccount > 0 Then
                                                        cBankAccountsForUpdate = New CYRITO.clsBankAccounts

                                                        If gobjCYRITO.TorteTecSelectEntity("BankAccount", intFKBankAccount, cBankAccountsForUpdate) = True Then

                                                            ' The old bank key is saved before it is replaced,
                                                            ' so the employee audit can show the change.
                                                            intHoldLUBank = cBankAccountsForUpdate.Item(1).FKLUBank
                                                            cBankAccountsForUpdate.Item(1).FKLUBank = intBankCode

                                                            If Len(strBankAccount) > 0 Then
                                                                cBankAccountsForUpdate.Item(1).BankAccountName = strBankAccount
                                                            End If

                                                            If Len(strBSocRollNo) > 0 Then
                                                                cBankAccountsForUpdate.Item(1).BSocRollNo = strBSocRollNo
                                                            End If

                                                            If Len(strBOBSAutopayNo) > 0 Then
                                                                cBankAccountsForUpdate.Item(1).BOBSAutopayNo = strBOBSAutopayNo
                                                            End If

                                                            If Len(strPayReference) > 0 Then
                                                                cBankAccountsForUpdate.Item(1).BankAccountNo = strPayReference
                                                            End If

                                                            blnError = gobjCYRITO.TorteTecUpdateEntity("BankAccount", cBankAccountsForUpdate.Item(1))

                                                        End If

                                                    Else
                                                        cBankAccount = New CYRITO.clsBankAccount

                                                        cBankAccount.FKLUBank = intPKLUBank

                                                        If Len(strBankAccount) > 0 Then
                                                            cBankAccount.BankAccountName = strBankAccount
                                                        End If

                                                        If Len(strBSocRollNo) > 0 Then
                                                            cBankAccount.BSocRollNo = strBSocRollNo
                                                        End If

                                                        If Len(strBOBSAutopayNo) > 0 Then
                                                            cBankAccount.BOBSAutopayNo = strBOBSAutopayNo
                                                        End If

                                                        If Len(strPayReference) > 0 Then
                                                            cBankAccount.BankAccountNo = strPayReference
                                                        End If

                                                        ' The new account's key is read back as the latest
                                                        ' BankAccount row, which assumes no other account
                                                        ' was inserted in between.
                                                        blnError = gobjCYRITO.TorteTecInsertEntity("BankAccount", cBankAccount, -1)

                                                        cBankAccounts = New CYRITO.clsBankAccounts

                                                        blnError = gobjCYRITO.TorteTecSelectEntityLatest("BankAccount", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, cBankAccounts)

                                                        cEmployee.FKBankAccount = cBankAccounts.Item(1).PKBankAccount

                                                    End If
                                                Else
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "Bank Account must not be more than 15 characters for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                    strWarning = strAudit
                                                End If

                                            Else
                                                ' Without an account number or a bank, an employee
                                                ' with no account (0 or -1) gets a blank account
                                                ' with bank key 1, so a link always exists. For an
                                                ' existing account, a given sort code only repoints
                                                ' the account to the bank from above. With no sort
                                                ' code, the non-blank account details are updated in
                                                ' place.
                                                If cEmployee.FKBankAccount = -1 Or cEmployee.FKBankAccount = 0 Then
                                                    cBankAccount = New CYRITO.clsBankAccount

                                                    cBankAccount.FKLUBank = 1

                                                    blnError = gobjCYRITO.TorteTecInsertEntity("BankAccount", cBankAccount, -1)

                                                    cBankAccounts = New CYRITO.clsBankAccounts

                                                    blnError = gobjCYRITO.TorteTecSelectEntityLatest("BankAccount", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, cBankAccounts)

                                                    cEmployee.FKBankAccount = cBankAccounts.Item(1).PKBankAccount
                                                Else

                                                    If Len(strBankSortCode) > 0 And strBankSortCode <> "000000" Then

                                                        If cEmployee.FKBankAccount > 0 Then
                                                            cBankAccounts = New CYRITO.clsBankAccounts

                                                            If gobjCYRITO.TorteTecSelectEntity("BankAccount", cEmployee.FKBankAccount, cBankAccounts) = True Then
                                                                intHoldLUBank = cBankAccounts.Item(1).FKLUBank
                                                                cBankAccounts.Item(1).FKLUBank = intBankCode

                                                                blnError = gobjCYRITO.TorteTecUpdateEntity("BankAccount", cBankAccounts.Item(1))
                                                            End If

                                                        End If

                                                    Else

                                                        If cEmployee.FKBankAccount > 0 Then

                                                            If gobjCYRITO.TorteTecSelectEntity("BankAccount", cEmployee.FKBankAccount, cBankAccounts) = True Then
                                                                If cLUBanks.Count > 0 Then
                                                                    If strPayReference.Trim.Length > 0 Then
                                                                        cBankAccounts.Item(1).BankAccountNo = strPayReference
                                                                    End If

                                                                    If strBankAccount.Trim.Length > 0 Then
                                                                        cBankAccounts.Item(1).BankAccountName = strBankAccount
                                                                    End If

                                                                    If strBSocRollNo.Trim.Length > 0 Then
                                                                        cBankAccounts.Item(1).BSocRollNo = strBSocRollNo
                                                                    End If

                                                                    If strBOBSAutopayNo.Trim.Length > 0 Then
                                                                        cBankAccounts.Item(1).BOBSAutopayNo = strBOBSAutopayNo
                                                                    End If

                                                                    blnError = gobjCYRITO.TorteTecUpdateEntity("BankAccount", cBankAccounts.Item(1))
                                                                End If

                                                            End If

                                                        End If

                                                    End If
                                                End If
                                            End If

                                        ' Department: a name is cut to 40 characters with a
                                        ' warning and then resolved by ReturnFKDepartmentforVP for
                                        ' this company. A blank keeps the default or stored key.
                                        Case 44
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 40 Then
                                                strEmployeeId = Left(strEmployeeId, 40)
                                                blnWarning = True
                                                strAudit = "Department truncated to 40 characters."
                                                strWarning = strAudit
                                            End If

                                            If Len(strEmployeeId) > 0 Then
                                                If ReturnFKDepartmentforVP(strEmployeeId, cDepartments, cCompany.PKCompany, intPKDepartment) = True Then
                                                    cEmployee.FKDepartment = intPKDepartment
                                                End If
                                            End If

                                        ' Division is ignored with vblnMamut. Only a name of 40
                                        ' characters or fewer reaches ReturnFKDivisionforVP; a
                                        ' longer one sets the truncation warning instead.
                                        Case 45
                                            'Division
                                            strEmployeeId = Trim(strEmployeeId)
                                            If vblnMamut = True Then
                                                'Do nothing
                                            Else

                                                If Len(strEmployeeId) > 40 Then
                                                    strEmployeeId = Left(strEmployeeId, 40)
                                                    blnWarning = True
                                                    strAudit = "Division truncated to 40 characters."
                                                    strWarning = strAudit
                                                Else
                                                    If Len(strEmployeeId) = 0 Then
                                                    Else
                                                        If ReturnFKDivisionforVP(strEmployeeId, cDivisions, cCompany.PKCompany, intPKDivision) = True Then
                                                            cEmployee.FKDivision = intPKDivision
                                                        End If
                                                    End If
                                                End If

                                            End If

                                        ' Location follows the division rules: it is ignored with
                                        ' vblnMamut, and only a name of 40 characters or fewer
                                        ' reaches ReturnFKLocationforVP.
                                        Case 46
                                            'Location
                                            strEmployeeId = Trim(strEmployeeId)

                                            If vblnMamut = True Then
                                                'Do nothing
                                            Else
                                                If Len(strEmployeeId) > 40 And Not Len(strEmployeeId) = 0 Then
                                                    strEmployeeId = Left(strEmployeeId, 40)
                                                    blnWarning = True
                                                    strAudit = "Location truncated to 40 characters."
                                                    strWarning = strAudit
                                                Else
                                                    If Len(strEmployeeId) = 0 Then
                                                    Else
                                                        If ReturnFKLocationforVP(strEmployeeId, cLocations, cCompany.PKCompany, intPKLocation) = True Then
                                                            cEmployee.FKLocation = intPKLocation
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' Payroll status letters map to names: A Active, H
                                        ' On-hold, T Trade Dispute, D Deceased, DL Due to Leave
                                        ' and L Left. vblnMamut, or a blank on a new employee,
                                        ' gives Active, and other text is looked up as given. D,
                                        ' DL and L need a leave date from field 17; without one
                                        ' the status becomes Active with a warning. A blank with a
                                        ' leave date becomes Left.
                                        Case 47
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Trim(strEmployeeId) = "A" Or vblnMamut = True Then
                                                strEmployeeId = "Active"
                                            Else
                                                If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                    strEmployeeId = "Active"
                                                Else
                                                    If Trim(strEmployeeId) = "H" Then
                                                        strEmployeeId = "On-hold"
                                                    Else
                                                        If Trim(strEmployeeId) = "T" Then
                                                            strEmployeeId = "Trade Dispute"
                                                        Else
                                                            If Trim(strEmployeeId) = "D" Then
                                                                If cEmployee.LeaveDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                                                    strEmployeeId = "Active"
                                                                    blnWarning = True
                                                                    strAudit = " Added as Active since no leave date specified."
                                                                    lngNoOfActive = lngNoOfActive + 1
                                                                Else
                                                                    strEmployeeId = "Deceased"
                                                                End If

                                                            Else
                                                                If Trim(strEmployeeId) = "DL" Then
                                                                    If cEmployee.LeaveDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                                                        strEmployeeId = "Active"
                                                                        blnWarning = True
                                                                        strAudit = " Added as Active since no leave date specified."
                                                                        lngNoOfActive = lngNoOfActive + 1
                                                                    Else
                                                                        strEmployeeId = "Due to Leave"
                                                                    End If
                                                                Else
                                                                    If Trim(strEmployeeId) = "L" Then
                                                                        If cEmployee.LeaveDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                                                            strEmployeeId = "Active"
                                                                            blnWarning = True
                                                                            strAudit = " Added as Active since no leave date specified."
                                                                            lngNoOfActive = lngNoOfActive + 1
                                                                        Else
                                                                            strEmployeeId = "Left"
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                            If cEmployee.LeaveDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And strEmployeeId.Length = 0 Then
                                                strEmployeeId = "Left"
                                            End If

                                            ' The status name is looked up in the status list, and
                                            ' a failed lookup is an error only for a new employee.
                                            If IdentifyLUPayrollStatusRecord(strEmployeeId, cLUPayrollStatuses, intFKLUPayrollStatus) = True Then
                                                cEmployee.FKLUPayrollStatus = intFKLUPayrollStatus
                                            Else
                                                If blnCreated = True Then
                                                    blnEmpError = True
                                                    blnWarning = True
                                                    strAudit = "Payroll Status is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                    strWarning = strAudit
                                                End If
                                            End If

                                        ' Payment method: a blank takes the company method for a
                                        ' new employee. A number up to 10 is turned into a method
                                        ' name by ReturnPayMethodFromEnum and then into a key, and
                                        ' other values leave it. A new employee still without a
                                        ' key above 0 is an error.
                                        Case 48
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(Trim(strEmployeeId)) = 0 And blnCreated = True Then
                                                cEmployee.FKLUPaymentMethod = cCompany.FKLUPaymentMethod
                                            Else

                                                If IsNumericNet(strEmployeeId) = True Then
                                                    If CDbl(strEmployeeId) <= 10 Then
                                                        If ReturnPayMethodFromEnum(strPaymentMethod, CInt(strEmployeeId)) = True Then

                                                            If IdentifyLUPaymentMethodRecord(strPaymentMethod, cLUPaymentMethods, intPKLUPaymentMethod) = True Then
                                                                cEmployee.FKLUPaymentMethod = intPKLUPaymentMethod
                                                            End If

                                                        End If
                                                    End If
                                                End If
                                            End If

                                            If cEmployee.FKLUPaymentMethod < 1 And blnCreated = True Then
                                                blnEmpError = True
                                                blnWarning = True
                                                strAudit = "Payment Method is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                strWarning = strAudit
                                            End If

                                        ' Pay frequency: a blank takes the company frequency for a
                                        ' new employee. Otherwise ReturnPayFreqFromLetter turns a
                                        ' letter into a name, and text it does not recognise is
                                        ' used as the name itself. Unless the
                                        ' DoNotAdjustEffectiveDates option is on, an employee with
                                        ' a last tax period gets dtmPayDate recomputed for the new
                                        ' frequency, replacing field 28's date.
                                        Case 49
                                            intFKLUPayFrequency = 0
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(Trim(strEmployeeId)) = 0 And blnCreated = True Then
                                                intFKLUPayFrequency = cCompany.FKLUPayFrequency
                                                cEmployee.FKLUPayFrequency = intFKLUPayFrequency
                                            Else

                                                If Len(Trim(strEmployeeId)) > 0 Then

                                                    If ReturnPayFreqFromLetter(strPayFrequency, Trim(strEmployeeId)) = False Then
                                                        strPayFrequency = Trim(strEmployeeId)
                                                    End If

                                                    Call IdentifyLUPayFrequencyRecord(strPayFrequency, cLUPayFrequencys, intFKLUPayFrequency)

                                                    If strPayFrequency.Length > 0 And Not gobjGlobalData.CurrentConfiguration.DoNotAdjustEffectiveDates Then
                                                        If cEmployee.LastTaxWM > 0 Then
                                                            dtmPayDate = ReturnEffectiveDate(strPayFrequency, CInt(cEmployee.LastTaxWM), intFKLUPayFrequency)
                                                        End If
                                                    End If
                                                    cEmployee.FKLUPayFrequency = intFKLUPayFrequency
                                                End If

                                                ' The current tax period from field 30 must fall
                                                ' within the period range of the frequency just set;
                                                ' TorteTecValidatePayFrequencyForPeriodRange
                                                ' supplies the message when it does not.
                                                If cEmployee.CurTaxPeriodWM > 0 Then
                                                    enumPayFrequency = gobjCYRITO.TALMEVIKGetPayFrequencyEnumFromPKLUPayFrequency(cEmployee.FKLUPayFrequency)
                                                    If gobjCYRITO.TorteTecValidatePayFrequencyForPeriodRange(enumPayFrequency, cEmployee.CurTaxPeriodWM, strAudit) = False Then
                                                        blnEmpError = True
                                                        blnWarning = True
                                                        strWarning = strAudit
                                                    End If
                                                End If

                                            End If

                                            ' A new employee without a frequency key is an error.
                                            ' intFKLUPayFrequency falls back to the stored key, so
                                            ' pay history gets the employee's frequency.
                                            If cEmployee.FKLUPayFrequency < 1 And blnCreated = True Then
                                                blnEmpError = True
                                                blnWarning = True
                                                strAudit = "Pay Frequency is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                strWarning = strAudit
                                            End If

                                            If intFKLUPayFrequency < 1 Then
                                                intFKLUPayFrequency = cEmployee.FKLUPayFrequency
                                            End If

                                        ' Payment type is always overwritten: YES gives 1, and
                                        ' anything else, blank included, gives 0.
                                        Case 50
                                            strEmployeeId = Trim(strEmployeeId)

                                            If UCase(Trim(strEmployeeId)) = "NO" Then
                                                cEmployee.PaymentType = 0
                                            Else
                                                If UCase(Trim(strEmployeeId)) = "YES" Then
                                                    cEmployee.PaymentType = 1
                                                Else
                                                    cEmployee.PaymentType = 0
                                                End If
                                            End If

                                        ' User-defined flags 1 to 5 are set only when the company
                                        ' has named them. Then YES sets the flag and anything else
                                        ' clears it.
                                        Case 51
                                            strEmployeeId = Trim(strEmployeeId)

                                            If cCompany.UserDefinedLabel1 <> "" Then
                                                If UCase(Trim(strEmployeeId)) = "YES" Then
                                                    cEmployee.UserDefinedFlag1 = True
                                                Else
                                                    cEmployee.UserDefinedFlag1 = False
                                                End If
                                            End If

                                        Case 52
                                            strEmployeeId = Trim(strEmployeeId)

                                            If cCompany.UserDefinedLabel2 <> "" Then
                                                If UCase(Trim(strEmployeeId)) = "YES" Then
                                                    cEmployee.UserDefinedFlag2 = True
                                                Else
                                                    cEmployee.UserDefinedFlag2 = False
                                                End If
                                            End If

                                        Case 53
                                            strEmployeeId = Trim(strEmployeeId)

                                            If cCompany.UserDefinedLabel3 <> "" Then
                                                If UCase(Trim(strEmployeeId)) = "YES" Then
                                                    cEmployee.UserDefinedFlag3 = True
                                                Else
                                                    cEmployee.UserDefinedFlag3 = False
                                                End If
                                            End If

                                        Case 54
                                            strEmployeeId = Trim(strEmployeeId)

                                            If cCompany.UserDefinedLabel4 <> "" Then
                                                If UCase(Trim(strEmployeeId)) = "YES" Then
                                                    cEmployee.UserDefinedFlag4 = True
                                                Else
                                                    cEmployee.UserDefinedFlag4 = False
                                                End If
                                            End If

                                        Case 55
                                            strEmployeeId = Trim(strEmployeeId)

                                            If cCompany.UserDefinedLabel5 <> "" Then
                                                If UCase(Trim(strEmployeeId)) = "YES" Then
                                                    cEmployee.UserDefinedFlag5 = True
                                                Else
                                                    cEmployee.UserDefinedFlag5 = False
                                                End If
                                            End If

                                        ' New tax code: this field is skipped when the stored
                                        ' value is Nothing. A stored code with a blank field sets
                                        ' blnDeleteNewTaxCode, which stops field 58 setting an
                                        ' effective date. A given code is cut to 8 characters with
                                        ' a warning. strAudit is set to New Tax Code even without
                                        ' a warning, so if nothing later changes it the line ends
                                        ' with an informational anomaly.
                                        Case 56
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Not cEmployee.NewTaxCode Is Nothing Then
                                                If cEmployee.NewTaxCode.Length > 0 And strEmployeeId.Length = 0 Then
                                                    blnDeleteNewTaxCode = True
                                                Else
                                                    If strEmployeeId.Length <> 0 Then
                                                        strAudit = "New Tax Code"
                                                        If Len(strEmployeeId) > 8 And Not Len(strEmployeeId) = 0 Then
                                                            cEmployee.NewTaxCode = LeftString(strEmployeeId, 8)
                                                            blnWarning = True
                                                            strAudit = "New Tax Code truncated to 8 characters."
                                                        Else
                                                            If Len(strEmployeeId) > 0 Then
                                                                cEmployee.NewTaxCode = strEmployeeId
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' New tax code basis: YES and NO set it, and a blank
                                        ' clears it only for a new employee.
                                        Case 57
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                cEmployee.NewTaxCodeTaxBasis = False
                                            Else
                                                If UCase(Trim(strEmployeeId)) = UCase("YES") Then
                                                    cEmployee.NewTaxCodeTaxBasis = True
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = UCase("NO") Then
                                                        cEmployee.NewTaxCodeTaxBasis = False
                                                    End If
                                                End If
                                            End If

                                        ' The effective date for the new tax code is applied only
                                        ' for a non-blank value when the code is not being
                                        ' deleted. CDate throws on text that is not a date, and
                                        ' the outer handler rethrows that.
                                        Case 58
                                            strEmployeeId = Trim(strEmployeeId)

                                            If blnDeleteNewTaxCode = False And strEmployeeId.Length > 0 Then

                                                If strEmployeeId = "" Then
                                                    cEmployee.NewTaxCodeEffectiveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                Else
                                                    cEmployee.NewTaxCodeEffectiveDate = CDate(strEmployeeId)
                                                End If
                                            End If

                                        ' Student loan stop date: a blank keeps the stored date,
                                        ' and CDate throws on an unreadable value.
                                        Case 59
                                            strEmployeeId = Trim(strEmployeeId)

                                            If strEmployeeId = "" Then
                                                'do nothing
                                            Else
                                                cEmployee.SLoanStopDate = CDate(strEmployeeId)
                                            End If

                                        ' Email password: a value over 40 characters is cut with a
                                        ' warning. A blank keeps the stored password, which field
                                        ' 1 may have set from the staff number.
                                        Case 60
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Len(strEmployeeId) > 40 Then
                                                cEmployee.EmailPassword = Left(strEmployeeId, 40)
                                                blnWarning = True
                                                strAudit = "Email Password truncated to 40 characters."
                                                strWarning = strAudit
                                            Else
                                                If Len(strEmployeeId) > 0 Then
                                                    cEmployee.EmailPassword = strEmployeeId
                                                End If
                                            End If

                                        ' Field 61 is consumed like any other field but changes
                                        ' nothing here.
                                        Case 61
                                            'Company reference column, read with the company details

                                        Case 62
                                            ' Student loan: YES and NO set it, and a blank clears
                                            ' it only for a new employee.
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                cEmployee.StudentLoan = False
                                            Else
                                                If UCase(Trim(strEmployeeId)) = "NO" Then
                                                    cEmployee.StudentLoan = False
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = "YES" Then
                                                        cEmployee.StudentLoan = True
                                                    End If
                                                End If
                                            End If

                                        ' Subcontractor: YES and NO set it, and a blank clears it
                                        ' for a new employee. Date of birth is then validated
                                        ' unless the employee is a subcontractor. On lines shorter
                                        ' than 63 fields, ValidateDOB has already run at field 15
                                        ' and runs again here.
                                        Case 63
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                cEmployee.Subcontractor = False
                                            Else
                                                If UCase(Trim(strEmployeeId)) = "NO" Then
                                                    cEmployee.Subcontractor = False
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = "YES" Then
                                                        cEmployee.Subcontractor = True
                                                    End If
                                                End If

                                            End If
                                            If cEmployee.Subcontractor = False Then
                                                Call ValidateDOB(strDOB, blnWarning, strAudit, strWarning, blnEmpError, strStaffNumber, strRealdeName, intBadRecord, blnCreated, cCompany, cEmployee)
                                            End If

                                        ' Business type: numeric 0 to 3 is stored as given. Any
                                        ' other number becomes 0 with the sole-trader warning, and
                                        ' non-numeric text leaves the stored type.
                                        Case 64
                                            strEmployeeId = Trim(strEmployeeId)

                                            If IsNumericNet(strEmployeeId) = True Then
                                                If Trim(strEmployeeId) = "0" Then
                                                    cEmployee.BusinessType = 0
                                                Else

                                                    If Trim(strEmployeeId) = "1" Then
                                                        cEmployee.BusinessType = 1
                                                    Else
                                                        If Trim(strEmployeeId) = "2" Then
                                                            cEmployee.BusinessType = 2
                                                        Else
                                                            If Trim(strEmployeeId) = "3" Then
                                                                cEmployee.BusinessType = 3
                                                            Else
                                                                cEmployee.BusinessType = 0
                                                                strAudit = "Added as a Sole Trader since Business Type invalid."
                                                                blnWarning = True
                                                                lngNoOfActive = lngNoOfActive + 1
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' Subcontractor UTR: only exactly 10 numeric characters
                                        ' are stored. Anything else only warns, and the stored
                                        ' value stays.
                                        Case 65
                                            strEmployeeId = Trim(strEmployeeId)

                                            If Trim(strEmployeeId) = "" Then

                                            Else
                                                If IsNumericNet(strEmployeeId) = False Then
                                                    blnWarning = True
                                                    strAudit = "SubContractor UTR must be 10 numbers."
                                                    strWarning = strAudit
                                                Else
                                                    If Not Len(strEmployeeId) = 10 Then
                                                        blnWarning = True
                                                        strAudit = "SubContractor UTR must be 10 numbers."
                                                        strWarning = strAudit
                                                    Else
                                                        cEmployee.SubContractorUTR = CDbl(strEmployeeId)
                                                    End If
                                                End If
                                            End If

                                        ' Verification number: it must start with V and be 11 to
                                        ' 13 characters long to be stored; otherwise it only
                                        ' warns.
                                        Case 66
                                            strEmployeeId = Trim(strEmployeeId)
                                            If Trim(strEmployeeId) = "" Then

                                            Else

                                                If Not Left(Trim(strEmployeeId), 1) = "V" Then
                                                    blnWarning = True
                                                    strAudit = "Verification number should be 11-13 numbers and start with letter V."
                                                    strWarning = strAudit
                                                Else
                                                    If Len(Trim(strEmployeeId)) < 11 Then
                                                        blnWarning = True
                                                        strAudit = "Verification number should be 11-13 numbers and start with letter V."
                                                        strWarning = strAudit
                                                    Else
                                                        If Len(Trim(strEmployeeId)) > 13 Then
                                                            blnWarning = True
                                                            strAudit = "Verification number should be 11-13 numbers and start with letter V."
                                                            strWarning = strAudit
                                                        Else
                                                            cEmployee.SubcontractorVerificationNumber = strEmployeeId
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' Trading name: it is cut to 56 characters with a warning.
                                        ' A valid name also clears strAudit, dropping any message
                                        ' left by an earlier field.
                                        Case 67
                                            strEmployeeId = Trim(strEmployeeId)
                                            If Len(strEmployeeId) > 56 Then
                                                cEmployee.TradingName = Left(strEmployeeId, 56)
                                                blnWarning = True
                                                strAudit = "Trading Name truncated to 56 characters."
                                                strWarning = strAudit
                                            Else
                                                If Len(strEmployeeId) > 0 And Len(strEmployeeId) <= 56 Then
                                                    strAudit = ""
                                                    cEmployee.TradingName = strEmployeeId
                                                End If
                                            End If

                                        ' Company registration number: eight digits, or two
                                        ' letters followed by six digits such as AB123456, is
                                        ' stored. Other eight-character values leave only a
                                        ' message in strAudit, with no warning or error. Longer
                                        ' values are cut to eight with a warning and no format
                                        ' check. Shorter non-blank values are an error.
                                        Case 68
                                            strEmployeeId = Trim(strEmployeeId)

                                            If IsNumericNet(strEmployeeId) = True And Len(strEmployeeId) = 8 Then
                                                cEmployee.CompanyRegistrationNumber = Left(strEmployeeId, 8)
                                            Else
                                                If Len(strEmployeeId) = 8 Then
                                                    If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ", LeftString(UCase(strEmployeeId), 1), CompareMethod.Binary) > 0 And InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ", Mid(UCase(strEmployeeId), 2, 1), CompareMethod.Binary) > 0 And IsNumericNet(RightString(strEmployeeId, 6)) = True Then
                                                        cEmployee.CompanyRegistrationNumber = Left(strEmployeeId, 8)
                                                    Else
                                                        strAudit = "Invalid characters. Company Registration must be in format of 'AA999999' or '99999999'."
                                                    End If
                                                Else
                                                    If Len(strEmployeeId) > 8 Then
                                                        cEmployee.CompanyRegistrationNumber = Left(strEmployeeId, 8)
                                                        blnWarning = True
                                                        strAudit = "Company Registration Number truncated to 8 characters."
                                                        strWarning = strAudit
                                                    Else
                                                        If Len(strEmployeeId) > 0 Then
                                                            strAudit = "Invalid characters. Company Registration must be in format of 'AA999999' or '99999999'."
                                                            strWarning = strAudit
                                                            blnEmpError = True
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' Partnership UTR follows the same 10-digit rule as field
                                        ' 65.
                                        Case 69
                                            strEmployeeId = Trim(strEmployeeId)
                                            If Trim(strEmployeeId) = "" Then
                                                'do nothing
                                            Else
                                                If IsNumericNet(strEmployeeId) = False Then
                                                    blnWarning = True
                                                    strAudit = "Partnership UTR must be 10 numbers."
                                                    strWarning = strAudit
                                                Else
                                                    If Not Len(strEmployeeId) = 10 Then
                                                        blnWarning = True
                                                        strAudit = "Partnership UTR must be 10 numbers."
                                                        strWarning = strAudit
                                                    Else
                                                        cEmployee.PartnershipUTR = CDbl(strEmployeeId)
                                                    End If
                                                End If
                                            End If

                                        ' Partnership name: it is cut to 56 characters with a
                                        ' warning. A shorter name also puts a label in strAudit
                                        ' without a warning.
                                        Case 70
                                            strEmployeeId = Trim(strEmployeeId)
                                            If Len(strEmployeeId) > 56 And Not Len(strEmployeeId) = 0 Then
                                                cEmployee.PartnershipName = Left(strEmployeeId, 56)
                                                blnWarning = True
                                                strAudit = "Partneship Name truncated to 56 characters."
                                                strWarning = strAudit
                                            Else
                                                If Len(strEmployeeId) > 0 Then
                                                    strAudit = "Partneship Name"
                                                    cEmployee.PartnershipName = strEmployeeId
                                                End If
                                            End If

                                        ' The P46 option is read only on lines of at least 71
                                        ' fields and is kept in strReceivedP46 for the end of the
                                        ' line. More than one character warns. For an existing
                                        ' employee, a non-blank value is written to the stored P46
                                        ' declaration at once; a new employee's declaration is
                                        ' created after the insert.
                                        Case 71
                                            If lngTotalNoOfItems >= 71 Then
                                                strEmployeeId = Trim(strEmployeeId)
                                                strReceivedP46 = Trim(strEmployeeId)

                                                If Len(strEmployeeId) > 1 Then
                                                    blnWarning = True
                                                    strAudit = "P46 Option in invalid format."
                                                    strWarning = strAudit
                                                Else
                                                    If Len(strEmployeeId) > 0 And blnCreated = False Then
                                                        cP46Declarations = New CYRITO.clsP46Declarations
                                                        If gobjCYRITO.TorteTecSelectEntityByFK("P46Declaration", "Employee", cEmployee.PKEmployee, cP46Declarations, "") = True Then
                                                            Call SetP46DecalarationByValue(cP46Declarations.Item(1), strEmployeeId)
                                                            Call gobjCYRITO.TorteTecUpdateEntity("P46Declaration", cP46Declarations.Item(1))
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' The passport number is overwritten, blank included,
                                        ' whenever the line reaches this field.
                                        Case 72
                                            If lngTotalNoOfItems >= 72 Then

                                                strEmployeeId = Trim(strEmployeeId)

                                                If Len(strEmployeeId) > 35 Then
                                                    cEmployee.PassportNo = Left(strEmployeeId, 35)
                                                    blnWarning = True
                                                    strAudit = "Passport No truncated to 35 characters."
                                                    strWarning = strAudit
                                                Else
                                                    cEmployee.PassportNo = strEmployeeId
                                                End If
                                            End If

                                        ' Foreign country is also overwritten, blank included. A
                                        ' country given with no postcode in field 12 clears the
                                        ' stored postcode.
                                        Case 73
                                            If lngTotalNoOfItems >= 73 Then

                                                strEmployeeId = Trim(strEmployeeId)

                                                If Len(strEmployeeId) > 35 Then
                                                    cEmployee.ForeignCountry = Left(strEmployeeId, 35)
                                                    blnWarning = True
                                                    strAudit = "Foreign Country truncated to 35 characters."
                                                    strWarning = strAudit
                                                Else
                                                    cEmployee.ForeignCountry = strEmployeeId
                                                End If

                                                If strEmployeeId.Length > 0 And strPostcode.Length = 0 Then
                                                    cEmployee.Postcode = ""
                                                End If
                                            End If

                                        ' Irregular payment: a blank takes the company setting for
                                        ' a new employee, YES or Y sets it, and NO or N clears it.
                                        Case 74
                                            If lngTotalNoOfItems >= 74 Then

                                                strEmployeeId = Trim(strEmployeeId)

                                                If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                    cEmployee.IrregularPayment = cCompany.IrregularPayment
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = UCase("Yes") Or UCase(Trim(strEmployeeId)) = "Y" Then
                                                        cEmployee.IrregularPayment = True
                                                    Else
                                                        If UCase(Trim(strEmployeeId)) = UCase("NO") Or UCase(Trim(strEmployeeId)) = "N" Then
                                                            cEmployee.IrregularPayment = False
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' Normal hours worked: a value longer than one character
                                        ' is stored as C with a warning. For a single character,
                                        ' the company value is used only when neither the file
                                        ' value nor the stored value is A to D; otherwise the file
                                        ' value is stored. A missing or blank field gives a new
                                        ' employee the company value.
                                        Case 75
                                            If lngTotalNoOfItems >= 75 Then
                                                strEmployeeId = Trim(strEmployeeId)
                                                If strEmployeeId.Length > 0 Then
                                                    If Len(strEmployeeId) > 1 Then
                                                        cEmployee.NormalHoursWorked = "C"
                                                        blnWarning = True
                                                        strAudit = "Normal Hours Worked set to 30 or more."
                                                        strWarning = strAudit
                                                    Else
                                                        If strEmployeeId <> "A" And strEmployeeId <> "B" And strEmployeeId <> "C" And strEmployeeId <> "D" And cEmployee.NormalHoursWorked <> "A" And cEmployee.NormalHoursWorked <> "B" And cEmployee.NormalHoursWorked <> "C" And cEmployee.NormalHoursWorked <> "D" Then
                                                            cEmployee.NormalHoursWorked = cCompany.NormalHoursWorked
                                                        Else
                                                            cEmployee.NormalHoursWorked = strEmployeeId
                                                        End If
                                                    End If
                                                Else
                                                    If blnCreated = True Then
                                                        cEmployee.NormalHoursWorked = cCompany.NormalHoursWorked
                                                    End If
                                                End If
                                            Else
                                                If blnCreated = True Then
                                                    cEmployee.NormalHoursWorked = cCompany.NormalHoursWorked
                                                End If
                                            End If

                                        ' Carried-forward holiday credits, and the holiday
                                        ' gross-pay percentage in field 77, are stored only when
                                        ' numeric.
                                        Case 76
                                            If lngTotalNoOfItems >= 76 Then
                                                If IsNumeric(strEmployeeId) = True Then
                                                    cEmployee.CFHolidayCreditsAccrued = CDbl(strEmployeeId)
                                                End If
                                            End If

                                        Case 77
                                            If lngTotalNoOfItems >= 77 Then
                                                If IsNumeric(strEmployeeId) = True Then
                                                    cEmployee.HolidayGPPer = CDbl(strEmployeeId)
                                                End If
                                            End If

                                        ' P45 tax district code, passed through FormatString with
                                        ' a 000 mask. At the end of the line it is matched against
                                        ' the TaxDistrict column to pick the previous employment's
                                        ' district.
                                        Case 78
                                            If lngTotalNoOfItems >= 78 Then
                                                If strEmployeeId.Length > 0 Then
                                                    strTaxDistrictStr = FormatString(strEmployeeId, "000")
                                                Else
                                                    strTaxDistrictStr = ""
                                                End If
                                            End If

                                        ' The P45 date left goes to dtmLeaveDate for the
                                        ' previous-employment row, and an unreadable value only
                                        ' warns.
                                        Case 79
                                            If lngTotalNoOfItems >= 79 Then
                                                If Trim(strEmployeeId) = "" Then

                                                Else
                                                    If IsDate(strEmployeeId) Then
                                                        dtmLeaveDate = CDate(strEmployeeId)
                                                    Else
                                                        blnWarning = True
                                                        strAudit = "Date Left in invalid format.."
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                        ' P45 tax code: it is required when field 34 gave P45
                                        ' gross pay; otherwise the line is in error. Fields 80 to
                                        ' 86 fill locals that describe the previous employment,
                                        ' and these are saved only if a previous-employment row is
                                        ' written.
                                        Case 80
                                            If lngTotalNoOfItems >= 80 Then
                                                If strEmployeeId.Length > 0 Then
                                                    strTaxCode = strEmployeeId
                                                Else
                                                    If fltP45GP > 0 Then
                                                        blnWarning = True
                                                        strAudit = "Tax Code not entered when P45GP figure is present."
                                                        strWarning = strAudit
                                                        blnEmpError = True
                                                    End If
                                                End If
                                            End If

                                        ' Cumulative basis and student loan for the previous
                                        ' employment: YES sets them, and anything else clears
                                        ' them.
                                        Case 81
                                            If lngTotalNoOfItems >= 81 Then
                                                If UCase(Trim(strEmployeeId)) = "NO" Then
                                                    blnCumuTaxBasis = False
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = "YES" Then
                                                        blnCumuTaxBasis = True
                                                    Else
                                                        blnCumuTaxBasis = False
                                                    End If
                                                End If
                                            End If

                                        Case 82
                                            If lngTotalNoOfItems >= 82 Then
                                                If UCase(Trim(strEmployeeId)) = "NO" Then
                                                    blnStudentLoan = False
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = "YES" Then
                                                        blnStudentLoan = True
                                                    Else
                                                        blnStudentLoan = False
                                                    End If
                                                End If
                                            End If

                                        ' The P45 tax reference is taken as read, untrimmed.
                                        Case 83
                                            If lngTotalNoOfItems >= 83 Then
                                                strTaxRef = strEmployeeId
                                            End If

                                        ' P45 pay frequency: YES means weekly and NO monthly. Any
                                        ' other value is an error when P45 gross pay is present,
                                        ' and the frequency stays monthly.
                                        Case 84
                                            If lngTotalNoOfItems >= 84 Then
                                                If UCase(Trim(strEmployeeId)) = "NO" Then
                                                    blnWeekly = False
                                                    strP45PayFrequency = "Monthly"
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = "YES" Then
                                                        blnWeekly = True
                                                        strP45PayFrequency = "Weekly"
                                                    Else
                                                        If fltP45GP > 0 Then
                                                            blnWarning = True
                                                            strAudit = "Weekly not entered when P45GP figure is present."
                                                            strWarning = strAudit
                                                            blnEmpError = True
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' No pay until April: YES sets it, and anything else
                                        ' clears it.
                                        Case 85
                                            If lngTotalNoOfItems >= 85 Then
                                                If UCase(Trim(strEmployeeId)) = "NO" Then
                                                    blnNoPayUntilApril = False
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = "YES" Then
                                                        blnNoPayUntilApril = True
                                                    Else
                                                        blnNoPayUntilApril = False
                                                    End If
                                                End If
                                            End If

                                        ' Last pay period: a positive number is kept. With a
                                        ' monthly P45, a period above 12 is an error, so 20 fails
                                        ' unless field 84 said YES. A missing, zero or non-numeric
                                        ' value is an error only when P45 gross pay is present.
                                        Case 86
                                            If lngTotalNoOfItems >= 86 Then
                                                If IsNumeric(strEmployeeId) Then

                                                    If CLng(strEmployeeId) > 0 Then
                                                        lngLastPayPeriod = CLng(strEmployeeId)

                                                        If strP45PayFrequency = "Monthly" And lngLastPayPeriod > 12 Then
                                                            'If the P45 last pay month is greater than 12 then the employee is weekly
                                                            blnWarning = True
                                                            strAudit = "The employees P45 last pay month is greater than 12. Should the employee P45 pay frequency be weekly?"
                                                            strWarning = strAudit
                                                            blnEmpError = True
                                                        End If
                                                    Else
                                                        If fltP45GP > 0 Then
                                                            blnWarning = True
                                                            strAudit = "Last Pay Period not entered when P45GP figure is present."
                                                            strWarning = strAudit
                                                            blnEmpError = True
                                                        End If
                                                    End If
                                                Else
                                                    If fltP45GP > 0 Then
                                                        blnWarning = True
                                                        strAudit = "Last Pay Period not entered when P45GP figure is present."
                                                        strWarning = strAudit
                                                        blnEmpError = True
                                                    End If

                                                End If
                                            End If

                                        ' Fields 87 and 88 are read and discarded.
                                        Case 87
                                        Case 88

                                        ' Automatic-enrolment dates in fields 89 to 94: a blank
                                        ' keeps the stored date, a valid date replaces it, and an
                                        ' unreadable one only warns.
                                        Case 89
                                            If lngTotalNoOfItems >= 89 Then
                                                strEmployeeId = Trim(strEmployeeId)
                                                If strEmployeeId = "" Then

                                                Else
                                                    If IsDate(strEmployeeId) Then
                                                        cEmployee.OptInEnrolment = CDate(strEmployeeId)
                                                    Else
                                                        blnWarning = True
                                                        strAudit = "Opt In Enrolment is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                        Case 90
                                            If lngTotalNoOfItems >= 90 Then
                                                strEmployeeId = Trim(strEmployeeId)
                                                If strEmployeeId = "" Then

                                                Else
                                                    If IsDate(strEmployeeId) Then
                                                        cEmployee.JobholderOptOut = CDate(strEmployeeId)
                                                    Else
                                                        blnWarning = True
                                                        strAudit = "Job holder Opt Out is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                        Case 91
                                            If lngTotalNoOfItems >= 91 Then
                                                strEmployeeId = Trim(strEmployeeId)

                                                If strEmployeeId = "" Then

                                                Else
                                                    If IsDate(strEmployeeId) Then
                                                        cEmployee.ContractualEnrolment = CDate(strEmployeeId)
                                                    Else
                                                        blnWarning = True
                                                        strAudit = "Contractual Enrolment is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                        ' The opt-out reference is stored as the text of the
                                        ' parsed date, so it takes the current culture's date
                                        ' format. Unreadable text makes CDate throw.
                                        Case 92
                                            If lngTotalNoOfItems >= 92 Then

                                                strEmployeeId = Trim(strEmployeeId)

                                                If strEmployeeId = "" Then

                                                Else
                                                    cEmployee.OptoutRef = CStr(CDate(strEmployeeId))
                                                End If
                                            End If

                                        ' Worker postponement date: a blank or NO keeps it. A real
                                        ' date also clears NoPostponement, which field 101 may set
                                        ' again.
                                        Case 93
                                            If lngTotalNoOfItems >= 93 Then
                                                strEmployeeId = Trim(strEmployeeId)
                                                If strEmployeeId = "" Or strEmployeeId = "NO" Then
                                                    'do nothing
                                                Else
                                                    If IsDate(strEmployeeId) Then
                                                        cEmployee.WorkerPostponeDate = CDate(strEmployeeId)

                                                        If cEmployee.WorkerPostponeDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                                            cEmployee.NoPostponement = False
                                                        End If
                                                    Else
                                                        blnWarning = True
                                                        strAudit = "Worker Postponement Date is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                        Case 94
                                            If lngTotalNoOfItems >= 94 Then
                                                strEmployeeId = Trim(strEmployeeId)
                                                If strEmployeeId = "" Then

                                                Else
                                                    If IsDate(strEmployeeId) Then
                                                        cEmployee.EJPostponementDate = CDate(strEmployeeId)
                                                    Else
                                                        blnWarning = True
                                                        strAudit = "EJ Postponement Date is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                        ' Excluded from AE: YES and NO set it, and a blank clears
                                        ' it only for a new employee.
                                        Case 95
                                            If lngTotalNoOfItems >= 95 Then

                                                strEmployeeId = Trim(strEmployeeId)

                                                If UCase(Trim(strEmployeeId)) = "NO" Then
                                                    cEmployee.ExludedFromAE = False
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = "YES" Then
                                                        cEmployee.ExludedFromAE = True
                                                    Else
                                                        If strEmployeeId = "" And blnCreated = True Then
                                                            cEmployee.ExludedFromAE = False
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' AE category names map to codes: NotSet 0, EntitledWorker
                                        ' 1, NonEligibleJobholder 2, EligibleJobholder 3,
                                        ' DOBMissing 4 and Worker 5, matched case-insensitively.
                                        ' An unknown name leaves the code, and a blank on a new
                                        ' employee gives 0.
                                        Case 96
                                            If lngTotalNoOfItems >= 96 Then
                                                strEmployeeId = Trim(strEmployeeId)

                                                If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                    cEmployee.AECategory = 0
                                                Else

                                                    Select Case UCase(strEmployeeId)
                                                        Case UCase("NotSet")
                                                            cEmployee.AECategory = 0
                                                        Case UCase("EntitledWorker")
                                                            cEmployee.AECategory = 1
                                                        Case UCase("EligibleJobholder")
                                                            cEmployee.AECategory = 3
                                                        Case UCase("NonEligibleJobholder")
                                                            cEmployee.AECategory = 2
                                                        Case UCase("Worker")
                                                            cEmployee.AECategory = 5
                                                        Case UCase("DOBMissing")
                                                            cEmployee.AECategory = 4
                                                        Case Else
                                                    End Select

                                                End If
                                            End If

                                        ' Active AE pension, and the qualifying-scheme flag in
                                        ' field 98, follow the YES and NO rule, with a blank
                                        ' clearing only on a new employee.
                                        Case 97
                                            If lngTotalNoOfItems >= 97 Then

                                                strEmployeeId = Trim(strEmployeeId)
                                                If UCase(Trim(strEmployeeId)) = "NO" Then
                                                    cEmployee.ActiveAEPension = False
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = "YES" Then
                                                        cEmployee.ActiveAEPension = True
                                                    Else
                                                        If strEmployeeId = "" And blnCreated = True Then
                                                            cEmployee.ActiveAEPension = False
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        Case 98
                                            If lngTotalNoOfItems >= 98 Then

                                                strEmployeeId = Trim(strEmployeeId)

                                                If UCase(Trim(strEmployeeId)) = "NO" Then
                                                    cEmployee.AlreadyInQualifyingScheme = False
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = "YES" Then
                                                        cEmployee.AlreadyInQualifyingScheme = True
                                                    Else
                                                        If strEmployeeId = "" And blnCreated = True Then
                                                            cEmployee.AlreadyInQualifyingScheme = False
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' Date last opted out. On lines that reach field 104, that
                                        ' field writes the same property afterwards, replacing
                                        ' this value, and a blank there resets it to the default.
                                        Case 99
                                            If lngTotalNoOfItems >= 99 Then

                                                strEmployeeId = Trim(strEmployeeId)

                                                If strEmployeeId = "" Then

                                                Else
                                                    If IsDate(strEmployeeId) Then
                                                        cEmployee.DateEmpLastOptedOut = CDate(strEmployeeId)
                                                    Else
                                                        blnWarning = True
                                                        strAudit = "Date Emp Last Opted Out is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If

                                            End If

                                        ' Student loan plan type: numeric values are stored as
                                        ' given, and a blank on a new employee gives 0.
                                        Case 100
                                            If lngTotalNoOfItems >= 100 Then
                                                strEmployeeId = Trim(strEmployeeId)

                                                If Trim(strEmployeeId) = "" And blnCreated = True Then
                                                    cEmployee.enmStudentLoanPlanType = 0
                                                Else
                                                    If IsNumeric(strEmployeeId) Then
                                                        cEmployee.enmStudentLoanPlanType = CLng(strEmployeeId)
                                                    End If
                                                End If
                                            End If

                                        ' No postponement: YES and NO set it, and other values,
                                        ' blank included, leave it.
                                        Case 101
                                            If lngTotalNoOfItems >= 101 Then
                                                strEmployeeId = Trim(strEmployeeId)
                                                If UCase(Trim(strEmployeeId)) = "NO" Then
                                                    cEmployee.NoPostponement = False
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = "YES" Then
                                                        cEmployee.NoPostponement = True
                                                    End If
                                                End If
                                            End If

                                        ' Fields 102 to 105 are brought-forward AE dates. Unlike
                                        ' the earlier date fields, a blank resets the stored date
                                        ' to the default, and an unreadable value only warns.
                                        Case 102
                                            If lngTotalNoOfItems >= 102 And strEmployeeId <> ";" Then

                                                strEmployeeId = Trim(strEmployeeId)

                                                If strEmployeeId = "" Then
                                                    cEmployee.BFAlreadyPayingIntoAEScheme = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                Else
                                                    If IsDate(strEmployeeId) Then
                                                        cEmployee.BFAlreadyPayingIntoAEScheme = CDate(strEmployeeId)
                                                    Else
                                                        blnWarning = True
                                                        strAudit = "Enrolment Date BF is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If

                                            End If

                                        Case 103
                                            If lngTotalNoOfItems >= 103 And strEmployeeId <> ";" Then
                                                strEmployeeId = Trim(strEmployeeId)

                                                If strEmployeeId = "" Then
                                                    cEmployee.EmpPostponementEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                Else
                                                    If IsDate(strEmployeeId) Then
                                                        cEmployee.EmpPostponementEndDate = CDate(strEmployeeId)
                                                    Else
                                                        blnWarning = True
                                                        strAudit = "Postponenment Date BF is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                        Case 104
                                            If lngTotalNoOfItems >= 104 And strEmployeeId <> ";" Then
                                                strEmployeeId = Trim(strEmployeeId)

                                                If strEmployeeId = "" Then
                                                    cEmployee.DateEmpLastOptedOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                Else
                                                    If IsDate(strEmployeeId) Then
                                                        cEmployee.DateEmpLastOptedOut = CDate(strEmployeeId)
                                                    Else
                                                        blnWarning = True
                                                        strAudit = "Last Opt Out Date BF is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                        Case 105
                                            If lngTotalNoOfItems >= 105 And strEmployeeId <> ";" Then
                                                strEmployeeId = Trim(strEmployeeId)

                                                If strEmployeeId = "" Then
                                                    cEmployee.DateEmpCeasedContribs = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                Else
                                                    If IsDate(strEmployeeId) Then
                                                        cEmployee.DateEmpCeasedContribs = CDate(strEmployeeId)
                                                    Else
                                                        blnWarning = True
                                                        strAudit = "Pension End Date BF is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                        ' Director NI rules follow the YES and NO rule, with a
                                        ' blank clearing only for a new employee.
                                        Case 106
                                            If lngTotalNoOfItems >= 106 And strEmployeeId <> ";" Then
                                                strEmployeeId = Trim(strEmployeeId)
                                                If UCase(Trim(strEmployeeId)) = "NO" Then
                                                    cEmployee.ApplyDirectorNIRules = False
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = "YES" Then
                                                        cEmployee.ApplyDirectorNIRules = True
                                                    Else
                                                        If strEmployeeId = "" And blnCreated = True Then
                                                            cEmployee.ApplyDirectorNIRules = False
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' Taxable benefits year to date: a non-number is an error,
                                        ' and a blank keeps the stored figure.
                                        Case 107
                                            If lngTotalNoOfItems >= 107 And strEmployeeId <> ";" Then
                                                strEmployeeId = Trim(strEmployeeId)

                                                If Len(strEmployeeId) > 0 Then
                                                    If IsNumericNet(strEmployeeId) = True Then
                                                        cEmployee.TaxableBenefitsYTD = CDbl(strEmployeeId)
                                                    Else
                                                        blnEmpError = True
                                                        blnWarning = True
                                                        strAudit = "Taxable benefits YTD is in an invalid format for Employee " & cEmployee.StaffNo & " " & cEmployee.Surname & ", " & cEmployee.Forenames
                                                        strWarning = strAudit
                                                    End If
                                                End If
                                            End If

                                        ' Old payroll ID unknown follows the YES and NO rule, with
                                        ' a blank clearing only for a new employee.
                                        Case 108
                                            If lngTotalNoOfItems >= 108 And strEmployeeId <> ";" Then

                                                strEmployeeId = Trim(strEmployeeId)

                                                If UCase(Trim(strEmployeeId)) = "NO" Then
                                                    cEmployee.OldPayrollIDUnknown = False
                                                Else
                                                    If UCase(Trim(strEmployeeId)) = "YES" Then
                                                        cEmployee.OldPayrollIDUnknown = True
                                                    Else
                                                        If strEmployeeId = "" And blnCreated = True Then
                                                            cEmployee.OldPayrollIDUnknown = False
                                                        End If
                                                    End If
                                                End If

                                            End If

                                        ' Payroll group by name for this company: a name is cut to
                                        ' 50 characters with a warning and then matched. An
                                        ' unknown name is created with InsertNewPayrollGroup; if
                                        ' that fails, its message becomes the warning and the
                                        ' default group stays.
                                        Case 109
                                            If lngTotalNoOfItems >= 109 And strEmployeeId <> ";" Then
                                                strEmployeeId = Trim(strEmployeeId)
                                                If Len(strEmployeeId) > 50 Then
                                                    strEmployeeId = Left(strEmployeeId, 50)
                                                    blnWarning = True
                                                    strAudit = "Payroll Group truncated to 50 characters."
                                                    strWarning = strAudit
                                                End If

                                                If Len(strEmployeeId) > 0 Then
                                                    dstPayrollGroup = New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable

                                                    If cPayrollGroup.GetPayrollGroupByNameForCompany(cCompany.PKCompany, strEmployeeId, dstPayrollGroup) = True Then
                                                        cEmployee.FKPayrollGroup = dstPayrollGroup.Item(0).lngPKPayrollGroup
                                                    Else
                                                        If InsertNewPayrollGroup(cCompany.PKCompany, strEmployeeId, intNewPayrollGroup, strAudit) = False Then
                                                            blnWarning = True
                                                            strWarning = strAudit
                                                        Else
                                                            cEmployee.FKPayrollGroup = intNewPayrollGroup
                                                        End If
                                                    End If
                                                End If
                                            End If

                                    End Select

                                    ' Runs after every field that was not a lone semicolon, so a
                                    ' changed record carries status 2 when it is saved.
                                    If cEmployee.enmPortalRowStatus = 1 Then
                                        cEmployee.enmPortalRowStatus = 2
                                    End If
                                End If

                                ' The field just read and its separator are dropped. For a quoted
                                ' field, intCommaPosition points just past the closing quote. With
                                ' no separator the line is finished, and later positions read
                                ' empty fields.
                                If intCommaPosition > 0 Then
                                    strLine = Mid(strLine, intCommaPosition + 1)
                                Else
                                    strLine = ""
                                End If

                                ' When the field warned, the employee's name and staff number are
                                ' captured for the anomaly messages.
                                If blnWarning = True And blnJump = False Then
                                    If cEmployee Is Nothing Then
                                        strRealdeName = ""
                                        strStaffNumber = ""
                                    Else
                                        strRealdeName = cEmployee.Surname & " " & cEmployee.Forenames
                                        strStaffNumber = cEmployee.StaffNo
                                    End If
                                End If
                            Next
                        End If

                        'End of line
                        If blnEmpError = False Then
                            ' An error-free line goes on to be saved. CheckandUpdateBFAEDateFields
                            ' may adjust the brought-forward AE dates and leave a message in
                            ' strAudit.
                            Call CheckandUpdateBFAEDateFields(cEmployee, strAudit)
                            ' A message left in strAudit, with no error and no warning from the
                            ' last field, is written as an anomaly and counted as a bad record,
                            ' even though the employee is still saved.
                            If strAudit.Trim.Length > 0 And blnEmpError = False And blnWarning = False Then
                                If cEmployee Is Nothing Then
                                    strRealdeName = ""
                                    strStaffNumber = ""
                                Else
                                    strRealdeName = cEmployee.Surname & " " & cEmployee.Forenames
                                    strStaffNumber = cEmployee.StaffNo
                                End If
                                strWarning = strAudit
                                blnError = InsertReportPayAnomalyRecord(strRealdeName, strStaffNumber, strAudit, cCompany.CompanyName, cCompany.ClientNumber, "")
                                intBadRecord = intBadRecord + 1
                                strAudit = ""
                            End If

                            ' A tax code that does not begin with CT is replaced by CT alone,
                            ' while one already beginning with CT is kept. The X letter is applied
                            ' only if IdentifyLUNICodeRecord finds it in the list.
                            If cEmployee.Subcontractor = True Then
                                'Subcontractor tax codes must start with CT and use NI letter X
                                If cEmployee.CurTaxCode.StartsWith("CT") = False Then
                                    cEmployee.CurTaxCode = "CT"
                                End If
                                If IdentifyLUNICodeRecord(Trim("X"), cLUNICodes, intNICode) = True Then
                                    cEmployee.FKLUNICode = intNICode
                                End If
                            End If

                            ' For a new employee, final defaults are applied and the record is
                            ' inserted. Its key is then read back as the latest Employee row,
                            ' which assumes no other employee was inserted in between. That key
                            ' links the P46 declaration, the AE pension fund and the pay history.
                            If blnCreated = True Then
                                With cEmployee
                                    ' LastPayStatus is reset only when the employee has neither a
                                    ' last pay period nor a last tax period.
                                    If cEmployee.LastPayWM = 0 And cEmployee.LastTaxWM = 0 Then
                                        cEmployee.LastPayStatus = 0
                                    End If

                                    ' P46 option C forces the BR tax code on a non-cumulative
                                    ' basis, overriding fields 20 and 21.
                                    If strReceivedP46 = "C" Then
                                        .CurTaxCode = "BR"
                                        .CumulativeTaxBasis = False
                                    End If

                                    'The IRPR number should be generated at this stage
                                    If .IRPRNumber Is Nothing Then
                                        ' Neither the staff-number copy in field 1 nor field 36
                                        ' supplied an IRPR number, so GenerateRandomString is
                                        ' asked for an eight-character value.
                                        .IRPRNumber = GenerateRandomString(8, True)
                                    Else
                                        If .IRPRNumber.Length = 0 Then
                                            .IRPRNumber = GenerateRandomString(8, True)
                                        End If
                                    End If
                                End With

                                ' The audit is written before the insert, and intHoldLUBank passes
                                ' on any bank the account pointed to before this line.
                                Call WriteAuditEmployee(cCompany, cEmployee, "INSERT", intHoldLUBank)

                                ' intNew counts only inserts that the data layer reports as
                                ' successful.
                                If gobjCYRITO.TorteTecInsertEntity("employee", cEmployee, -1) = True Then
                                    intNew = intNew + 1
                                End If

                                cEmployees = New CYRITO.clsEmployees
                                If gobjCYRITO.TorteTecSelectEntityLatest("Employee", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, cEmployees) = True Then
                                    ' A P46 value from field 71 creates a declaration, set by
                                    ' SetP46DecalarationByValue and carrying the student loan
                                    ' flag. With no value, InsertP46Declaration creates the
                                    ' default one.
                                    If Len(strReceivedP46) > 0 Then
                                        cP46Declaration = New CYRITO.clsP46Declaration
                                        cP46Declaration.SLoan = cEmployee.StudentLoan
                                        cP46Declaration.FKEmployee = cEmployees.Item(1).PKEmployee
                                        Call SetP46DecalarationByValue(cP46Declaration, strReceivedP46)
                                        Call gobjCYRITO.TorteTecInsertEntity("P46Declaration", cP46Declaration, -1)
                                    Else
                                        Call InsertP46Declaration(cEmployees.Item(1).PKEmployee)
                                    End If
                                End If

                                ' ReturnAEPension gives the fund key for the company's AE scheme
                                ' type. Only the company fund with that key is attached, and only
                                ' when the company allows workers to be assessed and has a duty
                                ' start date.
                                Call ReturnAEPension(lngAEPension, cCompany.FKAEPensionSchemeType)

                                cPensionFunds = New CYRITO.clsPensionFunds

                                If gobjCYRITO.TorteTecSelectCompanyPensionFunds(cCompany.PKCompany, cPensionFunds) = True Then
                                    For Each cPensionFund In cPensionFunds.CollectionObj
                                        'Identify company pension funds
                                        If cCompany.AllowTalmevikToAssessWorkers = True And cCompany.DutyStart > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then

                                            If cPensionFund.PKPensionFund = lngAEPension Then

                                                cEmployeePensionFund = New CYRITO.clsEmployeePensionFund
                                                cEmployeePensionFund.FKPensionFund = cPensionFund.PKPensionFund

                                                ' Percentages are copied only when positive, and are
                                                ' rounded to two places through FormatString and
                                                ' CDbl.
                                                If cPensionFund.EePercentage > 0 Then
                                                    cEmployeePensionFund.EmployeePercentage = True
                                                    cEmployeePensionFund.EePercent = CDbl(FormatString(CStr(cPensionFund.EePercentage), "################0.00"))
                                                End If

                                                If cPensionFund.ErPercentage > 0 Then
                                                    cEmployeePensionFund.EmployerPercentage = True
                                                    cEmployeePensionFund.ErPercent = CDbl(FormatString(CStr(cPensionFund.ErPercentage), "################0.00"))
                                                End If

                                                ' Salary exchange is copied from the fund. Under
                                                ' salary exchange the employer NIC reinvestment is
                                                ' set to zero instead of the fund's figure.
                                                If cPensionFund.SalaryExchange = True Then
                                                    cEmployeePensionFund.SalaryExchange = True
                                                Else
                                                    cEmployeePensionFund.SalaryExchange = False
                                                End If

                                                If cPensionFund.SalaryExchange = True Then
                                                    cEmployeePensionFund.ErNICReinvestment = CDbl("0.00")
                                                Else
                                                    cEmployeePensionFund.ErNICReinvestment = cPensionFund.ErNICReinvestment
                                                End If
                                                cEmployeePensionFund.FKAEGroup = cPensionFund.FKAEGroup
                                                cEmployeePensionFund.FKPaymentSource = cPensionFund.FKPaymentSource

                                                cEmployeePensionFund.FKEmployee = cEmployees.Item(1).PKEmployee
                                                cEmployeePensionFund.AEPension = True
                                                cEmployeePensionFund.MainPension = False

                                                ' The scheme type is taken from the row described as
                                                ' Statutory AE Pension. If no row matches, the type
                                                ' key stays unset.
                                                cLUPensionSchemeTypes = New CYRITO.clsLUPensionSchemeTypes
                                                If gobjCYRITO.TorteTecSelectEntities("LUPensionSchemeType", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, cLUPensionSchemeTypes) = True Then
                                                    For Each eblPensionScheme In cLUPensionSchemeTypes.CollectionObj

                                                        If eblPensionScheme.Description = "Statutory AE Pension" Then
                                                            cEmployeePensionFund.FKLUPensionSchemeType = eblPensionScheme.PKLUPensionSchemeType
                                                            Exit For
                                                        End If

                                                    Next
                                                End If

                                                ' Apprenticeship end dates at or before the checking
                                                ' sentinel are normalised to the setting sentinel
                                                ' before the employee is saved again.
                                                If cEmployee.ApprenticeshipEndDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                                    cEmployee.ApprenticeshipEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                End If

                                                If cEmployee.enmPortalRowStatus = 1 Then
                                                    cEmployee.enmPortalRowStatus = 2
                                                End If

                                                ' cEmployee is updated after its insert, and then
                                                ' the employee pension fund row is inserted for the
                                                ' new employee's key.
                                                blnError = gobjCYRITO.TorteTecUpdateEntity("employee", cEmployee)

                                                blnError = gobjCYRITO.TorteTecInsertEntity("employeepensionfund", cEmployeePensionFund, -1)

                                                ' A postponement date is worked out only when the
                                                ' file gave no worker postponement date. The tax
                                                ' period comes from the employee; when it is 0, it
                                                ' comes from dtmPayDate as a tax month for Monthly,
                                                ' Quarterly and Annual frequencies and as a tax week
                                                ' otherwise. The pay reference period start from
                                                ' GetPayReferencePeriod feeds
                                                ' ReturnPostponementDate. A sentinel result sets
                                                ' NoPostponement, and any other date is stored.
                                                If cEmployee.WorkerPostponeDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                                    lngPayFrequency = ReturnPayFrequency(cEmployees.Item(1).PKEmployee, "")
                                                    lngCurrentTaxWM = cEmployees.Item(1).CurTaxPeriodWM
                                                    If lngCurrentTaxWM = 0 Then
                                                        If strPayFrequency = "Monthly" OrElse strPayFrequency = "Quarterly" OrElse strPayFrequency = "Annual" Then
                                                            lngCurrentTaxWM = ReturnTaxMonthNoFromDate(dtmPayDate, cCompany.PKCompany)
                                                        Else
                                                            lngCurrentTaxWM = ReturnTaxWeekNoFromDate(dtmPayDate, cCompany.PKCompany)
                                                        End If
                                                    End If

                                                    Call cCompanyBLL.GetenmPRPDefinitionFromPRPalignedToTaxperiod(intPRPCheck, cCompany.PRPalignedToTaxperiod)

                                                    Call clsPT.GetPayReferencePeriod(dtmPayDate, dtmPayReferencePeriodStart, dtmPayReferencePeriodEnd, intFKLUPayFrequency, lngCurrentTaxWM, cEmployee.PKEmployee, intPRPCheck, intTempPKCompany)

                                                    Call ReturnPostponementDate(lngPayFrequency, dtmPayReferencePeriodStart, dtmPostponementDateForEmployee, qgPostponementType.qgNewEmployee, lngCurrentTaxWM, intFKLUPayFrequency, cCompany.PRPalignedToTaxperiod, cCompany.enmPayPeriodPRPType, cEmployees.Item(1).PKEmployee, cEmployees.Item(1).JoinDate, cEmployees.Item(1).FKLUPayFrequency, cCompany)

                                                    If dtmPostponementDateForEmployee <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                                        cEmployees.Item(1).NoPostponement = True
                                                    Else
                                                        cEmployees.Item(1).WorkerPostponeDate = dtmPostponementDateForEmployee
                                                    End If

                                                    If cEmployees.Item(1).enmPortalRowStatus = 1 Then
                                                        cEmployees.Item(1).enmPortalRowStatus = 2
                                                    End If

                                                    Call gobjCYRITO.TorteTecUpdateEntity("employee", cEmployees.Item(1))
                                                End If
                                            End If
                                        End If
                                    Next

                                End If

                                'Insert into the Pay History table
                                Call InsertPayHistory(fltSalary, fltPayrate, dblHoursPerWeek, dtmPayDate, cEmployees.Item(cEmployees.Count).PKEmployee, strSalaried, cEmployees.Item(cEmployees.Count).CalculationType, intFKLUPayFrequency)

                                'Insert entry in the PreviousEmployment table
                                If fltP45GP > 0 And blnInsertPreviousEmployment = True Then

                                    ' The previous-employment row is built from fields 34, 35 and
                                    ' 78 to 86. P11Tax starts equal to the P45 tax, and P45Check
                                    ' may replace it below.
                                    With cPreviousEmployment
                                        .FKEmployee = cEmployees.Item(1).PKEmployee
                                        .P45Tax = fltP45Tax
                                        .P11Tax = fltP45Tax
                                        .P45GP = fltP45GP

                                        ' The cached (None) district is used when no district code
                                        ' was given. Otherwise the districts are scanned for the
                                        ' code, and the (None) key noted on the way is the
                                        ' fallback when no code matches.
                                        If lngPKTaxDistrict > 0 And strTaxDistrictStr.Length = 0 Then
                                            .FKTaxDistrict = lngPKTaxDistrict
                                        Else
                                            cTaxDistricts = New CYRITO.clsTaxDistricts

                                            If gobjCYRITO.TorteTecSelectEntities("TaxDistrict", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, cTaxDistricts) = True Then

                                                For Each cTaxDistrict In cTaxDistricts.CollectionObj

                                                    If cTaxDistrict.TaxDistrict = strTaxDistrictStr Then
                                                        .FKTaxDistrict = cTaxDistrict.PKTaxDistrict
                                                        Exit For
                                                    End If
                                                    If cTaxDistrict.Description = "(None)" Then
                                                        lngPKTaxDistrict = cTaxDistrict.PKTaxDistrict
                                                    End If

                                                Next
                                            End If
                                            If .FKTaxDistrict < 1 Then
                                                .FKTaxDistrict = lngPKTaxDistrict
                                            End If

                                        End If

                                        If IsDate(dtmLeaveDate) Then
                                            .DateLeft = dtmLeaveDate
                                        End If
                                        .TaxCode = strTaxCode
                                        .CumulativeTaxBasis = blnCumuTaxBasis
                                        .StudentLoan = blnStudentLoan
                                        .TaxRef = strTaxRef
                                        .Weekly = blnWeekly
                                        .NoPayUntilApril = blnNoPayUntilApril
                                        .LastPayPeriod = lngLastPayPeriod

                                        ' P45Check fills PastEmployeeP45Tax from the P45 tax code,
                                        ' frequency, gross pay and last pay period. When that
                                        ' differs from the P45 tax in the file, the P11 tax takes
                                        ' the checked figure.
                                        Call P45Check(PastEmployeeP45Tax, vblnP45CheckUsePreBudgetTaxRates, .TaxCode, strP45PayFrequency, .P45GP, .LastPayPeriod, cCompany.PKCompany)
                                        If PastEmployeeP45Tax <> .P45Tax Then
                                            .P11Tax = PastEmployeeP45Tax
                                        End If
                                    End With

                                    blnPreviousEmploymentSaved = gobjCYRITO.TorteTecInsertEntity("PreviousEmployment", cPreviousEmployment, -1)
                                End If

                            Else
                                ' For an existing employee, the same P46 C rule and date
                                ' normalisation apply, then the audit is written and the row
                                ' updated.
                                If strReceivedP46 = "C" Then
                                    cEmployee.CurTaxCode = "BR"
                                    cEmployee.CumulativeTaxBasis = False
                                End If

                                If cEmployee.ApprenticeshipEndDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                    cEmployee.ApprenticeshipEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                End If

                                If cEmployee.enmPortalRowStatus = 1 Then
                                    cEmployee.enmPortalRowStatus = 2
                                End If
                                Call WriteAuditEmployee(cCompany, cEmployee, "UPDATE", intHoldLUBank)

                                ' Pay history and the P46 check run only when the employee update
                                ' succeeds.
                                If gobjCYRITO.TorteTecUpdateEntity("employee", cEmployee) = True Then
                                    intUpdated = intUpdated + 1

                                    cPayHistorys = New CYRITO.clsPayHistorys
                                    If gobjCYRITO.TorteTecSelectEntityByFK("PayHistory", "Employee", cEmployee.PKEmployee, cPayHistorys, "") = True Then
                                        ' Only the pay history row whose start date equals
                                        ' dtmPayDate is updated, and salary, rate and hours change
                                        ' only when positive. For a salaried row with hours, the
                                        ' rate becomes salary divided by hours, rounded to two
                                        ' places, so 26000 over 37.5 gives 693.33.
                                        For Each cPayHistory In cPayHistorys.CollectionObj
                                            If cPayHistory.StartDate = dtmPayDate Then

                                                If strSalaried = "YES" Then
                                                    cPayHistory.Salaried = True
                                                Else
                                                    If strSalaried = "NO" Then
                                                        cPayHistory.Salaried = False
                                                    End If
                                                End If
                                                If fltSalary > 0 Then
                                                    cPayHistory.Salary = fltSalary
                                                End If
                                                cPayHistory.StartDate = dtmPayDate

                                                If fltPayrate > 0 Then
                                                    cPayHistory.PayRate = fltPayrate
                                                End If

                                                cPayHistory.FKPayFrequency = intFKLUPayFrequency
                                                If dblHoursPerWeek > 0 Then
                                                    cPayHistory.StdHours = dblHoursPerWeek

                                                    If cPayHistory.Salaried = True Then
                                                        cPayHistory.PayRate = CDbl(FormatString(CStr(cPayHistory.Salary / cPayHistory.StdHours), "################0.00"))
                                                    End If
                                                End If

                                                If gobjCYRITO.TorteTecUpdateEntity("PayHistory", cPayHistory) = True Then
                                                    blnPHUpdated = True
                                                End If
                                                Exit For
                                            End If
                                        Next

                                        cP46Declarations = New CYRITO.clsP46Declarations
                                        ' An existing employee without a P46 declaration gets the
                                        ' default one.
                                        If gobjCYRITO.TorteTecSelectEntityByFK("P46Declaration", "Employee", cEmployee.PKEmployee, cP46Declarations, "") = False Then
                                            Call InsertP46Declaration(cEmployee.PKEmployee)
                                        End If

                                        ' With no matching history row, a new one is inserted when
                                        ' the frequency differs from the stored one or a salary or
                                        ' rate was given. This happens only if some figure is
                                        ' positive or the employee has no history at all.
                                        If blnPHUpdated = False Then
                                            If intFKLUPayFrequency <> cEmployee.FKLUPayFrequency Or (fltSalary <> 0 Or fltPayrate <> 0) Then
                                                If fltSalary > 0 Or fltPayrate > 0 Or dblHoursPerWeek > 0 Or cPayHistorys.Count = 0 Then
                                                    Call InsertPayHistory(fltSalary, fltPayrate, dblHoursPerWeek, dtmPayDate, cEmployees.Item(cEmployees.Count).PKEmployee, strSalaried, cEmployees.Item(cEmployees.Count).CalculationType, intFKLUPayFrequency)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                ' When an existing employee has P45 gross pay, the first
                                ' previous-employment row is updated if one exists; otherwise a
                                ' new row is inserted. The same field values and P45Check rule are
                                ' used as for a new employee.
                                If fltP45GP > 0 Then
                                    cPreviousEmployments = New CYRITO.clsPreviousEmployments

                                    If gobjCYRITO.TorteTecSelectEntityByFK("PreviousEmployment", "Employee", cEmployee.PKEmployee, cPreviousEmployments, "") = True Then
                                        cPreviousEmployment = cPreviousEmployments.Item(1)
                                        blnInsertPreviousEmployment = False
                                    Else
                                        blnInsertPreviousEmployment = True
                                    End If
                                End If

                                If fltP45GP > 0 Then

                                    With cPreviousEmployment
                                        .FKEmployee = cEmployee.PKEmployee
                                        .P45Tax = fltP45Tax
                                        .P11Tax = fltP45Tax
                                        .P45GP = fltP45GP

                                        ' With a cached (None) key and no district code, that key
                                        ' is written to the stored row when there is one.
                                        ' Otherwise the districts are scanned for the code, with
                                        ' (None) as the fallback.
                                        If lngPKTaxDistrict > 0 And strTaxDistrictStr.Length = 0 Then
                                            If cPreviousEmployments.Count > 0 And strTaxDistrictStr.Length = 0 Then
                                                cPreviousEmployments.Item(1).FKTaxDistrict = lngPKTaxDistrict
                                            End If

                                        Else
                                            cTaxDistricts = New CYRITO.clsTaxDistricts

                                            If gobjCYRITO.TorteTecSelectEntities("TaxDistrict", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, cTaxDistricts) = True Then
                                                For Each cTaxDistrict In cTaxDistricts.CollectionObj

                                                    If cTaxDistrict.TaxDistrict = strTaxDistrictStr Then
                                                        .FKTaxDistrict = cTaxDistrict.PKTaxDistrict
                                                    Else
                                                        If cTaxDistrict.Description = "(None)" Then
                                                            lngPKTaxDistrict = cTaxDistrict.PKTaxDistrict
                                                        End If
                                                    End If

                                                Next
                                            End If

                                            If .FKTaxDistrict < 1 Then
                                                .FKTaxDistrict = lngPKTaxDistrict
                                            End If

                                        End If

                                        If IsDate(dtmLeaveDate) Then
                                            .DateLeft = dtmLeaveDate
                                        End If
                                        .TaxCode = strTaxCode
                                        .CumulativeTaxBasis = blnCumuTaxBasis
                                        .StudentLoan = blnStudentLoan
                                        .TaxRef = strTaxRef
                                        .Weekly = blnWeekly
                                        .NoPayUntilApril = blnNoPayUntilApril
                                        .LastPayPeriod = lngLastPayPeriod

                                        Call P45Check(PastEmployeeP45Tax, vblnP45CheckUsePreBudgetTaxRates, .TaxCode, strP45PayFrequency, .P45GP, .LastPayPeriod, cCompany.PKCompany)
                                        If PastEmployeeP45Tax <> .P45Tax Then
                                            .P11Tax = PastEmployeeP45Tax
                                        End If
                                    End With

                                    If blnInsertPreviousEmployment = False Then
                                        blnPreviousEmploymentSaved = gobjCYRITO.TorteTecUpdateEntity("PreviousEmployment", cPreviousEmployment)
                                    Else
                                        blnPreviousEmploymentSaved = gobjCYRITO.TorteTecInsertEntity("PreviousEmployment", cPreviousEmployment, -1)
                                    End If
                                End If

                            End If
                        Else

                            'The record has invalid data so it is reported as an anomaly
                            If blnJump = False Then
                                ' A failed line is counted once and reported with the staff number
                                ' when there is one, or else the surname, followed by the last
                                ' warning text. Lines abandoned in field 1 skip this because they
                                ' were already reported.
                                intBadRecord = intBadRecord + 1

                                If cEmployee Is Nothing Then
                                    strRealdeName = ""
                                    strStaffNumber = ""
                                    strText = "Invalid Employee. " & strWarning
                                Else
                                    If cEmployee.StaffNo Is Nothing Then

                                        strRealdeName = ""
                                        strStaffNumber = ""
                                        If cEmployee.Surname Is Nothing Then
                                            strText = "Invalid Employee. " & strWarning
                                        Else
                                            strText = "Invalid Employee. Surname: " & cEmployee.Surname & ". " & strWarning
                                        End If

                                    Else

                                        If Not cEmployee.StaffNo.Trim = "" Then
                                            strText = "Invalid Employee. Staff Number: " & cEmployee.StaffNo & ". " & strWarning
                                        Else
                                            strText = "Invalid Employee. Surname: " & cEmployee.Surname & ". " & strWarning
                                        End If
                                        strRealdeName = cEmployee.Surname & " " & cEmployee.Forenames
                                        strStaffNumber = cEmployee.StaffNo

                                    End If
                                End If
                                blnError = InsertReportPayAnomalyRecord(strRealdeName, strStaffNumber, strText, cCompany.CompanyName, cCompany.ClientNumber, "")
                                strAudit = ""
                            End If
                        End If

                        ' The progress bar advances once per line, whether the line was saved or
                        ' reported.
                        rprgEmployeeImport.Value = rprgEmployeeImport.Value + 1

                        ' Only the pay values below, and the P45 amounts, P45 details from
                        ' fields 78 to 86 and P46 value at the top of the loop, are reset per
                        ' line. Other per-line locals keep the previous line's value when a
                        ' later line does not set them. These include the bank fields and
                        ' strPayFrequency.
                        strEmployeeLine = strLine

                        'The following values are reinitialised
                        fltPayrate = 0
                        strSalaried = ""
                        fltSalary = 0
                        dtmPayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                        dblHoursPerWeek = 0
                        blnPHUpdated = False
                    Loop
                End With

            Next

            ' The totals cover all company passes. In company-reference mode the label's earlier
            ' text is kept above them.
            rlblInfo.Text = strCompany & intNew & " Employees Created. " & vbCrLf & intUpdated & " Employees Updated. " & vbCrLf & intBadRecord & " Employees in Invalid format."

            ' cCompany is set to the last company in the list, so its name can be used when the
            ' file is renamed.
            If cCompanys.Count > 0 Then
                cCompany = cCompanys.Item(cCompanys.Count)
            End If

            ' The file stays open after the last pass and is closed here, before it is renamed.
            objFile.Close()
            objFile.Dispose()
            objFile = Nothing

            ' The processed file is moved to a timestamped name in the same folder. The folder is
            ' the path up to where the file name starts. The new name depends on the mode:
            ' Employee Imported for company references, the company name with illegal characters
            ' removed for a single company, or Employee Update when all companies were searched.
            If File.Exists(vstrFilePath) Then
                'Rename the processed file
                strOldPath = vstrFilePath
                strFileName = GetFileNameFromFileSpec(strOldPath)
                ' intCommaPosition is reused here as the position of the file name within the
                ' path.
                intCommaPosition = InStr(1, strOldPath, strFileName, CompareMethod.Binary)
                strFilePath = Left(strOldPath, intCommaPosition - 1)

                Try
                    If vblnCompRef = True Then
                        strNewPath = strFilePath & " Employee Imported " & FormatString(CStr(Now), "dd-mm-yyyy mm-hh") & ".csv"
                        ' Copy with overwrite and then delete, so an existing file with the new
                        ' name is replaced. An IOException here only shows a warning.
                        File.Copy(strOldPath, strNewPath, True)
                        File.Delete(strOldPath)

                    Else
                        If blnCompanySearch = False Then
                            strNewCompany = cCompany.CompanyName
                            Call RemoveIllegalFileNameCharacters(strNewCompany)
                            strNewPath = strFilePath & strNewCompany & " Employee Update " & FormatString(CStr(Now), "dd-mm-yyyy mm-hh") & ".csv"
                            File.Copy(strOldPath, strNewPath, True)
                            File.Delete(strOldPath)

                        Else
                            strNewPath = strFilePath & "Employee Update " & FormatString(CStr(Now), "dd-mm-yyyy mm-hh") & ".csv"
                            File.Copy(strOldPath, strNewPath, True)
                            File.Delete(strOldPath)
                        End If
                    End If

                Catch ex As IOException
                    Call DisplayWarningMessage("Failed to rename Employee.csv")
                End Try

            End If

        Catch ex As IOException

            ' A sharing violation is recognised by its message text. Any other IO failure is
            ' reported as missing write access.
            If ex.Message.Contains("The process cannot access the file") Then
                Call DisplayWarningMessage("File may be open. Cannot access the file " & vstrFilePath)
            Else
                Call DisplayWarningMessage("Cannot rename the file since write access not permitted to " & vstrFilePath)
            End If

        Catch ex As Exception
            ' Other exceptions propagate to the caller after the Finally block has run.
            Throw

        Finally

            ' The anomaly report is opened when any line was counted as bad, unless the caller
            ' will run the company audit report.
            If intBadRecord > 0 And blnRunCompanyAuditReport = False Then
                cReportValues = New clsReportValues
                cReportValues.EmployeeUpdate = True
                cReportValues.ReportId = 50
                Call InitReport(cReportValues, Nothing)
                cReportValues = Nothing
            End If

            rprgEmployeeImport.Visible = False

            ' Closes the file if an exception left it open.
            If objFile IsNot Nothing Then
                objFile.Close()
            End If

            dstPayrollGroup.Dispose()

            'Return the mouse pointer to its normal shape
            Cursor.Current = Cursors.Arrow

            CSVEmployeeImport = blnError
        End Try
    End Function

End Module
