' Wraps stored procedures, and one SQL statement built as text, for selecting employees and
' updating RTI status details. Each method builds an ADODB command on the shared connection field
' mcnnTorteTec, using the shared TimeDelay timeout, and hands it to mobjQtacDA. Select methods
' prepare a read-only keyset recordset at CursorLocationProperty. They then either return that
' recordset through a ByRef argument or copy its rows into an employee collection with
' CopyRstToCollForEmployee. Update methods run the command through QtacExecuteCommand and return
' False when the count it leaves in intCount is zero. Every method handles errors the same way:
' errors carrying this application's title are renamed after the method and re-raised, and other
' errors keep their own source.
Imports GALNETECDA
Imports GalneRen
Imports ADODB

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Fills rcolEmployees with employees matching a company, location and division. The result is
    ''' True only when both the fetch and the copy into the collection report True.
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyLocDiv(vlngFKCompany As Integer, vlngFKLocation As Integer, vlngFKDivision As Integer, ByRef rcolEmployees As clsEmployees) As Boolean
        Dim rstTorteTec As ADODB.Recordset
        Dim cmdTorteTec As ADODB.Command
        Dim strMsg As String
        Dim intCount As Integer = 0

        ' Any runtime error jumps to ErrLabel, which re-raises it. Failures therefore reach the
        ' caller as errors rather than as a False result.
        On Error GoTo ErrLabel

        rstTorteTec = New ADODB.Recordset

        ' The recordset is configured before the fetch, so it is opened read-only with a keyset
        ' cursor at the cursor location the class setting gives.
        With rstTorteTec
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdTorteTec = New ADODB.Command

        With cmdTorteTec
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesForCompanyLocDiv"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' Parameters are appended in the order the stored procedure expects. ADO binds command
            ' parameters by position unless NamedParameters is set, so reordering these lines
            ' would swap the company, location and division values.
            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                 , vlngFKCompany))
            .Parameters.Append(.CreateParameter("lngFKLocation:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                 , vlngFKLocation))
            .Parameters.Append(.CreateParameter("lngFKDivision:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                , vlngFKDivision))

        End With


        ' The prepared recordset is passed in for the fetch to open. The return value is set here
        ' and is replaced below only when the fetch succeeds.
        TorteTecSelectEmployeesForCompanyLocDiv = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstTorteTec, 1)

        ' When the fetch reports False, the copy is skipped, rcolEmployees stays as the caller
        ' supplied it, and the method returns False.
        If TorteTecSelectEmployeesForCompanyLocDiv = True Then

            TorteTecSelectEmployeesForCompanyLocDiv = CopyRstToCollForEmployee(rstTorteTec, rcolEmployees)

        End If

        ' Dropping the local references is safe at this point because the rows the caller needs
        ' are already in rcolEmployees.
        cmdTorteTec = Nothing
        rstTorteTec = Nothing

        Exit Function

ErrLabel:

        With Err

            ' Only errors whose Source equals this application's title are retagged, so callers
            ' can tell which method in this class raised them. Errors from ADO or other components
            ' keep their original Source. For example, an error with Source equal to the title
            ' leaves here as "clsQTACBL.TorteTecSelectEmployeesForCompanyLocDiv".
            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompanyLocDiv"
            End If

            ' Re-raising with the same number and description passes the error on unchanged apart
            ' from Source.
            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

    ''' <summary>
    ''' Runs the irregular-payment update for one company. It returns False when the command reports
    ''' failure or a count of zero.
    ''' </summary>
    Public Function TorteTecUpdateEmployeeIrregularPayment(vlngFKCompany As Integer) As Boolean
        Dim cmdTorteTec As ADODB.Command
        Dim strMsg As String
        Dim intCount As Integer

        On Error GoTo ErrLabel

        cmdTorteTec = New ADODB.Command

        With cmdTorteTec
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .CommandText = "qryUpdateEmployeeIrregularPayment"

            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                , vlngFKCompany))


        End With

        ' The command takes only the company id. The count is read back from intCount after the
        ' call; intCount starts at zero, so if the call leaves it unset the method returns False.
        TorteTecUpdateEmployeeIrregularPayment = mobjQtacDA.QtacExecuteCommand(cmdTorteTec, intCount, "")

        cmdTorteTec = Nothing
        ' A successful call with a zero count is still treated as failure. For example, True with
        ' intCount 0 returns False, while True with intCount 3 returns True.
        If intCount = 0 Then
            TorteTecUpdateEmployeeIrregularPayment = False

        End If

        Exit Function

ErrLabel:

        With Err

            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateEmployeeIrregularPayment"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With
    End Function

    ''' <summary>
    ''' Follows the same flow as the division variant but filters by department, passed as the third
    ''' positional parameter.
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyLocDep(vlngFKCompany As Integer, vlngFKLocation As Integer, vlngFKDepartment As Integer, ByRef rcolEmployees As clsEmployees) As Boolean
        Dim rstTorteTec As ADODB.Recordset
        Dim cmdTorteTec As ADODB.Command
        Dim strMsg As String
        Dim intCount As Integer = 0

        On Error GoTo ErrLabel

        rstTorteTec = New ADODB.Recordset

        With rstTorteTec
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdTorteTec = New ADODB.Command

        With cmdTorteTec
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesForCompanyLocDep"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                 , vlngFKCompany))
            .Parameters.Append(.CreateParameter("lngFKLocation:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                 , vlngFKLocation))
            .Parameters.Append(.CreateParameter("lngFKDepartment:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                , vlngFKDepartment))

        End With


        ' The fetch result decides whether the copy below runs; a False fetch leaves rcolEmployees
        ' untouched.
        TorteTecSelectEmployeesForCompanyLocDep = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstTorteTec, 1)

        If TorteTecSelectEmployeesForCompanyLocDep = True Then

            TorteTecSelectEmployeesForCompanyLocDep = CopyRstToCollForEmployee(rstTorteTec, rcolEmployees)

        End If

        cmdTorteTec = Nothing
        rstTorteTec = Nothing

        Exit Function

ErrLabel:

        With Err

            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompanyLocDep"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With
    End Function

    ''' <summary>
    ''' Returns the raw rows through rstTorteTec instead of a collection. The caller's reference is
    ''' replaced with a new recordset on every call, and the caller then owns it.
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyCheckLastPayPeriod(vlngFKCompany As Integer, ByRef rstTorteTec As ADODB.Recordset) As Boolean

        Dim cmdTorteTec As ADODB.Command
        Dim strMsg As String
        Dim intCount As Integer = 0

        On Error GoTo ErrLabel

        rstTorteTec = New ADODB.Recordset

        With rstTorteTec
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdTorteTec = New ADODB.Command

        With cmdTorteTec
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesForCompanyCheckLastPayPeriod"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                 , vlngFKCompany))
        End With


        ' No copy step follows here, so the opened recordset is not set to Nothing; it stays with
        ' the caller through the ByRef argument.
        TorteTecSelectEmployeesForCompanyCheckLastPayPeriod = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstTorteTec, 1)

        cmdTorteTec = Nothing

        Exit Function

ErrLabel:

        With Err

            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompanyCheckLastPayPeriod"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

    ''' <summary>
    ''' Fetches RTI log rows for one status code into the caller's recordset, replacing whatever
    ''' reference the caller passed in.
    ''' </summary>
    Public Function TorteTecSelectRTILogByStatus(vstrStatus As String, ByRef rstTorteTec As Recordset) As Boolean
        Dim cmdTorteTec As ADODB.Command
        Dim strMsg As String
        Dim intCount As Integer = 0

        On Error GoTo ErrLabel

        rstTorteTec = New ADODB.Recordset

        With rstTorteTec
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdTorteTec = New ADODB.Command

        With cmdTorteTec
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectRTILogByStatus"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' The status parameter is declared as a varchar of size 1, so the status is passed as
            ' a one-character code.
            .Parameters.Append(.CreateParameter("strStatus:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1, vstrStatus))
        End With

        TorteTecSelectRTILogByStatus = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstTorteTec, 1)

        cmdTorteTec = Nothing

        Exit Function

ErrLabel:

        With Err

            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectRTILogByStatus"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With
    End Function

    ''' <summary>
    ''' Builds the employee select as SQL text instead of calling a stored procedure, then runs it
    ''' through TorteTecSelectRecordset into a fresh recordset.
    ''' </summary>
    Public Function QTACSelectEmployeesForCompanyRstDynamicSQL(vlngFKCompany As Integer, vblnQPayMode As Boolean, ByRef rRst As Recordset, vintSelectOption As clsQTACBL.qgEmployeesForCompanySelectOptions) As Boolean
        Dim strMsg As String
        Dim strSQL As String
        Dim intQPayModeTEMP As Integer

        On Error GoTo ErrLabel

        strSQL = ""

        ' The Boolean becomes 1 or 0 because it is written into the SQL text rather than bound as
        ' a parameter.
        If vblnQPayMode = True Then
            intQPayModeTEMP = 1
        Else
            intQPayModeTEMP = 0
        End If

        ' The option chooses the columns and the sort: the name list sorts by surname then
        ' forenames, and the staff-number list sorts by staff number. For example, company 12 with
        ' QPay mode True and the first option gives "... where lngFKCompany = 12 AND  blnQPayMode
        ' = 1 ORDER BY  strSurname, strForenames ASC".
        Select Case vintSelectOption

            Case qgEmployeesForCompanySelectOptions.qgEmployeesForCompany

                strSQL = "select lngPKEmployee, strSurname, strForenames, strStaffNo from tblEmployee" & _
                            " where lngFKCompany = " & vlngFKCompany & _
                            " AND  blnQPayMode = " & intQPayModeTEMP & _
                            " ORDER BY  strSurname, strForenames ASC"

            Case qgEmployeesForCompanySelectOptions.qgEmployeesForCompanyStaffNo

                strSQL = "select lngPKEmployee, strStaffNo from tblEmployee" & _
                           " where lngFKCompany = " & vlngFKCompany & _
                           " AND  blnQPayMode = " & intQPayModeTEMP & _
                           " ORDER BY strStaffNo ASC"

        End Select

        ' A new recordset replaces the caller's reference. No cursor or lock settings are applied
        ' here before it is handed to TorteTecSelectRecordset.
        rRst = New ADODB.Recordset
        QTACSelectEmployeesForCompanyRstDynamicSQL = TorteTecSelectRecordset(strSQL, rRst, 1)

        Exit Function

ErrLabel:

        With Err

            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.QTACSelectEmployeesForCompanyRstDynamicSQL"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With


    End Function

    ''' <summary>
    ''' Runs the stored-procedure form of the employee-for-company select. The option picks one of
    ''' three procedures, and each is called with the company id followed by the QPay flag.
    ''' </summary>
    Public Function QTACSelectEmployeesForCompanyRst(vlngFKCompany As Integer, vblnQPayMode As Boolean, ByRef rRst As Recordset, vintSelectOption As clsQTACBL.qgEmployeesForCompanySelectOptions) As Boolean

        Dim cmdTemp As Command
        Dim strMsg As String
        Dim intCount As Integer
        Dim intQPayModeTEMP As Integer

        On Error GoTo ErrLabel

        rRst = New ADODB.Recordset

        With rRst
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdTemp = New ADODB.Command

        With cmdTemp
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            ' The option only selects the procedure name. The same two parameters are appended for
            ' every option, so each procedure must accept company id then QPay flag in that order.
            Select Case vintSelectOption
                Case qgEmployeesForCompanySelectOptions.qgEmployeesForCompany
                    .CommandText = "qrySelectEmployeesForCompanyOption1"

                Case qgEmployeesForCompanySelectOptions.qgEmployeesForCompanyStaffNo
                    .CommandText = "qrySelectEmployeesForCompanyOption2"

                Case qgEmployeesForCompanySelectOptions.qgFlexibleRetirementEmployeesForCompany
                    .CommandText = "qrySelectEmployeesForCompanyOption3"

            End Select
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            If vblnQPayMode = True Then
                intQPayModeTEMP = 1
            Else
                intQPayModeTEMP = 0
            End If

            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany))
            ' The flag is bound directly from vblnQPayMode as an ADO Boolean rather than as a
            ' number.
            .Parameters.Append(.CreateParameter("blnQPayMode:", ADODB.DataTypeEnum.adBoolean, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , vblnQPayMode))


        End With

        ' The opened recordset goes back to the caller through rRst, and the caller is responsible
        ' for it once this returns.
        QTACSelectEmployeesForCompanyRst = mobjQtacDA.QtacGetRecordset(cmdTemp, rRst, 1)

        cmdTemp = Nothing

        Exit Function

ErrLabel:

        With Err

            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.QTACSelectEmployeesForCompanyRst"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

    ''' <summary>
    ''' Sets the P46 declaration RTI status for one RTI log id. It returns False when the command
    ''' reports failure or a zero count.
    ''' </summary>
    Public Function TorteTecUpdateP46DeclarationRTIDetails(vlngFKRTILog As Integer, vstrStatus As String) As Boolean
        Dim cmdTorteTec As ADODB.Command
        Dim strMsg As String
        Dim intCount As Integer

        On Error GoTo ErrLabel

        cmdTorteTec = New ADODB.Command

        With cmdTorteTec
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .CommandText = "qryUpdatep46DeclarationRTIDetails"

            .Parameters.Append(.CreateParameter("lngFKRTILog:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                , vlngFKRTILog))
            ' The status is bound as a one-character varchar after the log id, matching the other
            ' RTI status updates in this class.
            .Parameters.Append(.CreateParameter("strStatus:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1, _
                                                vstrStatus))

        End With

        TorteTecUpdateP46DeclarationRTIDetails = mobjQtacDA.QtacExecuteCommand(cmdTorteTec, intCount, "")

        cmdTorteTec = Nothing
        ' A zero count turns an otherwise successful call into False, so callers can detect a
        ' command that changed nothing.
        If intCount = 0 Then
            TorteTecUpdateP46DeclarationRTIDetails = False

        End If

        Exit Function

ErrLabel:

        With Err

            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateP46DeclarationRTIDetails"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With
    End Function

    ''' <summary>
    ''' Runs the FPS-submitted flag update keyed by one RTI log id. No flag value is passed, so the
    ''' value written is decided inside the stored procedure.
    ''' </summary>
    Public Function TorteTecUpdateEmployeeFPSSubmittedFlag(vlngFKRTILog As Integer) As Boolean
        Dim cmdTorteTec As ADODB.Command
        Dim strMsg As String
        Dim intCount As Integer

        On Error GoTo ErrLabel

        cmdTorteTec = New ADODB.Command

        With cmdTorteTec
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .CommandText = "qryUpdateEmployeeFPSSubmittedFlag"

            .Parameters.Append(.CreateParameter("lngFKRTILog:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                , vlngFKRTILog))


        End With

        TorteTecUpdateEmployeeFPSSubmittedFlag = mobjQtacDA.QtacExecuteCommand(cmdTorteTec, intCount, "")

        cmdTorteTec = Nothing
        ' Same zero-count rule as the other updates: True from the call with intCount 0 still
        ' returns False.
        If intCount = 0 Then
            TorteTecUpdateEmployeeFPSSubmittedFlag = False

        End If

        Exit Function

ErrLabel:

        With Err

            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateEmployeeFPSSubmittedFlag"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With
    End Function

    ''' <summary>
    ''' Company-wide counterpart of the previous update, keyed by company id instead of an RTI log
    ''' id.
    ''' </summary>
    Public Function TorteTecUpdateEmployeeFPSSubmittedFlagForCompany(vlngFKCompany As Integer) As Boolean
        Dim cmdTorteTec As ADODB.Command
        Dim strMsg As String
        Dim intCount As Integer

        On Error GoTo ErrLabel

        cmdTorteTec = New ADODB.Command

        With cmdTorteTec
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .CommandText = "qryUpdateEmployeeFPSSubmittedFlagForCompany"

            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                , vlngFKCompany))


        End With

        TorteTecUpdateEmployeeFPSSubmittedFlagForCompany = mobjQtacDA.QtacExecuteCommand(cmdTorteTec, intCount, "")

        cmdTorteTec = Nothing
        ' A zero count gives False here as well, even though the command ran without raising an
        ' error.
        If intCount = 0 Then
            TorteTecUpdateEmployeeFPSSubmittedFlagForCompany = False

        End If

        Exit Function

ErrLabel:

        With Err

            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateEmployeeFPSSubmittedFlagForCompany"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With
    End Function

    ''' <summary>
    ''' Same pattern as the P46 update, calling the expat declaration procedure with the log id
    ''' first and the one-character status second.
    ''' </summary>
    Public Function TorteTecUpdateP46ExPatDeclarationRTIDetails(vlngFKRTILog As Integer, vstrStatus As String) As Boolean
        Dim cmdTorteTec As ADODB.Command
        Dim strMsg As String
        Dim intCount As Integer

        On Error GoTo ErrLabel

        cmdTorteTec = New ADODB.Command

        With cmdTorteTec
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .CommandText = "qryUpdateP46ExPatDeclarationRTIDetails"

            .Parameters.Append(.CreateParameter("lngFKRTILog:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                , vlngFKRTILog))
            .Parameters.Append(.CreateParameter("strStatus:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1, _
                                                vstrStatus))

        End With

        TorteTecUpdateP46ExPatDeclarationRTIDetails = mobjQtacDA.QtacExecuteCommand(cmdTorteTec, intCount, "")

        cmdTorteTec = Nothing
        If intCount = 0 Then
            TorteTecUpdateP46ExPatDeclarationRTIDetails = False

        End If

        Exit Function

ErrLabel:

        With Err

            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateP46ExPatDeclarationRTIDetails"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With
    End Function

    ''' <summary>
    ''' Same shape for the previous-employment RTI details: log id first, status second, matching
    ''' the procedure's positional parameters.
    ''' </summary>
    Public Function TorteTecUpdatePreviousEmploymentRTIDetails(vlngFKRTILog As Integer, vstrStatus As String) As Boolean
        Dim cmdTorteTec As ADODB.Command
        Dim strMsg As String
        Dim intCount As Integer

        On Error GoTo ErrLabel

        cmdTorteTec = New ADODB.Command

        With cmdTorteTec
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .CommandText = "qryUpdatePreviousEmploymentRTIDetails"

            .Parameters.Append(.CreateParameter("lngFKRTILog:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                , vlngFKRTILog))
            .Parameters.Append(.CreateParameter("strStatus:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1, _
                                                vstrStatus))

        End With

        TorteTecUpdatePreviousEmploymentRTIDetails = mobjQtacDA.QtacExecuteCommand(cmdTorteTec, intCount, "")

        cmdTorteTec = Nothing
        If intCount = 0 Then
            TorteTecUpdatePreviousEmploymentRTIDetails = False

        End If

        Exit Function

ErrLabel:

        With Err

            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdatePreviousEmploymentRTIDetails"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With
    End Function

    ''' <summary>
    ''' Same shape for the P451 RTI details procedure, with the same one-character status and
    ''' zero-count rule.
    ''' </summary>
    Public Function TorteTecUpdateEmployeeP451RTIDetails(vlngFKRTILog As Integer, vstrStatus As String) As Boolean
        Dim cmdTorteTec As ADODB.Command
        Dim strMsg As String
        Dim intCount As Integer

        On Error GoTo ErrLabel

        cmdTorteTec = New ADODB.Command

        With cmdTorteTec
            .CommandTimeout = TimeDelay
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .CommandText = "qryUpdateEmployeeP451RTIDetails"

            .Parameters.Append(.CreateParameter("lngFKRTILog:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, _
                                                , vlngFKRTILog))
            .Parameters.Append(.CreateParameter("strStatus:", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 1, _
                                                vstrStatus))

        End With

        TorteTecUpdateEmployeeP451RTIDetails = mobjQtacDA.QtacExecuteCommand(cmdTorteTec, intCount, "")

        cmdTorteTec = Nothing
        ' A False result can mean either that the call failed or that it ran and reported zero,
        ' and callers cannot tell the two apart from the return value.
        If intCount = 0 Then
            TorteTecUpdateEmployeeP451RTIDetails = False

        End If

        Exit Function

ErrLabel:

        With Err

            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecUpdateEmployeeP451RTIDetails"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With
    End Function


End Class
