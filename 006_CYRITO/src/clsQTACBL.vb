' Forwards connection, transaction and query work to the mobjQtacDA data-access object, and adds
' record locking on top of its entity select and update calls. A connection is opened first:
' TorteTecOpenConnection and OpenSQLConnection cache the ADO and SqlClient connections that the
' data-access object returns. Commands built later run on the cached ADO connection, using the
' timeout and cursor location held in the properties. The lock methods read one Employee, Company
' or User record through TorteTecSelectEntity, set or clear its lock fields, and write it back
' with TorteTecUpdateEntity, reporting the current holder when another user has the lock. Each
' database method re-raises errors and relabels their source with its own name when the source
' equals the application title.
Option Explicit On


Imports System.Data.SqlClient
Imports GALNETECDA
<System.Runtime.InteropServices.ProgId("clsQTACBL_NET.clsQTACBL")>
Partial Public Class clsQTACBL
    Private Const mstr_MODULE_NAME As String = "clsQTACBL"
    Private Const mbln_SHOW_TIMINGS As Boolean = False

    ''' <summary>
    ''' The NOT_DEFINED values for string, boolean and date are what the unlock branches write back
    ''' to clear a lock, so a cleared record reads Locked False, LockedBy empty and LockedDate
    ''' 1/1/1800 rather than an empty date.
    ''' </summary>
    Private Const mstr_NOT_DEFINED As String = ""
    Private Const mlng_NOT_DEFINED As Integer = -1
    Private Const mdbl_NOT_DEFINED As Double = 0
    Private Const mdtm_NOT_DEFINED As Date = #1/1/1800#
    Private Const mbln_NOT_DEFINED As Boolean = False

    Private Const mstr_NONE_EXPLICIT As String = "(None)"
    Private Const mstr_NONE_ZLS As String = ""

    ''' <summary>
    ''' Stored procedure names follow these prefixes plus a query name, as
    ''' qrySelectTempBatchInputByBatchCode further down shows.
    ''' </summary>
    Private Const mstr_QUERY_PREFIX_INSERT As String = "qryInsert"
    Private Const mstr_QUERY_PREFIX_SELECT As String = "qrySelect"
    Private Const mstr_QUERY_PREFIX_UPDATE As String = "qryUpdate"
    Private Const mstr_QUERY_PREFIX_DELETE As String = "qryDelete"

    ''' <summary>
    ''' Both suffixes begin with a space, so they read correctly placed straight after a field name;
    ''' the ERROR text says "must" and the COMMENT text says "should".
    ''' </summary>
    Private Const mstr_VALIDATION_ERROR As String = " must be provided"
    Private Const mstr_VALIDATION_COMMENT As String = " should be provided"

    Private Const mstr_BUREAU_DESC_HOLIDAY_PAY As String = "Holiday"


    ''' <summary>
    ''' Filled by TorteTecOpenConnection from the data-access object, and used as the active
    ''' connection for the commands built here, so the open must happen before any select.
    ''' </summary>
    Private mcnnTorteTec As ADODB.Connection
    ''' <summary>
    ''' Filled by OpenSQLConnection from the data-access object's SQLConnection after its open call.
    ''' </summary>
    Private mcnnSQLQGold As SqlConnection
    Private mlngDatabaseType As Long
    ''' <summary>
    ''' Passed to ADO as CommandTimeout in seconds; CInt narrows it, so a value beyond the Integer
    ''' range raises an overflow, and zero lets ADO wait without limit.
    ''' </summary>
    Private mlngTimeDelay As Long
    ''' <summary>
    ''' Holds a raw ADO cursor location; it starts at zero, which the property getter replaces with
    ''' adUseClient on first read.
    ''' </summary>
    Private mlngCursorLocationProperty As Long

    Private Const glng_MODULUS_19_ECON As Integer = 37
    Private Const glng_MODULUS_19_SCON As Integer = 51
    Private Const glng_MODULUS_23 As Integer = 23

    Private Const gstr_ECON_SCON_TABLE_LETTERS As String = "ABCDEFHJKLMNPQRTWXY"
    Private Const gstr_OFFICE_REF_TABLE_LETTERS As String = "ABCDEFGHXJKLMNYPQRSTZVW"
    ''' <summary>
    ''' Forenames may use capital letters, apostrophe and hyphen; the surname set adds digits,
    ''' comma, full stop, parentheses and ampersand; neither set lists lower-case letters.
    ''' </summary>
    Private Const gstr_FORENAME_VALIDATION As String = "ABCDEFGHIJKLMNOQPRSTUVWXYZ'-"
    Private Const gstr_SURNAME_VALIDATION As String = "0123456789ABCDEFGHIJKLMNOQPRSTUVWXYZ'-,.()&"
    Private Const gstr_VALID_ALPHAS As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"

    Private mobjTalmevikDA As clsQTACDA

    Private Const glng_DUMMY_INDEX As Integer = 999999

    Public Property TorteTecDatabaseType() As Long
        Get
            ' Returns the cached value, not the one held by mobjQtacDA after the setter pushed it
            ' across.
            TorteTecDatabaseType = mlngDatabaseType
        End Get
        Set(ByVal Value As Long)
            ' The value is also pushed into mobjQtacDA as its database type enum, so that
            ' object must exist before this is set.
            mlngDatabaseType = Value
            mobjQtacDA.QtacDatabaseType = CType(mlngDatabaseType, GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum)
        End Set
    End Property
    ''' <summary>
    ''' Read as the CommandTimeout of each ADO command built in this class.
    ''' </summary>
    Property TimeDelay() As Long
        Get
            TimeDelay = mlngTimeDelay
        End Get
        Set(ByVal Value As Long)
            mlngTimeDelay = Value
        End Set
    End Property
    ''' <summary>
    ''' Only adUseClient and adUseServer are kept; any other value, including the initial zero,
    ''' becomes adUseClient. The getter also writes that fallback back into the field, so reading
    ''' the property can change it.
    ''' </summary>
    Public Property CursorLocationProperty() As ADODB.CursorLocationEnum
        Get
            If mlngCursorLocationProperty = ADODB.CursorLocationEnum.adUseClient Or mlngCursorLocationProperty = ADODB.CursorLocationEnum.adUseServer Then
            Else
                mlngCursorLocationProperty = ADODB.CursorLocationEnum.adUseClient
            End If
            CursorLocationProperty = CType(mlngCursorLocationProperty, ADODB.CursorLocationEnum)
        End Get
        Set(ByVal Value As ADODB.CursorLocationEnum)
            ' For example, assigning adUseNone stores adUseClient instead, so commands never run
            ' with an unsupported cursor location.
            If Value = ADODB.CursorLocationEnum.adUseClient Or Value = ADODB.CursorLocationEnum.adUseServer Then
                mlngCursorLocationProperty = Value
            Else
                mlngCursorLocationProperty = ADODB.CursorLocationEnum.adUseClient
            End If
        End Set
    End Property

    ''' <summary>
    ''' Delegates the open to mobjQtacDA and returns its Boolean unchanged, then caches
    ''' QtacConnection in mcnnTorteTec for later commands. The timeout travels as a string and
    ''' defaults to "15".
    ''' </summary>
    Public Function TorteTecOpenConnection(ByVal vstrDatabaseName As String, ByVal vstrDatabasePath As String, _
            ByVal vstrDatabasePassword As String, ByVal vstrDatabaseProvider As String, _
            ByVal vstrDataSource As String, ByVal vstrConnectionString As String, _
            ByVal vstrUserName As String, Optional ByVal vstrConnectionTimeout As String = "15", Optional vblnUseWindowsAuthentication As Boolean = False) As Boolean

        On Error GoTo PROC_ERR

        With mobjQtacDA
            TorteTecOpenConnection = .QtacOpenConnection(vstrDatabaseName, vstrDatabasePath, _
                vstrDatabasePassword, vstrDatabaseProvider, vstrDataSource, vstrConnectionString, _
                vstrUserName, vstrConnectionTimeout, vblnUseWindowsAuthentication)
            mcnnTorteTec = .QtacConnection
        End With


PROC_EXIT:
        Exit Function

PROC_ERR:
        ' The password test is a case-insensitive substring search of the error text, so any error
        ' message containing "not a valid password" counts, whatever its number.
        If InStr(1, UCase(Err.Description), "NOT A VALID PASSWORD") > 0 Then
            TorteTecOpenConnection = False
            ' Resume Next continues with the statement after the failing call. A bad password
            ' therefore returns False instead of raising, and mcnnTorteTec is still reassigned from
            ' whatever QtacConnection holds.
            Resume Next
        End If
        ' Only errors whose source is the application title are relabelled with this method's
        ' name; errors from ADO or other components keep their own source. Number and description
        ' are re-raised unchanged.
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecOpenConnection"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)


End Function


    ''' <summary>
    ''' Works like TorteTecOpenConnection for the SqlClient side: the data-access result is
    ''' returned, and its SQLConnection is cached in mcnnSQLQGold.
    ''' </summary>
    Public Function OpenSQLConnection(ByVal vstrDatabaseName As String, ByVal vstrDatabasePath As String, _
            ByVal vstrDatabasePassword As String, ByVal vstrDatabaseProvider As String, _
            ByVal vstrDataSource As String, ByVal vstrConnectionString As String, _
            ByVal vstrUserName As String, Optional ByVal vstrConnectionTimeout As String = "15", Optional vblnUseWindowsAuthentication As Boolean = False) As Boolean

        On Error GoTo PROC_ERR

        With mobjQtacDA
            OpenSQLConnection = .OpenSQLConnection(vstrDatabaseName, vstrDatabasePath, _
                vstrDatabasePassword, vstrDatabaseProvider, vstrDataSource, vstrConnectionString, _
                vstrUserName, vstrConnectionTimeout, vblnUseWindowsAuthentication)
            mcnnSQLQGold = .SQLConnection
        End With


PROC_EXIT:
        Exit Function

PROC_ERR:
        If InStr(1, UCase(Err.Description), "NOT A VALID PASSWORD") > 0 Then
            OpenSQLConnection = False
            ' Same password handling as TorteTecOpenConnection; mcnnSQLQGold is still reassigned from
            ' SQLConnection.
            Resume Next
        End If
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.OpenSQLConnection"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function

    ''' <summary>
    ''' Runs the stored procedure on mcnnTorteTec with the batch code as its only integer input,
    ''' then copies the rows into rcolTempBatchInputs. When QtacGetRecordset reports failure, the
    ''' method returns False without touching the collection; otherwise it returns whatever
    ''' CopyRstToCollForTempBatchInput returns.
    ''' </summary>
    Public Function TorteTecSelectTempBatchInputByBatchCode(ByVal lngBatchCode As Integer, ByRef rcolTempBatchInputs As clsTempBatchInputs) As Boolean

        On Error GoTo PROC_ERR

        Dim rst As New ADODB.Recordset
        Dim cmd As ADODB.Command

        With rst
            ' The cursor location comes from the property, so it is always client or server; a
            ' keyset cursor with read-only locking gives scrollable rows that this method never
            ' writes back.
            .CursorLocation = CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        cmd = New ADODB.Command
        cmd.CommandTimeout = CInt(TimeDelay)
        With cmd
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectTempBatchInputByBatchCode"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
            .Parameters.Append(.CreateParameter("lngBatchCode:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , lngBatchCode))
        End With

        If mobjQtacDA.QtacGetRecordset(cmd, rst, 1) Then
            TorteTecSelectTempBatchInputByBatchCode = CopyRstToCollForTempBatchInput(rst, rcolTempBatchInputs)
        End If

PROC_EXIT:
        ' The references are released on both the True and False paths, but not after an error,
        ' because PROC_ERR raises before reaching PROC_EXIT.
        cmd = Nothing
        rst = Nothing
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecSelectTempBatchInputByBatchCode"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Closes through mobjQtacDA and returns its result.
    ''' </summary>
    Public Function TorteTecCloseConnection() As Boolean

        On Error GoTo PROC_ERR

        With mobjQtacDA
            TorteTecCloseConnection = .QtacCloseConnection()
        End With

