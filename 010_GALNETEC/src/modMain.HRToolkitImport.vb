' Imports an employee CSV file into the current company, creating an employee when the row's staff
' number matches no existing employee and updating the matched employee otherwise, then adding or
' updating pay history. The single function opens the file three times: a probe open, a pass that
' counts lines to size the progress bar, and a processing pass. That last pass skips the header
' and reads 28 comma-separated columns per row in a fixed order. Field problems become pay anomaly
' records, and a row that raises the employee flag is neither inserted nor updated. Afterwards the
' file is copied to a backup and deleted, and the company tree is refreshed.
Option Strict Off
Option Explicit On

Imports GalneRen.Generic.Constants
Imports CYRITO
Imports System.IO

Partial Module modMain

#Region " Public Functions "


#Region " Company Functions "


    ''' <summary>
    ''' vstrFilePath names the CSV to import. rprgEmployeeImport is sized to the file's line count
    ''' and advanced once per data row. rlblInfo shows the employee being processed and, at the end,
    ''' the created, updated and invalid totals. The function returns the last value any call stored
    ''' in lblnResult. It returns False when the file is missing, because Exit Function leaves the
    ''' return value unset.
    ''' </summary>
    Function CSVImportHRToolkit(ByVal vstrFilePath As String, ByRef rprgEmployeeImport As ProgressBar, ByRef rlblInfo As Label) As Boolean

        Dim l As Integer
        Dim MyStream As StreamReader
        Dim larcEmployeeLines As Collection
        Dim lrecLUTitle As clsLUTitle
        Dim lrecCurrentPayHistory As clsPayHistory
        Dim lobjReportValues As clsReportValues
        Dim lintLoopIndex As Integer
        Dim llngPayIndex As Long
        Dim llngNewRef As Long
        ' Receives the count of anomaly rows the purge call removed. The purge runs before any
        ' anomaly is inserted, so rows recorded by this import are not affected by it.
        Dim llngPurgedAnomalies As Long
        Dim lintPFKEmployee As Integer
        ' Keys of the Mr and Mrs title rows, found once before the loop. Each stays 0 when the
        ' title table has no row with exactly that text.
        Dim lintPFKLUTitleMr As Integer
        Dim lintPFKLUTitleMrs As Integer
        Dim lintLUTitlePK As Integer
        Dim lintPFKLocation As Integer
        Dim lintPFKDepartment As Integer
        Dim lintPFKDivision As Integer
        Dim lintPFKLUVPDBName As Integer
        Dim lintPFKLUPaymentMethod As Integer
        Dim lintPFKLUPayrollStatus As Integer
        Dim lintPFKLUPayFrequency As Integer
        Dim lintLength As Integer
        ' Counts every line of the file, header included, and becomes the progress bar Maximum.
        Dim lintReadLine As Integer
        ' These three counters feed the summary text in rlblInfo. lintEmployeesInvalid also
        ' decides whether the anomaly report is opened after the import.
        Dim lintEmployeesInvalid As Integer
        Dim lintEmployeesCreated As Integer
        Dim lintEmployeesUpdated As Integer
        ' Overwritten by many calls in turn, so at the end it reflects only the last call that
        ' assigned it, not the outcome of the whole import.
        Dim lblnResult As Boolean
        Dim lblnEmployeeFound As Boolean
        ' Set True in column 1 only when no existing employee matched the staff number, and False
        ' when one did. The field cases read it as "this row creates a new employee" and fill
        ' defaults for blank or unreadable values only in that case.
        Dim lblnError As Boolean
        ' Row-level reject flag. It is reset at the start of each row and set by the more serious
        ' field errors. When it is still True after all 28 columns, the row is counted invalid and
        ' nothing is saved for it.
        Dim lblnFlagEmployee As Boolean
        Dim lblnFlagEmployeeGlobal As Boolean
        ' Field-level flag, reset before each column. When set, one anomaly record is written for
        ' that column, without rejecting the row unless lblnFlagEmployee is also set.
        Dim lblnDataError As Boolean
        ' Reset for each row in column 1. Once True it suppresses the per-field and per-row
        ' anomaly inserts, so a row reported in column 1 is not reported again.
        Dim lblnRecordProcessed As Boolean
        ' Output of ValidateLeavingDate. A failed leave date rejects the row only when this comes
        ' back True.
        Dim lblnReportAnomaly As Boolean
        Dim lblnFirstLine As Boolean
        Dim lblnUpdatePayHistory As Boolean
        Dim ldtmTodaysDate As Date
        Dim ldtmPayDate As Date
        Dim ldtmLeaveStartDate As Date
        Dim ldtmMinimum As Date
        ' Pay rate, salary and hours are collected across columns 20 to 27 and used after the row
        ' for pay history. They are reset to zero after every row so one row's values cannot carry
        ' into the next.
        Dim ldblPayRate As Double
        Dim ldblSalary As Double
        Dim ldblHoursWorked As Double
        Dim lstrLine As String
        ' Holds the first character of the remaining line so a field that opens with a double
        ' quote can be read up to its closing quote.
        Dim lStrTransform As String
        Dim lstrNextString As String
        Dim lstrMessage As String

        ' Values written to Employee.Gender in column 6 and tested there against the title.
        Const MALE As Integer = 0
        Const FEMALE As Integer = 1
        ' Allowed-character set passed to ValidateName for surname, forenames and salutation.
        Const larrNameChars As String = "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-"

        Dim lstrTempValue As String = ""
        Dim lrecEmployee As New clsEmployee
        Dim lseqEmployees As New clsEmployees
        Dim lseqEmployeesForCompany As New clsEmployeesForCompanys
        Dim lseqLUTitles As New clsLUTitles
        Dim lseqLUTitlesTestTitle As New clsLUTitles
        ' Text of the most recent field anomaly, written to the anomaly record for that field.
        ' lstrCurrentPrivateString keeps a copy for the invalid-employee message built when the
        ' row is rejected.
        Dim lstrErrorMessage As String = ""
        Dim lseqLUPayFrequencys As New clsLUPayFrequencys
        Dim lseqDepartments As New clsDepartments
        ' Starts each row with the pre-scanned column 27 value and is replaced in column 27 by the
        ' pay frequency name used for the lookup.
        Dim lstrPayFrequency As String = ""
        Dim lseqDivisions As New clsDivisions
        Dim lseqLocations As New clsLocations
        Dim lstrFullPath As String = ""
        Dim lstrBackupFileName As String = ""
        Dim lstrFindFilePath As String = ""
        Dim lstrFindFileName As String = ""
        Dim lstrNameChars As String = ""
        Dim lstrEmpValue As String = ""
        Dim lstrSalaried As String = ""
        Dim lseqPayHistorys As New clsPayHistorys
        Dim lstrInfoText As String = ""
        Dim lstrPrivateString As String = ""
        Dim lstrNIHASubstring As String = ""
        Dim lstrCurrentPrivateString As String = ""
        Dim lstrFullName As String = ""
        Dim lstrPayrollID As String = ""
        Dim lseqLUPayrollStatuss As New clsLUPayrollStatuss
        Dim lseqLUPaymentMethods As New clsLUPaymentMethods
        Dim lseqBankAccounts As New clsBankAccounts
        Dim lseqLUBanks As New clsLUBanks
        Dim lseqBanks As New clsLUBanks
        Dim lrecBankAccount As New clsBankAccount
        Dim lseqLUNICodes As New clsLUNICodes
        ' Controls deletion of the source file after the backup copy. Only the error handler
        ' clears it.
        Dim lblnDeleteFile As Boolean = True

        ' Every runtime error from here on lands in GetOut. There, one error number resumes the
        ' import and any other is raised to the caller.
        On Error GoTo GetOut

        larcEmployeeLines = New Collection
        ldtmTodaysDate = Today
        lblnResult = True
        lblnFlagEmployee = False

        'Clear Any Block Re-assignment Records
        lblnResult = gobjCYRITO.TorteTecPurgeAnomalies(gobjGlobalData.CurrentUser.PKUser, llngPurgedAnomalies)

        ' The wait cursor is restored on the missing-file exit, at the normal end and in the error
        ' handler before re-raising.
        Cursor.Current = Cursors.WaitCursor

        ' Dir returns an empty string when no normal file matches the path, so a missing file
        ' shows a warning and ends the import before any lookups are loaded.
        If Len(Dir(vstrFilePath, FileAttribute.Normal)) = 0 Then
            Cursor.Current = Cursors.Arrow
            lstrMessage = "Employee CSV file does not exist."
            DisplayWarningMessage(lstrMessage)
            Exit Function
        End If

        ' Opening and immediately closing the file makes a locked or unreadable file fail into the
        ' error handler before the lookup tables are fetched.
        MyStream = File.OpenText(vstrFilePath)
        MyStream.Close()
        MyStream.Dispose()
        MyStream = Nothing

        'Get the Title Records for Mr and Mrs
        SelectLUTitleRecords(lseqLUTitles)
        ' Scans the loaded titles once; later rows reuse these keys when a new female employee
        ' arrives with the Mr title.
        For Each lrecLUTitle In lseqLUTitles.CollectionObj

            If lrecLUTitle.Title = "Mr" Then
                lintPFKLUTitleMr = lrecLUTitle.PKLUTitle
            ElseIf lrecLUTitle.Title = "Mrs" Then
                lintPFKLUTitleMrs = lrecLUTitle.PKLUTitle
            End If

        Next


        'Get the Lookups for clsLUPayFrequency
        SelectLUPayFrequencyRecords(lseqLUPayFrequencys)
        'Get the Lookups for clsLUNICodes
        SelectLUNICodeRecords(lseqLUNICodes)
        'Get the Lookups for clsLUPayrollStatus
        SelectLUPayrollStatusRecords(lseqLUPayrollStatuss)

        'SelectEmployeesForCompanys
        lseqEmployeesForCompany = New clsEmployeesForCompanys
        ' Loads the company's employees once, sorted by staff number. Column 1 of every row
        ' searches this collection rather than querying per row.
        lblnResult = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany,
                                                                   True,
                                                                   lseqEmployeesForCompany,
                                                                   0,
                                                                   clsQTACBL.TorteTecSortEmployeeField.qgSortStaffNumber)

        ' Department, location, division and payment-method lookups are loaded once. They are
        ' reused both for new-employee defaults and for matching columns 25 and 26.
        SelectDepartmentRecordsByCompany(lseqDepartments, gobjGlobalData.CurrentCompany.PKCompany)
        SelectLocationRecordsforCompany(lseqLocations, gobjGlobalData.CurrentCompany.PKCompany)
        SelectDivisionRecordsforCompany(lseqDivisions, gobjGlobalData.CurrentCompany.PKCompany)
        SelectLUPaymentMethodRecords(lseqLUPaymentMethods)

        ' Second open, used only to count lines. The stream is closed afterwards and reopened so
        ' the processing pass starts at the first line.
        MyStream = File.OpenText(vstrFilePath)

        While MyStream.EndOfStream <> True

            lstrLine = MyStream.ReadLine

            lintReadLine += 1

        End While

        ' The header line is included in Maximum, while Value advances only once per processed
        ' row.
        With rprgEmployeeImport
            .Minimum = 0
            .Maximum = lintReadLine
            .Value = 0
            .Visible = True
        End With

        MyStream.Close()
        MyStream.Dispose()
        MyStream = Nothing

        ' Third open, for the processing pass. The same stream stays open until after the loop, or
        ' until the error handler closes it.
        MyStream = File.OpenText(vstrFilePath)

        With MyStream

            lblnFirstLine = True

            ' One iteration per data row. The row is first pre-scanned and then parsed field by
            ' field.
            Do While .EndOfStream <> True

                lblnFlagEmployee = False

                ' Only the first iteration discards a line. If the file ends right after that
                ' line, lstrLine still holds it when parsing starts.
                If lblnFirstLine Then

                    lblnFirstLine = False

                    'Skip the header line
                    lstrLine = .ReadLine

                    If Not .EndOfStream Then

                        lstrLine = .ReadLine

                    Else

                    End If

                Else

                    lstrLine = .ReadLine

                End If

                ' Pre-scan copy of the row. The salaried and pay-frequency values read here give
                ' lstrSalaried and lstrPayFrequency their starting values before the field pass,
                ' which may override them in columns 21 and 27.
                lstrTempValue = lstrLine

                ' Walks the 28 columns with GetNextStr. Only columns 1, 3, 4, 21 and 27 are kept.
                For l = 1 To 28

                    lstrNextString = GetNextStr(lstrTempValue, ",")

                    'Staff number
                    If l = 1 Then

                        lstrPrivateString = lstrNextString

                    ElseIf l = 3 Then 'Surname

                        lstrPrivateString &= " " & lstrNextString

                    ElseIf l = 4 Then 'Forenames

                        lstrPrivateString &= ", " & lstrNextString
                        lstrNIHASubstring = lstrNextString

                    ElseIf l = 21 Then 'Salaried

                        lstrSalaried = lstrNextString

                    ElseIf l = 27 Then 'Pay frequency

                        lstrPayFrequency = lstrNextString

                    End If

                Next

                l = 1

                ' Field pass. Each iteration cuts one field off the front of lstrLine, so the
                ' column number decides which employee property the field goes to.
                For l = 1 To 28

                    lblnDataError = False ''Is Set To True When Data Error Exists

                    ' lstrTempValue is cleared each field because the pre-scan reused it and its
                    ' value must not leak into column 1.
                    lstrTempValue = ""
                    lStrTransform = Left(lstrLine, 1)

                    'Return the first occurence of a comma
                    lintLength = InStr(1, lstrLine, ",", vbBinaryCompare)

                    If lintLength > 0 Then

                        lstrTempValue = Left(lstrLine, lintLength - 1)

                    Else

                        lstrTempValue = lstrLine

                    End If

                    ' A leading quote means the field may contain commas. For "Smith, J",Mr the
                    ' first comma is at 7, the closing quote at 10 gives the field "Smith, J" with
                    ' quotes, and lintLength becomes 11 so the cut removes the following comma.
                    ' With no comma at all, the whole remaining line is the field.
                    If lStrTransform = """" Then

                        If lintLength = 0 Then

                            'No need to worry if comma occurs inside a surname
                            'At the moment because "Surname" will be truncated

                        Else

                            'Check to see if a comma exists between a set of quotes
                            'For example "Surname, change, with comma"
                            'Search for second " and reassign lintLength
                            lintLength = InStr(2, lstrLine, """", vbBinaryCompare)

                            'If there isn't a second " then get the whole value.
                            If lintLength > 0 Then

                                lstrTempValue = Left(lstrLine, lintLength)
                                lintLength += 1

                            End If

                        End If

                        'Remove double quotes
                        lstrTempValue = Replace(lstrTempValue, """", "")

                    End If

                    Select Case l

                        ' Column 1 is the staff number. Here it decides whether the row updates an
                        ' existing employee or builds a new one, before the staff number itself is
                        ' stored below.
                        Case 1

                            lstrTempValue = Trim(lstrTempValue)

                            lblnRecordProcessed = False

                            If lblnFlagEmployee Then

                                lintEmployeesInvalid += 1

                                If lrecEmployee Is Nothing Then

                                    lstrFullName = ""
                                    lstrPayrollID = ""

                                Else

                                    lstrFullName = lrecEmployee.Surname & " " & lrecEmployee.Forenames
                                    lstrPayrollID = lrecEmployee.StaffNo

                                End If


                                lblnResult = InsertReportPayAnomalyRecord(lstrFullName,
                                                                          lstrPayrollID,
                                                                          "***** EMPLOYEE " & lstrTempValue & " " & lstrErrorMessage,
                                                                          gobjGlobalData.CurrentCompany.CompanyName,
                                                                          gobjGlobalData.CurrentCompany.ClientNumber, "")

                                lblnRecordProcessed = True

                                Exit For

                            End If

                            ' A positive key counts as a match even if the call returns False.
                            ' lblnFlagEmployeeGlobal is received but not read again in this
                            ' function.
                            lblnEmployeeFound = IdentifyEmployeeRecordByStaffNo(lstrTempValue, lseqEmployeesForCompany, lintPFKEmployee, lblnFlagEmployeeGlobal)

                            If lintPFKEmployee > 0 Then

                                lblnEmployeeFound = True

                            End If

                            If lblnEmployeeFound Then

                                lblnError = False
                                lseqEmployees = New clsEmployees

                                ' Reloads the full employee record by key. lseqEmployees keeps it,
                                ' and the update path later reads this collection's last item for
                                ' the key and calculation type.
                                If gobjCYRITO.TorteTecSelectEntity("Employee", lintPFKEmployee, lseqEmployees) Then

                                    lrecEmployee = lseqEmployees(1)

                                End If

                            Else

                                ' No match, so a fresh employee object is filled with defaults.
                                ' Unset dates get the shared default date value, and foreign keys
                                ' are filled from the lookups loaded before the loop.
                                lrecEmployee = New clsEmployee

                                'Default Values
                                With lrecEmployee

                                    .PayDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)

                                    .LockedDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)

                                    .CreationDate = Today

                                    .ModificationDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)

                                    .P45EnteredDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)
                                    .P453Received = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)
                                    .P46Received = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)

                                    .NewTaxCodeEffectiveDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)
                                    .SLoanStopDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)

                                    .EffectiveDateOfCurrentTaxCode = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)

                                    ' New employees get an 8-character string from
                                    ' GenerateRandomString.
                                    .IRPRNumber = GenerateRandomString(8, True)

                                    .FKCompany = gobjGlobalData.CurrentCompany.PKCompany

                                    ' An empty name is passed, so these three calls supply
                                    ' whatever default location, department and division record
                                    ' the helpers pick for the company. Columns 25 and 26 can
                                    ' replace the department and location later.
                                    IdentifyLocationRecord("", lseqLocations, lintPFKLocation, gobjGlobalData.CurrentCompany.PKCompany)
                                    .FKLocation = lintPFKLocation

                                    IdentifyDepartmentRecord("", lseqDepartments, lintPFKDepartment, gobjGlobalData.CurrentCompany.PKCompany)
                                    .FKDepartment = lintPFKDepartment

                                    IdentifyDivisionRecord("", lseqDivisions, lintPFKDivision, gobjGlobalData.CurrentCompany.PKCompany)
                                    .FKDivision = lintPFKDivision

                                    If gobjCYRITO.TorteTecSelectPrimaryKeyNone("LUVPDBName", gobjGlobalData.CurrentCompany.PKCompany, lintPFKLUVPDBName) Then
                                        .FKLUVPDBName = lintPFKLUVPDBName
                                    End If

                                    If IdentifyLUPaymentMethodRecord("Cash", lseqLUPaymentMethods, lintPFKLUPaymentMethod) Then
                                        .FKLUPaymentMethod = lintPFKLUPaymentMethod
                                    End If

                                    'pay mode
                                    .QPayMode = True

                                    ' Every new employee gets a new bank account row inserted
                                    ' immediately. This happens even if the row is later rejected.
                                    lrecBankAccount = New clsBankAccount
                                    lrecBankAccount.FKLUBank = 1

                                    lblnResult = gobjCYRITO.TorteTecInsertEntity("BankAccount", lrecBankAccount)

                                    lseqBankAccounts = New clsBankAccounts

                                    ' Reads the latest bank account back to obtain its key. This
                                    ' depends on the insert just above being the latest
                                    ' BankAccount row.
                                    lblnResult = gobjCYRITO.TorteTecSelectEntityLatest("BankAccount", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, lseqBankAccounts)

                                    .FKBankAccount = lseqBankAccounts(1).PKBankAccount

                                    ' The NI code lookup uses "A", and the found key is assigned
                                    ' only when the lookup succeeds.
                                    If IdentifyLUNICodeRecord("A", lseqLUNICodes, llngNewRef) Then

                                        .FKLUNICode = llngNewRef

                                    End If

                                End With

                                ' Marks the row as a new employee for every later column and for
                                ' the insert after the loop.
                                lblnError = True

                            End If

                    End Select

                    With lrecEmployee

                        Select Case l

                            Case 1
                                'Is the whole length of the field >20, Take the first 20 chars
                                If Len(lstrTempValue) > 20 Then

                                    lstrTempValue = Left(lstrTempValue, 20)
                                    lblnDataError = True

                                    lstrErrorMessage = "Staff number truncated to 20 characters."

                                    lstrCurrentPrivateString = lstrErrorMessage

                                End If

                                ' Leading zeros are stripped from both the incoming and the stored
                                ' staff number before comparing. For "00123" against "123" both
                                ' become "123", so the stored value is kept. For a new employee
                                ' the stored value is empty, so a non-empty incoming number is
                                ' assigned.
                                If Len(lstrTempValue) > 0 Then

                                    lstrNameChars = lstrTempValue

                                    lstrEmpValue = .StaffNo

                                    For lintLoopIndex = 1 To Len(lstrNameChars)

                                        ' The loop bound is fixed at the starting length, so it
                                        ' can strip every character of an all-zero number; Exit
                                        ' For stops at the first non-zero.
                                        If Left(lstrNameChars, 1) = "0" Then

                                            lstrNameChars = Right(lstrNameChars, Len(lstrNameChars) - 1)

                                        Else

                                            Exit For

                                        End If

                                    Next

                                    For lintLoopIndex = 1 To Len(lstrEmpValue)

                                        If Left(lstrEmpValue, 1) = "0" Then

                                            lstrEmpValue = Right(lstrEmpValue, Len(lstrEmpValue) - 1)

                                        Else

                                            Exit For

                                        End If

                                    Next


                                    If lstrNameChars = lstrEmpValue Then

                                    Else
                                        .StaffNo = lstrTempValue

                                    End If

                                End If


                            Case 2
                                lstrTempValue = Trim(lstrTempValue)

                                ' A blank title on a new employee defaults to Mr. A blank title on
                                ' an existing employee leaves FKLUTitle unchanged.
                                If Trim(lstrTempValue) = "" And lblnError Then

                                    lstrTempValue = "Mr"

                                End If

                                ' Dots are removed before the lookup, so "Mrs." is looked up as
                                ' "Mrs".
                                lstrTempValue = Replace(lstrTempValue, ".", "")

                                'Test for null value or is only punctuation
                                If Len(Trim(lstrTempValue)) > 0 Then

                                    ' An unknown title rejects the row. FKLUTitle is still
                                    ' assigned from lintLUTitlePK, which is harmless because a
                                    ' rejected row is never saved.
                                    If Not IdentifyLUTitleRecord(lstrTempValue, lseqLUTitles, lintLUTitlePK) Then

                                        lblnFlagEmployee = True
                                        lblnDataError = True
                                        lstrErrorMessage = "Invalid title for employee"
                                        lstrCurrentPrivateString = lstrErrorMessage

                                    End If

                                    .FKLUTitle = lintLUTitlePK

                                End If

                            Case 3
                                lstrTempValue = Trim(lstrTempValue)

                                ' Surnames over 50 characters are truncated and logged, and the
                                ' truncated text is then checked against larrNameChars. A failed
                                ' check rejects the row and replaces the truncation message.
                                If Len(lstrTempValue) > 50 Then

                                    .Surname = Left(lstrTempValue, 50)
                                    lblnDataError = True
                                    lstrErrorMessage = "Surname truncated to 50 characters."

                                    If Not gobjCYRITO.ValidateName(Trim(.Surname), larrNameChars) Then

                                        lblnFlagEmployee = True
                                        lblnDataError = True

                                        lstrErrorMessage = "Surname contains an invalid character for staff number " & .StaffNo
                                        lstrCurrentPrivateString = lstrErrorMessage

                                    End If

                                Else

                                    ' A blank surname leaves an existing employee's surname
                                    ' unchanged. A new employee stores the blank and runs it
                                    ' through ValidateName.
                                    If Len(Trim(lstrTempValue)) > 0 Or lblnError Then
                                        .Surname = lstrTempValue

                                        If Not gobjCYRITO.ValidateName(Trim(.Surname), larrNameChars) Then

                                            lblnFlagEmployee = True
                                            lblnDataError = True

                                            lstrErrorMessage = "Surname contains an invalid character for staff number " & .StaffNo
                                            lstrCurrentPrivateString = lstrErrorMessage

                                        End If

                                    End If

                                End If

                            Case 4

                                lstrTempValue = Trim(lstrTempValue)

                                If Len(lstrTempValue) > 50 Then


                                    .Forenames = Left(lstrTempValue, 50)
                                    lblnDataError = True
                                    lstrErrorMessage = "Forenames truncated to 50 characters."

                                    If Not gobjCYRITO.ValidateName(Trim(.Forenames), larrNameChars) Then

                                        lblnFlagEmployee = True
                                        lblnDataError = True

                                        lstrErrorMessage = "Forenames contains an invalid character for staff number " & .StaffNo
                                        lstrCurrentPrivateString = lstrErrorMessage

                                    End If

                                Else

                                    If Len(Trim(lstrTempValue)) > 0 Or lblnError Then

                                        .Forenames = lstrTempValue

                                        If Not gobjCYRITO.ValidateName(Trim(.Forenames), larrNameChars) Then

                                            lblnFlagEmployee = True
                                            lblnDataError = True
                                            lstrErrorMessage = "Forename contains an invalid character for staff number " & .StaffNo
                                            lstrCurrentPrivateString = lstrErrorMessage

                                        End If

                                    End If

                                End If

                                ' DoEvents lets the label and progress bar repaint during a long
                                ' import. The same text is set again after the salutation column.
                                rlblInfo.Text = vbNewLine & "Processing " & .StaffNo & " " & .Forenames & " " & .Surname
                                Application.DoEvents()

                            Case 5
                                lstrTempValue = Trim(lstrTempValue)

                                ' Salutations over 60 characters are cut before the blank test.
                                ' The cut text is what is validated and stored.
                                If Len(lstrTempValue) > 60 Then

                                    lstrTempValue = Left(lstrTempValue, 60)
                                    lblnDataError = True
                                    lstrErrorMessage = "Salutation truncated to 60 characters."

                                    lstrCurrentPrivateString = lstrErrorMessage

                                End If

                                ' Only non-blank text replaces Salutation, but a new employee's
                                ' blank value still goes through ValidateName.
                                If Len(Trim(lstrTempValue)) > 0 Or lblnError Then

                                    If Len(Trim(lstrTempValue)) > 0 Then

                                        .Salutation = lstrTempValue

                                    End If

                                    If Not gobjCYRITO.ValidateName(Trim(lstrTempValue), larrNameChars) Then

                                        lblnFlagEmployee = True
                                        lblnDataError = True
                                        lstrErrorMessage = "Forename contains an invalid character for staff number " & .StaffNo
                                        lstrCurrentPrivateString = lstrErrorMessage

                                    End If

                                End If

                                rlblInfo.Text = vbNewLine & "Processing " & .StaffNo & " " & .Forenames & " " & .Surname

                            Case 6

                                lstrTempValue = Trim(lstrTempValue)

                                ' A blank gender on a new employee defaults to male. Otherwise
                                ' only a leading M or F changes Gender, and any other value keeps
                                ' the existing gender.
                                If Trim(lstrTempValue) = "" And lblnError Then

                                    .Gender = MALE

                                ElseIf Left(lstrTempValue, 1) = "M" Then

                                    .Gender = MALE

                                ElseIf Left(lstrTempValue, 1) = "F" Then

                                    .Gender = FEMALE

                                End If

                                ' Loads the title row behind FKLUTitle so its text can be checked
                                ' against the gender. If the load fails, no compatibility check is
                                ' made.
                                lseqLUTitlesTestTitle = New clsLUTitles
                                'Test Gender against Title
                                If gobjCYRITO.TorteTecSelectEntity("LUTitle", .FKLUTitle, lseqLUTitlesTestTitle) Then

                                    ' For a new female employee whose title resolved to Mr,
                                    ' FKLUTitle is switched to the Mrs key found before the loop.
                                    If lblnError And .Gender = FEMALE And lseqLUTitlesTestTitle(1).Title = "Mr" Then

                                        .FKLUTitle = lintPFKLUTitleMrs

                                    End If

                                    ' Females must hold one of the listed titles and everyone else
                                    ' one of the second list. Titles such as Dr, Prof, Rev,
                                    ' Rt.Hon., Cllr and (None) appear in both lists. Any other
                                    ' title rejects the row.
                                    If .Gender = FEMALE Then

                                        If lseqLUTitlesTestTitle(1).Title <> "Mrs" And
                                           lseqLUTitlesTestTitle(1).Title <> "Miss" And
                                           lseqLUTitlesTestTitle(1).Title <> "Ms" And
                                           lseqLUTitlesTestTitle(1).Title <> "Dr" And
                                           lseqLUTitlesTestTitle(1).Title <> "Prof" And
                                           lseqLUTitlesTestTitle(1).Title <> "Rev" And
                                           lseqLUTitlesTestTitle(1).Title <> "Lady" And
                                           lseqLUTitlesTestTitle(1).Title <> "Duchess" And
                                           lseqLUTitlesTestTitle(1).Title <> "Princess" And
                                           lseqLUTitlesTestTitle(1).Title <> "Rt.Hon." And
                                           lseqLUTitlesTestTitle(1).Title <> "Cllr" And
                                           lseqLUTitlesTestTitle(1).Title <> "Dame" And
                                           lseqLUTitlesTestTitle(1).Title <> "(None)" And
                                           lseqLUTitlesTestTitle(1).Title <> "Madam" Then
                                            lblnFlagEmployee = True
                                            lblnDataError = True
                                            lstrErrorMessage = "Title and Gender incompatible"

                                            lstrCurrentPrivateString = lstrErrorMessage

                                        End If


                                    Else

                                        If lseqLUTitlesTestTitle(1).Title <> "Mr" And
                                           lseqLUTitlesTestTitle(1).Title <> "Dr" And
                                           lseqLUTitlesTestTitle(1).Title <> "Prof" And
                                           lseqLUTitlesTestTitle(1).Title <> "Sir" And
                                           lseqLUTitlesTestTitle(1).Title <> "Rev" And
                                           lseqLUTitlesTestTitle(1).Title <> "Lord" And
                                           lseqLUTitlesTestTitle(1).Title <> "Earl" And
                                           lseqLUTitlesTestTitle(1).Title <> "Duke" And
                                           lseqLUTitlesTestTitle(1).Title <> "Prince" And
                                           lseqLUTitlesTestTitle(1).Title <> "Rt.Hon." And
                                           lseqLUTitlesTestTitle(1).Title <> "Cllr" And
                                           lseqLUTitlesTestTitle(1).Title <> "(None)" Then
                                            lblnFlagEmployee = True
                                            lblnDataError = True
                                            lstrErrorMessage = "Title and Gender incompatible"

                                            lstrCurrentPrivateString = lstrErrorMessage

                                        End If
                                    End If


                                End If

                            Case 7
                                lstrTempValue = Trim(lstrTempValue)

                                ' Addresses over 255 characters are truncated and stored without
                                ' rejection. A shorter address that fails ValidateEmailAddress
                                ' rejects the row.
                                If Len(lstrTempValue) > 255 Then

                                    .EmailAddress = Left(lstrTempValue, 255)
                                    lblnDataError = True
                                    lstrErrorMessage = "Email Address truncated to 255 characters."
                                    lstrCurrentPrivateString = lstrErrorMessage


                                    If ValidateEmailAddress(.EmailAddress) Then

                                        If Len(Trim(.EmailAddress)) > 0 Then

                                            .EmailAddress = .EmailAddress

                                        End If

                                    End If

                                Else

                                    If ValidateEmailAddress(lstrTempValue) Then

                                        If Len(Trim(lstrTempValue)) > 0 Then

                                            .EmailAddress = lstrTempValue

                                        End If

                                    Else

                                        lblnFlagEmployee = True
                                        lblnDataError = True
                                        lstrErrorMessage = "Email Address contains an invalid character for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                        lstrCurrentPrivateString = lstrErrorMessage

                                    End If

                                End If

                            Case 8
                                lstrTempValue = Trim(lstrTempValue)

                                ' Address1 and the postcode keep their existing value when the
                                ' column is blank. Address2 to Address4 are assigned even when
                                ' blank, so an empty column clears them.
                                If Len(lstrTempValue) > 50 Then

                                    .Address1 = Left(lstrTempValue, 50)
                                    lblnDataError = True
                                    lstrErrorMessage = "Address1 truncated to 50 characters."
                                    lstrCurrentPrivateString = lstrErrorMessage

                                Else

                                    If Len(Trim(lstrTempValue)) > 0 Then

                                        .Address1 = lstrTempValue

                                    End If


                                End If

                            Case 9
                                lstrTempValue = Trim(lstrTempValue)

                                If Len(lstrTempValue) > 50 Then

                                    .Address2 = Left(lstrTempValue, 50)
                                    lblnDataError = True
                                    lstrErrorMessage = "Address2 truncated to 50 characters."
                                    lstrCurrentPrivateString = lstrErrorMessage

                                Else

                                    .Address2 = lstrTempValue

                                End If

                            Case 10
                                lstrTempValue = Trim(lstrTempValue)

                                If Len(lstrTempValue) > 50 Then

                                    .Address3 = Left(lstrTempValue, 50)
                                    lblnDataError = True
                                    lstrErrorMessage = "Address3 truncated to 50 characters."
                                    lstrCurrentPrivateString = lstrErrorMessage

                                Else

                                    .Address3 = Trim(lstrTempValue)

                                End If

                            Case 11

                                lstrTempValue = Trim(lstrTempValue)

                                If Len(lstrTempValue) > 50 Then

                                    .Address4 = Left(lstrTempValue, 50)
                                    lblnDataError = True
                                    lstrErrorMessage = "Address4 truncated to 50 characters."
                                    lstrCurrentPrivateString = lstrErrorMessage

                                Else

                                    .Address4 = Trim(lstrTempValue)

                                End If

                            Case 12

                                lstrTempValue = Trim(lstrTempValue)

                                ' Postcodes are limited to 9 characters and phone numbers to 20.
                                ' Over-long values are cut and logged, never rejected.
                                If Len(lstrTempValue) > 9 Then

                                    .Postcode = Left(lstrTempValue, 9)
                                    lblnDataError = True
                                    lstrErrorMessage = "Postcode truncated to 9 characters."
                                    lstrCurrentPrivateString = lstrErrorMessage

                                Else

                                    If Len(Trim(lstrTempValue)) > 0 Then

                                        .Postcode = lstrTempValue

                                    End If

                                End If

                            Case 13
                                lstrTempValue = Trim(lstrTempValue)

                                If Len(lstrTempValue) > 20 Then

                                    .PhoneNumber = Left(lstrTempValue, 20)
                                    lblnDataError = True
                                    lstrErrorMessage = "Phone Number truncated to 20 characters."
                                    lstrCurrentPrivateString = lstrErrorMessage

                                Else

                                    If Len(Trim(lstrTempValue)) > 0 Then

                                        .PhoneNumber = lstrTempValue

                                    End If


                                End If

                            Case 14
                                lstrTempValue = Trim(lstrTempValue)

                                If Len(lstrTempValue) > 20 Then

                                    .PhoneNumber2 = Left(lstrTempValue, 20)
                                    lblnDataError = True
                                    lstrErrorMessage = "Mobile Number truncated to 20 characters."
                                    lstrCurrentPrivateString = lstrErrorMessage

                                Else

                                    If Len(Trim(lstrTempValue)) > 0 Then

                                        .PhoneNumber2 = lstrTempValue

                                    End If

                                End If

                            Case 15

                                lstrTempValue = Trim(lstrTempValue)
                                ' Only the exact strings 0 to 3 set MaritalStatus. A blank on a
                                ' new employee gives 0, and anything else leaves the value as it
                                ' was.
                                If lstrTempValue = "3" Then
                                    .MaritalStatus = 3
                                ElseIf lstrTempValue = "1" Then
                                    .MaritalStatus = 1
                                ElseIf lstrTempValue = "0" Then
                                    .MaritalStatus = 0
                                ElseIf lstrTempValue = "2" Then
                                    .MaritalStatus = 2
                                ElseIf Trim(lstrTempValue) = "" And lblnError Then
                                    .MaritalStatus = 0
                                End If

                            Case 16
                                lstrTempValue = Trim(lstrTempValue)


                                If IsDate(lstrTempValue) Then

                                    ' The date difference is taken in days through OLE Automation
                                    ' values. A date of birth fewer than 5840 days before now is
                                    ' logged as an anomaly but still stored, and the row is not
                                    ' rejected.
                                    If Date.FromOADate(Now.ToOADate - CDate(lstrTempValue).ToOADate) < Date.FromOADate(5840) Then
                                        lblnDataError = True
                                        lstrErrorMessage = "Date of Birth is in an invalid format for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                        lstrCurrentPrivateString = lstrErrorMessage
                                    End If

                                    .DOB = CDate(lstrTempValue)

                                Else

                                    ' An unreadable date of birth changes nothing on an existing
                                    ' employee. A new employee gets the default date and an
                                    ' anomaly, null or bad format depending on whether the column
                                    ' was empty.
                                    If lstrTempValue = "" And lblnError Then

                                        .DOB = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)
                                        lblnDataError = True
                                        lstrErrorMessage = "Date of Birth null for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                        lstrCurrentPrivateString = lstrErrorMessage

                                    ElseIf lblnError Then

                                        .DOB = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)
                                        lblnDataError = True
                                        lstrErrorMessage = "Date of Birth is in an invalid format for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                        lstrCurrentPrivateString = lstrErrorMessage

                                    End If

                                End If

                            Case 17
                                lstrTempValue = Trim(lstrTempValue)

                                ' A joining date earlier than the stored date of birth is logged,
                                ' but the date is kept and the row is not rejected.
                                If IsDate(lstrTempValue) Then

                                    .JoinDate = CDate(lstrTempValue)

                                    If IsDate(.DOB) Then
                                        If .JoinDate < CDate(.DOB) Then
                                            lblnDataError = True
                                            lstrErrorMessage = "Date of Birth must be before Date of Joining Company for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                            lstrCurrentPrivateString = lstrErrorMessage
                                        End If
                                    End If

                                Else

                                    ' An unreadable or blank joining date on a new employee
                                    ' becomes the default date with an anomaly. An existing
                                    ' employee keeps its joining date.
                                    If lblnError Then

                                        .JoinDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)
                                        lblnDataError = True
                                        lstrErrorMessage = "Date of Joining null for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                        lstrCurrentPrivateString = lstrErrorMessage

                                    End If

                                End If

                            Case 18

                                lstrTempValue = Trim(lstrTempValue)

                                ' Payroll status is set to Active first for every row, including
                                ' updates. A valid leave date later in this column replaces it
                                ' with Left or Due to Leave.
                                If IdentifyLUPayrollStatusRecord("Active", lseqLUPayrollStatuss, lintPFKLUPayrollStatus) Then

                                    .FKLUPayrollStatus = lintPFKLUPayrollStatus

                                End If

                                ' The literal "/  /" keeps its inner spaces after Trim and is
                                ' treated as an empty leave date, giving the default date.
                                If Trim(lstrTempValue) = Trim("/  /") Then

                                    .LeaveDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)

                                ElseIf IsDate(lstrTempValue) Then

                                    .LeaveDate = CDate(lstrTempValue)

                                    ' Validated against the tax year taken from the first four
                                    ' characters of the main window's tax-year box. A failure is
                                    ' always logged but rejects the row only when
                                    ' lblnReportAnomaly comes back True.
                                    If Not ValidateLeavingDate(.LeaveDate, lstrErrorMessage, lblnReportAnomaly, Left(frmMDI.cboTaxYear.Text, 4)) Then

                                        If lblnFlagEmployee = False Then

                                            lblnFlagEmployee = lblnReportAnomaly

                                        End If
                                        lblnDataError = True
                                        lstrErrorMessage &= " for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                        lstrCurrentPrivateString = lstrErrorMessage

                                    Else

                                        Dim Phist As New clsPays
                                        Dim lblnLeaveStartFound As Boolean = False

                                        ' Walks the employee's pay records from the last to the
                                        ' first and stops at the first with PayStatus 3. From that
                                        ' record's pay frequency and the employee's last pay
                                        ' period, RetrieveLeaveStartDate works out
                                        ' ldtmLeaveStartDate.
                                        If gobjCYRITO.TorteTecSelectPayForEmployee(lrecEmployee.PKEmployee, Phist) Then

                                            For llngPayIndex = Phist.Count To 1 Step -1

                                                If Phist(llngPayIndex).PayStatus = 3 Then

                                                    Dim lseqlufrequency As New clsLUPayFrequencys
                                                    If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", lrecEmployee.FKLUPayFrequency, lseqlufrequency) Then

                                                        RetrieveLeaveStartDate(ldtmLeaveStartDate, lrecEmployee.LastPayWM, lseqlufrequency(1).PayFrequency, ldtmMinimum)
                                                        lblnLeaveStartFound = True
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If


                                        ' Both dates are turned into Julian day numbers so the
                                        ' comparison is by day. ldtmLeaveStartDate is only
                                        ' meaningful when a matching pay record was found this
                                        ' row.
                                        Dim ldtmLeaveDate As Integer = CDate2Julian(ldtmLeaveStartDate)
                                        Dim ldtmLeaveDateinFile As Integer = CDate2Julian(lstrTempValue)
                                        ' Status becomes Left only when a leave start date was
                                        ' found and it falls before the leave date in the file. In
                                        ' every other case it becomes Due to Leave.
                                        If lblnLeaveStartFound AndAlso ldtmLeaveDate < ldtmLeaveDateinFile Then

                                            If IdentifyLUPayrollStatusRecord("Left", lseqLUPayrollStatuss, lintPFKLUPayrollStatus) Then

                                                .FKLUPayrollStatus = lintPFKLUPayrollStatus

                                            End If

                                        Else

                                            If IdentifyLUPayrollStatusRecord("Due to Leave", lseqLUPayrollStatuss, lintPFKLUPayrollStatus) Then

                                                .FKLUPayrollStatus = lintPFKLUPayrollStatus

                                            End If

                                        End If


                                    End If

                                ElseIf lstrTempValue = "" And lblnError Then

                                    .LeaveDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)

                                ElseIf lstrTempValue = "" Then

                                    ' A blank leave date on an existing employee leaves LeaveDate
                                    ' untouched.
                                    Application.DoEvents()

                                ElseIf lblnError Then

                                    ' Any other unreadable leave date sets the default date and an
                                    ' anomaly for new employees only.
                                    .LeaveDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)
                                    lblnDataError = True
                                    lstrErrorMessage = "Leave Date is in an invalid format for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                    lstrCurrentPrivateString = lstrErrorMessage

                                End If

                            Case 19
                                lstrTempValue = Trim(lstrTempValue)

                                ' The NI number is stored upper-cased. An invalid one rejects the
                                ' row, with a message chosen by length: 8 or 9 characters get the
                                ' last-character message, any other length the general one.
                                If Len(lstrTempValue) > 0 Then

                                    .NINumber = UCase(lstrTempValue)

                                    If Not IsValidNINumber(.NINumber) Then

                                        If Len(.NINumber) = 8 Or Len(.NINumber) = 9 Then

                                            lstrErrorMessage = "Last character on NI Number must be a space or a valid character not blank for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                            lstrCurrentPrivateString = lstrErrorMessage
                                            lblnFlagEmployee = True
                                        Else

                                            lstrErrorMessage = "Invalid NI Number for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                            lstrCurrentPrivateString = lstrErrorMessage
                                            lblnFlagEmployee = True
                                        End If


                                        lblnDataError = True


                                    Else

                                        'Test for Temporary NI Number
                                        If Left(.NINumber, 2) = "TN" Then

                                            .NINumber = ""
                                            lstrErrorMessage = "Temporary NI Number not added for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                            lstrCurrentPrivateString = lstrErrorMessage
                                            lblnDataError = True

                                        End If

                                    End If

                                Else

                                    ' A blank NI column clears the number only for a new employee.
                                    If lblnError Then
                                        .NINumber = ""
                                    End If

                                End If
                            Case 20

                                lstrTempValue = Trim(lstrTempValue)

                                If Len(lstrTempValue) > 0 Then

                                    ' A non-numeric pay rate rejects only a new employee's row.
                                    ' For an existing employee the rate stays at its reset value
                                    ' of zero without an anomaly.
                                    If IsNumericNet(lstrTempValue) Then

                                        ldblPayRate = CDbl(lstrTempValue)

                                    Else

                                        If lblnError Then

                                            lblnFlagEmployee = True
                                            lblnDataError = True
                                            lstrErrorMessage = "Pay rate is in an invalid format for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                            lstrCurrentPrivateString = lstrErrorMessage

                                        End If

                                    End If


                                Else

                                    ldblPayRate = 0.0#

                                End If

                            Case 21
                                lstrTempValue = Trim(lstrTempValue)

                                ' Yes or Y give YES, No or N give NO, and a blank on a new
                                ' employee gives YES. Any other text keeps the value from the
                                ' pre-scan.
                                If Trim(lstrTempValue) = "" And lblnError Then

                                    lstrSalaried = "YES"

                                ElseIf UCase(Trim(lstrTempValue)) = UCase("Yes") Or
                                UCase(Trim(lstrTempValue)) = "Y" Then

                                    lstrSalaried = "YES"

                                ElseIf UCase(Trim(lstrTempValue)) = UCase("NO") Or
                                UCase(Trim(lstrTempValue)) = "N" Then

                                    lstrSalaried = "NO"

                                End If

                            Case 22
                                lstrTempValue = Trim(lstrTempValue)

                                If Len(lstrTempValue) > 0 Then

                                    ' A non-numeric salary rejects the row for new and existing
                                    ' employees alike.
                                    If IsNumericNet(lstrTempValue) Then

                                        ldblSalary = CDbl(lstrTempValue)

                                    Else

                                        lblnFlagEmployee = True
                                        lblnDataError = True
                                        lstrErrorMessage = "Salary is in an invalid format for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                        lstrCurrentPrivateString = lstrErrorMessage

                                    End If

                                End If


                            Case 23

                                lstrTempValue = Trim(lstrTempValue)

                                If Len(lstrTempValue) > 0 Then

                                    If IsDate(lstrTempValue) Then

                                        ' Option Strict Off lets the validated string convert
                                        ' implicitly to the Date variable.
                                        ldtmPayDate = lstrTempValue

                                    Else

                                        lblnFlagEmployee = True
                                        lblnDataError = True
                                        lstrErrorMessage = "Pay date is in an invalid format for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                        lstrCurrentPrivateString = lstrErrorMessage

                                    End If

                                Else

                                    ' A blank pay date becomes today, formatted dd/MM/yyyy and
                                    ' converted back to a Date. The update path compares against
                                    ' this same formatted value to recognise a blank pay date.
                                    ldtmPayDate = FormatString(ldtmTodaysDate, "dd/MM/yyyy")

                                End If

                            Case 24
                                lstrTempValue = Trim(lstrTempValue)

                                If Len(lstrTempValue) > 0 Then

                                    ' Non-numeric or blank hours become 0 without an anomaly. The
                                    ' hourly division in column 27 and the pay history updates
                                    ' then skip their hour-based steps.
                                    If IsNumericNet(lstrTempValue) Then

                                        ldblHoursWorked = CDbl(lstrTempValue)

                                    Else

                                        ldblHoursWorked = 0.0#

                                    End If

                                Else

                                    ldblHoursWorked = 0.0#

                                End If

                            Case 25
                                lstrTempValue = Trim(lstrTempValue)

                                ' Departments over 40 characters are cut and logged, and the cut
                                ' name is still matched. Unmatched names leave the default or
                                ' existing department in place.
                                If Len(lstrTempValue) > 40 Then

                                    lstrTempValue = Left(lstrTempValue, 40)
                                    lblnDataError = True
                                    lstrErrorMessage = "Department truncated to 40 characters."
                                    lstrCurrentPrivateString = lstrErrorMessage

                                End If

                                If Len(lstrTempValue) > 0 Then

                                    If ReturnFKDepartmentforVP(lstrTempValue, lseqDepartments, gobjGlobalData.CurrentCompany.PKCompany, lintPFKDepartment) Then

                                        .FKDepartment = lintPFKDepartment

                                    End If

                                End If

                            Case 26
                                lstrTempValue = Trim(lstrTempValue)

                                ' Nothing converts to 0 for an Integer, so these tests mean a
                                ' non-empty value. A location over 40 characters is cut and logged
                                ' only; the match runs only in the ElseIf branch for names within
                                ' 40 characters.
                                If Len(lstrTempValue) > 40 And Len(lstrTempValue) <> Nothing Then

                                    lstrTempValue = Left(lstrTempValue, 40)
                                    lblnDataError = True
                                    lstrErrorMessage = "Location truncated to 40 characters."
                                    lstrCurrentPrivateString = lstrErrorMessage

                                ElseIf Len(lstrTempValue) <> Nothing Then

                                    If ReturnFKLocationforVP(lstrTempValue, lseqLocations, gobjGlobalData.CurrentCompany.PKCompany, lintPFKLocation) Then

                                        .FKLocation = lintPFKLocation

                                    End If

                                End If


                            Case 27

                                lstrTempValue = Trim(lstrTempValue)

                                ' A blank pay frequency on a new employee defaults to M.
                                ' ReturnPayFreqFromLetter turns the letter into a frequency name,
                                ' and when it fails the raw letter is used as the name.
                                If Len(Trim(lstrTempValue)) = 0 And lblnError Then

                                    lstrTempValue = "M"

                                End If

                                If Not ReturnPayFreqFromLetter(lstrPayFrequency, Trim(lstrTempValue)) Then

                                    lstrPayFrequency = Trim(lstrTempValue)

                                End If

                                ' Columns 20 to 24 have already run, so the salary can be adjusted
                                ' here. With M, a salary of 2500 becomes 30000.
                                If UCase(lstrTempValue) = "M" Then

                                    ldblSalary *= 12

                                End If

                                ' A letter of A forces the frequency name to M after the earlier
                                ' mapping.
                                If UCase(lstrTempValue) = "A" Then

                                    lstrPayFrequency = "M"

                                End If

                                ' H on a non-salaried row switches to W and turns the pay rate
                                ' into a per-hour figure when hours were given. For example, 400
                                ' over 40 hours becomes 10.
                                If UCase(lstrTempValue) = "H" And UCase(lstrSalaried) = "NO" Then

                                    lstrPayFrequency = "W"
                                    If ldblHoursWorked > 0 Then
                                        ldblPayRate = ldblPayRate / ldblHoursWorked
                                    End If
                                End If

                                If IdentifyLUPayFrequencyRecord(lstrPayFrequency, lseqLUPayFrequencys, lintPFKLUPayFrequency) Then

                                    .FKLUPayFrequency = lintPFKLUPayFrequency

                                End If

                                ' Only a new employee is rejected for an unresolved pay frequency.
                                ' An existing employee keeps its previous key.
                                If .FKLUPayFrequency < 1 And lblnError Then

                                    lblnFlagEmployee = True
                                    lblnDataError = True
                                    lstrErrorMessage = "Pay Frequency is in an invalid format for Employee " & .StaffNo & " " & .Surname & ", " & .Forenames
                                    lstrCurrentPrivateString = lstrErrorMessage

                                End If

                            ' Column 28 changes the tax code only for new employees. A and B take
                            ' GetTaxCode for the current tax year, cumulative and non-cumulative.
                            ' C gives BR cumulative. N or a blank gives 0T non-cumulative. Any
                            ' other letter leaves the tax code unset.
                            Case 28
                                'Tax code basis letter

                                If UCase(Trim(lstrTempValue)).StartsWith("A") And lblnError Then

                                    .CurTaxCode = GetTaxCode(gobjGlobalData.TaxYear)
                                    .CumulativeTaxBasis = True

                                ElseIf UCase(Trim(lstrTempValue)).StartsWith("B") And lblnError Then

                                    .CurTaxCode = GetTaxCode(gobjGlobalData.TaxYear)
                                    .CumulativeTaxBasis = False

                                ElseIf UCase(Trim(lstrTempValue)).StartsWith("C") And lblnError Then

                                    .CurTaxCode = "BR"
                                    .CumulativeTaxBasis = True

                                ElseIf UCase(Trim(lstrTempValue)).StartsWith("N") And lblnError Then

                                    .CurTaxCode = "0T"
                                    .CumulativeTaxBasis = False

                                ElseIf UCase(Trim(lstrTempValue)) = "" And lblnError Then

                                    .CurTaxCode = "0T"
                                    .CumulativeTaxBasis = False

                                End If


                                ' A trailing D sets the student loan flag on a new employee,
                                ' independently of the leading letter.
                                If UCase(Trim(lstrTempValue)).EndsWith("D") And lblnError Then

                                    .StudentLoan = True

                                End If

                        End Select

                    End With

                    ' Cuts the consumed field and its delimiter off the line. With no comma left,
                    ' the line empties, so every later column reads as blank.
                    If lintLength > 0 Then

                        lstrLine = Mid(lstrLine, lintLength + 1)

                    Else

                        lstrLine = ""

                    End If

                    ' One anomaly record per flagged field, carrying the current name and staff
                    ' number of the employee object.
                    If lblnDataError And Not lblnRecordProcessed Then

                        If lrecEmployee Is Nothing Then

                            lstrFullName = ""
                            lstrPayrollID = ""

                        Else

                            lstrFullName = lrecEmployee.Surname & " " & lrecEmployee.Forenames
                            lstrPayrollID = lrecEmployee.StaffNo

                        End If


                        lblnResult = InsertReportPayAnomalyRecord(lstrFullName,
                                                                  lstrPayrollID,
                                                                  lstrErrorMessage,
                                                                  gobjGlobalData.CurrentCompany.CompanyName,
                                                                  gobjGlobalData.CurrentCompany.ClientNumber, "")

                    End If

                Next

                ' Unflagged rows are saved. New employees are inserted with pay history, and
                ' existing ones are updated with their pay history matched by start date.
                If lblnFlagEmployee = False Then

                    If lblnError Then

                        ' These defaults, including the SSP values, are set only on insert.
                        ' Updates never reset them.
                        With lrecEmployee

                            'Assign employee records from CSV file to Database
                            .NormalHoursWorked = gobjGlobalData.CurrentCompany.NormalHoursWorked
                            .LongTermSicknessenddate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)
                            .StudentLoanStartDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)
                            .SSPStartDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)
                            .LastPIWDate = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)
                            .SSPQualifyingDays = 62
                            .SSPAllowed = True

                            .TUPE = CDate(clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING)

                            ' A new employee with no last pay or tax period also gets a zero last
                            ' pay status.
                            If lrecEmployee.LastPayWM = 0 And lrecEmployee.LastTaxWM = 0 Then
                                lrecEmployee.LastPayStatus = 0
                            End If


                        End With

                        'Create employee record in DB
                        If gobjCYRITO.TorteTecInsertEntity("employee", lrecEmployee) Then

                            ' Counts only successful inserts. The pay history insert below runs
                            ' even if this insert failed.
                            lintEmployeesCreated += 1

                        End If

                        'Select Employee sequence to get PK
                        lseqEmployees = New clsEmployees

                        ' The key of the new employee is taken from the latest Employee row. This
                        ' depends on the insert above being the latest one, and the last item of
                        ' the collection is used.
                        If gobjCYRITO.TorteTecSelectEntityLatest("Employee", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, lseqEmployees) Then

                        End If

                        'Insert into Pay Table, enter data based on the last columns in CSV file
                        InsertPayHistory(ldblSalary, ldblPayRate, ldblHoursWorked, ldtmPayDate, lseqEmployees(lseqEmployees.Count).PKEmployee, lstrSalaried, lseqEmployees(lseqEmployees.Count).CalculationType, lintPFKLUPayFrequency)

                    Else

                        ' Portal row status 1 is moved to 2 before the update. Other values are
                        ' saved unchanged.
                        If lrecEmployee.enmPortalRowStatus = 1 Then
                            lrecEmployee.enmPortalRowStatus = 2
                        End If

                        'Update
                        If gobjCYRITO.TorteTecUpdateEntity("employee", lrecEmployee) Then

                            lintEmployeesUpdated += 1

                            lseqPayHistorys = New clsPayHistorys

                            ' Looks for the pay history row whose start date equals the pay date
                            ' from column 23. Only the first match is updated.
                            If gobjCYRITO.TorteTecSelectEntityByFK("PayHistory",
                                                                    "Employee",
                                                                    lrecEmployee.PKEmployee,
                                                                    lseqPayHistorys) Then

                                For Each lrecCurrentPayHistory In lseqPayHistorys.CollectionObj

                                    If lrecCurrentPayHistory.StartDate = ldtmPayDate Then

                                        lrecCurrentPayHistory.FKPayFrequency = lintPFKLUPayFrequency

                                        If lstrSalaried = "YES" Then

                                            lrecCurrentPayHistory.Salaried = True

                                        ElseIf lstrSalaried = "NO" Then

                                            lrecCurrentPayHistory.Salaried = False

                                        End If

                                        ' Salary, pay rate and hours overwrite the stored values
                                        ' only when positive, so zero or blank columns keep what
                                        ' is already there.
                                        If ldblSalary > 0 Then

                                            lrecCurrentPayHistory.Salary = ldblSalary

                                        End If

                                        If ldblPayRate > 0 Then

                                            ' Format to two decimals and back rounds the rate. For
                                            ' example, 10.456 becomes 10.46.
                                            lrecCurrentPayHistory.PayRate = CDbl(Format(ldblPayRate, "################0.00"))

                                        End If

                                        If ldblHoursWorked > 0 Then

                                            lrecCurrentPayHistory.StdHours = ldblHoursWorked

                                            If lrecCurrentPayHistory.Salaried Then

                                                ' For salaried rows the rate is recomputed from
                                                ' salary over standard hours. For example, 30000
                                                ' over 37.5 gives 800.00, which replaces the rate
                                                ' set just above.
                                                lrecCurrentPayHistory.PayRate = FormatString((lrecCurrentPayHistory.Salary / lrecCurrentPayHistory.StdHours), "################0.00")

                                            End If

                                        End If

                                        If gobjCYRITO.TorteTecUpdateEntity("PayHistory",
                                                                            lrecCurrentPayHistory) Then

                                            lblnUpdatePayHistory = True

                                        End If

                                        Exit For


                                    End If

                                Next

                                If Not lblnUpdatePayHistory Then
                                    ' And binds tighter than Or, so a new pay history is added
                                    ' when the pay date was given (not the blank-date default of
                                    ' today) and either the salary is non-zero or both rate and
                                    ' hours are non-zero. For example, salary 0 with rate 10 and
                                    ' hours 0 adds nothing.
                                    If ldtmPayDate <> FormatString(ldtmTodaysDate, "dd/MM/yyyy") And (ldblSalary <> 0 Or ldblPayRate <> 0 And ldblHoursWorked <> 0) Then
                                        ' lseqEmployees still holds the record loaded when the
                                        ' staff number matched, so its last item is this employee.
                                        InsertPayHistory(ldblSalary, ldblPayRate, ldblHoursWorked, ldtmPayDate, lseqEmployees(lseqEmployees.Count).PKEmployee, lstrSalaried, lseqEmployees(lseqEmployees.Count).CalculationType, lintPFKLUPayFrequency)
                                    End If

                                End If

                            End If

                        End If

                    End If

                Else

                    ' A rejected row is counted and reported once with the last field error. The
                    ' message prefers the staff number and falls back to the surname when the
                    ' staff number is missing or blank.
                    If Not lblnRecordProcessed Then

                        lintEmployeesInvalid += 1

                        If lrecEmployee Is Nothing Then

                            lstrFullName = ""
                            lstrPayrollID = ""
                            lstrMessage = "Invalid Employee. " & lstrCurrentPrivateString

                        Else

                            If lrecEmployee.StaffNo Is Nothing Then

                                lstrFullName = ""
                                lstrPayrollID = ""

                                If lrecEmployee.Surname Is Nothing Then

                                    lstrMessage = "Invalid Employee. " & lstrCurrentPrivateString

                                Else

                                    lstrMessage = "Invalid Employee. Surname: " & lrecEmployee.Surname & ". " & lstrCurrentPrivateString

                                End If


                            Else
                                If lrecEmployee.StaffNo.Trim <> "" Then

                                    lstrMessage = "Invalid Employee. Staff Number: " & lrecEmployee.StaffNo & ". " & lstrCurrentPrivateString

                                Else

                                    lstrMessage = "Invalid Employee. Surname: " & lrecEmployee.Surname & ". " & lstrCurrentPrivateString


                                End If

                                lstrFullName = lrecEmployee.Surname & " " & lrecEmployee.Forenames
                                lstrPayrollID = lrecEmployee.StaffNo

                            End If

                        End If

                        lblnResult = InsertReportPayAnomalyRecord(lstrFullName,
                                                                  lstrPayrollID,
                                                                  lstrMessage,
                                                                  gobjGlobalData.CurrentCompany.CompanyName,
                                                                  gobjGlobalData.CurrentCompany.ClientNumber, "")

                    End If

                End If

                'Following verification, value must be reset for all
                'Pay Elements otherwise possible that data can be uploaded through.
                rprgEmployeeImport.Value = rprgEmployeeImport.Value + 1

                ' lstrTempValue is overwritten by the next row before use. The pay date goes back
                ' to the default date so an empty column 23 on the next row is detected.
                lstrTempValue = lstrLine
                ldblPayRate = 0.0#
                lstrSalaried = ""
                ldblSalary = 0.0#
                ldtmPayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                ldblHoursWorked = 0.0#
                lblnUpdatePayHistory = False

            Loop
        End With

        ' lstrInfoText is never filled in this function, so the label shows only the three totals.
        rlblInfo.Text = lstrInfoText & lintEmployeesCreated & " Employees Created. " & vbNewLine & lintEmployeesUpdated & " Employees Updated. " & vbNewLine & lintEmployeesInvalid & " Employees in Invalid format."
        MyStream.Close()
        MyStream.Dispose()
        MyStream = Nothing

        ' The imported file is copied into its own folder under a name built from the current
        ' time. Copy with True replaces an existing backup of that name.
        If File.Exists(vstrFilePath) Then

            lstrFullPath = vstrFilePath

            lstrFindFileName = GetFileNameFromFileSpec(lstrFullPath)
            'get location of the file name
            lintLength = InStr(1, lstrFullPath, lstrFindFileName, vbBinaryCompare)

            ' InStr finds where the file name starts in the full path, and everything before it is
            ' the folder, including the trailing separator.
            lstrFindFilePath = Left(lstrFullPath, lintLength - 1)

            lstrBackupFileName = lstrFindFilePath &
            "Employee Update " & FormatString(Now, "dd-mm-yyyy mm-hh") & ".csv"
            File.Copy(lstrFullPath, lstrBackupFileName, True)
            ' The source file is removed unless the error handler cleared lblnDeleteFile during
            ' the run.
            If lblnDeleteFile Then
                File.Delete(lstrFullPath)
            End If

        End If

        ' The anomaly report opens only when at least one row was rejected. Rows with field
        ' anomalies but no rejection do not trigger it.
        If lintEmployeesInvalid > 0 Then

            lobjReportValues = New clsReportValues

            lobjReportValues.EmployeeUpdate = True
            lobjReportValues.ReportId = 50
            InitReport(lobjReportValues)
            lobjReportValues = Nothing

        End If

        rprgEmployeeImport.Visible = False

        ' Refreshes the tree in the open frmMain so newly created employees appear under the
        ' company.
        Dim forms As FormCollection = Application.OpenForms
        With CType(forms("frmMain"), frmMain)
            .PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
        End With

        Cursor.Current = Cursors.Arrow

        ' The success path returns lblnResult; the error path re-raises instead of returning.
        Return lblnResult


GetOut:

        ' Error 57 clears lblnDeleteFile and resumes at the next statement, so the import carries
        ' on and the source file is kept. Any other error is raised to the caller, with an GALNETEC
        ' source renamed to this function.
        With Err()

            If UCase(.Source) = "GALNETEC" Then

                .Source = "modMain.CSVImportHRToolkit"

            End If

            If Err.Number = 57 Then

                lblnDeleteFile = False

                Resume Next

            End If

            ' On the re-raise path the stream is closed and the cursor reset, because the code
            ' after the loop that normally does this is skipped.
            If MyStream IsNot Nothing Then
                MyStream.Close()
            End If
            Cursor.Current = Cursors.Arrow

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

#End Region

#End Region

End Module
