' Reads employee rows by building SQL text for an ADODB command and handing it, with a read-only
' recordset, to mobjQtacDA.QtacGetRecordset. The rows are copied into a caller-supplied collection
' only when that call returns True. Every query runs on the shared mcnnTorteTec connection with
' the TimeDelay timeout, so the connection must be open and mobjQtacDA must hold an object before
' any Select method is called. Most filter values are concatenated into the text, with single
' quotes doubled in search values. Comma-separated ID lists go through AppendIdListParameters,
' which appends one integer parameter per ID and returns the matching ? placeholders. Each Select
' method returns a success flag; on a runtime error it goes through ProcErr, which re-raises the
' error and puts the method's name in Source when the error came from the application itself.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports GalneRen
Imports ADODB

Partial Public Class clsQTACBL
	
	''' <summary>
	''' Data-access object that runs every command built in these methods through QtacGetRecordset;
	''' if it is Nothing, every Select call fails with an error instead of returning False.
	''' </summary>
	Private mobjQtacDA As GALNETECDA.clsQTACDA 'local copy

    'Database connection object.


    Function TorteTecSelectEmployeesForCompany(ByVal vlngFKCompany As Integer, _
                                            ByVal vblnQPayMode As Boolean, _
                                       ByRef rcolEmployeeList As clsEmployeesForCompanys, _
                                       Optional ByVal vlngPKUser As Integer = 0, _
                                       Optional ByVal vlngSortOrder As TorteTecSortEmployeeField = TorteTecSortEmployeeField.qgSortStaffName, _
                                       Optional ByVal vblnIncludeLeavers As Boolean = True, _
                                       Optional ByVal vlngSearchField As TorteTecSearchField = TorteTecSearchField.qgSearchFieldNone, _
                                       Optional ByVal vlngSearchComparison As TorteTecSearchComparison = TorteTecSearchComparison.qgSearchComparisonNone, _
                                       Optional ByVal vstrSearchValue As String = "", _
                                       Optional ByVal vlngWhereLevel1Field As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone, _
                                       Optional ByVal vlngWhereLevel1Value As Integer = -1, _
                                       Optional ByVal vlngWhereLevel2Field As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone, _
                                       Optional ByVal vlngWhereLevel2Value As Integer = -1, _
                                       Optional ByVal vlngWhereLevel3Field As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone, _
                                       Optional ByVal vlngWhereLevel3Value As Integer = -1, _
                                       Optional ByVal vlngGroupByLevel As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone, _
                                       Optional ByVal vlngFKSection As Integer = 0, _
                                       Optional ByVal venmEmployeeSelectionType As enmEmployeeTypeSelection = enmEmployeeTypeSelection.enmAllWorkers) As Boolean

        ' Builds one SELECT for a single company's employees. The steps run in this order: search
        ' column, then select list (level summary or full employee row), then FROM and joins
        ' chosen by QPay mode, then WHERE filters, then GROUP BY or ORDER BY. The WHERE filters
        ' cover company, mode, worker type, user, leavers, search, up to three level filters and
        ' section. lngSearchLen is used only by the ends-with search.
        Dim lngSearchLen As Integer

        ' Holds the QtacGetRecordset result, which decides whether the collection is filled and is
        ' also what the function returns.
        Dim blnOK As Boolean

        ' A fresh command per call; this method appends no parameters, so every value ends up as
        ' literal text in CommandText.
        Dim cmdTorteTec As New ADODB.Command
        ' Accumulates the whole statement; each later step only appends, so the order of the steps
        ' below is the order of the clauses in the SQL.
        Dim strSelection As String = ""
        ' Shared by the leavers filter and the search filter; each is ANDed on only when the
        ' string is non-empty.
        Dim strWhere As String = ""
        Dim rstEmployees As ADODB.Recordset
        ' Column name for whichever level filter is being added; it is overwritten for each of the
        ' three level slots.
        Dim strLevelField As String = ""
        ' Grouping columns, used for both GROUP BY and ORDER BY when a group level is given.
        Dim strGroupBy As String = ""
        ' Column tested by the text search; any search-field value not matched below leaves it as
        ' an empty string.
        Dim strSearchField As String = ""


        ' Any runtime error from here on jumps to ProcErr, which re-raises it, so callers get
        ' either a flag or an error.
        On Error GoTo ProcErr


        'set the timeout to whatever was passed in. (zero = forever)
        cmdTorteTec.CommandTimeout = TimeDelay


        ' All SQL assembly happens inside this block; CommandText is set once, at the end.
        With cmdTorteTec
            'set the command object's connection to the passed controller.
            .ActiveConnection = mcnnTorteTec

            'Plain SQL text.
            .CommandType = ADODB.CommandTypeEnum.adCmdText

            'Set up the search field...
            If vlngSearchField <> TorteTecSearchField.qgSearchFieldNone Then
                ' Maps the search choice to a column; the postcode column is qualified with
                ' tblEmployee, the others are left unqualified.
                Select Case vlngSearchField
                    Case TorteTecSearchField.qgSearchSurname
                        strSearchField = "strSurname"
                    Case TorteTecSearchField.qgSearchForenames
                        strSearchField = "strForenames"
                    Case TorteTecSearchField.qgSearchTaxCode
                        strSearchField = "strCurTaxCode"
                    Case TorteTecSearchField.qgSearchPostCode
                        strSearchField = "tblEmployee.strPostCode"
                    Case TorteTecSearchField.qgSearchNINo
                        strSearchField = "strNINumber"
                    Case TorteTecSearchField.qgSearchStaffNo
                        strSearchField = "strStaffNo"
                    Case TorteTecSearchField.qgSearchPayFrequency
                        strSearchField = "strPayFrequency"
                    Case TorteTecSearchField.qgSearchTradingName
                        strSearchField = "strTradingName"
                    Case TorteTecSearchField.qgSearchCompanyRegNumber
                        strSearchField = "strCompanyRegistrationNumber"
                    Case TorteTecSearchField.qgSearchIRPRNumber
                        strSearchField = "strIRPRNumber"
                End Select
            End If


            'means using a group
            'add the primary key field to the query.
            If vlngGroupByLevel <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
                ' A group level changes what a row means: each row is one division, department or
                ' location (key plus name), not an employee. The same level later chooses the
                ' GROUP BY and tells the copy routine which columns to read.
                Select Case vlngGroupByLevel

                    Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                        ' The name column needs tblDivision in the FROM; both QPay branches below
                        ' supply that join.
                        strSelection = "SELECT lngFKDivision, tblDivision.strDivisionName "
                    Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                        strSelection = "SELECT lngFKDepartment, tblDepartment.strDepartmentName "
                    Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                        strSelection = "SELECT lngFKLocation, tblLocation.strLocationName "
                End Select

            Else
                'not grouped, bring back array members (ie. Data fields)
                strSelection = "SELECT lngPKEmployee, lngFKLUTitle, lngFKLUPayrollStatus, lngFKDivision, lngFKDepartment, lngFKLocation, tblemployee.lngFKCompany, " & _
                                    " strStaffNo, strSurname, strForenames, strCurTaxCode, strNINumber, lngLastPayWM, lngLastTaxWM, lngLastPayStatus, strTradingName, " & _
                                    "tblemployee.strPostCode, lngGender, tblEmployee.blnLocked, tblEmployee.dtmLockedDate, tblEmployee.strLockedBy, " & _
                                    "tblLUPayFrequency.strPayFrequency, tblLUPayrollStatus.strPayrollstatus, tblEmployee.blnSubcontractor , " & _
                                    " tblemployee.lngStartPayWM, strNotes, blnSubcontractor,blnFPSSubmitted "

            End If


            ' QPay mode joins company, pay frequency, payroll status, department, location and
            ' division, with no user link. Non-QPay mode joins tblUserEmployee instead, so its
            ' rows can be limited to one user's employees.
            If vblnQPayMode = True Then


                ' The three level names are added only when not grouped, because a grouped select
                ' already carries its own level's name. Only this QPay branch joins all three
                ' tables.
                If vlngGroupByLevel = qgDisplayLevelsEnum.qgDisplayLevelNone Then

                    ' The leading comma continues the ungrouped select list built above.
                    strSelection = strSelection & ",tblLocation.strLocationName, tblDivision.strDivisionName, tblDepartment.strDepartmentName"

                End If

                ' Because these are inner joins, an employee whose department, location or
                ' division key has no matching row is left out of QPay results.
                strSelection = strSelection & " FROM tblLUPayrollStatus INNER JOIN tblLUPayFrequency " & _
                    "INNER JOIN tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany AND " & _
                    "tblCompany.lngPKCompany = tblEmployee.lngFKCompany ON " & _
                    "tblLUPayFrequency.lngPKLUPayFrequency = tblEmployee.lngFKLUPayFrequency AND " & _
                    "tblLUPayFrequency.lngPKLUPayFrequency = tblEmployee.lngFKLUPayFrequency ON " & _
                    "tblLUPayrollStatus.lngPKLUPayrollStatus = tblEmployee.lngFKLUPayrollStatus AND " & _
                    "tblLUPayrollStatus.lngPKLUPayrollStatus = tblEmployee.lngFKLUPayrollStatus " & _
                    "INNER JOIN tblDepartment ON tblEmployee.lngFKDepartment = tblDepartment.lngPKDepartment INNER JOIN tblLocation ON " & _
                    "tblEmployee.lngFKLocation = tblLocation.lngPKLocation " & _
                    "INNER JOIN tblDivision ON tblEmployee.lngFKDivision = tblDivision.lngPKDivision "

            Else

                ' Non-QPay FROM: nested inner joins plus tblUserEmployee. An employee linked to
                ' several users appears once per link until the user filter added below narrows
                ' the rows to vlngPKUser.
                strSelection = strSelection & " FROM (tblLUPayrollStatus INNER JOIN " & _
                 " (tblLUPayFrequency INNER JOIN (tblCompany INNER JOIN tblEmployee ON " & _
                 " tblCompany.lngPKCompany = tblEmployee.lngFKCompany) ON " & _
                 " tblLUPayFrequency.lngPKLUPayFrequency = tblEmployee.lngFKLUPayFrequency) ON " & _
                 " tblLUPayrollStatus.lngPKLUPayrollStatus = tblEmployee.lngFKLUPayrollStatus) " & _
                 " INNER JOIN tblUserEmployee ON tblEmployee.lngPKEmployee = tblUserEmployee.lngFKEmployee"

                ' The grouped select names its level's table, so that table is joined here too.
                Select Case vlngGroupByLevel
                    ' With qgDisplayLevelNone no case matches, so ungrouped non-QPay queries join
                    ' no level table and return level keys without their names.
                    Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                        strSelection = strSelection & " INNER JOIN tblDivision ON tblEmployee.lngFKDivision = tblDivision.lngPKDivision"
                    Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                        strSelection = strSelection & " INNER JOIN tblDepartment ON tblEmployee.lngFKDepartment = tblDepartment.lngPKDepartment"
                    Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                        strSelection = strSelection & " INNER JOIN tblLocation ON tblEmployee.lngFKLocation = tblLocation.lngPKLocation"
                End Select

            End If

            ' Repeats the join conditions in the WHERE, then fixes company and mode. Company 12 in
            ' QPay mode, for example, adds "tblEmployee.lngFKCompany = 12 AND blnQPayMode = 1";
            ' both values are numbers, so they need no quoting.
            strSelection = strSelection & _
                        " WHERE" & _
                        " tblEmployee.lngFKLUPayrollStatus = tblLUPayrollStatus.lngPKLUPayrollStatus AND" & _
                        " tblEmployee.lngFKLUPayFrequency =" & _
                        " tblLUPayFrequency.lngPKLUPayFrequency AND " & _
                        " tblEmployee.lngFKCompany =" & _
                        " tblCompany.lngPKCompany AND " & _
                                " tblEmployee.lngFKCompany = " & vlngFKCompany & _
                                " AND " & _
                                " blnQPayMode = " & IIf(vblnQPayMode = True, "1", "0")


            ' Select the employee's according to their type (either a subcontractor or normal employee)
            Select Case venmEmployeeSelectionType

                ' No filter, so employees and subcontractors are both returned.
                Case enmEmployeeTypeSelection.enmAllWorkers

                Case enmEmployeeTypeSelection.enmEmployeesOnly
                    ' Keeps only rows whose subcontractor flag is 0.
                    strSelection = strSelection & " AND tblEmployee.blnSubcontractor = 0"

                Case enmEmployeeTypeSelection.enmSubcontractorsOnly
                    ' Keeps only rows whose subcontractor flag is 1.
                    strSelection = strSelection & " AND tblEmployee.blnSubcontractor = 1"

            End Select

            If vblnQPayMode = False Then
                ' Added only in non-QPay mode, the only branch that joined tblUserEmployee. With
                ' the default vlngPKUser of 0, only links to user 0 match.
                strSelection = strSelection & " AND tblUserEmployee.lngFKUser=" & vlngPKUser & " AND tblEmployee.lngPKEmployee=tblUserEmployee.lngFKEmployee"
            End If

            ' Including leavers is done by leaving strWhere empty. Excluding them tests the status
            ' name against 'Left' and 'Deceased', not against a key.
            If vblnIncludeLeavers Then
            Else
                strWhere = "(tblLUPayrollStatus.strPayrollstatus <> 'Left' AND " & _
                                "tblLUPayrollStatus.strPayrollstatus <> 'Deceased')"
            End If
            ' The length check prevents a dangling "AND" when no leavers filter was set.
            If Len(strWhere) > 0 Then
                strSelection = strSelection & " AND " & strWhere
            End If


            'Add the where clause that display levels provide.
            If vlngSearchComparison <> TorteTecSearchComparison.qgSearchComparisonNone Then
                ' Each comparison doubles single quotes in the value so it stays inside one SQL
                ' string literal. For example, Contains on surname with O'Neil gives "strSurname
                ' LIKE '%O''Neil%'". Equals, Starts and Contains use the value untrimmed.
                Select Case vlngSearchComparison
                    Case TorteTecSearchComparison.qgSearchComparisonEquals
                        strWhere = strSearchField & " = '" & Replace(vstrSearchValue, "'", "''") & "'"

                    Case TorteTecSearchComparison.qgSearchComparisonStarts
                        strWhere = strSearchField & " LIKE '" & Replace(vstrSearchValue, "'", "''") & "%'"

                    Case TorteTecSearchComparison.qgSearchComparisonContains
                        strWhere = strSearchField & " LIKE '%" & Replace(vstrSearchValue, "'", "''") & "%'"

                    Case TorteTecSearchComparison.qgSearchComparisonEnds
                        ' Ends compares the rightmost N characters, where N is the trimmed value's
                        ' length. A value of " son " trims to "son", so N=3 and the filter is
                        ' "RIGHT(strSurname,3)='son'".
                        lngSearchLen = Len(Trim(vstrSearchValue))
                        strWhere = "RIGHT(" & strSearchField & "," & CStr(lngSearchLen) & ")='" & Replace(Trim(vstrSearchValue), "'", "''") & "'"

                End Select
            End If
            ' When no comparison is set, strWhere still holds the leavers condition (or stays
            ' empty), so that condition is ANDed again, which leaves the result unchanged.
            If Len(strWhere) > 0 Then
                strSelection = strSelection & " AND " & strWhere
            End If


            'Add the where clause that display levels provide.
            If vlngWhereLevel1Field <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
                ' Each of the three level slots maps its level to the employee's foreign-key
                ' column and compares it to the given integer. Division 3 plus Location 7, for
                ' example, appends "AND lngFKDivision = 3 AND lngFKLocation = 7".
                Select Case vlngWhereLevel1Field
                    Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                        strLevelField = "lngFKDivision"
                    Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                        strLevelField = "lngFKDepartment"
                    Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                        strLevelField = "lngFKLocation"
                End Select
                strSelection = strSelection & " AND " & strLevelField & " = " & vlngWhereLevel1Value
            End If
            'Add the where clause that display levels provide.
            If vlngWhereLevel2Field <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
                ' Second level slot, same mapping; its value is used only when its field is not
                ' qgDisplayLevelNone.
                Select Case vlngWhereLevel2Field
                    Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                        strLevelField = "lngFKDivision"
                    Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                        strLevelField = "lngFKDepartment"
                    Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                        strLevelField = "lngFKLocation"
                End Select
                strSelection = strSelection & " AND " & strLevelField & " = " & vlngWhereLevel2Value
            End If
            'Add the where clause that display levels provide.
            If vlngWhereLevel3Field <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
                ' Third level slot, same mapping; the slots are independent, so two slots with the
                ' same level add two tests on one column.
                Select Case vlngWhereLevel3Field
                    Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                        strLevelField = "lngFKDivision"
                    Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                        strLevelField = "lngFKDepartment"
                    Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                        strLevelField = "lngFKLocation"
                End Select
                strSelection = strSelection & " AND " & strLevelField & " = " & vlngWhereLevel3Value
            End If

            ' The section filter applies only to positive values, so the default 0 or any negative
            ' value leaves it out. It needs tblCompany, which both FROM branches join.
            If vlngFKSection > 0 Then
                strSelection = strSelection & " AND tblCompany.lngFKSection = " & vlngFKSection
            End If

            'Add the Group By clause that display levels provide.
            If vlngGroupByLevel <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
                ' The selected name column must be in GROUP BY alongside the key. Reusing the same
                ' list for ORDER BY returns groups sorted by name, then key.
                Select Case vlngGroupByLevel

                    Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                        strGroupBy = "tblDivision.strDivisionName,lngFKDivision"

                    Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                        strGroupBy = "tblDepartment.strDepartmentName ,lngFKDepartment"

                    Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                        strGroupBy = "tblLocation.strLocationName,lngFKLocation"


                End Select
                ' GROUP BY comes after every WHERE test, so grouping counts only the employees
                ' that passed all filters.
                strSelection = strSelection & " GROUP BY " & strGroupBy
                strSelection = strSelection & " ORDER BY " & strGroupBy
            Else

                ' Ungrouped rows are sorted by the chosen field. ASC is written only on the last
                ' column, but the earlier columns sort ascending anyway by SQL default. A sort
                ' value not listed adds no ORDER BY at all.
                Select Case vlngSortOrder
                    Case TorteTecSortEmployeeField.qgSortStaffNo
                        strSelection = strSelection & " ORDER BY " & " strStaffNo ASC"
                    Case TorteTecSortEmployeeField.qgSortStaffName
                        strSelection = strSelection & " ORDER BY " & " strSurname, strForenames ASC"
                    Case TorteTecSortEmployeeField.qgSortPayBookNo
                        strSelection = strSelection & " ORDER BY " & " lngLastTaxWM, strStaffNo ASC"
                    Case TorteTecSortEmployeeField.qgSortPayBookName
                        strSelection = strSelection & " ORDER BY " & " lngLastTaxWM, strSurname, strForenames ASC"

                End Select
            End If


            ' Nothing has touched the database yet; the statement runs only inside
            ' QtacGetRecordset below.
            .CommandText = strSelection
        End With


        'Get the recordset.
        rstEmployees = New ADODB.Recordset
        ' The lock type is set before the recordset is handed to the data-access object, which
        ' opens it.
        rstEmployees.LockType = LockTypeEnum.adLockReadOnly

        ' Opens cmdTorteTec into rstEmployees. The Boolean result both gates the copy and becomes
        ' this function's return value.
        blnOK = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstEmployees, 1)

        ' On False the caller's collection is left exactly as it was passed in.
        If blnOK = True Then
            'Copy the recordset to the collection.
            CopyEmployeesForCompanyRstToColl(rstEmployees, rcolEmployeeList, vlngGroupByLevel)
        End If

        ' Releases both ADO references once the rows have been copied out.
        cmdTorteTec = Nothing
        rstEmployees = Nothing

        ' Only the data-access flag is returned; the copy routine's outcome does not change it
        ' here.
        TorteTecSelectEmployeesForCompany = blnOK

