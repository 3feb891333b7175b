' Runs database queries that collect rows marked for polling, set a correlation ID across a
' company's rows, and find companies by tax district and tax reference. Each method builds an ADO
' Command on the class's shared connection mcnnTorteTec with the shared timeout TimeDelay. It
' passes the command to mobjQtacDA to fill a recordset or to execute it. It then either copies the
' rows into a caller-supplied collection through a CopyRstToCollFor... helper or reads values into
' ByRef arguments. Each method returns a Boolean for the normal outcome, but runtime errors are
' re-raised with the method's name as their source rather than turned into False.
Option Strict Off
Option Explicit On

Imports GALNETECDA
Imports GalneRen
Imports ADODB
Imports Microsoft.VisualBasic

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Fills rcolEmployees with employees whose strP46PenStatus is 'P', either for one company or,
    ''' when vlngPKCompany is -1, for every company. The result is False if either the fetch or the
    ''' copy into the collection reports failure.
    ''' </summary>
    Public Function TorteTecSelectP46PensionforPolling(ByRef rcolEmployees As clsEmployees, ByVal vlngPKCompany As Integer) As Boolean

        Dim rsTemp As ADODB.Recordset
        Dim cmdTemp As ADODB.Command
        Dim strSQL As String
        Dim lngCount As Integer
        Dim blnOK As Boolean

        On Error GoTo ErrorTrap

        ' Opens a keyset cursor with read-only locking, and takes the cursor location from the
        ' class-wide CursorLocationProperty, so every select in this class opens its recordset the
        ' same way.
        rsTemp = New ADODB.Recordset
        With rsTemp
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        ' tblEmployee.lngFKCompany is selected again after tblEmployee.*, so this recordset
        ' carries the same extra company column as the joined queries below.
        strSQL = "SELECT tblEmployee.*, tblEmployee.lngFKCompany " & _
                 "FROM tblEmployee " & _
                 "WHERE tblEmployee.strP46PenStatus='P' "

        ' -1 is the all-companies sentinel. Any other value, for example 12, appends " and
        ' tblEmployee.lngFKCompany = 12" to the WHERE clause. Because the argument is an Integer,
        ' only digits and a sign can reach the SQL text.
        If vlngPKCompany <> -1 Then strSQL = strSQL & " and tblEmployee.lngFKCompany = " & vlngPKCompany

        With cmdTemp
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = strSQL
            .CommandType = ADODB.CommandTypeEnum.adCmdText
        End With

        ' The copy runs only after a successful fetch, so blnOK ends False if either step fails,
        ' and this method adds nothing to the collection when the fetch fails.
        blnOK = mobjQtacDA.QtacGetRecordset(cmdTemp, rsTemp, 1)
        If blnOK Then
            blnOK = CopyRstToCollForEmployee(rsTemp, rcolEmployees)
        End If

        cmdTemp = Nothing
        rsTemp = Nothing

        TorteTecSelectP46PensionforPolling = blnOK
        Exit Function

' Errors whose Source is this application's title get this method's name as Source instead, so the
' re-raised error shows where it happened; errors from ADO or other components keep their own
' source. Because the error is re-raised, callers get an exception instead of a False result, and
' the cleanup above is skipped.
ErrorTrap:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectP46PensionforPolling"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Fills rcolPreviousEmployments with previous-employment rows whose strP453Status is 'P', each
    ''' tagged with its employee's company. A vlngPKCompany of -1 means all companies.
    ''' </summary>
    Public Function TorteTecSelectP453forPolling(ByRef rcolPreviousEmployments As clsPreviousEmployments, ByVal vlngPKCompany As Integer) As Boolean

        Dim rsTemp As ADODB.Recordset
        Dim cmdTemp As ADODB.Command
        Dim strSQL As String
        Dim lngCount As Integer
        Dim blnOK As Boolean

        On Error GoTo ErrorTrap

        rsTemp = New ADODB.Recordset
        With rsTemp
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        ' Although written as a LEFT JOIN, the WHERE test on tblPreviousEmployment.strP453Status
        ' drops employees that have no previous-employment row, because their status is NULL. Only
        ' matched rows come back.
        strSQL = "SELECT tblPreviousEmployment.*, tblEmployee.lngFKCompany " & _
                 "FROM tblEmployee " & _
                 "LEFT JOIN tblPreviousEmployment ON tblEmployee.lngPKEmployee = tblPreviousEmployment.lngFKEmployee " & _
                 "WHERE tblPreviousEmployment.strP453Status='P' "

        If vlngPKCompany <> -1 Then strSQL = strSQL & " and tblEmployee.lngFKCompany = " & vlngPKCompany

        With cmdTemp
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = strSQL
            .CommandType = ADODB.CommandTypeEnum.adCmdText
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdTemp, rsTemp, 1)
        If blnOK Then
            blnOK = CopyRstToCollForPreviousEmployment(rsTemp, rcolPreviousEmployments)
        End If

        cmdTemp = Nothing
        rsTemp = Nothing

        TorteTecSelectP453forPolling = blnOK
        Exit Function

' Uses the same error handling as the P46 pension query: errors from this application get this
' method's name as Source before being re-raised.
ErrorTrap:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectP453forPolling"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Has the same shape as the P453 query, but reads tblP46ExPatDeclaration filtered on
    ''' strP46ExPatStatus and copies through CopyRstToCollForP46ExPatDeclaration.
    ''' </summary>
    Public Function TorteTecSelectP46ExpatforPolling(ByRef rcolP46ExPatDeclarations As clsP46ExPatDeclarations, ByVal vlngPKCompany As Integer) As Boolean

        Dim rsTemp As ADODB.Recordset
        Dim cmdTemp As ADODB.Command
        Dim strSQL As String
        Dim lngCount As Integer
        Dim blnOK As Boolean

        On Error GoTo ErrorTrap

        'Open recordset
        rsTemp = New ADODB.Recordset
        With rsTemp
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'initialise command object
        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        ' As with the P453 query, filtering on the joined table's status means only employees that
        ' have a declaration row with status 'P' are returned.
        strSQL = "SELECT tblP46ExPatDeclaration.*, tblEmployee.lngFKCompany " & _
                 "FROM tblEmployee " & _
                 "LEFT JOIN tblP46ExPatDeclaration ON tblEmployee.lngPKEmployee = tblP46ExPatDeclaration.lngFKEmployee " & _
                 "WHERE tblP46ExPatDeclaration.strP46ExPatStatus='P' "

        If vlngPKCompany <> -1 Then strSQL = strSQL & " and tblEmployee.lngFKCompany = " & vlngPKCompany

        With cmdTemp
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = strSQL
            .CommandType = ADODB.CommandTypeEnum.adCmdText
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdTemp, rsTemp, 1)
        If blnOK Then
            blnOK = CopyRstToCollForP46ExPatDeclaration(rsTemp, rcolP46ExPatDeclarations)
        End If

        cmdTemp = Nothing
        rsTemp = Nothing

        TorteTecSelectP46ExpatforPolling = blnOK
        Exit Function

ErrorTrap:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectP46ExPatforPolling"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Returns P46 declaration rows with strP46Status 'P', together with each row's company, for
    ''' one company or for all when vlngPKCompany is -1. The result is False if the fetch or the
    ''' copy into rcolP46Declarations fails.
    ''' </summary>
    Public Function TorteTecSelectP46forPolling(ByRef rcolP46Declarations As clsP46Declarations, ByVal vlngPKCompany As Integer) As Boolean

        Dim rsTemp As ADODB.Recordset
        Dim cmdTemp As ADODB.Command
        Dim strSQL As String
        Dim lngCount As Integer
        Dim blnOK As Boolean

        On Error GoTo ErrorTrap

        'Open recordset
        rsTemp = New ADODB.Recordset
        With rsTemp
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'initialise command object
        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        strSQL = "SELECT tblP46Declaration.*, tblEmployee.lngFKCompany " & _
                 "FROM tblEmployee " & _
                 "LEFT JOIN tblP46Declaration ON tblEmployee.lngPKEmployee = tblP46Declaration.lngFKEmployee " & _
                 "WHERE tblP46Declaration.strP46Status='P' "

        If vlngPKCompany <> -1 Then strSQL = strSQL & " and tblEmployee.lngFKCompany = " & vlngPKCompany

        With cmdTemp
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = strSQL
            .CommandType = ADODB.CommandTypeEnum.adCmdText
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdTemp, rsTemp, 1)
        If blnOK Then
            blnOK = CopyRstToCollForP46Declaration(rsTemp, rcolP46Declarations)
        End If

        cmdTemp = Nothing
        rsTemp = Nothing

        TorteTecSelectP46forPolling = blnOK
        Exit Function

