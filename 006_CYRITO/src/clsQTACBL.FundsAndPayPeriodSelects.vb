Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Math
Imports GALNETECDA

Partial Public Class clsQTACBL

    Public Function TorteTecSelectTempGLCodebyGLCode(ByVal vstrGLCode As String, _
     ByRef rcolTempGLCodes As clsTempGLCodes) As Boolean
        'Returns a collection of clsTempGLCode objects representing all the
        'TempGLCodes for a given GLCode

        Const cstrFunctionName As String = "TorteTecSelectTempGLCodebyGLCode"

        On Error GoTo ErrLabel

        Dim rstTempGLCodes As ADODB.Recordset
        Dim cmdTempGLCodes As ADODB.Command
        Dim fOK As Boolean

        'database objects
        rstTempGLCodes = New ADODB.Recordset
        With rstTempGLCodes
            ' The cursor location comes from the class setting, so every query here follows the
            ' same client or server choice.
            .CursorLocation = Me.CursorLocationProperty
            'Always used a forward only CursorType for a ReadOnly dataset
            .CursorType = ADODB.CursorTypeEnum.adOpenForwardOnly
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'database objects
        cmdTempGLCodes = New ADODB.Command
        ' Every command uses the same class-wide timeout, so a slow procedure fails at the same
        ' limit in every method.
        cmdTempGLCodes.CommandTimeout = Me.TimeDelay
        With cmdTempGLCodes
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = "qrySelectTempGLCodeByGlCode"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            ' adVarChar needs an explicit size; the GL code is declared with a maximum of 20
            ' characters.
            .Parameters.Append(.CreateParameter("strGLCode:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 20, vstrGLCode))
        End With

        'Get the data in a recordset
        fOK = mobjQtacDA.QtacGetRecordset(cmdTempGLCodes, rstTempGLCodes, clsQTACDA.QTACDAReadDelegate.Statistics_Only)

        If fOK Then
            ' The copy runs only after a successful fetch. On failure the collection is left as
            ' passed in and False is returned.
            fOK = CopyRstToCollForTempGLCode(rstTempGLCodes, rcolTempGLCodes)
        End If

        'Clean Up
        cmdTempGLCodes = Nothing
        rstTempGLCodes = Nothing

        TorteTecSelectTempGLCodebyGLCode = fOK

        Exit Function

ErrLabel:
        With Err
            ' Errors raised by this application itself get this module and function as their
            ' source. Errors from ADODB or other components keep their own source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = cstrModule & "." & cstrFunctionName
            End If
            ' Runtime errors are re-raised to the caller, so False only signals a failed fetch, a
            ' failed copy or a rejected input, never an exception.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function TorteTecSelectPensionFundsForCompany(ByVal vlngFKCompany As Integer, _
     ByRef rcolPensionFunds As clsPensionFunds) As Boolean
        'Returns a collection of clsPensionFund objects representing all the
        'PensionFunds for a given Company

        Const cstrFunctionName As String = "TorteTecSelectPensionFundsForCompany"

        On Error GoTo ErrLabel

        Dim rstPensionFunds As ADODB.Recordset
        Dim cmdPensionFunds As ADODB.Command
        Dim fOK As Boolean

        'database objects
        rstPensionFunds = New ADODB.Recordset
        With rstPensionFunds
            .CursorLocation = Me.CursorLocationProperty
            'Always used a forward only CursorType for a ReadOnly dataset
            .CursorType = ADODB.CursorTypeEnum.adOpenForwardOnly
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'database objects
        cmdPensionFunds = New ADODB.Command
        cmdPensionFunds.CommandTimeout = Me.TimeDelay
        With cmdPensionFunds
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = "qrySelectPensionFundsForCompany"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany))
        End With

        'Get the data in a recordset
        fOK = mobjQtacDA.QtacGetRecordset(cmdPensionFunds, rstPensionFunds, clsQTACDA.QTACDAReadDelegate.Statistics_Only)

        If fOK Then
            fOK = CopyRstToCollForPensionFund(rstPensionFunds, rcolPensionFunds)
        End If

        'Clean Up
        cmdPensionFunds = Nothing
        rstPensionFunds = Nothing

        TorteTecSelectPensionFundsForCompany = fOK

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = cstrModule & "." & cstrFunctionName
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Loads every user-company link of one company. Returns False if the fetch or the copy fails.
    ''' </summary>
    Public Function TorteTecSelectUserCompanysForCompany(ByVal vlngFKCompany As Integer, _
     ByRef rcolUserCompanys As clsUserCompanys) As Boolean
        'Returns a collection of clsUserCompany objects representing all the
        'UserCompanys for a given Company

        Const cstrFunctionName As String = "TorteTecSelectUserCompanysForCompany"

        On Error GoTo ErrLabel

        Dim rstUserCompanys As ADODB.Recordset
        Dim cmdUserCompanys As ADODB.Command
        Dim fOK As Boolean

        'database objects
        rstUserCompanys = New ADODB.Recordset
        With rstUserCompanys
            .CursorLocation = Me.CursorLocationProperty
            'Always used a forward only CursorType for a ReadOnly dataset
            .CursorType = ADODB.CursorTypeEnum.adOpenForwardOnly
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'database objects
        cmdUserCompanys = New ADODB.Command
        cmdUserCompanys.CommandTimeout = Me.TimeDelay
        With cmdUserCompanys
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = "qrySelectUserCompanysForCompany"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany))
        End With

        'Get the data in a recordset
        fOK = mobjQtacDA.QtacGetRecordset(cmdUserCompanys, rstUserCompanys, clsQTACDA.QTACDAReadDelegate.Statistics_Only)

        If fOK Then
            fOK = CopyRstToCollForUserCompany(rstUserCompanys, rcolUserCompanys)
        End If

        'Clean Up
        cmdUserCompanys = Nothing
        rstUserCompanys = Nothing

        TorteTecSelectUserCompanysForCompany = fOK

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = cstrModule & "." & cstrFunctionName
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Loads the standard GL codes of one company. The procedure name says "ForCompany" while this
    ''' method name does not.
    ''' </summary>
    Public Function TorteTecSelectCompanyStandardGLCodes(ByVal vlngFKCompany As Integer, _
     ByRef rcolCompanyStandardGLs As clsCompanyStandardGLs) As Boolean
        'Returns a collection of clsCompanyStandardGL objects representing all the
        'CompanyStandardGLs for a given Company

        Const cstrFunctionName As String = "TorteTecSelectCompanyStandardGLCodes"

        On Error GoTo ErrLabel

        Dim rstCompanyStandardGLs As ADODB.Recordset
        Dim cmdCompanyStandardGLs As ADODB.Command
        Dim fOK As Boolean

        'database objects
        rstCompanyStandardGLs = New ADODB.Recordset
        With rstCompanyStandardGLs
            .CursorLocation = Me.CursorLocationProperty
            'Always used a forward only CursorType for a ReadOnly dataset
            .CursorType = ADODB.CursorTypeEnum.adOpenForwardOnly
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'database objects
        cmdCompanyStandardGLs = New ADODB.Command
        cmdCompanyStandardGLs.CommandTimeout = Me.TimeDelay
        With cmdCompanyStandardGLs
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = "qrySelectCompanyStandardGLsForCompany"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany))
        End With

        'Get the data in a recordset
        fOK = mobjQtacDA.QtacGetRecordset(cmdCompanyStandardGLs, rstCompanyStandardGLs, clsQTACDA.QTACDAReadDelegate.Statistics_Only)

        If fOK Then
            fOK = CopyRstToCollForCompanyStandardGL(rstCompanyStandardGLs, rcolCompanyStandardGLs)
        End If

        'Clean Up
        cmdCompanyStandardGLs = Nothing
        rstCompanyStandardGLs = Nothing

        TorteTecSelectCompanyStandardGLCodes = fOK

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = cstrModule & "." & cstrFunctionName
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Public Function TorteTecSelectCompanyPensionFunds(ByVal vlngFKCompany As Integer, _
      ByRef rcolPensionFunds As clsPensionFunds) As Boolean
        'Returns a collection of clsCompanyPensionFund objects representing all the
        'PensionFunds for a given Company

        Const cstrFunctionName As String = "TorteTecSelectCompanyPensionFunds"

        On Error GoTo ErrLabel

        Dim rstPensionFunds As ADODB.Recordset
        Dim cmdPensionFunds As ADODB.Command
        Dim fOK As Boolean

        'database objects
        rstPensionFunds = New ADODB.Recordset
        With rstPensionFunds
            .CursorLocation = Me.CursorLocationProperty
            'Always used a forward only CursorType for a ReadOnly dataset
            .CursorType = ADODB.CursorTypeEnum.adOpenForwardOnly
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'database objects
        cmdPensionFunds = New ADODB.Command
        cmdPensionFunds.CommandTimeout = Me.TimeDelay
        With cmdPensionFunds
            .let_ActiveConnection(mcnnTorteTec)
            ' This is the same procedure and the same copy routine as
            ' TorteTecSelectPensionFundsForCompany, so both methods fill clsPensionFunds the same
            ' way.
            .CommandText = "qrySelectPensionFundsForCompany"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany))
        End With

        'Get the data in a recordset
        fOK = mobjQtacDA.QtacGetRecordset(cmdPensionFunds, rstPensionFunds, clsQTACDA.QTACDAReadDelegate.Statistics_Only)

        If fOK Then
            fOK = CopyRstToCollForPensionFund(rstPensionFunds, rcolPensionFunds)
        End If

        'Clean Up
        cmdPensionFunds = Nothing
        rstPensionFunds = Nothing

        TorteTecSelectCompanyPensionFunds = fOK

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = cstrModule & "." & cstrFunctionName
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Treats the row with the highest lngPK value as the latest and loads only that one entity
    ''' through TorteTecSelectEntity. Returns False for an invalid name, an empty table or a failed
    ''' fetch.
    ''' </summary>
    Public Function TorteTecSelectEntityLatest(ByVal vstrEntityType As String, _
             ByVal vlngFields As clsQTACBL.TorteTecFieldSelectionEnum, _
             ByRef rcolEntities As Object) As Boolean
        'returns a collection of clsEntity objects representing all the
        'Entitys in the database

        Const cstrFunctionName As String = "TorteTecSelectEntityLatest"

        On Error GoTo ErrLabel

        Dim cmdEntityMax As ADODB.Command
        Dim rstEntityMax As ADODB.Recordset
        Dim fOK As Boolean

        'entity names go into the SQL text, so only plain identifiers are allowed
        If vstrEntityType Like "*[!A-Za-z0-9_]*" Then
            TorteTecSelectEntityLatest = False
            Exit Function
        End If

        cmdEntityMax = New ADODB.Command
        cmdEntityMax.CommandTimeout = Me.TimeDelay

        With cmdEntityMax
            .let_ActiveConnection(mcnnTorteTec)
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            ' The name forms both the key column and the table, e.g. "Employee" gives "SELECT
            ' Max(lngPKEmployee) AS PKMax FROM tblEmployee", so the entity must follow the
            ' tbl<name> and lngPK<name> pattern.
            .CommandText = "SELECT Max(lngPK" & vstrEntityType & ") AS PKMax FROM tbl" & vstrEntityType
        End With

        rstEntityMax = New ADODB.Recordset
        ' Only the lock type is set here. Cursor location and type keep the recordset defaults,
        ' unlike the stored procedure queries.
        rstEntityMax.LockType = ADODB.LockTypeEnum.adLockReadOnly

        fOK = mobjQtacDA.QtacGetRecordset(cmdEntityMax, rstEntityMax, clsQTACDA.QTACDAReadDelegate.Statistics_Only)

        If fOK Then
            ' An aggregate with no GROUP BY returns one row even when the table is empty, with
            ' PKMax NULL, so an empty table gives False here rather than an EOF error.
            If IsDBNull(rstEntityMax.Fields("PKMax").Value) Then
                fOK = False
            Else
                ' CInt raises an overflow once the largest key passes the Integer range. That
                ' error goes to ErrLabel and is re-raised rather than returned as False.
                fOK = TorteTecSelectEntity(vstrEntityType, CInt(rstEntityMax.Fields("PKMax").Value), rcolEntities)
            End If
        End If

        rstEntityMax = Nothing
        cmdEntityMax = Nothing

        TorteTecSelectEntityLatest = fOK
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = cstrModule & "." & cstrFunctionName
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Same as TorteTecSelectEntityLatest, but the maximum is taken only over rows whose
    ''' lngFK&lt;vstrFKEntity&gt; column equals vlngFK.
    ''' </summary>
    Public Function TorteTecSelectEntityLatestByFK(ByVal vstrEntityType As String, _
                 ByVal vlngFields As clsQTACBL.TorteTecFieldSelectionEnum, _
                 ByRef rcolEntities As Object, _
                 ByVal vstrFKEntity As String, _
                 ByVal vlngFK As Long) As Boolean
        'returns a collection of clsEntity objects representing all the
        'Entitys in the database

        Const cstrFunctionName As String = "TorteTecSelectEntityLatestByFK"

        On Error GoTo ErrLabel

        Dim cmdEntityMax As ADODB.Command
        Dim rstEntityMax As ADODB.Recordset
        Dim fOK As Boolean

        'entity names go into the SQL text, so only plain identifiers are allowed
        If vstrEntityType Like "*[!A-Za-z0-9_]*" Or vstrFKEntity Like "*[!A-Za-z0-9_]*" Then
            TorteTecSelectEntityLatestByFK = False
            Exit Function
        End If

        cmdEntityMax = New ADODB.Command
        cmdEntityMax.CommandTimeout = Me.TimeDelay

        With cmdEntityMax
            .let_ActiveConnection(mcnnTorteTec)
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            ' For example, ("Payslip", ..., "Employee", 42) gives "SELECT Max(lngPKPayslip) AS
            ' PKMax FROM tblPayslip WHERE lngFKEmployee = 42".
            .CommandText = "SELECT Max(lngPK" & vstrEntityType & ") AS PKMax" & _
                               " FROM tbl" & vstrEntityType & _
                                " WHERE lngFK" & vstrFKEntity & _
                                     " = " & vlngFK
        End With

        rstEntityMax = New ADODB.Recordset
        rstEntityMax.LockType = ADODB.LockTypeEnum.adLockReadOnly

        fOK = mobjQtacDA.QtacGetRecordset(cmdEntityMax, rstEntityMax, clsQTACDA.QTACDAReadDelegate.Statistics_Only)

        If fOK Then
            ' No child rows for the given foreign key also gives a NULL maximum and so False.
            If IsDBNull(rstEntityMax.Fields("PKMax").Value) Then
                fOK = False
            Else
                fOK = TorteTecSelectEntity(vstrEntityType, CInt(rstEntityMax.Fields("PKMax").Value), rcolEntities)
            End If
        End If

        rstEntityMax = Nothing
        cmdEntityMax = Nothing

        TorteTecSelectEntityLatestByFK = fOK
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = cstrModule & "." & cstrFunctionName
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Loads every period month of one tax year into rcolPeriodMonths through the copy routine.
    ''' Returns False if the fetch or the copy fails.
    ''' </summary>
    Public Function TorteTecSelectPeriodMonthsForTaxYear(ByVal vlngFKLUTaxYear As Integer, _
     ByRef rcolPeriodMonths As clsPeriodMonths) As Boolean
        'returns a collection of clsPeriodMonth objects representing all the
        'PeriodMonths in the database

        Const cstrFunctionName As String = "TorteTecSelectPeriodMonthsForTaxYear"

        On Error GoTo ErrLabel

        Dim rstPeriodMonths As ADODB.Recordset
        Dim cmdPeriodMonths As ADODB.Command
        Dim fOK As Boolean

        'database objects
        rstPeriodMonths = New ADODB.Recordset
        With rstPeriodMonths
            .CursorLocation = Me.CursorLocationProperty
            'Always used a forward only CursorType for a ReadOnly dataset
            .CursorType = ADODB.CursorTypeEnum.adOpenForwardOnly
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'database objects
        cmdPeriodMonths = New ADODB.Command
        cmdPeriodMonths.CommandTimeout = Me.TimeDelay
        With cmdPeriodMonths
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = "qrySelectPeriodMonthsForTaxYear"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKLUTaxYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKLUTaxYear))
        End With

        'Get the data in a recordset
        fOK = mobjQtacDA.QtacGetRecordset(cmdPeriodMonths, rstPeriodMonths, clsQTACDA.QTACDAReadDelegate.Statistics_Only)

        If fOK Then
            fOK = CopyRstToCollForPeriodMonth(rstPeriodMonths, rcolPeriodMonths)
        End If

        'Clean Up
        cmdPeriodMonths = Nothing
        rstPeriodMonths = Nothing

        TorteTecSelectPeriodMonthsForTaxYear = fOK
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = cstrModule & "." & cstrFunctionName
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Loads every period week of one tax year into rcolPeriodWeeks through the copy routine.
    ''' Returns False if the fetch or the copy fails.
    ''' </summary>
    Public Function TorteTecSelectPeriodWeeksForTaxYear(ByVal vlngFKLUTaxYear As Integer, _
     ByRef rcolPeriodWeeks As clsPeriodWeeks) As Boolean
        'returns a collection of clsPeriodWeek objects representing all the
        'PeriodWeeks in the database

        Const cstrFunctionName As String = "TorteTecSelectPeriodWeeksForTaxYear"

        On Error GoTo ErrLabel

        Dim rstPeriodWeeks As ADODB.Recordset
        Dim cmdPeriodWeeks As ADODB.Command
        Dim fOK As Boolean

        'database objects
        rstPeriodWeeks = New ADODB.Recordset
        With rstPeriodWeeks
            .CursorLocation = Me.CursorLocationProperty
            'Always used a forward only CursorType for a ReadOnly dataset
            .CursorType = ADODB.CursorTypeEnum.adOpenForwardOnly
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'database objects
        cmdPeriodWeeks = New ADODB.Command
        cmdPeriodWeeks.CommandTimeout = Me.TimeDelay
        With cmdPeriodWeeks
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = "qrySelectPeriodWeeksForTaxYear"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKLUTaxYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKLUTaxYear))
        End With

        'Get the data in a recordset
        fOK = mobjQtacDA.QtacGetRecordset(cmdPeriodWeeks, rstPeriodWeeks, clsQTACDA.QTACDAReadDelegate.Statistics_Only)

        If fOK Then
            fOK = CopyRstToCollForPeriodWeek(rstPeriodWeeks, rcolPeriodWeeks)
        End If

        'Clean Up
        cmdPeriodWeeks = Nothing
        rstPeriodWeeks = Nothing

        TorteTecSelectPeriodWeeksForTaxYear = fOK
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = cstrModule & "." & cstrFunctionName
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Returns the pay frequency key from the procedure's first row, or 0 when there is no row or
    ''' the fetch fails.
    ''' </summary>
    Public Function TorteTecSelectPopularPayFrequency(ByVal vlngFKCompany As Integer) As Integer
        'returns a the most popular pay frequency  for a given company

        Const cstrFunctionName As String = "TorteTecSelectPopularPayFrequency"

        On Error GoTo ErrLabel

        Dim cmdPayFrequency As ADODB.Command
        Dim rstPayFrequency As ADODB.Recordset
        Dim fOK As Boolean
        Dim intAns As Integer

        'database objects
        rstPayFrequency = New ADODB.Recordset
        With rstPayFrequency
            .CursorLocation = Me.CursorLocationProperty
            'Always used a forward only CursorType for a ReadOnly dataset
            .CursorType = ADODB.CursorTypeEnum.adOpenForwardOnly
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'database objects
        cmdPayFrequency = New ADODB.Command
        cmdPayFrequency.CommandTimeout = Me.TimeDelay
        With cmdPayFrequency
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = "qrySelectPopularPayFrequency"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany))
        End With

        'Get the data in a recordset
        fOK = mobjQtacDA.QtacGetRecordset(cmdPayFrequency, rstPayFrequency, clsQTACDA.QTACDAReadDelegate.Statistics_Only)

        If fOK Then
            ' Only the first row is read, so the row order the procedure returns decides which
            ' frequency counts as most popular.
            If Not rstPayFrequency.EOF And Not rstPayFrequency.BOF Then
                rstPayFrequency.MoveFirst()
                ' With Option Strict Off the field value is converted to Integer implicitly, so a
                ' NULL in this column raises an error and goes to ErrLabel.
                intAns = rstPayFrequency.Fields("lngFKLUPayFrequency").Value
            End If
        End If


        'Clean Up
        cmdPayFrequency = Nothing
        rstPayFrequency = Nothing

        ' intAns keeps its default of 0 when the recordset is empty or the fetch fails, so callers
        ' cannot tell those cases apart from a stored value of 0.
        TorteTecSelectPopularPayFrequency = intAns
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = cstrModule & "." & cstrFunctionName
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Returns the highest last pay period for the company and frequency, or 0 when no row comes
    ''' back or the fetch fails.
    ''' </summary>
    Public Function TorteTecSelectHighestPayPeriodForPayFrequency(ByVal vlngFKCompany As Integer, ByVal vlngPKLUPayFrequency As Integer) As Integer
        'returns the highest last pay period for a given company and pay frequency

        Const cstrFunctionName As String = "TorteTecSelectHighestPayPeriodForPayFrequency"

        On Error GoTo ErrLabel

        Dim cmdPayPeriod As ADODB.Command
        Dim rstPayPeriod As ADODB.Recordset
        Dim fOK As Boolean
        Dim intAns As Integer

        'database objects
        rstPayPeriod = New ADODB.Recordset
        With rstPayPeriod
            .CursorLocation = Me.CursorLocationProperty
            'Always used a forward only CursorType for a ReadOnly dataset
            .CursorType = ADODB.CursorTypeEnum.adOpenForwardOnly
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'database objects
        cmdPayPeriod = New ADODB.Command
        cmdPayPeriod.CommandTimeout = Me.TimeDelay
        With cmdPayPeriod
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = "qrySelectHighestPayPeriodForPayFrequency"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany))
            .Parameters.Append(.CreateParameter("lngPKLUPayFrequency:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngPKLUPayFrequency))
        End With

        'Get the data in a recordset
        fOK = mobjQtacDA.QtacGetRecordset(cmdPayPeriod, rstPayPeriod, clsQTACDA.QTACDAReadDelegate.Statistics_Only)

        If fOK Then
            ' BOF and EOF both true means the recordset has no rows, which returns 0.
            If rstPayPeriod.BOF And rstPayPeriod.EOF Then
                intAns = 0
            Else
                rstPayPeriod.MoveFirst()
                ' The field is MaxOflngLastPayWM, while TorteTecSelectHighestPayPeriod reads
                ' MaxOflngPayWM. The names must match the columns each procedure returns.
                intAns = rstPayPeriod.Fields("MaxOflngLastPayWM").Value
            End If
        Else
            ' A failed fetch also returns 0, the same value as an empty result.
            intAns = 0
        End If


        'Clean Up
        cmdPayPeriod = Nothing
        rstPayPeriod = Nothing

        TorteTecSelectHighestPayPeriodForPayFrequency = intAns
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = cstrModule & "." & cstrFunctionName
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Returns the highest pay period for the company and frequency, or 0 when no row comes back or
    ''' the fetch fails.
    ''' </summary>
    Public Function TorteTecSelectHighestPayPeriod(ByVal vlngFKCompany As Integer, ByVal vlngPKLUPayFrequency As Integer) As Integer
        'returns the highest pay period for a given company and pay frequency

        Const cstrFunctionName As String = "TorteTecSelectHighestPayPeriod"

        On Error GoTo ErrLabel

        Dim cmdPayPeriod As ADODB.Command
        Dim rstPayPeriod As ADODB.Recordset
        Dim fOK As Boolean
        Dim intAns As Integer

        'database objects
        rstPayPeriod = New ADODB.Recordset
        With rstPayPeriod
            .CursorLocation = Me.CursorLocationProperty
            'Always used a forward only CursorType for a ReadOnly dataset
            .CursorType = ADODB.CursorTypeEnum.adOpenForwardOnly
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        'database objects
        cmdPayPeriod = New ADODB.Command
        cmdPayPeriod.CommandTimeout = Me.TimeDelay
        With cmdPayPeriod
            .let_ActiveConnection(mcnnTorteTec)
            .CommandText = "qrySelectHighestPayPeriod"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            ' The pay frequency is appended before the company here, the reverse of
            ' TorteTecSelectHighestPayPeriodForPayFrequency. ADO passes stored procedure parameters
            ' by position unless NamedParameters is set, so the append order must follow each
            ' procedure's declaration.
            .Parameters.Append(.CreateParameter("lngPKLUPayFrequency:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngPKLUPayFrequency))
            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vlngFKCompany))
        End With

        'Get the data in a recordset
        fOK = mobjQtacDA.QtacGetRecordset(cmdPayPeriod, rstPayPeriod, clsQTACDA.QTACDAReadDelegate.Statistics_Only)

        If fOK Then
            If rstPayPeriod.BOF And rstPayPeriod.EOF Then
                intAns = 0
            Else
                rstPayPeriod.MoveFirst()
                ' As above, an implicit Integer conversion applies, so a NULL maximum raises an
                ' error rather than returning 0.
                intAns = rstPayPeriod.Fields("MaxOflngPayWM").Value
            End If
        Else
            intAns = 0
        End If


        'Clean Up
        cmdPayPeriod = Nothing
        rstPayPeriod = Nothing

        TorteTecSelectHighestPayPeriod = intAns
        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = cstrModule & "." & cstrFunctionName
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