' Shared exit point for the normal path and after error handling.
ProcExit:
        Exit Function

ProcErr:
        With Err
            ' Only errors whose Source equals the application title, compared case-insensitively,
            ' are relabelled with this method's name; errors from other components keep their own
            ' Source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompany"
            End If
            ' Raise passes the error to the caller with the same number and description, so a
            ' failure surfaces as an error rather than as a False result.
            .Raise(.Number, .Source, .Description)
        End With
        GoTo ProcExit
    End Function

    ''' <summary>
    ''' Same pipeline as the per-company query but across all companies. It has no company, section
    ''' or worker-type filter and joins tables with commas plus WHERE conditions. Every sort starts
    ''' with tblCompany.strClientNumber, so each company's employees stay together in the result.
    ''' </summary>
    Function TorteTecSelectGlobalEmployees(ByVal vblnQPayMode As Boolean, _
                                       ByRef rcolEmployeeList As clsEmployeesForCompanys, _
                                       Optional ByVal vlngPKUser As Integer = 0, _
                                       Optional ByVal vlngSortOrder As TorteTecSortEmployeeField = TorteTecSortEmployeeField.qgSortStaffName, _
                                       Optional ByVal vblnIncludeLeavers As Boolean = True, _
                                       Optional ByVal vlngSearchField As TorteTecSearchField = TorteTecSearchField.qgSearchFieldNone, _
                                       Optional ByVal vlngSearchComparison As TorteTecSearchComparison = TorteTecSearchComparison.qgSearchComparisonNone, _
                                       Optional ByVal vstrSearchValue As String = "", _
                                       Optional ByVal vlngWhereLevel1Field As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone, _
                                       Optional ByVal vlngWhereLevel1Value As Integer = -1, _
                                       Optional ByVal vlngWhereLevel2Field As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone, _
                                       Optional ByVal vlngWhereLevel2Value As Integer = -1, _
                                       Optional ByVal vlngWhereLevel3Field As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone, _
                                       Optional ByVal vlngWhereLevel3Value As Integer = -1, _
                                       Optional ByVal vlngGroupByLevel As qgDisplayLevelsEnum = qgDisplayLevelsEnum.qgDisplayLevelNone) As Boolean

        Dim lngSearchLen As Integer


        ' Set to 1 in QPay mode and 0 otherwise, then written into the blnQPayMode test.
        Dim intUserEmployee As Integer
        Dim blnOK As Boolean

        Dim cmdTorteTec As New ADODB.Command
        Dim strSelection As String = ""
        ' Has no initial value, but both leaver branches assign it before it is first used.
        Dim strWhere As String
        Dim rstEmployees As ADODB.Recordset
        Dim strLevelField As String = ""
        Dim strSearchField As String = ""


        On Error GoTo ProcErr


        'set the timeout to whatever was passed in. (zero = forever)
        cmdTorteTec.CommandTimeout = TimeDelay

        With cmdTorteTec
            'set the command object's connection to the passed controller.
            .ActiveConnection = mcnnTorteTec

            'Plain SQL text.
            .CommandType = ADODB.CommandTypeEnum.adCmdText


            'Set up the search field...
            If vlngSearchField <> TorteTecSearchField.qgSearchFieldNone Then
                ' Same search-column mapping as the per-company query.
                Select Case vlngSearchField
                    Case TorteTecSearchField.qgSearchSurname
                        strSearchField = "strSurname"
                    Case TorteTecSearchField.qgSearchForenames
                        strSearchField = "strForenames"
                    Case TorteTecSearchField.qgSearchTaxCode
                        strSearchField = "strCurTaxCode"
                    Case TorteTecSearchField.qgSearchPostCode
                        strSearchField = "tblEmployee.strPostCode"
                    Case TorteTecSearchField.qgSearchNINo
                        strSearchField = "strNINumber"
                    Case TorteTecSearchField.qgSearchStaffNo
                        strSearchField = "strStaffNo"
                    Case TorteTecSearchField.qgSearchPayFrequency
                        strSearchField = "strPayFrequency"
                    Case TorteTecSearchField.qgSearchTradingName
                        strSearchField = "strTradingName"
                    Case TorteTecSearchField.qgSearchCompanyRegNumber
                        strSearchField = "strCompanyRegistrationNumber"
                    Case TorteTecSearchField.qgSearchIRPRNumber
                        strSearchField = "strIRPRNumber"
                End Select
            End If


            'means using a group
            'add the primary key field to the query.
            If vlngGroupByLevel <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
                ' Grouped mode here selects only the level key column, with no name column, and
                ' passes the level on to the copy routine.
                Select Case vlngGroupByLevel

                    Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                        strSelection = "SELECT lngFKDivision"
                    Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                        strSelection = "SELECT lngFKDepartment"
                    Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                        strSelection = "SELECT lngFKLocation"
                End Select

            Else
                'not grouped, bring back array members (ie. Data fields)
                strSelection = "SELECT lngPKEmployee, lngFKLUTitle, lngFKLUPayrollStatus, lngFKDivision, lngFKDepartment, lngFKLocation, lngFKCompany, " & _
                                " strStaffNo, strSurname, strForenames, strCurTaxCode, strNINumber, lngLastPayWM, lngLastTaxWM, lngLastPayStatus, lngStartPayWM , blnFPSSubmitted, " & _
                                " tblEmployee.strPostCode, lngGender, tblEmployee.blnLocked, tblEmployee.dtmLockedDate, tblEmployee.strLockedBy, " & _
                                "tblLUPayFrequency.strPayFrequency, tblLUPayrollStatus.strPayrollstatus, tblemployee.strNotes, tblemployee.blnSubcontractor "
            End If


            ' Both branches produce the same FROM text; only intUserEmployee differs. No
            ' tblUserEmployee is involved, so results are not limited to one user.
            If vblnQPayMode = True Then

                strSelection = strSelection & " FROM tblEmployee, tblCompany,  "
                intUserEmployee = 1
            Else
                strSelection = strSelection & " FROM tblEmployee, tblCompany, "
                intUserEmployee = 0
            End If

            ' The comma-listed tables are joined by these WHERE equalities on payroll status, pay
            ' frequency and company.
            strSelection = strSelection & " tblLUPayFrequency, tblLUPayrollStatus WHERE" & _
                        " tblEmployee.lngFKLUPayrollStatus = tblLUPayrollStatus.lngPKLUPayrollStatus AND" & _
                        " tblEmployee.lngFKLUPayFrequency =" & _
                        " tblLUPayFrequency.lngPKLUPayFrequency AND " & _
                                " blnQPayMode = " & intUserEmployee & _
                                " AND tblCompany.lngPKCompany = tblEmployee.lngFKCompany "

            If vblnIncludeLeavers Then
                ' "1=1" is always true, so the following " AND " stays valid when leavers are
                ' included.
                strWhere = "1=1"
            Else
                strWhere = "(tblLUPayrollStatus.strPayrollstatus <> 'Left' AND " & _
                        "tblLUPayrollStatus.strPayrollstatus <> 'Deceased')"
            End If
            ' Unlike the per-company version, the leavers condition is always appended, either as
            ' the status test or as 1=1.
            strSelection = strSelection & " AND " & strWhere

            'Add the where clause that display levels provide.
            If vlngSearchComparison <> TorteTecSearchComparison.qgSearchComparisonNone Then
                ' When no comparison is chosen, strWhere keeps the leavers condition or 1=1, so
                ' the unconditional append below repeats a condition already present and the
                ' result is unchanged.
                Select Case vlngSearchComparison
                    Case TorteTecSearchComparison.qgSearchComparisonEquals
                        strWhere = strSearchField & " = '" & Replace(vstrSearchValue, "'", "''") & "'"

                    Case TorteTecSearchComparison.qgSearchComparisonStarts
                        strWhere = strSearchField & " LIKE '" & Replace(vstrSearchValue, "'", "''") & "%'"

                    Case TorteTecSearchComparison.qgSearchComparisonContains
                        strWhere = strSearchField & " LIKE '%" & Replace(vstrSearchValue, "'", "''") & "%'"

                    Case TorteTecSearchComparison.qgSearchComparisonEnds
                        lngSearchLen = Len(Trim(vstrSearchValue))
                        ' Same ends-with rule as the per-company query: compares the last N
                        ' characters, N being the length of the trimmed value.
                        strWhere = "RIGHT(" & strSearchField & "," & CStr(lngSearchLen) & ")='" & Replace(Trim(vstrSearchValue), "'", "''") & "'"

                End Select
            End If
            strSelection = strSelection & " AND " & strWhere

            'Add the where clause that display levels provide.
            If vlngWhereLevel1Field <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
                ' Level filters work as in the per-company query, comparing the employee's foreign
                ' key to the given integer.
                Select Case vlngWhereLevel1Field
                    Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                        strLevelField = "lngFKDivision"
                    Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                        strLevelField = "lngFKDepartment"
                    Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                        strLevelField = "lngFKLocation"
                End Select
                strSelection = strSelection & " AND " & strLevelField & " = " & vlngWhereLevel1Value
            End If
            'Add the where clause that display levels provide.
            If vlngWhereLevel2Field <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
                Select Case vlngWhereLevel2Field
                    Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                        strLevelField = "lngFKDivision"
                    Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                        strLevelField = "lngFKDepartment"
                    Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                        strLevelField = "lngFKLocation"
                End Select
                strSelection = strSelection & " AND " & strLevelField & " = " & vlngWhereLevel2Value
            End If
            'Add the where clause that display levels provide.
            If vlngWhereLevel3Field <> qgDisplayLevelsEnum.qgDisplayLevelNone Then
                Select Case vlngWhereLevel3Field
                    Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                        strLevelField = "lngFKDivision"
                    Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                        strLevelField = "lngFKDepartment"
                    Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                        strLevelField = "lngFKLocation"
                End Select
                strSelection = strSelection & " AND " & strLevelField & " = " & vlngWhereLevel3Value
            End If

            ' Sorting by client number first keeps each company's employees together before the
            ' chosen field orders them; a sort value not listed adds no ORDER BY.
            Select Case vlngSortOrder
                Case TorteTecSortEmployeeField.qgSortStaffNo
                    strSelection = strSelection & " ORDER BY tblCompany.strClientNumber, " & "strStaffNo ASC"
                Case TorteTecSortEmployeeField.qgSortStaffName
                    strSelection = strSelection & " ORDER BY tblCompany.strClientNumber, " & "strSurname, strForenames ASC"
                Case TorteTecSortEmployeeField.qgSortPayBookNo
                    strSelection = strSelection & " ORDER BY tblCompany.strClientNumber, " & "lngLastTaxWM, strStaffNo ASC"
                Case TorteTecSortEmployeeField.qgSortPayBookName
                    strSelection = strSelection & " ORDER BY tblCompany.strClientNumber, " & "lngLastTaxWM, strSurname, strForenames ASC"
            End Select

            .CommandText = strSelection
        End With


        'Get the recordset.
        rstEmployees = New ADODB.Recordset
        rstEmployees.LockType = LockTypeEnum.adLockReadOnly

        ' As in the per-company query, the data-access result gates the copy and is the return
        ' value.
        blnOK = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstEmployees, 1)


        If blnOK = True Then
            'Copy the recordset to the collection.
            CopyEmployeesForCompanyRstToColl(rstEmployees, rcolEmployeeList, vlngGroupByLevel)
        End If

        cmdTorteTec = Nothing
        rstEmployees = Nothing

        TorteTecSelectGlobalEmployees = blnOK

ProcExit:
        Exit Function

ProcErr:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectGlobalEmployees"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        GoTo ProcExit
    End Function

    ''' <summary>
    ''' Returns employees whose payroll status is 'Deceased' and who have a tblPay row with lngPayWM
    ''' between vlngPayWmFrom and vlngPayWMTo, both ends included. The result has one row per
    ''' matching pay row, so an employee with three pay rows in the range appears three times.
    ''' </summary>
    Function TorteTecSelectDeceasedEmployees(ByRef rcolEmployees As clsEmployees, ByVal vlngPayWmFrom As Integer, ByVal vlngPayWMTo As Integer, ByVal vblnAlreadyPrinted As Boolean, ByVal vlngPKEmployee As Integer, ByVal vstrCompany As String) As Boolean

        On Error GoTo ProcErr

        Dim blnOK As Boolean

        Dim cmdTorteTec As New ADODB.Command
        'set the timeout to whatever was passed in. (zero = forever)
        cmdTorteTec.CommandTimeout = TimeDelay

        Dim rstEmployees As ADODB.Recordset
        Dim strPrintFilter As String
        Dim strEmpFilter As String
        Dim strSQL As String

        With cmdTorteTec

            ' With vblnAlreadyPrinted True there is no print filter. With False, only pay rows
            ' whose blnP45Printed is not 1 are kept, and a NULL flag also fails that test.
            If vblnAlreadyPrinted Then
                strPrintFilter = ""
            Else
                strPrintFilter = " AND tblPay.blnP45Printed <> 1 "
            End If

            ' Both -1 and 0 mean no employee filter.
            If vlngPKEmployee = -1 Or vlngPKEmployee = 0 Then
                strEmpFilter = ""
            Else
                strEmpFilter = " and tblPay.lngFKEmployee = " & CStr(vlngPKEmployee)
            End If

            If vstrCompany.Length > 0 Then
                ' A non-empty company list replaces the employee filter rather than adding to it,
                ' so when both are given only the company filter applies. The IDs become integer
                ' parameters on cmdTorteTec, and a non-integer entry makes the parse throw, which
                ' is routed to ProcErr.
                strEmpFilter = " and tblEmployee.lngFKCompany IN  (" & AppendIdListParameters(cmdTorteTec, vstrCompany) & ") "

            End If

            'set the command object's connection to the passed controller.
            .ActiveConnection = mcnnTorteTec

            'Plain SQL text.
            .CommandType = ADODB.CommandTypeEnum.adCmdText

            ' The ? placeholders inside strEmpFilter are the only ones in this statement, so ADO
            ' binds them by position to the company parameters appended above. The range and
            ' employee values are concatenated as text.
            strSQL = "SELECT tblLUPayrollStatus.strPayrollStatus, tblPay.blnP45Printed, tblEmployee.*, tblPay.lngPayWM " & _
            "FROM tblLUPayrollStatus INNER JOIN (tblEmployee INNER JOIN tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee) ON tblLUPayrollStatus.lngPKLUPayrollStatus = tblEmployee.lngFKLUPayrollStatus " & _
            "WHERE tblLUPayrollStatus.strPayrollStatus='Deceased' " & strPrintFilter & _
            "AND tblPay.lngPayWM Between " & CStr(vlngPayWmFrom) & " And " & CStr(vlngPayWMTo) & strEmpFilter

            .CommandText = strSQL

        End With

        'Get the recordset.
        rstEmployees = New ADODB.Recordset
        rstEmployees.LockType = LockTypeEnum.adLockReadOnly

        blnOK = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstEmployees, 1)

        ' Unlike the company queries, the copy routine's result replaces blnOK here, so a failed
        ' copy also makes the function return False.
        If blnOK = True Then
            'Copy the recordset to the collection.
            blnOK = CopyRstToCollForEmployee(rstEmployees, rcolEmployees)
        End If

        cmdTorteTec = Nothing
        rstEmployees = Nothing

        TorteTecSelectDeceasedEmployees = blnOK

