' Extends clsQTACBL with delete, update and select routines that each build an ADODB command on
' the shared connection mcnnTorteTec, apply the TimeDelay timeout and hand the command to
' mobjQtacDA for execution or fetching. Each routine turns the affected-row count into a success
' flag, so an update or delete that matches nothing reports failure even though no error was
' raised. One routine runs two dependent UPDATE statements, where the first changes a column that
' the second would otherwise filter on. Every routine ends in an error handler that labels the
' error with the routine's name and raises it again, so callers see exceptions rather than a False
' result.
Option Strict Off
Option Explicit On
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL
	
	' string constants
	
	Public Function TorteTecDeleteEntity(ByVal vstrEntityType As String, ByVal vobjEntity As Object) As Boolean
		
		' number of records that must be deleted
		Const lngREQUIRED_ROWS_AFFECTED As Integer = 1
		
		' Deletes one row through a stored procedure named by appending the entity type to
		' mstr_QUERY_PREFIX_DELETE, with the key read from the entity object itself. The result is
		' True only when the execution reports success and exactly one row was affected, so zero
		' or two affected rows both give False.
		Dim blnOK As Boolean
		Dim strSQL As String
		Dim objCmdDelete As ADODB.Command
		Dim strPK As String
		Dim lngPK As Integer
		Dim lngRows As Integer
		Dim strErrorDesc As String
		
		On Error GoTo ErrHandler
		
		strErrorDesc = ""
		
		' create the command object
		objCmdDelete = New ADODB.Command
		' set the command timeout using the timeout
		'  interval set in this object's constructor
		objCmdDelete.CommandTimeout = TimeDelay
		
		With objCmdDelete
			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
			.CommandText = mstr_QUERY_PREFIX_DELETE & vstrEntityType
		End With
		
		' The key property name is built from the type, so an entity type of "Company" reads the
		' property PKCompany; an object without that property raises a runtime error, which goes
		' to ErrHandler.
		strPK = "PK" & vstrEntityType
		lngPK = CallByName(vobjEntity, strPK, VbGet)
		
		' The key is handed to AppendGenericQueryParamPK together with the command, so the stored
		' procedure receives it as a parameter and not as SQL text.
		Call AppendGenericQueryParamPK(objCmdDelete, lngPK)
		
		' perform the delete
		blnOK = mobjQtacDA.QtacExecuteCommand(objCmdDelete, lngRows, strErrorDesc)
		' The row count has already been copied into lngRows, so the command can be released
		' before the count is checked.
		objCmdDelete = Nothing

		If lngRows <> lngREQUIRED_ROWS_AFFECTED Then
			blnOK = False
		End If
		
		TorteTecDeleteEntity = blnOK
		
		Exit Function
		
ErrHandler: 
		
		' Errors whose Source is still the application title are relabelled with this routine's
		' name, so the caller can see where the error started; errors raised with any other Source
		' keep it, and the error is always raised again.
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecDeleteEntity"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function
    
	''' <summary>
	''' Deletes by a foreign key column named lngFK plus the related entity, with table names built
	''' as tbl plus the entity. For example ("Pay", "Employee", 42) gives DELETE FROM tblPay WHERE
	''' tblPay.lngFKEmployee = 42. The Integer result comes from CInt on a Boolean, so success is -1
	''' and failure is 0.
	''' </summary>
	Public Function TorteTecDeleteEntityByFK(ByVal vstrEntityToDelete As String, ByVal vstrRelatedEntity As String, ByRef vlngFKRelatedEntity As Integer) As Integer
		Dim objCmdDelete As ADODB.Command
		Dim strSQL As String
		Dim blnOK As Boolean
		Dim lngRowsAffected As Integer
		
		On Error GoTo ErrHandler
		
		' create the command object
		blnOK = False
		objCmdDelete = New ADODB.Command
		' set the command timeout using the timeout
		'  interval set in this object's constructor
		objCmdDelete.CommandTimeout = TimeDelay
		
		With objCmdDelete
			.ActiveConnection = mcnnTorteTec
			.CommandType = ADODB.CommandTypeEnum.adCmdText
			strSQL = "DELETE FROM tbl" & vstrEntityToDelete & " WHERE tbl" & vstrEntityToDelete & ".lngFK" & vstrRelatedEntity & " = " & CStr(vlngFKRelatedEntity)
			.CommandText = strSQL
		End With
		' perform the delete
		blnOK = mobjQtacDA.QtacExecuteCommand(objCmdDelete, lngRowsAffected, "")
		objCmdDelete = Nothing

		' Success needs exactly one affected row, so a delete that matches several child rows
		' still returns 0.
		If lngRowsAffected <> 1 Then
			blnOK = False
		End If
		
		TorteTecDeleteEntityByFK = CInt(blnOK)
		
		Exit Function
		
