' Runs read-only queries against the TorteTec database over the shared connection mcnnTorteTec,
' and fetches every result through mobjQtacDA.QtacGetRecordset. Count methods read one RECORDCOUNT
' column and return 0 when the fetch reports failure. Loader methods open a read-only keyset
' recordset and run a stored procedure or a parameterised text query. They then pass the recordset
' to a matching CopyRstToCollFor helper that fills the caller's ByRef collection, and return that
' helper's success flag. TorteTecSelectConfiguration instead goes through TorteTecSelectEntities
' and keeps the first item. Each method shares the same PROC_ERR handler, so runtime errors reach
' the caller as raised errors and not as False or 0.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

    '=================
    'NEW FOR VB6 BL
    '--------------


    ''' <summary>
    ''' Counts employees of open companies who are not casual workers and have QPayMode set. This is
    ''' the same filter TorteTecSelectEntityCount builds for "Employee" with vblnQPayMode True.
    ''' </summary>
    Public Function TorteTecSelectEmployeeWorkers() As Integer
        Const PROCEDURE_NAME As String = "TorteTecSelectEmployeeWorkers"
        ' From here on, any runtime error jumps to PROC_ERR, which re-raises it to the caller
        ' instead of returning a value.
        On Error GoTo PROC_ERR
        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset
        Dim blnOK As Boolean
        Dim strSQL As String
        Dim lngRecordCount As Integer

        'Establish command object
        cmdDB = New ADODB.Command()
        ' TimeDelay limits how long the count may run before ADO gives up, and the timeout
        ' surfaces through PROC_ERR.
        cmdDB.CommandTimeout = TimeDelay

        With cmdDB
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText

            ' The SQL takes no caller input, so it needs no parameters. All conditions are ANDed,
            ' so an employee with blnQPayMode = 1 in a closed company, or a casual worker in an
            ' open one, is left out of the count.
            strSQL = "SELECT COUNT(*) AS RECORDCOUNT FROM tblEmployee, tblCompany WHERE tblEmployee.lngFKCompany = tblCompany.lngPKCompany AND tblCompany.blnClosed = 0 and tblEmployee.blnCasualWorker = 0  AND tblEmployee.blnQPayMode = 1"

            .CommandText = strSQL

        End With

        rstDB = New ADODB.Recordset()
        ' The recordset is only read for one value. Its cursor type and location are left at their
        ' defaults, unlike the collection loaders further down.
        rstDB.LockType = LockTypeEnum.adLockReadOnly

        ' The count is read only when the data-access call reports success. A failed fetch returns
        ' 0, which callers cannot tell apart from a real count of zero.
        blnOK = mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1)

        cmdDB = Nothing

        If blnOK = True Then
            'Good query - return recordset
            rstDB.MoveFirst()
            ' COUNT(*) yields exactly one row, so MoveFirst then reading RECORDCOUNT is enough.
            ' CInt raises an overflow for a count above Integer's range, and the error goes to
            ' PROC_ERR.
            lngRecordCount = CInt(rstDB.Fields("RECORDCOUNT").Value)
        Else
            lngRecordCount = 0
        End If
        rstDB = Nothing
        ' Normal completion returns here, so the labels below are reached only through the error
        ' path.
        Return lngRecordCount

PROC_EXIT:
        Return TorteTecSelectEmployeeWorkers