ErrorTrap:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectP46forPolling"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    ''' <summary>
    ''' Sets lngFKP38ACorrelationID to vlngFKP38ACorrelationID through qryViewP38ACorrelationIDBulk
    ''' and reports the number of rows changed in rlngRecordsAffected. It returns False when no row
    ''' was updated, even if the command itself ran.
    ''' </summary>
    Public Function TorteTecUpdateP38ACorrelationIDBulk(ByVal vlngFKCompany As Integer, ByVal vlngFKP38ACorrelationID As Integer, ByRef rlngRecordsAffected As Integer, ByVal vlngResubP38ACorrelationID As Integer) As Boolean

        Dim cmdTemp As ADODB.Command
        Dim rsTemp As ADODB.Recordset
        Dim blnOK As Boolean
        Dim strSQL As String

        On Error GoTo ErrorTrap

        'initialise command object
        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        With cmdTemp
            .let_ActiveConnection(mcnnTorteTec)
            .CommandType = ADODB.CommandTypeEnum.adCmdText
        End With

        ' The base set is the company's rows with blnBlank=1 that have no strEOYP38ACorreleationID
        ' yet. The company and the new ID are Integers concatenated into the SQL text.
        strSQL = "UPDATE qryViewP38ACorrelationIDBulk " & _
                 " SET qryViewP38ACorrelationIDBulk.lngFKP38ACorrelationID = " & vlngFKP38ACorrelationID & _
                 " WHERE qryViewP38ACorrelationIDBulk.lngFKCompany= " & vlngFKCompany & " AND qryViewP38ACorrelationIDBulk.blnBlank=1" & _
                 " AND qryViewP38ACorrelationIDBulk.strEOYP38ACorreleationID Is Null"

        ' Any value other than -1 adds an OR branch. Since AND binds tighter than OR, that branch
        ' is a separate set: the company's rows that already carry the earlier ID. For example,
        ' new ID 9, resubmission ID 7 and company 3 update company 3's blank, unassigned rows and
        ' also move its rows from 7 to 9. The company test is repeated inside the parentheses
        ' because the OR branch does not inherit the first condition.
        If vlngResubP38ACorrelationID <> -1 Then
            strSQL = strSQL & " OR (qryViewP38ACorrelationIDBulk.lngFKP38ACorrelationID = " & vlngResubP38ACorrelationID & _
                                              " AND qryViewP38ACorrelationIDBulk.lngFKCompany= " & vlngFKCompany & ")"
        End If

        cmdTemp.CommandText = strSQL

        rsTemp = New ADODB.Recordset

        ' QtacExecuteCommand fills rlngRecordsAffected, which the check below then reads.
        blnOK = mobjQtacDA.QtacExecuteCommand(cmdTemp, rlngRecordsAffected, "")

        cmdTemp = Nothing
        rsTemp = Nothing

        ' Zero affected rows overrides a successful execute. For example, a company with no blank
        ' unassigned rows and no rows under the resubmission ID gives False.
        If rlngRecordsAffected = 0 Then
            blnOK = False
        End If

        TorteTecUpdateP38ACorrelationIDBulk = blnOK
        Exit Function