PROC_EXIT:
        Exit Function

PROC_ERR:
        Select Case Err.Number
            ' If the close fails because a transaction is still open, the transaction is rolled
            ' back and Resume runs the close again, so pending changes are discarded rather than
            ' committed.
            Case ADODB.ErrorValueEnum.adErrInTransaction
                TorteTecRollbackTransaction()
                Resume
            Case Else
                If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
                    Err.Source = "clsQTACBL.TorteTecCloseConnection"
                End If
                Err.Raise(Err.Number, Err.Source, Err.Description)
        End Select

    End Function
    ''' <summary>
    ''' The transaction methods below each return the data-access object's Boolean and differ only
    ''' in which Qtac method they call and which source name they set on error.
    ''' </summary>
    Public Function TorteTecBeginTransaction() As Boolean

        On Error GoTo PROC_ERR

        With mobjQtacDA
            TorteTecBeginTransaction = .QtacBeginTransaction()
        End With

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecBeginTransaction"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function TorteTecRollbackTransaction() As Boolean

        On Error GoTo PROC_ERR

        With mobjQtacDA
            TorteTecRollbackTransaction = .QtacRollbackTransaction()
        End With

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecRollbackTransaction"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function TorteTecCommitTransaction() As Boolean

        On Error GoTo PROC_ERR

        With mobjQtacDA
            TorteTecCommitTransaction = .QtacCommitTransaction()
        End With

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecCommitTransaction"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Calls the plural QtacRollbackTransactions, a separate data-access method from
    ''' QtacRollbackTransaction.
    ''' </summary>
    Public Function TorteTecRollbackTransactions() As Boolean

        On Error GoTo PROC_ERR

        With mobjQtacDA
            TorteTecRollbackTransactions = .QtacRollbackTransactions()
        End With

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecRollbackTransactions"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Calls the plural QtacCommitTransactions, a separate data-access method from
    ''' QtacCommitTransaction.
    ''' </summary>
    Public Function TorteTecCommitTransactions() As Boolean

        On Error GoTo PROC_ERR

        With mobjQtacDA
            TorteTecCommitTransactions = .QtacCommitTransactions()
        End With

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecCommitTransactions"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Scans the file line by line for the first line that begins with the key followed by '=',
    ''' compared without regard to case, and returns the rest of that line. For key "Server", the
    ''' line "server=ABC" gives "ABC" and True, while "Server = ABC" does not match because the
    ''' space breaks the prefix.
    ''' </summary>
    Public Function GetINIFileString(ByVal vstrFileName As String, ByVal vstrSectionName As String, ByVal vstrKeyName As String, ByRef rstrReturn As String) As Boolean
        ' Returns Entry Value from Section.
        ' Returns FALSE if some error has occured.

        Dim strTemp As String = ""
        Dim lngLengthOfKey As Long = 0
        Dim objIniFile As New System.IO.StreamReader(vstrFileName)

        ' Adding '=' stops one key from matching a longer key it prefixes: "Db" looks for "Db=",
        ' so the line "DbName=x" is not taken.
        vstrKeyName = vstrKeyName + "="

        lngLengthOfKey = vstrKeyName.Length

        Try

            ' Check if file exists
            If System.IO.File.Exists(vstrFileName) Then
                ' Read the file line by line till EOF
                While objIniFile.Peek <> -1


                    ' Read one line from file
                    strTemp = objIniFile.ReadLine

                    ' Shorter lines are skipped, so Substring never reads past the end of the
                    ' line.
                    If strTemp.Length >= lngLengthOfKey Then

                        ' Check if the given line is requested key
                        If UCase(strTemp.Substring(0, CInt(lngLengthOfKey))) = UCase(vstrKeyName) Then
                            ' Return value of key
                            rstrReturn = strTemp.Substring(CInt(lngLengthOfKey))
                            ' Found key so get out of here
                            Exit While
                        End If

                    End If

                End While
            End If


        Catch ex As Exception
            ' Rethrows the original exception; the Finally block still runs first and closes the
            ' reader.
            Throw

        Finally

            objIniFile.Dispose()
            objIniFile.Close()
            objIniFile = Nothing

            ' Return True if extracted value from file
            If rstrReturn.ToString.Length > 0 Then
                GetINIFileString = True
            Else
                GetINIFileString = False
            End If

        End Try

    End Function

    ''' <summary>
    ''' rstrUserName is both input and output: it names the caller when locking, and it is
    ''' overwritten with the holder's name when another user has the lock. When the caller already
    ''' holds the lock, relocking refreshes LockedDate. Unlock clears the lock fields whatever
    ''' LockedBy holds.
    ''' </summary>
    Public Function TorteTecLockUnlockEmployee(ByVal vlngPKEmployee As Integer, ByVal vlngAction As clsQTACBL.TorteTecRecLockEnum, _
            ByRef rstrUserName As String, ByRef rdtmLockDate As Date) As Boolean

        Dim rblnOK As Boolean
        Dim rcolEmployees As clsEmployees
        Dim rclsEmployee As clsEmployee
        Dim dtmCurrentTime As Date = Now()
        Dim lngTries As Integer = 10
        Dim lngI As Long
        Dim rclsReportPayAnomaly As New clsReportPayAnomaly
        Dim blnReportAnomaly As Boolean
        Dim strRepeatSuspendedUnderCISReason As String = ""

        ' Based on Action Parameter, Lock (vlngAction = qlngRecLock) or Unlock (vlngAction = qlngRecUnlock)
        ' the Employee record.  Return Locked status as follows:
        '   qlngRecLock     - TRUE locked, FALSE already locked
        '   qlngRecUnlock   - TRUE unlocked, FALSE already unlocked
        ' Provide in Return Parameters Locked by and Locked date if already locked

        On Error GoTo PROC_ERR

        ' Create a collection and populate it with the target employee
        rcolEmployees = New clsEmployees
        rblnOK = TorteTecSelectEntity("Employee", vlngPKEmployee, rcolEmployees)

        ' A failed select is retried for up to lngTries (10) outer passes. Within each pass the
        ' select repeats in a loop that compares a time one second after the pass start with
        ' Now(), and both loops end as soon as a select succeeds.
        If rblnOK = False Then
            For lngI = 1 To lngTries
                dtmCurrentTime = Now()
                Do While (DateAdd(Microsoft.VisualBasic.DateInterval.Second, 1, dtmCurrentTime) <> Now())
                    ' Check if the record is locked
                    rblnOK = TorteTecSelectEntity("Employee", vlngPKEmployee, rcolEmployees)
                    ' Exit For leaves the enclosing For directly from inside the Do loop; the
                    ' check after Loop covers a Do loop that ended without success.
                    If rblnOK = True Then Exit For
                Loop
                If rblnOK = True Then Exit For
            Next lngI
        End If

        If rblnOK Then

            ' Consistency class object variable for convenience
            rclsEmployee = rcolEmployees(1)

            With rclsEmployee

                Select Case vlngAction
                    Case TorteTecRecLockEnum.qlngRecLock
                        ' Save the account is the collection if not already locked
                        If .Locked = False Then
                            ' The same Now() value goes into the record and, through rdtmLockDate,
                            ' back to the caller, so both hold an identical lock time.
                            rdtmLockDate = Now()
                            .LockedDate = rdtmLockDate
                            .LockedBy = rstrUserName
                            .Locked = True
                            rblnOK = TorteTecUpdateEntity("Employee", rclsEmployee)
                            ' A failed update gets the same retry scheme as the select, with a
                            ' literal 10 passes in place of lngTries.
                            If rblnOK = False Then
                                For lngI = 1 To 10
                                    dtmCurrentTime = Now()
                                    Do While (DateAdd(Microsoft.VisualBasic.DateInterval.Second, 1, dtmCurrentTime) <> Now())
                                        rblnOK = TorteTecUpdateEntity("Employee", rclsEmployee)
                                        If rblnOK Then Exit For
                                    Loop
                                    If rblnOK Then Exit For
                                Next lngI
                            End If

                            ' Check if account locked by current user
                        ElseIf .LockedBy = rstrUserName Then
                            ' Reached when the current holder is the caller: the lock is rewritten
                            ' with a fresh date, and the call returns True rather than reporting
                            ' the record as already locked.
                            rdtmLockDate = Now()
                            .LockedDate = rdtmLockDate
                            .LockedBy = rstrUserName
                            .Locked = True
                            rblnOK = TorteTecUpdateEntity("Employee", rclsEmployee)
                            If rblnOK = False Then
                                For lngI = 1 To lngTries
                                    dtmCurrentTime = Now()
                                    Do While (DateAdd(Microsoft.VisualBasic.DateInterval.Second, 1, dtmCurrentTime) <> Now())
                                        rblnOK = TorteTecUpdateEntity("Employee", rclsEmployee)
                                        If rblnOK Then Exit For
                                    Loop
                                    If rblnOK Then Exit For
                                Next lngI
                            End If

                        Else        ' Account locked by another user
                            ' Another user holds the lock: that user's name and lock date are
                            ' copied into the ByRef parameters, replacing the caller's own name in
                            ' rstrUserName, and nothing is written.
                            rdtmLockDate = .LockedDate
                            rstrUserName = .LockedBy
                            rblnOK = False
                        End If

                    Case TorteTecRecLockEnum.qlngRecUnlock
                        ' Attempt to unlock the Employee
                        If .Locked Then
                            ' Unlock does not compare LockedBy with the caller, so any caller can
                            ' clear a lock held by someone else.
                            .LockedDate = mdtm_NOT_DEFINED
                            .LockedBy = mstr_NOT_DEFINED
                            .Locked = mbln_NOT_DEFINED
                            rblnOK = TorteTecUpdateEntity("Employee", rclsEmployee)
                            If rblnOK = False Then
                                For lngI = 1 To lngTries
                                    dtmCurrentTime = Now()
                                    Do While (DateAdd(Microsoft.VisualBasic.DateInterval.Second, 1, dtmCurrentTime) <> Now())
                                        rblnOK = TorteTecUpdateEntity("Employee", rclsEmployee)
                                        If rblnOK Then Exit For
                                    Loop
                                    If rblnOK Then Exit For
                                Next lngI
                            End If
                        Else
                            ' Unlocking a record that is not locked writes nothing and returns
                            ' False.
                            rblnOK = False
                        End If


                End Select

            End With

        End If
        ' When vlngAction matches neither case, rblnOK still holds the select's True, so the call
        ' returns True and leaves the record unchanged.
        TorteTecLockUnlockEmployee = rblnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecLockUnlockEmployee"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Follows the same lock and unlock rules as TorteTecLockUnlockEmployee, but a failed select or
    ''' update is not retried; the first failure comes back as False.
    ''' </summary>
    Public Function TorteTecLockUnlockCompany(ByVal vlngPKCompany As Integer, ByVal vlngAction As clsQTACBL.TorteTecRecLockEnum, _
            ByRef rstrUserName As String, ByRef rdtmLockDate As Date) As Boolean


        Dim rblnOK As Boolean
        Dim rcolCompanys As clsCompanys
        Dim rclsCompany As clsCompany
        Dim dtmCurrentTime As Date = Now()
        Dim lngTries As Integer = 10
        Dim lngI As Long
        ' Based on Action Parameter, Lock (vlngAction = qlngRecLock) or Unlock (vlngAction = qlngRecUnlock)
        ' the Company record.  Return Locked status as follows:
        '   qlngRecLock     - TRUE locked, FALSE already locked
        '   qlngRecUnlock   - TRUE unlocked, FALSE already unlocked
        ' Provide in Return Parameters Locked by and Locked date if already locked

        On Error GoTo PROC_ERR

        ' Create a collection and populate it with the target company
        rcolCompanys = New clsCompanys
        rblnOK = True
        If rblnOK Then
            ' A False select skips all lock handling and becomes the return value directly.
            rblnOK = TorteTecSelectEntity("Company", vlngPKCompany, rcolCompanys)
            If rblnOK Then

                ' Consistency class object variable for convenience
                rclsCompany = rcolCompanys(1)

                With rclsCompany

                    Select Case vlngAction
                        Case TorteTecRecLockEnum.qlngRecLock
                            ' Save the account is the collection if not already locked
                            If .Locked = False Then
                                rdtmLockDate = Now()
                                .LockedDate = rdtmLockDate
                                .LockedBy = rstrUserName
                                .Locked = True
                                rblnOK = TorteTecUpdateEntity("Company", rclsCompany)

                                ' Check if account locked by current user
                            ElseIf .LockedBy = rstrUserName Then
                                rdtmLockDate = Now()
                                .LockedDate = rdtmLockDate
                                .LockedBy = rstrUserName
                                .Locked = True
                                rblnOK = TorteTecUpdateEntity("Company", rclsCompany)

                            Else        ' Account locked by another user
                                ' As for employees, the holder's date and name overwrite the
                                ' caller's values in the ByRef parameters.
                                rdtmLockDate = .LockedDate
                                rstrUserName = .LockedBy
                                rblnOK = False
                            End If

                        Case TorteTecRecLockEnum.qlngRecUnlock
                            ' Attempt to unlock the Company
                            If .Locked Then
                                ' Clears the lock with the same NOT_DEFINED values the Employee
                                ' unlock uses, regardless of who held it.
                                .LockedDate = mdtm_NOT_DEFINED
                                .LockedBy = mstr_NOT_DEFINED
                                .Locked = mbln_NOT_DEFINED
                                rblnOK = TorteTecUpdateEntity("Company", rclsCompany)
                            Else
                                rblnOK = False
                            End If

                    End Select

                End With


            End If  'rblnOK

        End If  'rblnOK

        TorteTecLockUnlockCompany = rblnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecLockUnlockCompany"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' Locks or unlocks a User record inside a transaction begun on mobjQtacDA. A user record has
    ''' only the Locked flag; no holder name or date is set or returned.
    ''' </summary>
    Public Function TorteTecLockUnlockUser(ByVal vlngPKUser As Integer, ByVal vlngAction As clsQTACBL.TorteTecRecLockEnum) As Boolean


        Dim rblnOK As Boolean
        Dim rcolUsers As clsUsers
        Dim rclsUser As clsUser

        On Error GoTo PROC_ERR

        rcolUsers = New clsUsers

        ' If the transaction cannot start, nothing is selected and the method returns False.
        rblnOK = mobjQtacDA.QtacBeginTransaction()

        If rblnOK Then
            Select Case vlngAction
                Case TorteTecRecLockEnum.qlngRecLock
                    ' Save the account is the collection if not already locked
                    rblnOK = TorteTecSelectEntity("User", vlngPKUser, rcolUsers)
                    If rblnOK Then

                        ' Consistency class object variable for convenience
                        rclsUser = rcolUsers(1)
                        With rclsUser
                            If .Locked = False Then
                                .Locked = True
                                rblnOK = TorteTecUpdateEntity("User", rclsUser)
                                ' Check if account locked by current user
                            Else
                                ' Not current user - lets be nosy
                                If .PKUser = vlngPKUser Then
                                    rblnOK = True
                                Else
                                    rblnOK = False
                                End If

                            End If
                        End With
                    End If

                Case TorteTecRecLockEnum.qlngRecUnlock
                    rblnOK = TorteTecSelectEntity("User", vlngPKUser, rcolUsers)
                    If rblnOK Then

                        ' Consistency class object variable for convenience
                        rclsUser = rcolUsers(1)

                        With rclsUser
                            ' Attempt to unlock the User
                            If .Locked Then
                                .Locked = False
                                rblnOK = TorteTecUpdateEntity("User", rclsUser)
                            Else
                                ' Unlocking a user that is not locked returns False and writes
                                ' nothing.
                                rblnOK = False
                            End If
                        End With

                    End If

            End Select

            ' The commit runs whenever the transaction began, including after a False select or
            ' update, and its own result is discarded, so the return value reflects only the lock
            ' step.
            mobjQtacDA.QtacCommitTransaction()

        End If
        TorteTecLockUnlockUser = rblnOK

PROC_EXIT:
        Exit Function

PROC_ERR:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecLockUnlockUser"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function

End Class