PROC_ERR:

        With Err

            ' UCase on both sides makes the comparison case-insensitive. Only errors whose Source
            ' is this application's title get retagged as "clsQTACBL.<procedure>". Errors raised
            ' by ADO or other components keep their own source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            ' Raising inside the handler passes the error up to the caller with its original
            ' number and description.
            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function
    ''' <summary>
    ''' Counts rows of the table named "tbl" plus vstrEntityType, with extra filters for Employee
    ''' and Company. For example, "Department" counts every row of tblDepartment. vblnQPayMode is
    ''' read only in the Employee branch.
    ''' </summary>
    Public Function TorteTecSelectEntityCount(ByVal vstrEntityType As String, Optional ByVal vblnQPayMode As Boolean = True) As Integer
        Const PROCEDURE_NAME As String = "TorteTecSelectEntityCount"
        On Error GoTo PROC_ERR
        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset
        Dim blnOK As Boolean
        Dim strSQL As String
        Dim lngRecordCount As Integer
        Dim strValue As String

        'Only plain table names may be appended to the query
        If vstrEntityType Like "*[!A-Za-z0-9_]*" Then
            ' The Like pattern matches any name containing a character that is not a letter, digit
            ' or underscore. "Pay_Run" passes, while "Pay Run" or "Pay;X" raise error 5 through
            ' PROC_ERR before any SQL is built. An empty name contains no such character and
            ' passes.
            Err.Raise(5)
        End If

        'Establish command object
        cmdDB = New ADODB.Command()
        cmdDB.CommandTimeout = TimeDelay

        With cmdDB
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText

            ' UCase makes the branch choice case-insensitive, so "employee" and "EMPLOYEE" get the
            ' same filter. The caller's own casing is still what gets spliced into the FROM
            ' clause.
            If UCase(vstrEntityType) = "EMPLOYEE" Then
                strSQL = "SELECT COUNT(*) AS RECORDCOUNT FROM tbl" & vstrEntityType & ", tblCompany WHERE tblEmployee.lngFKCompany = tblCompany.lngPKCompany AND tblCompany.blnClosed = 0"
                ' The flag becomes a literal 1 or 0. With False, the count covers open-company,
                ' non-casual employees whose blnQPayMode is 0.
                If vblnQPayMode = True Then
                    strValue = "1"
                Else
                    strValue = "0"
                End If
                ' Casual workers are excluded whichever QPayMode value is chosen.
                strSQL = strSQL & " AND tblEmployee.blnQPayMode = " & strValue & " and tblEmployee.blnCasualWorker = 0 "
            Else
                If UCase(vstrEntityType) = "COMPANY" Then
                    ' Only the Company branch filters out closed companies. Every other
                    ' non-Employee table is counted in full.
                    strSQL = "SELECT COUNT(*) AS RECORDCOUNT FROM tblCompany where blnClosed = 0 "
                Else

                    ' The name is concatenated straight into the SQL. The character check at the
                    ' top of the method is what keeps this text limited to a plain identifier.
                    strSQL = "SELECT COUNT(*) AS RECORDCOUNT FROM tbl" & vstrEntityType
                End If
            End If
            .CommandText = strSQL

        End With

        rstDB = New ADODB.Recordset()
        rstDB.LockType = LockTypeEnum.adLockReadOnly

        blnOK = mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1)

        cmdDB = Nothing

        If blnOK = True Then
            'Good query - return recordset
            rstDB.MoveFirst()
            ' As in the employee count above, the single aggregate row is read and narrowed to
            ' Integer, and 0 stands in when the fetch fails.
            lngRecordCount = CInt(rstDB.Fields("RECORDCOUNT").Value)
        Else
            lngRecordCount = 0
        End If
        rstDB = Nothing
        Return lngRecordCount

PROC_EXIT:
        Return TorteTecSelectEntityCount

PROC_ERR:

        With Err

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function
    ''' <summary>
    ''' Counts pay rows belonging to every employee of one company, but only while that company is
    ''' open. A closed or unknown company key yields 0. The key arrives as a String and is converted
    ''' when the parameter is bound.
    ''' </summary>
    Public Function TorteTecSelectPayRecordsCountForCompany(ByVal vlngPKCompany As String) As Integer
        Const PROCEDURE_NAME As String = "TorteTecSelectPayRecordsCountForCompany"
        On Error GoTo PROC_ERR
        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset
        Dim blnOK As Boolean
        Dim strSQL As String
        Dim lngRecordCount As Integer

        'Establish command object
        cmdDB = New ADODB.Command()
        cmdDB.CommandTimeout = TimeDelay

        With cmdDB
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText

            ' The inner joins mean employees without pay rows add nothing. COUNT on lngPKPay
            ' counts only non-null keys. The ? placeholder is filled by the single appended
            ' parameter.
            strSQL = " SELECT     count(tblPay.lngPKPay) as RECORDCOUNT  FROM         tblCompany INNER JOIN tblEmployee ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany INNER JOIN tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee WHERE tblCompany.lngPkCompany = ? AND tblCompany.blnClosed = 0 "

            .CommandText = strSQL
            ' CInt converts the key text, so "42" binds as 42. Non-numeric text raises a
            ' type-mismatch error that PROC_ERR passes on. Size 0 is accepted because adInteger
            ' has a fixed length.
            .Parameters.Append( _
            .CreateParameter("lngPKCompany", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, CInt(vlngPKCompany)))

        End With

        rstDB = New ADODB.Recordset()
        rstDB.LockType = LockTypeEnum.adLockReadOnly

        blnOK = mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1)

        cmdDB = Nothing

        If blnOK = True Then
            'Good query - return recordset
            rstDB.MoveFirst()
            lngRecordCount = CInt(rstDB.Fields("RECORDCOUNT").Value)
        Else
            lngRecordCount = 0
        End If
        rstDB = Nothing
        Return lngRecordCount