ErrHandler: 
		
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "clsQTACBL.TorteTecDeleteEntityByFK"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function
    
    ''' <summary>
    ''' Moves matching employees and their pay rows from status 3 to status 2 for one company, using
    ''' two UPDATE statements that share a join and a WHERE clause. A tax period argument of -1
    ''' leaves its pay frequency out of the filter; when all four are -1, no frequency filter is
    ''' added at all.
    ''' </summary>
    Public Function TorteTecUpdateClosedEmpandPaytoStatusOpenandPaid(ByVal vlngFKCompany As Integer, ByVal vlngWeeklyTaxWM As Integer, ByVal vlng2WeeklyTaxWM As Integer, ByVal vlng4WeeklyTaxWM As Integer, ByVal vlngMonthlyTaxWM As Integer) As Boolean

        Dim objCmd1 As ADODB.Command
        Dim strSQL As String
        Dim blnOK As Boolean
        Dim lngRowsAffected As Integer
        Dim blnStarted As Boolean
        Dim lngRowsAffected2 As Integer
        Dim strSQL1 As String
        Dim strSQL2 As String
        Dim strWM As String
        Dim strJoin As String
        '**
        On Error GoTo ErrHandler

        blnOK = False

        objCmd1 = New ADODB.Command
        objCmd1.CommandTimeout = TimeDelay
        With objCmd1
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            strSQL1 = "UPDATE tblEmployee SET tblEmployee.lngLastPayStatus = 2 "
            strSQL2 = "UPDATE tblPay SET  tblPay.lngPayStatus = 2 "
            ' The base filter is wrapped in parentheses so the optional frequency group below can
            ' be joined to it with AND.
            strWM = " WHERE (tblEmployee.lngFKCompany=" & vlngFKCompany & " AND tblEmployee.lngLastPayStatus=3 AND tblPay.lngPayStatus=3)"
            blnStarted = False
            ' The first frequency that is included opens the group with " AND ( (" and each later
            ' one adds " OR (". For example Weekly=5 and Monthly=2 with the others at -1 gives AND
            ' ( (...'Weekly' AND lngLastTaxWM=5) OR (...'Monthly' AND lngLastTaxWM=2)).
            If vlngWeeklyTaxWM <> -1 Then
                blnStarted = True
                strWM = strWM & " AND ( (tblLUPayFrequency.strPayFrequency='Weekly' AND tblEmployee.lngLastTaxWM=" & vlngWeeklyTaxWM & ")"
            End If
            If vlng2WeeklyTaxWM <> -1 Then
                If blnStarted = True Then
                    strWM = strWM & " OR (tblLUPayFrequency.strPayFrequency='2-Weekly' AND tblEmployee.lngLastTaxWM=" & vlng2WeeklyTaxWM & ")"
                Else
                    strWM = strWM & " AND ( (tblLUPayFrequency.strPayFrequency='2-Weekly' AND tblEmployee.lngLastTaxWM=" & vlng2WeeklyTaxWM & ")"
                End If
                blnStarted = True
            End If
            If vlng4WeeklyTaxWM <> -1 Then
                If blnStarted = True Then
                    strWM = strWM & " OR (tblLUPayFrequency.strPayFrequency='4-Weekly' AND tblEmployee.lngLastTaxWM=" & vlng4WeeklyTaxWM & ")"
                Else
                    strWM = strWM & " AND ( (tblLUPayFrequency.strPayFrequency='4-Weekly' AND tblEmployee.lngLastTaxWM=" & vlng4WeeklyTaxWM & ")"
                End If
                blnStarted = True
            End If
            If vlngMonthlyTaxWM <> -1 Then
                If blnStarted = True Then
                    strWM = strWM & " OR (tblLUPayFrequency.strPayFrequency='Monthly' AND tblEmployee.lngLastTaxWM=" & vlngMonthlyTaxWM & ")"
                Else
                    strWM = strWM & " AND ( (tblLUPayFrequency.strPayFrequency='Monthly' AND tblEmployee.lngLastTaxWM=" & vlngMonthlyTaxWM & ")"
                End If
                blnStarted = True
            End If

            ' Closes the outer group opened by whichever frequency came first; nothing is added
            ' when no group was opened.
            If blnStarted = True Then strWM = strWM & ")"

            strJoin = " from tblEmployee INNER JOIN tblPay ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee INNER JOIN tblLUPayFrequency ON tblPay.lngFKLUPayFrequency = tblLUPayFrequency.lngPKLUPayFrequency "

            strSQL = strSQL1 & strJoin & strWM

            .CommandText = strSQL
        End With

        ' The employee update must run first. Its WHERE clause still needs tblPay.lngPayStatus=3,
        ' which the pay update below changes to 2.
        blnOK = mobjQtacDA.QtacExecuteCommand(objCmd1, lngRowsAffected, "")


        ' After the first update the matched employees have status 2, so their status-3 condition
        ' is removed here; otherwise the pay update would find no rows. The trailing space in the
        ' search text matches the " AND " that follows it.
        strWM = Replace(strWM, "AND tblEmployee.lngLastPayStatus=3 ", "")
        ' For the pay update, each frequency's period is matched against the pay row's own
        ' lngTaxWM instead of the employee's last period.
        strWM = Replace(strWM, "tblEmployee.lngLastTaxWM", "tblPay.lngTaxWM")

        strSQL = strSQL2 & strJoin & strWM

        objCmd1.CommandText = strSQL

        ' The same command object is run again with new text, and blnOK is overwritten, so the
        ' returned flag reflects this second execution.
        blnOK = mobjQtacDA.QtacExecuteCommand(objCmd1, lngRowsAffected2, "")

        '**
        objCmd1 = Nothing

        ' False is returned only when neither statement touched any row; one update alone is
        ' enough for success.
        If (lngRowsAffected + lngRowsAffected2) = 0 Then
            blnOK = False
        End If

        TorteTecUpdateClosedEmpandPaytoStatusOpenandPaid = blnOK

        Exit Function

