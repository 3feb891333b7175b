Imports ADODB
Imports GALNETECDA
Imports System.Data.SqlTypes
Imports GalneRen

Partial Public Class clsQTACBL

    ''' <summary>
    ''' Loads an employee's pays from qrySelectPayForEmployeeWithUniqueNICodes into rcolPays. It
    ''' returns False if the fetch returns False, and otherwise the result of the copy. Errors are
    ''' raised to the caller, never returned as False.
    ''' </summary>
    Public Function TorteTecSelectPayForEmployeeWithUniqueNICodes(ByVal vlngFKEmployee As Integer, _
                                                                ByRef rcolPays As clsPays) As Boolean
        'DESCRIPTION:   Return a collection of  TNIC records. Always SUCCEED even if no records selected
        Dim rstPays As ADODB.Recordset
        Dim objCmd As ADODB.Command

        ' Any runtime error jumps to ErrLabel, which re-raises it, so TidyUpAndExit is skipped on
        ' that path.
        On Error GoTo ErrLabel

        rstPays = New ADODB.Recordset

        With rstPays
            ' The location comes from CursorLocationProperty, so every select here follows the
            ' same setting.
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            ' A read-only lock means rows cannot be updated through this recordset. They are only
            ' read.
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With
        
        objCmd = New ADODB.Command
        ' CommandTimeout is in seconds and must be set before the command executes.
        objCmd.CommandTimeout = Me.TimeDelay
        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayForEmployeeWithUniqueNICodes"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            ' ADO passes appended parameters by position unless NamedParameters is set. The Append
            ' order must therefore match the procedure's own argument order, and the name string
            ' is kept as it stands.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With

        TorteTecSelectPayForEmployeeWithUniqueNICodes = mobjQtacDA.QtacGetRecordset(objCmd, rstPays, 1)
        
        ' The copy runs only after a successful fetch. A False from the fetch is returned
        ' unchanged.
        If TorteTecSelectPayForEmployeeWithUniqueNICodes = True Then
            TorteTecSelectPayForEmployeeWithUniqueNICodes = CopyRstToCollForPay(rstPays, rcolPays)
        End If

' Reached only by falling through from the normal path. The error path re-raises from ErrLabel and
' never returns here.
TidyUpAndExit:

        objCmd = Nothing
        rstPays = Nothing
        Exit Function

ErrLabel:

        With Err
            ' The match ignores case. Only errors whose Source is this application's title get
            ' this method's name, so the caller can see where the failure happened. Errors raised
            ' by ADODB or other components keep their own source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectPayForEmployeeWithUniqueNICodes"
            End If
            ' Re-raising keeps the original number and description, so a failure never turns into
            ' a quiet False.
            .Raise(.Number, .Source, .Description)
        End With
    End Function


    ''' <summary>
    ''' Loads the auto-enrolment letter record for one company and one pension fund into
    ''' rcolCompanyAELetterss.
    ''' </summary>
    Public Function TorteTecSelectCompanyAELetterRecord(ByVal vlngFKCompany As Integer, _
                                                ByVal vlngFKPensionFund As Integer, _
                                                ByRef rcolCompanyAELetterss As clsCompanyAELetterss _
                                                ) As Boolean
        'DESCRIPTION:   Return a collection of  TCompanyAELetters records. Always SUCCEED even if no records selected

        Dim rstCompanyAELetterss As ADODB.Recordset
        Dim objCmd As ADODB.Command

        On Error GoTo ErrLabel

        rstCompanyAELetterss = New ADODB.Recordset

        With rstCompanyAELetterss
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCmd = New ADODB.Command
        objCmd.CommandTimeout = Me.TimeDelay
        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectCompanyAELetterRecord"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            ' The company key goes first and the pension fund key second. Because the procedure
            ' takes them by position, swapping these two Append calls would swap the keys.
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKCompany))
            .Parameters.Append(.CreateParameter("lngFKPensionFund:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKPensionFund))
        End With

        TorteTecSelectCompanyAELetterRecord = mobjQtacDA.QtacGetRecordset(objCmd, rstCompanyAELetterss, 1)

        If TorteTecSelectCompanyAELetterRecord = True Then
            TorteTecSelectCompanyAELetterRecord = CopyRstToCollForCompanyAELetters(rstCompanyAELetterss, rcolCompanyAELetterss)
        End If

TidyUpAndExit:
        objCmd = Nothing
        rstCompanyAELetterss = Nothing
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectCompanyAELetterRecord"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Keyed by employee rather than by pay. Choosing which pay counts as the latest is left to
    ''' qrySelectLatestPayNIsForEmployee.
    ''' </summary>
    Public Function TorteTecSelectLatestPayNIsForEmployee(ByVal vlngFKEmployee As Integer, _
                                            ByRef rcolPayNIs As clsPayNIs) As Boolean
        'DESCRIPTION:   Return a collection of  TPayNI records. Always SUCCEED even if no records selected.
        'MODIFICATION HISTORY: see clsQTACBL
        Dim rstPayNIs As ADODB.Recordset
        Dim objCmd As ADODB.Command

        On Error GoTo ErrLabel

        rstPayNIs = New ADODB.Recordset

        With rstPayNIs
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCmd = New ADODB.Command
        objCmd.CommandTimeout = Me.TimeDelay
        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectLatestPayNIsForEmployee"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            '3/2/2016 bugfix 4547 changed pay to employee as pay has changed to the multiple.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
        End With
        ' Uses the same NI copy routine as the per-pay selects, so rcolPayNIs gets the same item
        ' type either way.
        TorteTecSelectLatestPayNIsForEmployee = mobjQtacDA.QtacGetRecordset(objCmd, rstPayNIs, 1)
        
        If TorteTecSelectLatestPayNIsForEmployee = True Then
            TorteTecSelectLatestPayNIsForEmployee = CopyRstToCollForPayNI(rstPayNIs, rcolPayNIs)
        End If

TidyUpAndExit:
        objCmd = Nothing
        rstPayNIs = Nothing
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectLatestPayNIsForEmployee"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' The procedure called is qrySelectPayPeriodLatest. Its rows pass through the same pay copy as
    ''' TorteTecSelectPayForEmployeeWithUniqueNICodes, so rcolPays is filled the same way.
    ''' </summary>
    Public Function TorteTecSelectPayPeriodLatestSuperseded(ByVal vlngFKEmployee As Integer, _
                                                            ByVal vlngTaxWM As Integer, _
                                                            ByRef rcolPays As clsPays) As Boolean

        'DESCRIPTION:   Return the latest Superseded pay for the passes employee
        'PARAMETERS:    mcnnTorteTec                  ACTIVE
        'MODIFICATION HISTORY: see clsQTACBL
        Dim rstPays As ADODB.Recordset
        Dim objCmd As ADODB.Command

        On Error GoTo ErrLabel

        rstPays = New ADODB.Recordset

        With rstPays
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With
        objCmd = New ADODB.Command
        objCmd.CommandTimeout = Me.TimeDelay
        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayPeriodLatest"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKEmployee))
            ' vlngTaxWM goes second, after the employee key, and is passed through without any
            ' check.
            .Parameters.Append(.CreateParameter("lngTaxWM:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngTaxWM))
        End With
        TorteTecSelectPayPeriodLatestSuperseded = mobjQtacDA.QtacGetRecordset(objCmd, rstPays, 1)

        If TorteTecSelectPayPeriodLatestSuperseded = True Then
            TorteTecSelectPayPeriodLatestSuperseded = CopyRstToCollForPay(rstPays, rcolPays)
        End If

TidyUpAndExit:
        objCmd = Nothing
        rstPays = Nothing
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectPayPeriodLatestSuperseded"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' The order of the NI lines is set by qrySelectPayNIs. Code that walks rcolPayNIs in sequence
    ''' depends on that sort.
    ''' </summary>
    Public Function TorteTecSelectPayNIs(ByVal vlngFKPay As Integer, _
                                            ByRef rcolPayNIs As clsPayNIs) As Boolean
        'DESCRIPTION:   Return a collection of TPayNI records. Always SUCCEED even if no records selected.
        '               FKPay 0 represents initially-loaded records (Earnings Code etc.)
        'PARAMETERS:    vlngFKPay                   PAY
        '               rcolPayNIs                  COLLECTION of EMPTY ACTIVE TPayNI
        'MODIFICATION HISTORY: see clsQTACBL

        'FAILURE : 3/7/2007  Task 2241 bug fix
        '          failure on the sort expression, was _
        'sort on pfund_pun_ptype, pfdate_pun_ptype desc, pfund_pun_ptype, _
        '       ptype _
        '       pseq- see vb.qrySelectPayNIs in qtac.mdb
        '          so every pay that was having current job and new start was not printing earnings code's value.
        '          had to add fix to vb.qrySelectPayNIs, sort on pfund, ptype, _
        '      pfdate desc, ptyperu desc, pseqru _
        '      see copyrsttocollforpayni for propelty list.

        Dim rstPayNIs As ADODB.Recordset, objCmd As ADODB.Command
        Dim blnOK As Boolean

        On Error GoTo ErrLabel

        rstPayNIs = New ADODB.Recordset
        objCmd = New ADODB.Command
        With rstPayNIs
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With
        objCmd.CommandTimeout = Me.TimeDelay

        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayNIs"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKPay))
        End With

        ' The result is held in blnOK and assigned to the function name once, below. A failed
        ' fetch therefore still returns False.
        blnOK = mobjQtacDA.QtacGetRecordset(objCmd, rstPayNIs, 1)

        If blnOK = True Then
            blnOK = CopyRstToCollForPayNI(rstPayNIs, rcolPayNIs)
        End If

        'Set the function to the return value

        TorteTecSelectPayNIs = blnOK

TidyUpAndExit:
        objCmd = Nothing
        rstPayNIs = Nothing
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectPayNIs"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Same parameter and same copy routine as TorteTecSelectPayNIs, only a different procedure. The
    ''' two differ only in the rows and order that qrySelectPayNIsInDescOrder returns.
    ''' </summary>
    Public Function TorteTecSelectPayNIsInDescOrder(ByVal vlngFKPay As Integer, _
                                            ByRef rcolPayNIs As clsPayNIs) As Boolean
        'DESCRIPTION:   Return a collection of TPayNI records. Always SUCCEED even if no records selected.
        '               FKPay 0 represents initially-loaded records (Earnings Code etc.)
        'PARAMETERS:    vlngFKPay                   PAY
        '               rcolPayNIs                  COLLECTION of EMPTY ACTIVE TPayNI
        'MODIFICATION HISTORY: see clsQTACBL

        'FAILURE : 3/7/2007  Task 2241 bug fix
        '          failure on the sort expression, was _
        'sort on pfund_pun_ptype, pfdate_pun_ptype desc, pfund_pun_ptype, _
        '       ptype _
        '       pseq- see vb.qrySelectPayNIs in qtac.mdb
        '          so every pay that was having current job and new start was not printing earnings code's value.
        '          had to add fix to vb.qrySelectPayNIs, sort on pfund, ptype, _
        '      pfdate desc, ptyperu desc, pseqru _
        '      see copyrsttocollforpayni for propelty list.

        Dim rstPayNIs As ADODB.Recordset, objCmd As ADODB.Command
        Dim blnOK As Boolean

        On Error GoTo ErrLabel

        rstPayNIs = New ADODB.Recordset
        objCmd = New ADODB.Command
        With rstPayNIs
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With
        objCmd.CommandTimeout = Me.TimeDelay

        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayNIsInDescOrder"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKPay))
        End With

        ' The function value is assigned only after this point, so if an error is raised first,
        ' nothing is returned.
        blnOK = mobjQtacDA.QtacGetRecordset(objCmd, rstPayNIs, 1)

        If blnOK = True Then
            blnOK = CopyRstToCollForPayNI(rstPayNIs, rcolPayNIs)
        End If

        'Set the function to the return value

        TorteTecSelectPayNIsInDescOrder = blnOK

TidyUpAndExit:
        objCmd = Nothing
        rstPayNIs = Nothing
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectPayNIsInDescOrder"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Same shape as TorteTecSelectPayNIs, with rows from qrySelectPayNIsWithNoRefunds. The shared
    ''' copy routine loads these into the same clsPayNIs type as the refund lines.
    ''' </summary>
    Public Function TorteTecSelectPayNIsWithNoRefunds(ByVal vlngFKPay As Integer, _
                                            ByRef rcolPayNIs As clsPayNIs) As Boolean
        'DESCRIPTION:   Return a collection of TPayNI records. SUCCEED even if no records selected.
        '               FKPay 0 represents initially-loaded records (Earnings Code etc.)
        'PARAMETERS:    vlngFKPay                   PAY
        '               rcolPayNIs                  clsPayNIs

        Dim rstPayNIs As ADODB.Recordset, objCmd As ADODB.Command
        Dim blnOK As Boolean

        On Error GoTo ErrLabel

        rstPayNIs = New ADODB.Recordset
        objCmd = New ADODB.Command

        With rstPayNIs
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCmd.CommandTimeout = Me.TimeDelay

        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayNIsWithNoRefunds"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKPay))
        End With

        ' A False fetch skips the copy, and blnOK stays False for the return.
        blnOK = mobjQtacDA.QtacGetRecordset(objCmd, rstPayNIs, 1)

        If blnOK = True Then
            blnOK = CopyRstToCollForPayNI(rstPayNIs, rcolPayNIs)
        End If

        'Set the function to the return value

        TorteTecSelectPayNIsWithNoRefunds = blnOK

TidyUpAndExit:
        objCmd = Nothing
        rstPayNIs = Nothing
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectPayNIsWithNoRefunds"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Counterpart of TorteTecSelectPayNIsWithNoRefunds, reading qrySelectPayNIsWithRefundsOnly into
    ''' the same collection type.
    ''' </summary>
    Public Function TorteTecSelectPayNIsWithRefundsOnly(ByVal vlngFKPay As Integer, _
                                            ByRef rcolPayNIs As clsPayNIs) As Boolean
        'DESCRIPTION:   Return a collection of TPayNI records. Always SUCCEED even if no records selected.
        '               FKPay 0 represents initially-loaded records (Earnings Code etc.
        'PARAMETERS:    vlngFKPay                   PAY
        '              rcolPayNIs                   COLLECTION of EMPTY ACTIVE TPayNI

        Dim rstPayNIs As ADODB.Recordset, objCmd As ADODB.Command
        Dim blnOK As Boolean

        On Error GoTo ErrLabel

        rstPayNIs = New ADODB.Recordset
        objCmd = New ADODB.Command
        With rstPayNIs
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With
        objCmd.CommandTimeout = Me.TimeDelay

        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayNIsWithRefundsOnly"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append((.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKPay)))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(objCmd, rstPayNIs, 1)

        ' The function value is assigned only inside this block. When the fetch returns False, the
        ' function keeps its default of False.
        If blnOK Then
            blnOK = CopyRstToCollForPayNI(rstPayNIs, rcolPayNIs)
            TorteTecSelectPayNIsWithRefundsOnly = blnOK
        End If

TidyUpAndExit:
        objCmd = Nothing
        rstPayNIs = Nothing
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectPayNIsWithRefundsOnly"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Loads a pay's additions and deductions from qrySelectPayAdditionDeductions into
    ''' rcolPayAdditionDeductions.
    ''' </summary>
    Public Function TorteTecSelectPayAdditionDeductions(ByVal vlngFKPay As Integer, _
                                                ByRef rcolPayAdditionDeductions As clsPayAdditionDeductions _
                                                ) As Boolean
        'DESCRIPTION:   Return a collection of pay addition/deduction records. Always SUCCEED even if no records selected.
        'PARAMETERS:    vlngFKPay                   PAY
        '              rcolPayAdditionDeductions    COLLECTION of EMPTY ACTIVE pay additions/deductions

        Dim rstvlngFKPayAdditionDeductions As ADODB.Recordset, objCmd As ADODB.Command
        Dim blnOK As Boolean

        On Error GoTo ErrLabel

        rstvlngFKPayAdditionDeductions = New ADODB.Recordset

        With rstvlngFKPayAdditionDeductions
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCmd = New ADODB.Command
        objCmd.CommandTimeout = Me.TimeDelay
        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayAdditionDeductions"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKPay))
        End With

        blnOK = mobjQtacDA.QtacGetRecordset(objCmd, rstvlngFKPayAdditionDeductions, 1)

        ' As in the refunds-only select, the return value is set only here. A failed fetch leaves
        ' the default of False.
        If blnOK Then
            blnOK = CopyRstToCollForPayAdditionDeduction(rstvlngFKPayAdditionDeductions, rcolPayAdditionDeductions)
            'Set the function to the return value
            TorteTecSelectPayAdditionDeductions = blnOK
        End If

TidyUpAndExit:
        objCmd = Nothing
        rstvlngFKPayAdditionDeductions = Nothing
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectPayAdditionDeductions"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Loads a pay's absences from qrySelectPayAbsence into rcolPayAbsences.
    ''' </summary>
    Public Function TorteTecSelectPayAbsences(ByVal vlngFKPay As Integer, _
                                         ByRef rcolPayAbsences As clsPayAbsences) As Boolean
        'DESCRIPTION:   Return a collection of PayAbsence records. Always SUCCEED even if no records selected.
        'PARAMETERS:     vlngFKPay   The key of the pay for which absences are required
        '                             mcnnTorteTec      ACTIVE
        '                 rcolPayAbsences collection of empty active PayAbsence created in the calling part of the program


        Dim rstPayAbsences As ADODB.Recordset
        Dim objCmd As ADODB.Command

        On Error GoTo ErrLabel

        rstPayAbsences = New ADODB.Recordset

        With rstPayAbsences
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        objCmd = New ADODB.Command
        objCmd.CommandTimeout = Me.TimeDelay
        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPayAbsence"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKPay))
        End With

        ' The fetch result is written straight to the function name, then overwritten by the copy
        ' result if the fetch succeeded.
        TorteTecSelectPayAbsences = mobjQtacDA.QtacGetRecordset(objCmd, rstPayAbsences, 1)

        If TorteTecSelectPayAbsences = True Then
            TorteTecSelectPayAbsences = CopyRstToCollForPayAbsence(rstPayAbsences, rcolPayAbsences)
        End If