PROC_EXIT:
        Return TorteTecSelectPayRecordsCountForCompany

PROC_ERR:

        With Err

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function
    '=================
    'END NEW FOR VB6 BL
    '-----------------

    '=================
    'NEW FOR VB6 BL
    '--------------
    Public Function TorteTecSelectCompanies(ByRef rcolCompanys As clsCompanys) As Boolean
        Const PROCEDURE_NAME As String = "TorteTecSelectCompanies"
        On Error GoTo PROC_ERR
        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset
        Dim blnOK As Boolean

        'Establish recordset
        rstDB = New ADODB.Recordset()
        With rstDB
            ' The cursor location, keyset cursor and read-only lock are all set before the
            ' recordset is handed to the fetch. The same setup is repeated in every loader below.
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly

        End With

        'Establish command object
        cmdDB = New ADODB.Command()
        cmdDB.CommandTimeout = TimeDelay
        With cmdDB
            .ActiveConnection = mcnnTorteTec
            ' A stored procedure with no parameters supplies the company rows.
            .CommandText = "qrySelectCompanies"
            .CommandType = CommandTypeEnum.adCmdStoredProc
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1)

        ' The copy helper runs only after a successful fetch, and its result replaces blnOK. The
        ' caller therefore sees False if either the fetch or the copy fails.
        If blnOK = True Then
            'Good query - populate collection with recordset
            blnOK = CopyRstToCollForCompany(rstDB, rcolCompanys)
        End If
        ' Both objects are released on the success path and the failure path alike before the flag
        ' is returned.
        cmdDB = Nothing
        rstDB = Nothing
        Return blnOK
PROC_EXIT:
        Return TorteTecSelectCompanies

PROC_ERR:
        With Err

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Loads configuration rows through the generic TorteTecSelectEntities, asking for required
    ''' fields in ascending order, and hands the first one back through robjConfiguration.
    ''' </summary>
    Public Function TorteTecSelectConfiguration(ByRef robjConfiguration As clsConfiguration) As Boolean
        Const PROCEDURE_NAME As String = "TorteTecSelectConfiguration"
        Dim blnOK As Boolean = True

        Dim objConfigurations As New clsConfigurations

        On Error GoTo PROC_ERR

        objConfigurations = New clsConfigurations
        ' The omitted fourth argument takes its default. On success only item 1 is kept, and any
        ' further configuration rows are ignored.
        If TorteTecSelectEntities("Configuration", TorteTecFieldSelectionEnum.qgRequiredFields, objConfigurations, , TorteTecSortOrderEnum.qgAscending) Then
            robjConfiguration = objConfigurations.Item(1)
        Else
            ' On failure robjConfiguration is left as the caller passed it, and only the False
            ' result signals that nothing was loaded.
            blnOK = False
        End If


        Return blnOK

