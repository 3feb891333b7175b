' Each public function loads one employee's rows from a stored query into a collection that the
' caller supplies, and returns True only when both the fetch and the copy report success. Every
' function takes the same path: it sets up a static, optimistic-lock recordset and builds an ADODB
' command on the shared connection mcnnTorteTec, timed by TimeDelay. It appends integer input
' parameters, hands command and recordset to mobjQtacDA.QtacGetRecordset, then passes the filled
' recordset to a matching CopyRstToCollFor routine. The connection, data-access object, cursor
' location and timeout are class state that these functions read but never set, so they must be
' ready before any call. Runtime errors are not turned into False; they are raised again to the
' caller.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Loads the pension fund rows for the employee key through qrySelectEmployeePensionFunds into
    ''' rcolEmployeePensionFunds. If the fetch reports failure, the collection is never passed to
    ''' the copy routine, so this function leaves it exactly as the caller supplied it and returns
    ''' False.
    ''' </summary>
    Public Function TorteTecSelectEmployeePensionFunds(ByVal vlngFKEmployee As Integer, ByRef rcolEmployeePensionFunds As clsEmployeePensionFunds) As Boolean

        Const THIS_PROC As String = "TorteTecSelectEmployeePensionFunds"
        ' From here on, any runtime error jumps to PROC_ERR. That includes errors raised inside
        ' QtacGetRecordset or the copy routine. A failing call therefore reaches the caller as a
        ' raised error rather than as a False result, and callers must handle both outcomes.
        On Error GoTo PROC_ERR

        Dim cmdData As ADODB.Command
        Dim rstData As New ADODB.Recordset
        Dim blnOK As Boolean

        With rstData
            ' CursorLocationProperty is class-level, so every routine in this file uses the same
            ' cursor location and changing it affects all of them. The forward-only type passed
            ' later is a separate argument to QtacGetRecordset.
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenStatic
            .LockType = LockTypeEnum.adLockOptimistic
        End With

        cmdData = New ADODB.Command
        ' TimeDelay is read from class state on each call, so a change to it applies to the next
        ' command built by any routine here.
        cmdData.CommandTimeout = TimeDelay
        With cmdData
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeePensionFundsForEe"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' Size is 0 because adInteger is a fixed-length type. ADO passes stored-procedure
            ' parameters by position unless NamedParameters is set, so this single key must be the
            ' query's first parameter.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        ' The data-access object runs the command and fills rstData. Its Boolean result decides
        ' whether the copy is attempted. mobjQtacDA has to be assigned before any routine here
        ' is called.
        blnOK = mobjQtacDA.QtacGetRecordset(cmdData, rstData, DAO.RecordsetTypeEnum.dbOpenForwardOnly)

        ' blnOK is overwritten by the copy result, so True needs both steps to succeed. For
        ' example, a fetch that returns True followed by a copy that returns False gives False
        ' overall.
        If blnOK Then
            blnOK = CopyRstToCollForEmployeePensionFund(rstData, rcolEmployeePensionFunds)
        End If

        ' Drops the local references once the work is done. The outcome travels back only through
        ' blnOK and the ByRef collection.
        cmdData = Nothing
        rstData = Nothing

        TorteTecSelectEmployeePensionFunds = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' The source is relabelled only when it still equals the application title, compared in
        ' upper case so that case differences don't matter. The first routine here that catches
        ' the error stamps "clsQTACBL." plus its own name. An error already relabelled by a deeper
        ' routine, or raised by ADO or another component with its own source, keeps the source it
        ' had.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL." & THIS_PROC
        End If
        ' Raises the error again with its original number and description, so the caller sees the
        ' same error code with at most the source changed.
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Same flow as the pension fund routine, reading qrySelectEmployeeTaxCredits and filling
    ''' rcolTaxCredits through CopyRstToCollForTaxCredit.
    ''' </summary>
    Public Function TorteTecSelectEmployeeTaxCredits(ByVal vlngFKEmployee As Integer, ByRef rcolTaxCredits As clsTaxCredits) As Boolean

        Const THIS_PROC As String = "TorteTecSelectEmployeeTaxCredits"
        On Error GoTo PROC_ERR

        Dim cmdData As ADODB.Command
        Dim rstData As New ADODB.Recordset
        Dim blnOK As Boolean

        With rstData
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenStatic
            .LockType = LockTypeEnum.adLockOptimistic
        End With

        cmdData = New ADODB.Command
        cmdData.CommandTimeout = TimeDelay
        With cmdData
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeeTaxCredits"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        ' A False result here skips CopyRstToCollForTaxCredit entirely and becomes the function's
        ' return value.
        blnOK = mobjQtacDA.QtacGetRecordset(cmdData, rstData, DAO.RecordsetTypeEnum.dbOpenForwardOnly)

        If blnOK Then
            blnOK = CopyRstToCollForTaxCredit(rstData, rcolTaxCredits)
        End If

        cmdData = Nothing
        rstData = Nothing

        TorteTecSelectEmployeeTaxCredits = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' Same relabelling rule as the other routines. Only errors whose source is still the
        ' application title get this routine's name.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL." & THIS_PROC
        End If
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Pay tax credits use their own query and copy routine, separate from
    ''' TorteTecSelectEmployeeTaxCredits above, and fill a different collection type.
    ''' </summary>
    Public Function TorteTecSelectEmployeePayTaxCredits(ByVal vlngFKEmployee As Integer, ByRef rcolPayTaxCredits As clsPayTaxCredits) As Boolean

        Const THIS_PROC As String = "TorteTecSelectEmployeePayTaxCredits"
        On Error GoTo PROC_ERR

        Dim cmdData As ADODB.Command
        Dim rstData As New ADODB.Recordset
        Dim blnOK As Boolean

        With rstData
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenStatic
            .LockType = LockTypeEnum.adLockOptimistic
        End With

        cmdData = New ADODB.Command
        cmdData.CommandTimeout = TimeDelay
        With cmdData
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeePayTaxCredits"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdData, rstData, DAO.RecordsetTypeEnum.dbOpenForwardOnly)

        If blnOK Then
            ' CopyRstToCollForPayTaxCredit is distinct from CopyRstToCollForTaxCredit, so a change
            ' to one collection's fields needs the matching copy routine changed as well.
            blnOK = CopyRstToCollForPayTaxCredit(rstData, rcolPayTaxCredits)
        End If

        cmdData = Nothing
        rstData = Nothing

        TorteTecSelectEmployeePayTaxCredits = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL." & THIS_PROC
        End If
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Loads the employee's brought-forward rows from qrySelectEmployeeBFs into rcolEmployeeBFs,
    ''' with one key parameter and the shared fetch-then-copy steps.
    ''' </summary>
    Public Function TorteTecSelectEmployeeBFs(ByVal vlngFKEmployee As Integer, ByRef rcolEmployeeBFs As clsEmployeeBFs) As Boolean

        Const THIS_PROC As String = "TorteTecSelectEmployeeBFs"
        On Error GoTo PROC_ERR

        Dim cmdData As ADODB.Command
        Dim rstData As New ADODB.Recordset
        Dim blnOK As Boolean

        With rstData
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenStatic
            .LockType = LockTypeEnum.adLockOptimistic
        End With

        cmdData = New ADODB.Command
        cmdData.CommandTimeout = TimeDelay
        With cmdData
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeeBFs"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdData, rstData, DAO.RecordsetTypeEnum.dbOpenForwardOnly)

        If blnOK Then
            ' Runs only after a successful fetch. Its own result decides what the function
            ' returns.
            blnOK = CopyRstToCollForEmployeeBF(rstData, rcolEmployeeBFs)
        End If

        cmdData = Nothing
        rstData = Nothing

        TorteTecSelectEmployeeBFs = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL." & THIS_PROC
        End If
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' NI brought-forward figures have their own query and collection, separate from the general
    ''' brought-forward figures loaded by TorteTecSelectEmployeeBFs.
    ''' </summary>
    Public Function TorteTecSelectEmployeeBFNIs(ByVal vlngFKEmployee As Integer, ByRef rcolEmployeeBFNIs As clsEmployeeBFNIs) As Boolean

        Const THIS_PROC As String = "TorteTecSelectEmployeeBFNIs"
        On Error GoTo PROC_ERR

        Dim cmdData As ADODB.Command
        Dim rstData As New ADODB.Recordset
        Dim blnOK As Boolean

        With rstData
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenStatic
            .LockType = LockTypeEnum.adLockOptimistic
        End With

        cmdData = New ADODB.Command
        cmdData.CommandTimeout = TimeDelay
        With cmdData
            .ActiveConnection = mcnnTorteTec
            ' Only the query name, the copy routine and the collection type differ from
            ' TorteTecSelectEmployeeBFs. The cursor setup, timeout and error handling are the
            ' same.
            .CommandText = "qrySelectEmployeeBFNIs"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdData, rstData, DAO.RecordsetTypeEnum.dbOpenForwardOnly)

        If blnOK Then
            blnOK = CopyRstToCollForEmployeeBFNI(rstData, rcolEmployeeBFNIs)
        End If

        cmdData = Nothing
        rstData = Nothing

        TorteTecSelectEmployeeBFNIs = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL." & THIS_PROC
        End If
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function


    ''' <summary>
    ''' Reads qrySelectLastYearPayLatestbyEmployee for one employee. The target is a collection, and
    ''' nothing here limits how many rows are copied, so any narrowing to a single latest row is
    ''' left to the query.
    ''' </summary>
    Public Function TorteTecSelectLastYearPaysLatestbyEmployee(ByVal vlngFKEmployee As Integer, ByRef rcolLastYearPays As clsLastYearPays) As Boolean

        Const THIS_PROC As String = "TorteTecSelectLastYearPaysLatestbyEmployee"
        On Error GoTo PROC_ERR

        Dim cmdData As ADODB.Command
        Dim rstData As New ADODB.Recordset
        Dim blnOK As Boolean

        With rstData
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenStatic
            .LockType = LockTypeEnum.adLockOptimistic
        End With

        cmdData = New ADODB.Command
        cmdData.CommandTimeout = TimeDelay
        With cmdData
            .ActiveConnection = mcnnTorteTec
            ' The query name uses the singular "Pay", unlike the function name. It must match the
            ' stored query exactly as written.
            .CommandText = "qrySelectLastYearPayLatestbyEmployee"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdData, rstData, DAO.RecordsetTypeEnum.dbOpenForwardOnly)

        If blnOK Then
            blnOK = CopyRstToCollForLastYearPay(rstData, rcolLastYearPays)
        End If

        cmdData = Nothing
        rstData = Nothing

        TorteTecSelectLastYearPaysLatestbyEmployee = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL." & THIS_PROC
        End If
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Additions and deductions share clsEmployeeAdditionDeductions and
    ''' CopyRstToCollForEmployeeAdditionDeduction. Nothing in these routines marks which query
    ''' filled a collection, so callers that need both should pass separate instances.
    ''' </summary>
    Public Function TorteTecSelectEmployeeAdditions(ByVal vlngFKEmployee As Integer, ByRef rcolAdditions As clsEmployeeAdditionDeductions) As Boolean

        Const THIS_PROC As String = "TorteTecSelectEmployeeAdditions"
        On Error GoTo PROC_ERR

        Dim cmdData As ADODB.Command
        Dim rstData As New ADODB.Recordset
        Dim blnOK As Boolean

        With rstData
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenStatic
            .LockType = LockTypeEnum.adLockOptimistic
        End With

        cmdData = New ADODB.Command
        cmdData.CommandTimeout = TimeDelay
        With cmdData
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeeAdditions"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdData, rstData, DAO.RecordsetTypeEnum.dbOpenForwardOnly)

        If blnOK Then
            ' This is the same copy routine the deductions function uses. Changing it changes how
            ' both collections are filled.
            blnOK = CopyRstToCollForEmployeeAdditionDeduction(rstData, rcolAdditions)
        End If

        cmdData = Nothing
        rstData = Nothing

        TorteTecSelectEmployeeAdditions = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL." & THIS_PROC
        End If
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Same steps as TorteTecSelectEmployeeAdditions, reading qrySelectEmployeeDeductions into the
    ''' shared addition and deduction collection type.
    ''' </summary>
    Public Function TorteTecSelectEmployeeDeductions(ByVal vlngFKEmployee As Integer, ByRef rcolDeductions As clsEmployeeAdditionDeductions) As Boolean

        Const THIS_PROC As String = "TorteTecSelectEmployeeDeductions"
        On Error GoTo PROC_ERR

        Dim cmdData As ADODB.Command
        Dim rstData As New ADODB.Recordset
        Dim blnOK As Boolean

        With rstData
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenStatic
            .LockType = LockTypeEnum.adLockOptimistic
        End With

        cmdData = New ADODB.Command
        cmdData.CommandTimeout = TimeDelay
        With cmdData
            .ActiveConnection = mcnnTorteTec
            ' Differs from the additions routine only in this query name and in the THIS_PROC
            ' label that appears in relabelled errors.
            .CommandText = "qrySelectEmployeeDeductions"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdData, rstData, DAO.RecordsetTypeEnum.dbOpenForwardOnly)

        If blnOK Then
            blnOK = CopyRstToCollForEmployeeAdditionDeduction(rstData, rcolDeductions)
        End If

        cmdData = Nothing
        rstData = Nothing

        TorteTecSelectEmployeeDeductions = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL." & THIS_PROC
        End If
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Loads every pay row that qrySelectPayForEmployee returns for one employee. Four routines in
    ''' this file fill clsPays through CopyRstToCollForPay and differ only in query and filter
    ''' parameters, so a change to clsPays or its copy routine affects all four.
    ''' </summary>
    Public Function TorteTecSelectPayForEmployee(ByVal vlngFKEmployee As Integer, ByRef rcolPays As clsPays) As Boolean

        Const THIS_PROC As String = "TorteTecSelectPayForEmployee"
        On Error GoTo PROC_ERR

        Dim cmdData As ADODB.Command
        Dim rstData As New ADODB.Recordset
        Dim blnOK As Boolean

        With rstData
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenStatic
            .LockType = LockTypeEnum.adLockOptimistic
        End With

        cmdData = New ADODB.Command
        cmdData.CommandTimeout = TimeDelay
        With cmdData
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayForEmployee"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdData, rstData, DAO.RecordsetTypeEnum.dbOpenForwardOnly)

        If blnOK Then
            ' This is the copy routine shared by every pay loader in this file.
            blnOK = CopyRstToCollForPay(rstData, rcolPays)
        End If

        cmdData = Nothing
        rstData = Nothing

        TorteTecSelectPayForEmployee = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL." & THIS_PROC
        End If
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Same as TorteTecSelectPayForEmployee but limited to a range of pay periods.
    ''' TorteTecSelectPayByEmployeeForTaxPeriodRange takes the same shape of arguments but filters on
    ''' tax periods, so a caller must choose the routine for the kind of period it holds.
    ''' </summary>
    Public Function TorteTecSelectPayByEmployeeForPayPeriodRange(ByVal vlngFKEmployee As Integer, ByVal lngPayWMFrom As Integer, ByVal lngPayWMTo As Integer, ByRef rcolPays As clsPays) As Boolean

        Const THIS_PROC As String = "TorteTecSelectPayByEmployeeForPayPeriodRange"
        On Error GoTo PROC_ERR

        Dim cmdData As ADODB.Command
        Dim rstData As New ADODB.Recordset
        Dim blnOK As Boolean

        With rstData
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenStatic
            .LockType = LockTypeEnum.adLockOptimistic
        End With

        cmdData = New ADODB.Command
        cmdData.CommandTimeout = TimeDelay
        With cmdData
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayByEmployeeForPayPeriodRange"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
            ' The range bounds follow the employee key, in From-then-To order. Because ADO binds
            ' by position by default, this order must match the query's parameters. The values go
            ' through unchecked: a call with From 6 and To 3 sends 6 and 3 as given, and what that
            ' selects is up to the query.
            .Parameters.Append(.CreateParameter("lngPayWMFrom:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, lngPayWMFrom))
            .Parameters.Append(.CreateParameter("lngPayWMTo:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, lngPayWMTo))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdData, rstData, DAO.RecordsetTypeEnum.dbOpenForwardOnly)

        If blnOK Then
            blnOK = CopyRstToCollForPay(rstData, rcolPays)
        End If

        cmdData = Nothing
        rstData = Nothing

        TorteTecSelectPayByEmployeeForPayPeriodRange = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL." & THIS_PROC
        End If
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Loads the employee's pay rows whose tax periods fall in the range given by the two bounds,
    ''' using the same three-parameter layout as the pay-period routine.
    ''' </summary>
    Public Function TorteTecSelectPayByEmployeeForTaxPeriodRange(ByVal vlngFKEmployee As Integer, ByVal lngTaxWMFrom As Integer, ByVal lngTaxWMTo As Integer, ByRef rcolPays As clsPays) As Boolean

        Const THIS_PROC As String = "TorteTecSelectPayByEmployeeForTaxPeriodRange"
        On Error GoTo PROC_ERR

        Dim cmdData As ADODB.Command
        Dim rstData As New ADODB.Recordset
        Dim blnOK As Boolean

        With rstData
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenStatic
            .LockType = LockTypeEnum.adLockOptimistic
        End With

        cmdData = New ADODB.Command
        cmdData.CommandTimeout = TimeDelay
        With cmdData
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayByEmployeeForTaxPeriodRange"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
            ' As in the pay-period routine, the key comes first and then From and To. Whether the
            ' bounds are inclusive is decided by qrySelectPayByEmployeeForTaxPeriodRange, not
            ' here.
            .Parameters.Append(.CreateParameter("lngTaxWMFrom:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, lngTaxWMFrom))
            .Parameters.Append(.CreateParameter("lngTaxWMTo:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, lngTaxWMTo))

        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdData, rstData, DAO.RecordsetTypeEnum.dbOpenForwardOnly)

        If blnOK Then
            ' The rows land in the same clsPays shape as the other pay loaders, so callers cannot
            ' tell from the collection which filter was used.
            blnOK = CopyRstToCollForPay(rstData, rcolPays)
        End If

        cmdData = Nothing
        rstData = Nothing

        TorteTecSelectPayByEmployeeForTaxPeriodRange = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL." & THIS_PROC
        End If
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Loads the employee's pay rows for the given tax period and later ones, as far as the query
    ''' name shows. The comparison itself happens inside qrySelectPayForSelectedPeriodandLater.
    ''' </summary>
    Public Function TorteTecSelectPayForSelectedPeriodandLater(ByVal vlngFKEmployee As Integer, ByVal vlngTaxWM As Integer, ByRef rcolPays As clsPays) As Boolean

        Const THIS_PROC As String = "TorteTecSelectPayForSelectedPeriodandLater"
        On Error GoTo PROC_ERR

        Dim cmdData As ADODB.Command
        Dim rstData As New ADODB.Recordset
        Dim blnOK As Boolean

        With rstData
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenStatic
            .LockType = LockTypeEnum.adLockOptimistic
        End With

        cmdData = New ADODB.Command
        cmdData.CommandTimeout = TimeDelay
        With cmdData
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayForSelectedPeriodandLater"
            .CommandType = CommandTypeEnum.adCmdStoredProc
            ' Unlike every other routine here, the period parameter is appended before the
            ' employee key. With ADO's positional binding, this order has to match the query's
            ' declaration; swapping the two lines would send the key as the period and the period
            ' as the key.
            .Parameters.Append(.CreateParameter("lngTaxWM:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngTaxWM))
            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(cmdData, rstData, DAO.RecordsetTypeEnum.dbOpenForwardOnly)

        If blnOK Then
            ' As in the other pay loaders, the copy runs only after a successful fetch, and its
            ' result becomes the function's return value.
            blnOK = CopyRstToCollForPay(rstData, rcolPays)
        End If

        cmdData = Nothing
        rstData = Nothing

        TorteTecSelectPayForSelectedPeriodandLater = blnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' Relabels errors carrying the application title with this routine's name before raising
        ' them again to the caller.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL." & THIS_PROC
        End If
        Call Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function


End Class