ErrHandler:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateClosedEmpandPaytoStatusOpenandPaid"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Renumbers lngCompanyIndex for the open companies in one section, giving positions 1, 2, 3
    ''' and so on in client-number order or company-name order. Companies whose name is twenty X
    ''' characters are left out of the numbering.
    ''' </summary>
    Public Function TorteTecUpdateCompanyIndex(ByVal vblnClientCodeSet As Boolean, ByVal vlngSection As Integer) As Boolean

        Dim objCommand1 As ADODB.Command
        Dim objCommand2 As ADODB.Command
        Dim strSQL As String
        Dim blnOK As Boolean
        Dim strSortOrder As String
        '**
        On Error GoTo ErrHandler

        objCommand1 = New ADODB.Command
        objCommand1.CommandTimeout = TimeDelay
        With objCommand1
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            If vblnClientCodeSet = True Then
                strSortOrder = " ORDER BY tblCompany.strClientNumber"
            Else
                strSortOrder = " ORDER BY tblCompany.strCompanyName"
            End If
            strSQL = "SELECT tblCompany.strCompanyName,tblCompany.lngPKCompany,tblCompanyIndex.lngCompanyIndex " & _
                "FROM tblCompany INNER JOIN tblCompanyIndex ON tblCompany.lngPKCompany = tblCompanyIndex.lngFKCompany " & _
                "WHERE tblCompany.strCompanyName <> '" & New String("X"c, 20) & "' and tblCompany.blnClosed = 0 and tblCompany.lngFKSection = " & CStr(vlngSection) & strSortOrder

            .CommandText = strSQL
        End With

        Dim rstEmployee As ADODB.Recordset
        rstEmployee = New ADODB.Recordset
        Dim rstUpdateEmployee As ADODB.Recordset

        ' The ordering of this list sets the index values, so the sort clause chosen above decides
        ' the numbering.
        blnOK = mobjQtacDA.QtacGetRecordset(objCommand1, rstEmployee, 1)

        Dim lngIndex As Integer
        If Not (rstEmployee.BOF And rstEmployee.EOF) Then
            rstEmployee.MoveFirst()
            lngIndex = 1
            Do While Not rstEmployee.EOF
                With rstEmployee
                    ' A fresh command and updatable recordset are opened for each company, so each
                    ' company's index row is written on its own.
                    objCommand2 = New ADODB.Command
                    strSQL = "SELECT tblCompanyIndex.lngFKCompany, tblCompanyIndex.lngCompanyIndex " & _
                        "From tblCompanyIndex WHERE tblCompanyIndex.lngFKCompany= " & _
                        .Fields("lngPKCompany").Value
                    With objCommand2
                        .ActiveConnection = mcnnTorteTec
                        .CommandType = ADODB.CommandTypeEnum.adCmdText
                        .CommandText = strSQL
                    End With
                End With
                rstUpdateEmployee = New ADODB.Recordset
                blnOK = mobjQtacDA.QtacGetUpdatableRecordset(objCommand2, rstUpdateEmployee)
                If Not (rstUpdateEmployee.BOF And rstUpdateEmployee.EOF) Then
                    rstUpdateEmployee.MoveFirst()
                    ' Only the first index row found for the company is changed; a company with no
                    ' index row is skipped.
                    rstUpdateEmployee.Fields("lngCompanyIndex").Value = lngIndex
                    rstUpdateEmployee.Update()
                End If
                If rstUpdateEmployee.State = ADODB.ObjectStateEnum.adStateOpen Then rstUpdateEmployee.Close()
                rstEmployee.MoveNext()
                ' The counter advances even when no index row was found, so positions keep
                ' following the sort order. For example, if the second of three companies has no
                ' index row, the third still gets 3.
                lngIndex = lngIndex + 1
            Loop
        End If
        objCommand1 = Nothing
        If rstEmployee.State = ADODB.ObjectStateEnum.adStateOpen Then rstEmployee.Close()
        rstEmployee = Nothing
        rstUpdateEmployee = Nothing
        objCommand2 = Nothing

        ' blnOK holds the result of the last fetch made: the per-company fetch, or the list fetch
        ' when the list was empty.
        TorteTecUpdateCompanyIndex = blnOK

        Exit Function

ErrHandler:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateCompanyIndex"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Removes every temporary batch input row flagged as processed and passes the deleted count
    ''' back through rlngRecordsAffected.
    ''' </summary>
    Function TorteTecDeleteProcessedBatches(ByRef rlngRecordsAffected As Integer) As Boolean

        Dim objCommand As ADODB.Command
        Dim objRecordset As ADODB.Recordset
        Dim blnOK As Boolean
        Dim strSQL As String

        On Error GoTo ErrHandler

        objCommand = New ADODB.Command
        objCommand.CommandTimeout = TimeDelay
        With objCommand
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            strSQL = "DELETE From tblTempBatchInput WHERE tblTempBatchInput.blnProcessed =1"
            .CommandText = strSQL
        End With

        objRecordset = New ADODB.Recordset

        blnOK = mobjQtacDA.QtacExecuteCommand(objCommand, rlngRecordsAffected, "")

        objCommand = Nothing
        objRecordset = Nothing

        ' When nothing was flagged the statement still runs, but the result is False, so callers
        ' cannot tell an empty table from a failed delete by the flag alone.
        If rlngRecordsAffected = 0 Then
            blnOK = False
        End If

        TorteTecDeleteProcessedBatches = blnOK

        Exit Function

ErrHandler:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecDeleteProcessedBatches"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Empties tblEOYValidation with no filter. The count of removed rows is passed back by
    ''' reference, and an already empty table gives False.
    ''' </summary>
    Function TorteTecDeleteEOYValidation(ByRef rlngRecordsAffected As Integer) As Boolean

        Dim objCommand As ADODB.Command
        Dim objRecordset As ADODB.Recordset
        Dim blnOK As Boolean
        Dim strSQL As String

        On Error GoTo ErrHandler

        objCommand = New ADODB.Command
        objCommand.CommandTimeout = TimeDelay
        With objCommand
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            strSQL = "DELETE from tblEOYValidation"
            .CommandText = strSQL
        End With

        objRecordset = New ADODB.Recordset

        blnOK = mobjQtacDA.QtacExecuteCommand(objCommand, rlngRecordsAffected, "")

        objCommand = Nothing
        objRecordset = Nothing

        If rlngRecordsAffected = 0 Then
            blnOK = False
        End If

        TorteTecDeleteEOYValidation = blnOK

        Exit Function

ErrHandler:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecDeleteEOYValidation"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Moves the companies listed in strCompanyPK, a comma-separated key string, into section
    ''' vlngSection with one UPDATE ... IN statement.
    ''' </summary>
    Function TorteTecUpdateCompanySection(ByVal strCompanyPK As String, ByVal vlngSection As Integer, ByRef rlngRecordsAffected As Integer) As Boolean

        Dim objCommand As ADODB.Command
        Dim objRecordset As ADODB.Recordset
        Dim blnOK As Boolean
        Dim strSQL As String
        Dim lngCompanyPK As Integer
        Dim strIN As String
        strIN = ""

        On Error GoTo ErrHandler

        Dim strSQL1 As String

        objCommand = New ADODB.Command
        objCommand.CommandTimeout = TimeDelay
        With objCommand
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            strSQL1 = "UPDATE tblCompany SET tblCompany.lngFKSection = " & CStr(vlngSection)

            ' The loop ends only if GetNextStr removes each token it returns from strCompanyPK.
            ' Because the parameter is ByVal, the caller's string is not changed.
            Do While Len(strCompanyPK)
                ' Each token goes through an Integer, so a non-numeric token raises a conversion
                ' error, which goes to ErrHandler, instead of reaching the SQL text.
                lngCompanyPK = GetNextStr(strCompanyPK, ",")
                strIN = strIN & CStr(lngCompanyPK) & ","
            Loop
            If Len(strIN) > 0 Then
                ' Removes the trailing comma, so "12,15" becomes IN (12,15).
                strIN = Left(strIN, Len(strIN) - 1)
            End If

            strSQL = strSQL1 & " WHERE tblCompany.lngPKCompany IN (" & strIN & ")"

            .CommandText = strSQL

        End With

        objRecordset = New ADODB.Recordset

        blnOK = mobjQtacDA.QtacExecuteCommand(objCommand, rlngRecordsAffected, "")

        objCommand = Nothing
        objRecordset = Nothing

        ' A list that matches no company gives False. A partial match, where only some keys exist,
        ' still gives True.
        If rlngRecordsAffected = 0 Then
            blnOK = False
        End If

        TorteTecUpdateCompanySection = blnOK

        Exit Function

ErrHandler:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateCompanySection"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Sets lngEmploymentAllowance to 1 for open companies in a section where it is still 0.
    ''' </summary>
    Function TorteTecUpdateCompanyEmployeementAllowance(ByVal vlngFKSection As Integer, ByRef rlngRecordsAffected As Integer) As Boolean

        Dim objCommand As ADODB.Command
        Dim objRecordset As ADODB.Recordset
        Dim blnOK As Boolean
        Dim strSQL As String
        Dim strSQL1 As String
        Dim strErrorDesc As String
        strErrorDesc = ""

        On Error GoTo ErrHandler

        objCommand = New ADODB.Command
        objCommand.CommandTimeout = TimeDelay
        With objCommand
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            strSQL1 = "UPDATE tblCompany SET tblCompany.lngEmploymentAllowance = 1 "

            strSQL = strSQL1 & "  WHERE tblCompany.lngFKSection = " & _
                        CStr(vlngFKSection) & " and tblCompany.blnClosed = 0  and tblCompany.lngEmploymentAllowance = 0 "

            .CommandText = strSQL

        End With

        objRecordset = New ADODB.Recordset

        blnOK = mobjQtacDA.QtacExecuteCommand(objCommand, rlngRecordsAffected, "")

        objCommand = Nothing
        objRecordset = Nothing

        ' The filter skips companies already set to 1, so a second call for the same section
        ' affects no rows and returns False.
        If rlngRecordsAffected = 0 Then
            blnOK = False
        End If

        TorteTecUpdateCompanyEmployeementAllowance = blnOK

        Exit Function