PROC_EXIT:
        Return TorteTecSelectConfiguration

PROC_ERR:
        With Err

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function
    Public Function TorteTecSelectCompanyByClientNumber(ByVal vstrClientNumber As String, ByRef rcolCompanys As clsCompanys) As Boolean
        Const PROCEDURE_NAME As String = "TorteTecSelectCompanyByClientNumber"
        On Error GoTo PROC_ERR
        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset
        Dim blnOK As Boolean

        'Establish recordset
        rstDB = New ADODB.Recordset()
        With rstDB
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        'Establish command object
        cmdDB = New ADODB.Command()
        cmdDB.CommandTimeout = TimeDelay
        With cmdDB
            .ActiveConnection = mcnnTorteTec
            ' The client number travels as a bound parameter rather than spliced text, and only
            ' open companies can match. If several open companies share the number, the copy
            ' helper receives every matching row.
            .CommandText = "SELECT TBLCOMPANY.* FROM TBLCOMPANY " & _
            " WHERE tblCompany.blnClosed = 0 and tblCompany.strClientNumber = ?"
            .CommandType = CommandTypeEnum.adCmdText
            ' The parameter size is the string's length but never below 1, because ADO rejects a
            ' zero size for adVarChar. So "" binds with size 1 and "AB12" with size 4. Appending
            ' "" turns a Nothing string into an empty one.
            .Parameters.Append( _
            .CreateParameter("strClientNumber", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, Math.Max(Len(vstrClientNumber), 1), vstrClientNumber & ""))
        End With

        ' The recordset was configured above as a keyset, read-only cursor before this fetch, the
        ' same as in the other loaders.
        blnOK = mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1)

        If blnOK = True Then
            'Good query - populate collection with recordset
            blnOK = CopyRstToCollForCompany(rstDB, rcolCompanys)
        End If
        cmdDB = Nothing
        rstDB = Nothing
        Return blnOK

PROC_EXIT:
        Return TorteTecSelectCompanyByClientNumber

PROC_ERR:
        With Err

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function
    Public Function TorteTecSelectCompaniesbyClientCode(ByRef rcolCompanys As clsCompanys) As Boolean
        Const PROCEDURE_NAME As String = "TorteTecSelectCompaniesbyClientCode"
        On Error GoTo PROC_ERR
        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset
        Dim blnOK As Boolean

        'Establish recordset
        rstDB = New ADODB.Recordset()
        With rstDB
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        'Establish command object
        cmdDB = New ADODB.Command()
        cmdDB.CommandTimeout = TimeDelay
        With cmdDB
            .ActiveConnection = mcnnTorteTec
            ' This parameterless stored procedure is copied through the same company helper as
            ' TorteTecSelectCompanies, so both fill clsCompanys in the same shape.
            .CommandText = "qrySelectCompaniesbyClientCode"
            .CommandType = CommandTypeEnum.adCmdStoredProc
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1)

        If blnOK = True Then
            'Good query - populate collection with recordset
            blnOK = CopyRstToCollForCompany(rstDB, rcolCompanys)
        End If
        cmdDB = Nothing
        rstDB = Nothing
        Return blnOK

PROC_EXIT:
        Return TorteTecSelectCompaniesbyClientCode