TidyUpAndExit:
        objCmd = Nothing
        rstPayAbsences = Nothing
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectPayAbsences"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function

    ''' <summary>
    ''' Loads one pay's sick records from qrySelectPaySick. TorteTecSelectPaySickForEmployee fills the
    ''' same clsPaySicks type for a whole employee.
    ''' </summary>
    Public Function TorteTecSelectPaySicks(ByVal vlngFKPay As Integer, _
                                            ByRef rcolPaySicks As clsPaySicks) As Boolean
        'DESCRIPTION:   Return a collection of PaySick records. Always SUCCEED even if no records selected.
        'PARAMETERS:      vlngFKPay   The key of the pay for which sick records are required
        '                   mcnnTorteTec      ACTIVE
        '                 rcolPaySicks collection of empty active PaySick created in the calling part of the program

        Dim rstPaySicks As ADODB.Recordset
        Dim objCmd As ADODB.Command

        On Error GoTo ErrLabel

        rstPaySicks = New ADODB.Recordset
        With rstPaySicks
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With
        objCmd = New ADODB.Command
        objCmd.CommandTimeout = Me.TimeDelay
        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPaySick"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            ' This takes a pay key, not an employee key. Passing an employee key here would select
            ' by the wrong record.
            .Parameters.Append(.CreateParameter("lngFKPay:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKPay))
        End With

        TorteTecSelectPaySicks = mobjQtacDA.QtacGetRecordset(objCmd, rstPaySicks, 1)

        If TorteTecSelectPaySicks = True Then
            TorteTecSelectPaySicks = CopyRstToCollForPaySick(rstPaySicks, rcolPaySicks)
        End If

TidyUpAndExit:
        objCmd = Nothing
        rstPaySicks = Nothing
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectPaySicks"
            End If
            .Raise(.Number, .Source, .Description)
        End With
    End Function

    ''' <summary>
    ''' Loads every sick record for an employee from qrySelectPaySickForEmployee, using the same
    ''' copy routine as the per-pay select.
    ''' </summary>
    Public Function TorteTecSelectPaySickForEmployee(ByVal vlngPKEmployee As Integer, _
                                            ByRef rcolPaySicks As clsPaySicks) As Boolean
        'DESCRIPTION:   Return a collection of PaySick records. Always SUCCEED even if no records selected.

        Dim rstPaySicks As ADODB.Recordset
        Dim objCmd As ADODB.Command

        On Error GoTo ErrLabel

        rstPaySicks = New ADODB.Recordset
        With rstPaySicks
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With
        objCmd = New ADODB.Command
        objCmd.CommandTimeout = Me.TimeDelay
        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPaySickForEmployee"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            ' The value held in vlngPKEmployee is bound to the procedure's lngFKEmployee
            ' parameter.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngPKEmployee))
        End With

        TorteTecSelectPaySickForEmployee = mobjQtacDA.QtacGetRecordset(objCmd, rstPaySicks, 1)

        If TorteTecSelectPaySickForEmployee = True Then
            TorteTecSelectPaySickForEmployee = CopyRstToCollForPaySick(rstPaySicks, rcolPaySicks)
        End If

TidyUpAndExit:
        objCmd = Nothing
        rstPaySicks = Nothing
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectPaySickForEmployee"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Loads an employee's PaySMP records from qrySelectPaySMPForEmployee into rcolPaySMPs.
    ''' </summary>
    Public Function TorteTecSelectPaySMPForEmployee(ByVal vlngPKEmployee As Integer, _
                                            ByRef rcolPaySMPs As clsPaySMPs) As Boolean
        'DESCRIPTION:   Return a collection of PaySMP records. Always SUCCEED even if no records selected.
        Dim rstPaySMPs As ADODB.Recordset
        Dim objCmd As ADODB.Command

        On Error GoTo ErrLabel

        rstPaySMPs = New ADODB.Recordset
        With rstPaySMPs
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With
        objCmd = New ADODB.Command
        objCmd.CommandTimeout = Me.TimeDelay
        With objCmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPaySMPForEmployee"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            ' This is the only parameter, so the procedure decides which of the employee's pays
            ' the rows come from.
            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngPKEmployee))
        End With

        TorteTecSelectPaySMPForEmployee = mobjQtacDA.QtacGetRecordset(objCmd, rstPaySMPs, 1)

        If TorteTecSelectPaySMPForEmployee = True Then
            TorteTecSelectPaySMPForEmployee = CopyRstToCollForPaySMP(rstPaySMPs, rcolPaySMPs)
        End If

TidyUpAndExit:
        objCmd = Nothing
        rstPaySMPs = Nothing
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectPaySMPForEmployee"
            End If
            .Raise(.Number, .Source, .Description)
        End With

    End Function

End Class