ErrHandler:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateCompanyEmployeementAllowance"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Same shape as TorteTecDeleteEntityByFK, but the column is lng plus the related name. For
    ''' example ("Pay", "TaxWM", 3) gives DELETE FROM tblPay WHERE tblPay.lngTaxWM = 3.
    ''' </summary>
    Public Function TorteTecDeleteEntityBylng(ByVal vstrEntityToDelete As String, ByVal vstrRelatedEntity As String, ByRef vlngRelatedEntity As Integer) As Integer
        Dim objCmdDelete As ADODB.Command
        Dim strSQL As String
        Dim blnOK As Boolean
        Dim lngRowsAffected As Integer

        On Error GoTo ErrHandler

        ' create the command object
        blnOK = False
        objCmdDelete = New ADODB.Command
        ' set the command timeout using the timeout
        'interval set in this object's constructor
        objCmdDelete.CommandTimeout = TimeDelay

        With objCmdDelete
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            strSQL = "DELETE FROM tbl" & vstrEntityToDelete & " WHERE tbl" & vstrEntityToDelete & ".lng" & vstrRelatedEntity & " = " & CStr(vlngRelatedEntity)
            .CommandText = strSQL
        End With
        ' perform the delete
        blnOK = mobjQtacDA.QtacExecuteCommand(objCmdDelete, lngRowsAffected, "")
        objCmdDelete = Nothing

        ' Unlike the FK variant, any number of deleted rows above zero counts as success. CInt
        ' still turns True into -1.
        If lngRowsAffected = 0 Then
            blnOK = False
        End If

        TorteTecDeleteEntityBylng = CInt(blnOK)

        Exit Function