ErrorTrap:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateP38ACorrelationIDBulk"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Counts open companies (blnClosed = 0) that have the given tax district and tax reference,
    ''' and returns the count in rlngRecordsReturned. Judging uniqueness from that count is left to
    ''' the caller. No company is excluded, so an existing company's own record counts as one. The
    ''' Boolean is only the fetch result.
    ''' </summary>
    Public Function TorteTecTaxOfficePAYEUnique(ByVal vlngTaxDistrict As Integer, ByVal vstrTaxRef As String, ByRef rlngRecordsReturned As Integer) As Boolean

        Dim cmdTemp As ADODB.Command
        Dim rsTemp As ADODB.Recordset
        Dim lngRecords As Integer
        Dim strSQL As String
        Dim blnOK As Boolean

        On Error GoTo ErrorTrap

        'initialise command object
        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        With cmdTemp
            .let_ActiveConnection(mcnnTorteTec)
            .CommandType = ADODB.CommandTypeEnum.adCmdText
        End With

        ' Single quotes in the tax reference are doubled, so a reference such as AB'12 appears as
        ' 'AB''12' in the SQL and stays a single string literal.
        strSQL = "SELECT tblCompany.lngFKTaxDistrict, tblCompany.strTaxRef " & _
             "From tblCompany WHERE tblCompany.lngFKTaxDistrict= " & vlngTaxDistrict & _
                 " AND tblCompany.strTaxRef= '" & Replace(vstrTaxRef, "'", "''") & "'" & _
                 "AND tblCompany.blnClosed = 0"

        cmdTemp.CommandText = strSQL

        rsTemp = New ADODB.Recordset

        blnOK = mobjQtacDA.QtacGetRecordset(cmdTemp, rsTemp, 1)
        cmdTemp = Nothing

        ' Both EOF and BOF being true means there are no rows, so the count is 0. Otherwise each
        ' row is counted by walking from the first to EOF; for example, two matching companies
        ' give 2.
        If rsTemp.EOF And rsTemp.BOF Then
            lngRecords = 0
        Else
            rsTemp.MoveFirst()
            Do While Not (rsTemp.EOF)
                lngRecords = lngRecords + 1
                rsTemp.MoveNext()
            Loop
        End If
        rlngRecordsReturned = lngRecords

        cmdTemp = Nothing
        rsTemp = Nothing

        TorteTecTaxOfficePAYEUnique = blnOK
        Exit Function

