' Reads tax-period and pay-date figures through stored procedures on the mcnnTorteTec connection,
' and empties a named table. Each select method builds a read-only keyset recordset and a
' stored-procedure command with integer inputs. It passes both to mobjQtacDA.QtacGetRecordset,
' then copies fields from the returned rows into its return value, its ByRef outputs, or a clsPays
' collection. CursorLocationProperty and TimeDelay are shared settings that supply every command's
' cursor location and timeout. Errors jump to ErrLabel, which tags them with the method name and
' re-raises them to the caller.
Option Strict Off
Option Explicit On

Imports ADODB

Imports GALNETECDA.clsQTACDA
Imports GalneRen.basDataTypes
Imports GalneRen.basSharedFunctions

Partial Public Class clsQTACBL

#Region "TorteTec Select Method Region"

    ''' <summary>
    ''' Returns MaxOflngLastTaxWM from the first row of qrySelectHighestTaxPeriodForPayFrequency for
    ''' one company and pay frequency. It returns 0 both when the query reports failure and when no
    ''' rows come back, so the caller cannot tell either case from a stored value of 0.
    ''' </summary>
    Public Function TorteTecSelectHighestTaxPeriodForPayFrequency(ByVal vlngFKCompany As Integer, ByVal vlngPKLUPayFrequency As Integer) As Integer
        On Error GoTo ErrLabel

        Dim rsRecords As ADODB.Recordset
        Dim cmdTemp As ADODB.Command

        rsRecords = New ADODB.Recordset
        With rsRecords
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        With cmdTemp
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectHighestTaxPeriodForPayFrequency"
            .CommandType = CommandTypeEnum.adCmdStoredProc

            ' The order of the Append calls sets the order in which the parameters are sent:
            ' company first, then pay frequency key.
            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vlngFKCompany))
            .Parameters.Append(.CreateParameter("lngPKLUPayFrequency:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vlngPKLUPayFrequency))

        End With

        If mobjQtacDA.QtacGetRecordset(cmdTemp, rsRecords, 1) Then
            ' BOF and EOF are both true only for an empty recordset, and MoveFirst would fail on
            ' one, so this test must come first.
            If rsRecords.BOF And rsRecords.EOF Then
                TorteTecSelectHighestTaxPeriodForPayFrequency = 0
            Else
                rsRecords.MoveFirst()
                ' A Null in this column makes CInt fail, which sends control to ErrLabel instead
                ' of returning a number.
                TorteTecSelectHighestTaxPeriodForPayFrequency = CInt(rsRecords.Fields("MaxOflngLastTaxWM").Value)
            End If
        Else
            TorteTecSelectHighestTaxPeriodForPayFrequency = 0
        End If

        cmdTemp = Nothing
        rsRecords = Nothing

        Exit Function

' Every method here shares this handler pattern: the error is re-raised with its original number
' and description, so callers still see the failure.
ErrLabel:
        With Err
            ' Only errors whose Source matches the application title (case-insensitive) are
            ' relabelled with the method name; errors from ADO or the data layer keep their own
            ' Source.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectHighestTaxPeriodForPayFrequency"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Returns whether the closed-period query succeeded, and fills one output per pay frequency
    ''' from qrySelectLatestClosedTaxPeriodForAllPayFreqsSP.
    ''' </summary>
    Public Function TorteTecSelectLatestClosedTaxPeriodForAllPayFreqs(ByVal vlngFKCompany As Integer, ByRef rlngLatestClosedWeeklyTaxPeriod As Integer, ByRef rlngLatestClosed2WeeklyTaxPeriod As Integer, ByRef rlngLatestClosed4WeeklyTaxPeriod As Integer, ByRef rlngLatestClosedMonthlyTaxPeriod As Integer) As Boolean
        On Error GoTo ErrLabel

        Dim rsRecords As ADODB.Recordset
        Dim cmdTemp As ADODB.Command

        rsRecords = New ADODB.Recordset
        With rsRecords
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay

        With cmdTemp
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectLatestClosedTaxPeriodForAllPayFreqsSP"
            .CommandType = CommandTypeEnum.adCmdStoredProc

            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vlngFKCompany))

        End With

        ' The query's success flag is stored straight into the function result, which is then
        ' tested below to decide whether to read rows.
        TorteTecSelectLatestClosedTaxPeriodForAllPayFreqs = mobjQtacDA.QtacGetRecordset(cmdTemp, rsRecords, 1)

        ' The outputs are reset after the query runs, so values the caller passed in are lost even
        ' on failure, and any frequency missing from the results stays 0.
        rlngLatestClosedWeeklyTaxPeriod = 0
        rlngLatestClosed2WeeklyTaxPeriod = 0
        rlngLatestClosed4WeeklyTaxPeriod = 0
        rlngLatestClosedMonthlyTaxPeriod = 0

        If TorteTecSelectLatestClosedTaxPeriodForAllPayFreqs = True Then
            While Not rsRecords.EOF
                ' UCase makes the match case-insensitive; rows with any other frequency text are
                ' skipped, and a repeated frequency keeps the later row's value. For example, rows
                ' ("Weekly", 12) and ("monthly", 3) give weekly 12, monthly 3, and 0 for both
                ' 2-weekly and 4-weekly.
                Select Case UCase(rsRecords.Fields("FirstOfstrPayFrequency").Value)
                    Case "WEEKLY"
                        rlngLatestClosedWeeklyTaxPeriod = CInt(rsRecords.Fields("MaxOflngLastTaxWM").Value)
                    Case "2-WEEKLY"
                        rlngLatestClosed2WeeklyTaxPeriod = CInt(rsRecords.Fields("MaxOflngLastTaxWM").Value)
                    Case "4-WEEKLY"
                        rlngLatestClosed4WeeklyTaxPeriod = CInt(rsRecords.Fields("MaxOflngLastTaxWM").Value)
                    Case "MONTHLY"
                        rlngLatestClosedMonthlyTaxPeriod = CInt(rsRecords.Fields("MaxOflngLastTaxWM").Value)
                End Select
                rsRecords.MoveNext()
            End While
        End If

        cmdTemp = Nothing
        rsRecords = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectLatestClosedTaxPeriodForAllPayFreqs"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Works exactly like the closed-period method, but calls
    ''' qrySelectLatestTaxPeriodForAllPayFreqsSP, reading the same two columns into four outputs.
    ''' </summary>
    Public Function TorteTecSelectLatestTaxPeriodForAllPayFreqs(ByVal vlngFKCompany As Integer, ByRef rlngLatestWeeklyTaxPeriod As Integer, ByRef rlngLatest2WeeklyTaxPeriod As Integer, ByRef rlngLatest4WeeklyTaxPeriod As Integer, ByRef rlngLatestMonthlyTaxPeriod As Integer) As Boolean
        On Error GoTo ErrLabel

        Dim rsRecords As ADODB.Recordset
        Dim cmdTemp As ADODB.Command

        rsRecords = New ADODB.Recordset
        With rsRecords
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay
        With cmdTemp
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectLatestTaxPeriodForAllPayFreqsSP"
            .CommandType = CommandTypeEnum.adCmdStoredProc

            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vlngFKCompany))

        End With

        TorteTecSelectLatestTaxPeriodForAllPayFreqs = mobjQtacDA.QtacGetRecordset(cmdTemp, rsRecords, 1)

        ' Zeroed after the query as in the closed variant, so a frequency with no row reports 0.
        rlngLatestWeeklyTaxPeriod = 0
        rlngLatest2WeeklyTaxPeriod = 0
        rlngLatest4WeeklyTaxPeriod = 0
        rlngLatestMonthlyTaxPeriod = 0

        If TorteTecSelectLatestTaxPeriodForAllPayFreqs = True Then
            While Not rsRecords.EOF
                Select Case UCase(rsRecords.Fields("FirstOfstrPayFrequency").Value)
                    Case "WEEKLY"
                        rlngLatestWeeklyTaxPeriod = CInt(rsRecords.Fields("MaxOflngLastTaxWM").Value)
                    Case "2-WEEKLY"
                        rlngLatest2WeeklyTaxPeriod = CInt(rsRecords.Fields("MaxOflngLastTaxWM").Value)
                    Case "4-WEEKLY"
                        rlngLatest4WeeklyTaxPeriod = CInt(rsRecords.Fields("MaxOflngLastTaxWM").Value)
                    Case "MONTHLY"
                        rlngLatestMonthlyTaxPeriod = CInt(rsRecords.Fields("MaxOflngLastTaxWM").Value)
                End Select
                rsRecords.MoveNext()
            End While
        End If

        cmdTemp = Nothing
        rsRecords = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectLatestTaxPeriodForAllPayFreqs"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Fills rcolPays from qrySelectLatestClosedPayRecords for one company, and returns True only
    ''' when both the query and the copy succeed.
    ''' </summary>
    Public Function TorteTecSelectLatestClosedPayRecords(ByVal vlngFKCompany As Integer, ByRef rcolPays As clsPays) As Boolean
        On Error GoTo ErrLabel

        Dim rsRecords As ADODB.Recordset
        Dim cmdTemp As ADODB.Command

        rsRecords = New ADODB.Recordset
        With rsRecords
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay
        With cmdTemp
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectLatestClosedPayRecords"
            .CommandType = CommandTypeEnum.adCmdStoredProc

            .Parameters.Append(.CreateParameter("lngFKCompany:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vlngFKCompany))

        End With

        TorteTecSelectLatestClosedPayRecords = mobjQtacDA.QtacGetRecordset(cmdTemp, rsRecords, 1)

        cmdTemp = Nothing

        If TorteTecSelectLatestClosedPayRecords = True Then

            ' The copy's result overwrites the query's True, so a failed copy makes the whole call
            ' return False.
            TorteTecSelectLatestClosedPayRecords = CopyRstToCollForPay(rsRecords, rcolPays)

        End If

        cmdTemp = Nothing
        rsRecords = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectLatestClosedPayRecords"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Reads a pay date and pay period for one employee. The outputs are left untouched when the
    ''' query fails or returns no rows, and the return value reflects only the query's success.
    ''' </summary>
    Public Function TorteTecSelectLatestPayDateForEmployee(ByVal vlngFKEmployee As Integer, ByRef rdatPaydate As Date, ByRef rlngPayPeriod As Integer) As Boolean
        On Error GoTo ErrLabel

        Dim rsRecords As ADODB.Recordset
        Dim cmdTemp As ADODB.Command

        rsRecords = New ADODB.Recordset
        With rsRecords
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        cmdTemp = New ADODB.Command
        cmdTemp.CommandTimeout = TimeDelay
        With cmdTemp
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectLatestPayDateForEmployee"
            .CommandType = CommandTypeEnum.adCmdStoredProc

            .Parameters.Append(.CreateParameter("lngFKEmployee:", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , vlngFKEmployee))

        End With

        TorteTecSelectLatestPayDateForEmployee = mobjQtacDA.QtacGetRecordset(cmdTemp, rsRecords, 1)

        cmdTemp = Nothing

        If TorteTecSelectLatestPayDateForEmployee = True Then

            ' Each row overwrites both outputs, so the last row's values are kept; which row that
            ' is depends on the stored procedure's ordering.
            While Not rsRecords.EOF
                ' CDate or CInt on a Null field raises an error, which is routed to ErrLabel.
                rdatPaydate = CDate(rsRecords.Fields("dtmPayDate").Value)
                rlngPayPeriod = CInt(rsRecords.Fields("lngPayWM").Value)
                rsRecords.MoveNext()
            End While

        End If

        cmdTemp = Nothing
        rsRecords = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectLatestPayDateForEmployee"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


#End Region

#Region "TorteTec Purge Method Region"

    ''' <summary>
    ''' Deletes every row of the table named "tbl" plus vstrEntityType, returning the row count
    ''' through rlngRecordsAffected.
    ''' </summary>
    Public Function TorteTecPurgeEntities(ByVal vstrEntityType As String, ByRef rlngRecordsAffected As Integer) As Boolean
        On Error GoTo ErrLabel

        Dim cmdTemp As ADODB.Command

        ' The name is spliced into SQL text, so any character other than a letter, digit or
        ' underscore ends the call early, returning False with rlngRecordsAffected unchanged. For
        ' example, "Customers" becomes DELETE FROM tblCustomers, while "Pay Runs" is rejected
        ' because of the space.
        If vstrEntityType Like "*[!A-Za-z0-9_]*" Then
            Exit Function
        End If

        cmdTemp = New ADODB.Command()
        cmdTemp.CommandTimeout = TimeDelay
        With cmdTemp
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText
            .CommandText = "DELETE FROM tbl" & vstrEntityType
        End With

        ' QtacExecuteCommand runs the statement and sets rlngRecordsAffected; its own success flag
        ' becomes the provisional result.
        TorteTecPurgeEntities = mobjQtacDA.QtacExecuteCommand(cmdTemp, rlngRecordsAffected, "")

        cmdTemp = Nothing

        ' Any deleted rows force a True result; when nothing was deleted, the flag from
        ' QtacExecuteCommand stands.
        If rlngRecordsAffected > 0 Then

            TorteTecPurgeEntities = True

        End If

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecPurgeEntities"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

End Class
