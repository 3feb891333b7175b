' Runs stored procedures against the payroll database for one company and turns each result into a
' single integer or a filled employee collection. Every method follows the same sequence: set up a
' static, read-only recordset, build a stored-procedure command on the shared connection
' mcnnTorteTec with the shared Timedelay timeout, append its input parameters in the order the
' procedure expects, then pass both to mobjQtacDA.QtacGetRecordset. The two integer methods read
' one named field from the first returned row and otherwise yield 0. The employee methods pass the
' recordset to CopyRstToCollForEmployee, which fills the caller's clsEmployees. Errors jump to a
' per-method handler that tags Err.Source with the method name and re-raises to the caller.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA.clsQTACDA

Partial Public Class clsQTACBL


#Region "'R' Procedures."

    ''' <summary>
    ''' Returns the intRowCount value from the first row of
    ''' qrySelectCountPayRecordsForCompanyBetweenPayDates. The procedure receives the company key
    ''' and both dates, so any boundary rule for the date range lives in the procedure.
    ''' </summary>
    Public Function TorteTecCountPayRecordsForCompanyBetweenTwoPayDates(ByVal vlngFKCompany As Integer, ByVal vdtmPayDateFrom As Date, ByVal vdtmPayDateTo As Date) As Integer
        'Counts number of records on PayrollDetails for given company between specific dates. 

        Dim lngCount As Integer = 0

        ' Any runtime error from here on, including a failed fetch inside the data-access call or
        ' a failed field conversion, jumps to ErrLabel and is re-raised.
        On Error GoTo ErrLabel

        Dim rstPayrollDetails As ADODB.Recordset
        Dim objCommand As ADODB.Command
        Dim prmLngFKCompany As ADODB.Parameter
        Dim prmdtmPayDateFrom As ADODB.Parameter
        Dim prmdtmPayDateTo As ADODB.Parameter

        ' Cursor settings are fixed before the fetch so the data-access layer receives a recordset
        ' that is already configured. Static and read-only is enough here because the row is only
        ' read.
        rstPayrollDetails = New ADODB.Recordset
        With rstPayrollDetails
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenStatic
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command

        With objCommand
            ' Timedelay and mcnnTorteTec are shared class state, so every method in this file uses
            ' the same timeout and the same connection.
            .CommandTimeout = Timedelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectCountPayRecordsForCompanyBetweenPayDates"
            ' adCmdStoredProc makes CommandText a procedure name rather than SQL text.
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            ' ADO binds stored-procedure parameters by position unless Command.NamedParameters is
            ' set, so the append order here (company, from-date, to-date) must match the
            ' procedure's declared order. The names are labels only.
            prmLngFKCompany = .CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany)
            .Parameters.Append(prmLngFKCompany)

            ' Passed as adDate. The procedure receives the full Date value, including any time
            ' part.
            prmdtmPayDateFrom = .CreateParameter("vdtmPayDateFrom:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vdtmPayDateFrom)
            .Parameters.Append(prmdtmPayDateFrom)

            prmdtmPayDateTo = .CreateParameter("vdtmPayDateTo:", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , vdtmPayDateTo)
            .Parameters.Append(prmdtmPayDateTo)
        End With

        ' A False result from QtacGetRecordset also leaves the result at 0. The caller gets
        ' the same value for a fetch that returned False as for a company with no pay records in
        ' the range.
        If mobjQtacDA.QtacGetRecordset(objCommand, rstPayrollDetails, 1) Then
            ' BOF and EOF are both True only when the recordset has no rows. That case leaves
            ' lngCount at 0.
            With rstPayrollDetails
                If Not (.BOF And .EOF) Then
                    ' With Option Strict Off the field's Object value is converted to Integer
                    ' implicitly. A Null value fails that conversion and ends up at ErrLabel
                    ' rather than returning 0.
                    lngCount = .Fields("intRowCount").Value
                End If
            End With
        End If

        ' Dropping the references releases the COM command and recordset for collection. The
        ' recordset is not closed explicitly here.
        objCommand = Nothing
        rstPayrollDetails = Nothing

        ' Returning here keeps the normal path from falling through into ErrLabel.
        Return lngCount

' Reached only through On Error. The handler adds context and passes the error on, so a caller
' never gets a default value after a failure.
ErrLabel:
        With Err
            ' When the error was raised with the application title as its source, it is relabelled
            ' with this method's name. A source set deeper down, for example by the data-access
            ' layer, is kept. UCase makes the match ignore case, so a source that differs from the
            ' title only in letter case is still relabelled.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecCountPayRecordsForCompanyBetweenTwoPayDates"
            End If
            ' Re-raising from inside the handler sends the error to the caller with its original
            ' number and description.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Returns the lngMonthNumber value from the first row of qrySelectRTILastMonthEPSwasSubmitted
    ''' for the company. No row and a False fetch both give 0, so a caller can't tell "nothing
    ''' submitted" from "fetch returned False". The variable is named lngCount, but it holds that
    ''' month value.
    ''' </summary>
    Public Function TorteTecSelectRTILastMonthEPSwasSubmitted(ByVal vlngFKCompany As Integer) As Integer

        Dim lngCount As Integer = 0

        On Error GoTo ErrLabel

        Dim rstSubmissions As ADODB.Recordset
        Dim objCommand As ADODB.Command
        Dim prmLngFKCompany As ADODB.Parameter

        rstSubmissions = New ADODB.Recordset
        With rstSubmissions
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenStatic
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command

        With objCommand
            .CommandTimeout = Timedelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectRTILastMonthEPSwasSubmitted"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            ' The company key is the only parameter, so there is no ordering constraint beyond
            ' that single position.
            prmLngFKCompany = .CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany)
            .Parameters.Append(prmLngFKCompany)

        End With

        ' The third argument 1 is passed in every method in this file. Its meaning is defined
        ' inside QtacGetRecordset.
        If mobjQtacDA.QtacGetRecordset(objCommand, rstSubmissions, 1) Then
            With rstSubmissions
                If Not (.BOF And .EOF) Then
                    ' The implicit conversion follows the same Option Strict Off rule as the count
                    ' method, so a Null month raises and goes to ErrLabel.
                    lngCount = .Fields("lngMonthNumber").Value
                End If
            End With
        End If

        objCommand = Nothing
        rstSubmissions = Nothing

        Return lngCount

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectRTILastMonthEPSwasSubmitted"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Fills rcolEmployees with the employees the procedure returns for a company and division. It
    ''' returns True only when the fetch and the copy into the collection both return True. When the
    ''' fetch returns False, rcolEmployees is never passed on, so the caller's collection is left as
    ''' it was.
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyDiv(ByVal vlngFKCompany As Integer, ByVal vlngFKDivision As Integer, ByRef rcolEmployees As clsEmployees) As Boolean

        Dim lngCount As Integer = 0

        On Error GoTo ErrLabel

        Dim rstEmployees As ADODB.Recordset
        Dim objCommand As ADODB.Command
        Dim prmLngFKCompany As ADODB.Parameter
        Dim prmLngFKDivision As ADODB.Parameter

        rstEmployees = New ADODB.Recordset
        With rstEmployees
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenStatic
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command

        With objCommand
            .CommandTimeout = Timedelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesForCompanyDiv"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            ' Company first, then division. This is the positional order
            ' qrySelectEmployeesForCompanyDiv receives.
            prmLngFKCompany = .CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany)
            .Parameters.Append(prmLngFKCompany)

            prmLngFKDivision = .CreateParameter("lngFKDivision:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKDivision)
            .Parameters.Append(prmLngFKDivision)

        End With

        ' The function's own name is used as its result variable. Assigning it here and again
        ' after the copy means the last assignment decides what Exit Function returns.
        TorteTecSelectEmployeesForCompanyDiv = mobjQtacDA.QtacGetRecordset(objCommand, rstEmployees, 1)
        If TorteTecSelectEmployeesForCompanyDiv Then
            ' CopyRstToCollForEmployee receives the same ByRef collection that the caller passed.
            ' Its Boolean result replaces the fetch result, so a failed copy makes the method
            ' return False even though the fetch returned True.
            TorteTecSelectEmployeesForCompanyDiv = CopyRstToCollForEmployee(rstEmployees, rcolEmployees)
        End If

        ' References are dropped on the success and False paths alike. The error path jumps past
        ' this line.
        objCommand = Nothing
        rstEmployees = Nothing

        ' Exit Function returns the value last assigned to the function name and keeps execution
        ' out of ErrLabel.
        Exit Function

' Same relabel-and-re-raise rule as in the count method, with this method's name as the source.
ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompanyDiv"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Same flow as the division method, but filtered by department. The procedure receives company
    ''' then department.
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyDep(ByVal vlngFKCompany As Integer, ByVal vlngFKDepartment As Integer, ByRef rcolEmployees As clsEmployees) As Boolean

        Dim lngCount As Integer = 0

        On Error GoTo ErrLabel

        Dim rstEmployees As ADODB.Recordset
        Dim objCommand As ADODB.Command
        Dim prmLngFKCompany As ADODB.Parameter
        Dim prmLngFKDepartment As ADODB.Parameter

        rstEmployees = New ADODB.Recordset
        With rstEmployees
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenStatic
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command

        With objCommand
            .CommandTimeout = Timedelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesForCompanyDep"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            prmLngFKCompany = .CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany)
            .Parameters.Append(prmLngFKCompany)

            ' Department takes the second position, where the division method passes division.
            prmLngFKDepartment = .CreateParameter("lngFKDepartment:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKDepartment)
            .Parameters.Append(prmLngFKDepartment)

        End With

        ' True requires a True fetch followed by a True copy into rcolEmployees.
        TorteTecSelectEmployeesForCompanyDep = mobjQtacDA.QtacGetRecordset(objCommand, rstEmployees, 1)
        If TorteTecSelectEmployeesForCompanyDep Then
            TorteTecSelectEmployeesForCompanyDep = CopyRstToCollForEmployee(rstEmployees, rcolEmployees)
        End If

        objCommand = Nothing
        rstEmployees = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompanyDep"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Same flow as the division method, but filtered by location. The procedure receives company
    ''' then location.
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyLoc(ByVal vlngFKCompany As Integer, ByVal vlngFKLocation As Integer, ByRef rcolEmployees As clsEmployees) As Boolean

        Dim lngCount As Integer = 0

        On Error GoTo ErrLabel

        Dim rstEmployees As ADODB.Recordset
        Dim objCommand As ADODB.Command
        Dim prmLngFKCompany As ADODB.Parameter
        Dim prmLngFKLocation As ADODB.Parameter

        rstEmployees = New ADODB.Recordset
        With rstEmployees
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenStatic
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command

        With objCommand
            .CommandTimeout = Timedelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesForCompanyLoc"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            prmLngFKCompany = .CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany)
            .Parameters.Append(prmLngFKCompany)

            ' Location takes the second position.
            prmLngFKLocation = .CreateParameter("lngFKLocation:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKLocation)
            .Parameters.Append(prmLngFKLocation)

        End With

        ' A False fetch returns False straight away and skips the copy into rcolEmployees.
        TorteTecSelectEmployeesForCompanyLoc = mobjQtacDA.QtacGetRecordset(objCommand, rstEmployees, 1)
        If TorteTecSelectEmployeesForCompanyLoc Then
            TorteTecSelectEmployeesForCompanyLoc = CopyRstToCollForEmployee(rstEmployees, rcolEmployees)
        End If

        objCommand = Nothing
        rstEmployees = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompanyLoc"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Returns every employee for the company through qrySelectEmployeesForCompanyAllFields. Only
    ''' the company and a Boolean mode flag are sent, and the flag's effect is decided inside the
    ''' procedure.
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyAllFields(ByVal vlngFKCompany As Integer, ByVal vblnQPayMode As Boolean, ByRef rcolEmployees As clsEmployees) As Boolean

        Dim lngCount As Integer = 0

        On Error GoTo ErrLabel

        Dim rstEmployees As ADODB.Recordset
        Dim objCommand As ADODB.Command
        Dim prmLngFKCompany As ADODB.Parameter
        Dim prmblnQPayMode As ADODB.Parameter
        rstEmployees = New ADODB.Recordset
        With rstEmployees
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenStatic
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command

        With objCommand
            .CommandTimeout = Timedelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesForCompanyAllFields"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            prmLngFKCompany = .CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany)
            .Parameters.Append(prmLngFKCompany)

            ' The flag goes as adBoolean in the second position, so switching vblnQPayMode changes
            ' only what the procedure receives, not how this method handles the rows.
            prmblnQPayMode = .CreateParameter("blnQPayMode:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vblnQPayMode)
            .Parameters.Append(prmblnQPayMode)

        End With

        ' The copy step is the same as in the filtered methods, so CopyRstToCollForEmployee
        ' handles the rows this procedure returns.
        TorteTecSelectEmployeesForCompanyAllFields = mobjQtacDA.QtacGetRecordset(objCommand, rstEmployees, 1)
        If TorteTecSelectEmployeesForCompanyAllFields Then
            TorteTecSelectEmployeesForCompanyAllFields = CopyRstToCollForEmployee(rstEmployees, rcolEmployees)
        End If

        objCommand = Nothing
        rstEmployees = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompanyAllFields"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Narrows by all three keys at once. Four parameters go in the fixed order company, division,
    ''' department, location. For example, company 12, division 3, department 7, location 2 arrive
    ''' as (12, 3, 7, 2).
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyDivDepLoc(ByVal vlngFKCompany As Integer, ByVal vlngFKDivision As Integer, ByVal vlngFKDepartment As Integer, ByVal vlngFKLocation As Integer, ByRef rcolEmployees As clsEmployees) As Boolean

        Dim lngCount As Integer = 0

        On Error GoTo ErrLabel

        Dim rstEmployees As ADODB.Recordset
        Dim objCommand As ADODB.Command
        Dim prmLngFKCompany As ADODB.Parameter
        Dim prmLngFKDivision As ADODB.Parameter
        Dim prmLngFKDepartment As ADODB.Parameter
        Dim prmLngFKLocation As ADODB.Parameter

        rstEmployees = New ADODB.Recordset
        With rstEmployees
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenStatic
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command

        With objCommand
            .CommandTimeout = Timedelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesForCompanyDivDepLoc"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            ' The four appends that follow must stay in this order, because swapping two integer
            ' keys would still run but filter on the wrong values.
            prmLngFKCompany = .CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany)
            .Parameters.Append(prmLngFKCompany)

            prmLngFKDivision = .CreateParameter("lngFKDivision:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKDivision)
            .Parameters.Append(prmLngFKDivision)

            prmLngFKDepartment = .CreateParameter("lngFKDepartment:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKDepartment)
            .Parameters.Append(prmLngFKDepartment)

            prmLngFKLocation = .CreateParameter("lngFKLocation:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKLocation)
            .Parameters.Append(prmLngFKLocation)

        End With

        ' Result and collection handling match the single-filter methods.
        TorteTecSelectEmployeesForCompanyDivDepLoc = mobjQtacDA.QtacGetRecordset(objCommand, rstEmployees, 1)
        If TorteTecSelectEmployeesForCompanyDivDepLoc Then
            TorteTecSelectEmployeesForCompanyDivDepLoc = CopyRstToCollForEmployee(rstEmployees, rcolEmployees)
        End If

        objCommand = Nothing
        rstEmployees = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompanyDivDepLoc"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    ''' <summary>
    ''' Works like TorteTecSelectEmployeesForCompanyDiv with a department filter added, and division is
    ''' appended before department.
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyDivDep(ByVal vlngFKCompany As Integer, ByVal vlngFKDivision As Integer, ByVal vlngFKDepartment As Integer, ByRef rcolEmployees As clsEmployees) As Boolean

        Dim lngCount As Integer = 0

        ' Errors during the command setup or the fetch are sent to ErrLabel for relabelling.
        On Error GoTo ErrLabel

        Dim rstEmployees As ADODB.Recordset
        Dim objCommand As ADODB.Command
        Dim prmLngFKCompany As ADODB.Parameter
        Dim prmLngFKDivision As ADODB.Parameter
        Dim prmLngFKDepartment As ADODB.Parameter

        rstEmployees = New ADODB.Recordset
        With rstEmployees
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenStatic
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command

        With objCommand
            .CommandTimeout = Timedelay
            .ActiveConnection = mcnnTorteTec
            ' qrySelectEmployeesForCompanyDivDep is a separate procedure from the DepDiv one
            ' further down, and each is sent its keys in the order its own name gives.
            .CommandText = "qrySelectEmployeesForCompanyDivDep"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            prmLngFKCompany = .CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany)
            .Parameters.Append(prmLngFKCompany)

            prmLngFKDivision = .CreateParameter("lngFKDivision:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKDivision)
            .Parameters.Append(prmLngFKDivision)


            ' Department comes third here, after division.
            prmLngFKDepartment = .CreateParameter("lngFKDepartment:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKDepartment)
            .Parameters.Append(prmLngFKDepartment)

        End With

        ' A True result means the fetch and the copy both returned True.
        TorteTecSelectEmployeesForCompanyDivDep = mobjQtacDA.QtacGetRecordset(objCommand, rstEmployees, 1)
        If TorteTecSelectEmployeesForCompanyDivDep Then
            TorteTecSelectEmployeesForCompanyDivDep = CopyRstToCollForEmployee(rstEmployees, rcolEmployees)
        End If

        objCommand = Nothing
        rstEmployees = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompanyDivDep"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Company, division and location filter. Division goes before location, giving the order
    ''' (company, division, location).
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyDivLoc(ByVal vlngFKCompany As Integer, ByVal vlngFKDivision As Integer, ByVal vlngFKLocation As Integer, ByRef rcolEmployees As clsEmployees) As Boolean

        Dim lngCount As Integer = 0

        On Error GoTo ErrLabel

        Dim rstEmployees As ADODB.Recordset
        Dim objCommand As ADODB.Command
        Dim prmLngFKCompany As ADODB.Parameter
        Dim prmLngFKDivision As ADODB.Parameter
        Dim prmLngFKLocation As ADODB.Parameter

        rstEmployees = New ADODB.Recordset
        With rstEmployees
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenStatic
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command

        With objCommand
            .CommandTimeout = Timedelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesForCompanyDivLoc"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            prmLngFKCompany = .CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany)
            .Parameters.Append(prmLngFKCompany)

            prmLngFKDivision = .CreateParameter("lngFKDivision:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKDivision)
            .Parameters.Append(prmLngFKDivision)


            ' Location is appended third, so it binds to the procedure's third parameter.
            prmLngFKLocation = .CreateParameter("lngFKLocation:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKLocation)
            .Parameters.Append(prmLngFKLocation)

        End With

        ' A False fetch returns False and leaves rcolEmployees unchanged.
        TorteTecSelectEmployeesForCompanyDivLoc = mobjQtacDA.QtacGetRecordset(objCommand, rstEmployees, 1)
        If TorteTecSelectEmployeesForCompanyDivLoc Then
            TorteTecSelectEmployeesForCompanyDivLoc = CopyRstToCollForEmployee(rstEmployees, rcolEmployees)
        End If

        objCommand = Nothing
        rstEmployees = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompanyDivLoc"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Takes the same three keys as the DivDep method but in department-then-division order, and
    ''' calls a different procedure. Callers must pass the department key second and the division
    ''' key third.
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyDepDiv(ByVal vlngFKCompany As Integer, ByVal vlngFKDepartment As Integer, ByVal vlngFKDivision As Integer, ByRef rcolEmployees As clsEmployees) As Boolean

        Dim lngCount As Integer = 0

        On Error GoTo ErrLabel

        Dim rstEmployees As ADODB.Recordset
        Dim objCommand As ADODB.Command
        Dim prmLngFKCompany As ADODB.Parameter
        Dim prmLngFKDepartment As ADODB.Parameter
        Dim prmLngFKDivision As ADODB.Parameter

        rstEmployees = New ADODB.Recordset
        With rstEmployees
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenStatic
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command

        With objCommand
            .CommandTimeout = Timedelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesForCompanyDepDiv"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            prmLngFKCompany = .CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany)
            .Parameters.Append(prmLngFKCompany)

            ' Department is appended second here, the reverse of the DivDep method.
            prmLngFKDepartment = .CreateParameter("lngFKDepartment:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKDepartment)
            .Parameters.Append(prmLngFKDepartment)


            ' Division goes in third position, matching qrySelectEmployeesForCompanyDepDiv's
            ' positional order.
            prmLngFKDivision = .CreateParameter("lngFKDivision:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKDivision)
            .Parameters.Append(prmLngFKDivision)

        End With

        ' The copy and the return value follow the same rule as the other employee methods.
        TorteTecSelectEmployeesForCompanyDepDiv = mobjQtacDA.QtacGetRecordset(objCommand, rstEmployees, 1)
        If TorteTecSelectEmployeesForCompanyDepDiv Then
            TorteTecSelectEmployeesForCompanyDepDiv = CopyRstToCollForEmployee(rstEmployees, rcolEmployees)
        End If

        objCommand = Nothing
        rstEmployees = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompanyDepDiv"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Company, department and location filter, appended in that order. For example, company 12,
    ''' department 7, location 2 arrive as (12, 7, 2).
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyDepLoc(ByVal vlngFKCompany As Integer, ByVal vlngFKDepartment As Integer, ByVal vlngFKLocation As Integer, ByRef rcolEmployees As clsEmployees) As Boolean

        Dim lngCount As Integer = 0

        On Error GoTo ErrLabel

        Dim rstEmployees As ADODB.Recordset
        Dim objCommand As ADODB.Command
        Dim prmLngFKCompany As ADODB.Parameter
        Dim prmLngFKDepartment As ADODB.Parameter
        Dim prmLngFKLocation As ADODB.Parameter

        rstEmployees = New ADODB.Recordset
        With rstEmployees
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenStatic
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCommand = New ADODB.Command

        With objCommand
            .CommandTimeout = Timedelay
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesForCompanyDepLoc"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            prmLngFKCompany = .CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany)
            .Parameters.Append(prmLngFKCompany)

            ' Department takes the second position.
            prmLngFKDepartment = .CreateParameter("lngFKDepartment:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKDepartment)
            .Parameters.Append(prmLngFKDepartment)


            prmLngFKLocation = .CreateParameter("lngFKLocation:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKLocation)
            .Parameters.Append(prmLngFKLocation)

        End With

        ' True only if the recordset is fetched and then copied into rcolEmployees.
        TorteTecSelectEmployeesForCompanyDepLoc = mobjQtacDA.QtacGetRecordset(objCommand, rstEmployees, 1)
        If TorteTecSelectEmployeesForCompanyDepLoc Then
            TorteTecSelectEmployeesForCompanyDepLoc = CopyRstToCollForEmployee(rstEmployees, rcolEmployees)
        End If

        objCommand = Nothing
        rstEmployees = Nothing

        Exit Function

' Errors are relabelled with this method's name only when their source still equals the
' application title, then re-raised.
ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEmployeesForCompanyDepLoc"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
#End Region
End Class