ErrorTrap:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecTaxOfficePAYEUnique"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Looks for another open company with the same tax district and a non-blank tax reference,
    ''' excluding the company whose key arrives in rlngExistingCompanyPK. On a match it returns True
    ''' and overwrites rlngExistingCompanyPK and rstrExistingCommpany; with no match it returns
    ''' False and leaves both arguments as they were.
    ''' </summary>
    Public Function ReturnCompanyWithSameTaxPAYE(ByVal vlngTaxDistrict As Integer, ByVal vstrTaxRef As String, ByRef rstrExistingCommpany As String, ByRef rlngExistingCompanyPK As Integer) As Boolean
        Dim cmdTemp As ADODB.Command
        Dim rsTemp As ADODB.Recordset
        Dim strSQL As String
        Dim lngRecords As Integer
        Dim blnOK As Boolean
        Dim lngTempCompanyPK As Integer

        On Error GoTo ErrorTrap

        'initialise command object
        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        lngTempCompanyPK = rlngExistingCompanyPK

        With cmdTemp
            .let_ActiveConnection(mcnnTorteTec)
            .CommandType = ADODB.CommandTypeEnum.adCmdText
        End With


        ' rlngExistingCompanyPK goes into the SQL here, before the loop below can overwrite it.
        ' The strTaxRef <> '' test keeps companies whose tax reference is blank from matching each
        ' other.
        strSQL = "SELECT tblCompany.lngFKTaxDistrict, tblCompany.strTaxRef,tblCompany.lngPKCompany,tblCompany.strCompanyName " & _
             "From tblCompany WHERE tblCompany.lngFKTaxDistrict= " & vlngTaxDistrict & _
                 " AND tblCompany.strTaxRef= '" & Replace(vstrTaxRef, "'", "''") & "'" & _
                 "AND tblCompany.blnClosed = 0 AND tblCompany.lngPKCompany <> " & rlngExistingCompanyPK & _
                 " AND tblCompany.strTaxRef <> ''"

        cmdTemp.CommandText = strSQL


        rsTemp = New ADODB.Recordset

        blnOK = mobjQtacDA.QtacGetRecordset(cmdTemp, rsTemp, 1)
        cmdTemp = Nothing

        ' The fetch result is replaced here, so the return value depends only on whether any row
        ' came back.
        If rsTemp.EOF And rsTemp.BOF Then
            lngRecords = 0
            blnOK = False
        Else
            rsTemp.MoveFirst()
            ' Each row overwrites the ByRef outputs, so with several matches the last row read
            ' wins. With no ORDER BY, which row that is has no fixed rule.
            Do While Not (rsTemp.EOF)
                rlngExistingCompanyPK = rsTemp.Fields("lngPKCompany").Value
                rstrExistingCommpany = rsTemp.Fields("strCompanyName").Value
                lngRecords = lngRecords + 1
                rsTemp.MoveNext()
            Loop
            blnOK = True
        End If


        cmdTemp = Nothing
        rsTemp = Nothing

        ReturnCompanyWithSameTaxPAYE = blnOK
        Exit Function


ErrorTrap:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.ReturnCompanyWithSameTaxPAYE"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Finds the key of the section named '(None)' and returns it in rlngSectionPK. If no such
    ''' section exists, it returns False and leaves the argument unchanged.
    ''' </summary>
    Public Function ReturnNoneSectionPK(ByRef rlngSectionPK As Integer) As Boolean
        Dim cmdTemp As ADODB.Command
        Dim rsTemp As ADODB.Recordset
        Dim strSQL As String
        Dim lngRecords As Integer
        Dim blnOK As Boolean
        Dim lngTempCompanyPK As Integer

        On Error GoTo ErrorTrap

        'initialise command object
        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        With cmdTemp
            .let_ActiveConnection(mcnnTorteTec)
            .CommandType = ADODB.CommandTypeEnum.adCmdText
        End With


        strSQL = "SELECT lngPKSection From tblSection WHERE strSection= '(None)'"


        cmdTemp.CommandText = strSQL


        rsTemp = New ADODB.Recordset

        blnOK = mobjQtacDA.QtacGetRecordset(cmdTemp, rsTemp, 1)
        cmdTemp = Nothing

        If rsTemp.EOF And rsTemp.BOF Then
            lngRecords = 0
            blnOK = False
        Else
            ' Only the first row is read. If several sections are named '(None)', which key is
            ' returned depends on row order, since the query has no ORDER BY.
            rsTemp.MoveFirst()
            rlngSectionPK = rsTemp.Fields("lngPKSection").Value
            blnOK = True
        End If


        cmdTemp = Nothing
        rsTemp = Nothing

        ReturnNoneSectionPK = blnOK
        Exit Function