ProcExit:
        Exit Function
ProcErr:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectDeceasedEmployees"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        GoTo ProcExit

    End Function


    ''' <summary>
    ''' Loads full tblEmployee rows for a comma-separated list of integer keys. "4, 17,22", for
    ''' example, becomes three integer parameters and "in ( ?,?,? )". Returns the data-access flag;
    ''' the copy result is not checked.
    ''' </summary>
    Function TorteTecSelectEmployeesFromInClause(ByVal vstrEmployeeInClause As String, ByRef rcolEmployees As clsEmployees) As Boolean

        Dim blnOK As Boolean = True


        On Error GoTo ProcErr

        Dim cmdTorteTec As New ADODB.Command


        'set the timeout to whatever was passed in. (zero = forever)
        cmdTorteTec.CommandTimeout = TimeDelay

        Dim blnQTACGetRecordsetResult As Boolean
        Dim rstEmployees As ADODB.Recordset
        Dim strSQL As String

        With cmdTorteTec
            'set the command object's connection to the passed controller.
            .ActiveConnection = mcnnTorteTec

            'Plain SQL text.
            .CommandType = ADODB.CommandTypeEnum.adCmdText

            ' The list is parsed by AppendIdListParameters, so only integer values reach the SQL.
            ' An empty string or a non-numeric entry throws during parsing, and ProcErr re-raises
            ' that error.
            strSQL = "SELECT * from tblEmployee " & " WHERE tblEmployee.lngPKEmployee  in ( " & AppendIdListParameters(cmdTorteTec, vstrEmployeeInClause) & " )"

            .CommandText = strSQL

        End With


        'Get the recordset.
        rstEmployees = New ADODB.Recordset
        rstEmployees.LockType = LockTypeEnum.adLockReadOnly

        blnQTACGetRecordsetResult = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstEmployees, 1)

        ' The copy runs only when the data-access call succeeded; its own return value is ignored.
        If blnQTACGetRecordsetResult = True Then
            'Copy the recordset to the collection.
            CopyRstToCollForEmployee(rstEmployees, rcolEmployees)
        End If

        cmdTorteTec = Nothing
        rstEmployees = Nothing

        TorteTecSelectEmployeesFromInClause = blnQTACGetRecordsetResult

ProcExit:
        Exit Function

ProcErr:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesFromInClause"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        GoTo ProcExit
    End Function


    ''' <summary>
    ''' Splits the text on commas and parses each trimmed piece as an Integer. For each one it
    ''' appends an unnamed 4-byte adInteger input parameter, then returns one "?" per ID joined by
    ''' commas: "5, 9" gives parameters 5 and 9 and returns "?,?". Parameters are appended in list
    ''' order and ADO binds ? by position, so callers must place the returned text where its
    ''' placeholders line up with these parameters.
    ''' </summary>
    Private Function AppendIdListParameters(ByVal vcmdTorteTec As ADODB.Command, ByVal vstrIdList As String) As String
        Dim strPlaceholders As String = ""
        For Each strId As String In vstrIdList.Split(","c)
            ' Trimming allows spaces around commas. An empty piece, as in "5,,9", or a number
            ' outside Integer range throws, and this helper does not catch the error.
            Dim lngId As Integer = Integer.Parse(strId.Trim())
            vcmdTorteTec.Parameters.Append(vcmdTorteTec.CreateParameter("", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, lngId))
            ' A comma is added only between placeholders, so a single ID returns just "?".
            If strPlaceholders.Length > 0 Then
                strPlaceholders = strPlaceholders & ","
            End If
            strPlaceholders = strPlaceholders & "?"
        Next
        Return strPlaceholders
    End Function


    ''' <summary>
    ''' Fetches one employee by key, only if that employee belongs to vlngFKCompany. A key from
    ''' another company returns no rows, and an empty recordset is still passed to the copy routine.
    ''' </summary>
    Function TorteTecSelectEmployeesForBatch(ByVal vlngFKCompany As Integer, _
                                          ByVal vlngFKEmployee As Integer, _
                                       ByRef rcolEmployeeList As clsEmployeesForCompanys) As Boolean

        On Error GoTo ProcErr

        Dim blnOK As Boolean

        Dim cmdTorteTec As New ADODB.Command
        'set the timeout to whatever was passed in. (zero = forever)
        cmdTorteTec.CommandTimeout = TimeDelay

        Dim rstEmployees As ADODB.Recordset
        Dim strSelection As String


        With cmdTorteTec
            'set the command object's connection to the passed controller.
            .ActiveConnection = mcnnTorteTec

            'Plain SQL text.
            .CommandType = ADODB.CommandTypeEnum.adCmdText

            'duff code. just grabbed enough fields to make the recordset object in the
            'DA...
            strSelection = "SELECT lngPKEmployee, " & _
                                " strStaffNo, strSurname, strForenames, strTradingName, strPartnershipName " & _
                        " from tblEmployee  " & _
                        " WHERE tblEmployee.lngPKEmployee = " & vlngFKEmployee & _
                        " AND lngFKCompany = " & vlngFKCompany

            .CommandText = strSelection
        End With


        'Get the recordset.
        rstEmployees = New ADODB.Recordset
        rstEmployees.LockType = LockTypeEnum.adLockReadOnly

        ' The data-access flag gates the copy and is the function's return value.
        blnOK = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstEmployees, 1)

        If blnOK = True Then
            'Copy the recordset to the collection.
            CopyEmployeesForBatchRstToColl(rstEmployees, rcolEmployeeList)


        End If

        cmdTorteTec = Nothing
        rstEmployees = Nothing

        TorteTecSelectEmployeesForBatch = blnOK

ProcExit:
        Exit Function

ProcErr:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForBatch"
            End If
            .Raise(.Number, .Source, .Description)
        End With
        GoTo ProcExit

    End Function

End Class