ErrHandler:

        ' The same relabel-and-raise handling as the other routines; no failure is turned into a 0
        ' return here.
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecDeleteEntityBylng"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Reads every row of tbl plus the entity type, optionally sorted, and turns the rows into
    ''' entity objects in rcolEntities through ReturnCollectionOfEntities.
    ''' </summary>
    Public Function TorteTecSelectEntities(ByVal vstrEntityType As String, ByVal vlngFields As TorteTecFieldSelectionEnum, ByRef rcolEntities As Object, Optional ByVal vcolOrderPropertyNames As Collection = Nothing, Optional ByVal lngSortOrder As TorteTecSortOrderEnum = TorteTecSortOrderEnum.qgAscending) As Boolean

        Dim objCommand As ADODB.Command
        Dim rstEntities As ADODB.Recordset
        Dim lngCount As Integer
        Dim strSQL As String
        Dim blnOK As Boolean
        Dim strOrderBy As String
        Dim strSortOrder As String

        strOrderBy = ""
        strSortOrder = ""

        On Error GoTo ErrHandler

        ' create a new command object
        objCommand = New ADODB.Command
        ' set the command timeout using the timeout
        '  interval set in this object's constructor
        objCommand.CommandTimeout = TimeDelay
        With objCommand
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            strSQL = "SELECT * FROM tbl" & vstrEntityType

            ' do we have any order by clauses?
            If Not vcolOrderPropertyNames Is Nothing Then
                ' An empty collection is treated like Nothing, so the rows come back in whatever
                ' order the database returns them.
                If vcolOrderPropertyNames.Count > 0 Then

                    ' construct the order by clause
                    For lngCount = 1 To vcolOrderPropertyNames.Count
                        ' Property names are placed into the SQL text as given, so they must match
                        ' column names of the table.
                        strOrderBy = strOrderBy & vcolOrderPropertyNames(lngCount) & ", "
                    Next 'LngCount

                    ' Removes the final ", " left by the loop.
                    strOrderBy = Mid(strOrderBy, 1, Len(strOrderBy) - 2)

                    strSQL = strSQL & " ORDER BY " & strOrderBy

                    ' The direction is appended once after the whole list. By SQL rules it applies
                    ' only to the last column, so ("strCompanyName", "lngPKCompany") with
                    ' descending order sorts names ascending and keys descending.
                    If lngSortOrder = TorteTecSortOrderEnum.qgAscending Then
                        strSQL = strSQL & " ASC"
                    Else
                        strSQL = strSQL & " DESC"
                    End If
                End If
            End If

            .CommandText = strSQL
        End With

        rstEntities = New ADODB.Recordset
        ' The recordset is opened read-only, since the rows are only copied into entity objects.
        rstEntities.LockType = ADODB.LockTypeEnum.adLockReadOnly
        ' open the result set
        blnOK = mobjQtacDA.QtacGetRecordset(objCommand, rstEntities, 1)
        objCommand = Nothing

        ' The collection is built only when the fetch succeeded; otherwise rcolEntities is not
        ' touched and False is returned.
        If blnOK Then
            ' create the collection of entities
            blnOK = ReturnCollectionOfEntities(vstrEntityType, rstEntities, rcolEntities)
        End If

        rstEntities = Nothing

        TorteTecSelectEntities = blnOK

        Exit Function

ErrHandler:

        ' Relabels errors from this routine, including any raised while the collection is built,
        ' before raising them again.
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEntities"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