ErrorTrap:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.ReturnNoneSectionPK"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Runs the saved query qrySelectCISMonthlyReturnPolling for one company and copies its rows
    ''' into rcolEOYTotals. Unlike the SQL-text queries above, there is no -1 branch here: the value
    ''' goes to the query unchanged.
    ''' </summary>
    Public Function TorteTecSelectCISMonthlyReturnPolling(ByVal vlngFKCompany As Integer, ByRef rcolEOYTotals As clsEOYTotals) As Boolean
        Dim rsTemp As ADODB.Recordset
        Dim cmdTemp As ADODB.Command
        Dim strSQL As String
        Dim lngCount As Integer
        Dim blnOK As Boolean

        On Error GoTo ErrorTrap

        rsTemp = New ADODB.Recordset
        With rsTemp
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        With cmdTemp
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = "qrySelectCISMonthlyReturnPolling"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            ' The company key is bound as a typed integer input parameter rather than concatenated
            ' into SQL text. A size of 0 is enough for a fixed-length integer type.
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdTemp, rsTemp, 1)
        If blnOK Then
            blnOK = CopyRstToCollForEOYTotal(rsTemp, rcolEOYTotals)
        End If

        cmdTemp = Nothing
        rsTemp = Nothing

        TorteTecSelectCISMonthlyReturnPolling = blnOK
        Exit Function

ErrorTrap:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectCISMonthlyReturnPolling"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Follows the same pattern as the monthly-return query, running
    ''' qrySelectCISVerificationPolling for the company and copying the rows into rcolEmployees with
    ''' the same employee copy helper the P46 pension query uses.
    ''' </summary>
    Public Function TorteTecSelectCISVerificationPolling(ByVal vlngFKCompany As Integer, ByRef rcolEmployees As clsEmployees) As Boolean
        Dim rsTemp As ADODB.Recordset
        Dim cmdTemp As ADODB.Command
        Dim strSQL As String
        Dim lngCount As Integer
        Dim blnOK As Boolean

        On Error GoTo ErrorTrap

        rsTemp = New ADODB.Recordset
        With rsTemp
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        With cmdTemp
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = "qrySelectCISVerificationPolling"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdTemp, rsTemp, 1)
        If blnOK Then
            blnOK = CopyRstToCollForEmployee(rsTemp, rcolEmployees)
        End If

        cmdTemp = Nothing
        rsTemp = Nothing

        TorteTecSelectCISVerificationPolling = blnOK
        Exit Function

ErrorTrap:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectCISVerificationPolling"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Runs qrySelectUserCompanyMissingCompanies for the given user key and copies the returned
    ''' company rows into rcolCompanys. Which companies count as missing is decided inside that
    ''' query.
    ''' </summary>
    Public Function TorteTecSelectMissingUserCompanies(ByVal vlngFKUser As Integer, ByRef rcolCompanys As clsCompanys) As Boolean
        Dim rsTemp As ADODB.Recordset
        Dim cmdTemp As ADODB.Command
        Dim strSQL As String
        Dim lngCount As Integer
        Dim blnOK As Boolean

        On Error GoTo ErrorTrap

        rsTemp = New ADODB.Recordset
        With rsTemp
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        With cmdTemp
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = "qrySelectUserCompanyMissingCompanies"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKUser:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKUser))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdTemp, rsTemp, 1)
        If blnOK Then
            ' As elsewhere, the copy runs only after a successful fetch, and False from either
            ' step becomes the result.
            blnOK = CopyRstToCollForCompany(rsTemp, rcolCompanys)
        End If

        cmdTemp = Nothing
        rsTemp = Nothing

        TorteTecSelectMissingUserCompanies = blnOK
        Exit Function

ErrorTrap:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectMissingUserCompanies"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


End Class