PROC_ERR:
        With Err

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function
    Public Function TorteTecSelectPayHistoryByEmployee( _
    ByRef rcolPayHistorys As clsPayHistorys, ByVal vlngFKEmployee As Integer _
    ) As Boolean
        Const PROCEDURE_NAME As String = "TorteTecSelectPayHistoryByEmployee"
        On Error GoTo PROC_ERR
        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset
        Dim blnOK As Boolean

        'Establish recordset
        rstDB = New ADODB.Recordset()
        With rstDB
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly

        End With
        'Establish command object
        cmdDB = New ADODB.Command()
        cmdDB.CommandTimeout = TimeDelay
        With cmdDB
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayHistoryByEmployee"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' A single integer input parameter carries the employee key to the stored procedure.
            ' Its name is kept exactly as written, trailing colon included.
            .Parameters.Append( _
            .CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1)

        ' Pay history rows go through their own copy helper. As elsewhere, its result becomes the
        ' returned flag.
        If blnOK = True Then
            'Good query - populate collection with recordset
            blnOK = CopyRstToCollForPayHistory(rstDB, rcolPayHistorys)
        End If
        cmdDB = Nothing
        rstDB = Nothing
        Return blnOK
PROC_EXIT:
        Return TorteTecSelectPayHistoryByEmployee

PROC_ERR:
        With Err

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function
    Public Function TorteTecSelectCompanyMonthsForCompany(ByVal vlngFKCompany As Integer, ByRef rcolCompanyMonths As clsCompanyMonths) As Boolean
        Const PROCEDURE_NAME As String = "TorteTecSelectCompanyMonthsForCompany"
        On Error GoTo PROC_ERR
        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset
        Dim blnOK As Boolean

        'Establish recordset
        rstDB = New ADODB.Recordset()
        With rstDB
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        'Establish command object
        cmdDB = New ADODB.Command()
        cmdDB.CommandTimeout = TimeDelay
        With cmdDB
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectCompanyMonthsForCompany"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' The company key is the procedure's only input. The monthly calendar rows are copied
            ' by CopyRstToCollForCompanyMonth into clsCompanyMonths.
            .Parameters.Append( _
            .CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1)

        ' The stored procedure, copy helper and collection type must stay matched. Changing one
        ' without the others would hand rows of one calendar shape to a helper that expects
        ' another.
        If blnOK = True Then
            'Good query - populate collection with recordset
            blnOK = CopyRstToCollForCompanyMonth(rstDB, rcolCompanyMonths)
        End If
        cmdDB = Nothing
        rstDB = Nothing
        Return blnOK
PROC_EXIT:
        Return TorteTecSelectCompanyMonthsForCompany

PROC_ERR:
        With Err

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function
    Public Function TorteTecSelectCompanyWeeksForCompany(ByVal vlngFKCompany As Integer, ByRef rcolCompanyWeeks As clsCompanyWeeks) As Boolean
        Const PROCEDURE_NAME As String = "TorteTecSelectCompanyWeeksForCompany"
        On Error GoTo PROC_ERR
        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset
        Dim blnOK As Boolean

        'Establish recordset
        rstDB = New ADODB.Recordset()
        With rstDB
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        'Establish command object
        cmdDB = New ADODB.Command()
        cmdDB.CommandTimeout = TimeDelay
        With cmdDB
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectCompanyWeeksForCompany"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' Same shape as the monthly loader, but weekly rows come from their own procedure and
            ' are copied by CopyRstToCollForCompanyWeek.
            .Parameters.Append( _
            .CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1)

        ' False comes back when either the fetch or the weekly copy fails, and runtime errors are
        ' raised instead.
        If blnOK = True Then
            'Good query - populate collection with recordset
            blnOK = CopyRstToCollForCompanyWeek(rstDB, rcolCompanyWeeks)
        End If
        cmdDB = Nothing
        rstDB = Nothing
        Return blnOK
PROC_EXIT:
        Return TorteTecSelectCompanyWeeksForCompany

PROC_ERR:
        With Err

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function
    Public Function TorteTecSelectCompanyTwoWeeksForCompany(ByVal vlngFKCompany As Integer, ByRef rcolCompanyTwoWeeks As clsCompanyTwoWeeks) As Boolean
        Const PROCEDURE_NAME As String = "TorteTecSelectCompanyTwoWeeksForCompany"
        On Error GoTo PROC_ERR
        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset
        Dim blnOK As Boolean

        'Establish recordset
        rstDB = New ADODB.Recordset()
        With rstDB
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        'Establish command object
        cmdDB = New ADODB.Command()
        cmdDB.CommandTimeout = TimeDelay
        With cmdDB
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectCompanyTwoWeeksForCompany"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' Same single company-key parameter, here bound for the two-week calendar procedure.
            .Parameters.Append( _
            .CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1)

        ' Two-week rows go only through the two-week helper, matching the clsCompanyTwoWeeks
        ' collection the caller passed.
        If blnOK = True Then
            'Good query - populate collection with recordset
            blnOK = CopyRstToCollForCompanyTwoWeek(rstDB, rcolCompanyTwoWeeks)
        End If
        cmdDB = Nothing
        rstDB = Nothing
        Return blnOK
PROC_EXIT:
        Return TorteTecSelectCompanyTwoWeeksForCompany

PROC_ERR:
        With Err

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function
    Public Function TorteTecSelectCompanyFourWeeksForCompany(ByVal vlngFKCompany As Integer, ByRef rcolCompanyFourWeeks As clsCompanyFourWeeks) As Boolean
        Const PROCEDURE_NAME As String = "TorteTecSelectCompanyFourWeeksForCompany"
        On Error GoTo PROC_ERR
        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset
        Dim blnOK As Boolean


        'Establish recordset
        rstDB = New ADODB.Recordset()
        With rstDB
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        'Establish command object
        cmdDB = New ADODB.Command()
        cmdDB.CommandTimeout = TimeDelay
        With cmdDB
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectCompanyFourWeeksForCompany"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' Same single company-key parameter, here bound for the four-week calendar procedure.
            .Parameters.Append( _
            .CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1)

        ' Four-week rows go only through the four-week helper into the caller's
        ' clsCompanyFourWeeks.
        If blnOK = True Then
            'Good query - populate collection with recordset
            blnOK = CopyRstToCollForCompanyFourWeek(rstDB, rcolCompanyFourWeeks)
        End If
        cmdDB = Nothing
        rstDB = Nothing
        Return blnOK
PROC_EXIT:
        Return TorteTecSelectCompanyFourWeeksForCompany

PROC_ERR:
        With Err

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function
    Public Function TorteTecSelectDepartmentsForCompany(ByVal vlngFKCompany As Integer, ByRef rcolDepartments As clsDepartments) As Boolean
        Const PROCEDURE_NAME As String = "TorteTecSelectDepartmentsForCompany"
        On Error GoTo PROC_ERR
        Dim cmdDB As ADODB.Command
        Dim rstDB As ADODB.Recordset
        Dim blnOK As Boolean

        'Establish recordset
        rstDB = New ADODB.Recordset()
        With rstDB
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        'Establish command object
        cmdDB = New ADODB.Command()
        cmdDB.CommandTimeout = TimeDelay
        With cmdDB
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectDepartmentsForCompany"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' The department list for one company is loaded by company key, in the same way as the
            ' calendar loaders above.
            .Parameters.Append( _
            .CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdDB, rstDB, 1)

        ' Department rows are copied by CopyRstToCollForDepartment. Its result is returned after
        ' both ADO objects are released.
        If blnOK = True Then
            'Good query - populate collection with recordset
            blnOK = CopyRstToCollForDepartment(rstDB, rcolDepartments)
        End If
        cmdDB = Nothing
        rstDB = Nothing
        Return blnOK
PROC_EXIT:
        Return TorteTecSelectDepartmentsForCompany

PROC_ERR:
        With Err

            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL." & PROCEDURE_NAME
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

        GoTo PROC_EXIT

    End Function
    '-----------------
    'END NEW FOR VB6 BL
    '=================

End Class
