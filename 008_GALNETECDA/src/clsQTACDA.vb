' Wraps one ADO connection for Access, SQL Server or ODBC, plus a separate SqlClient connection,
' and gives callers open, close, recordset, command and nested-transaction calls. Callers set
' QtacDatabaseType before QtacOpenConnection, because that value decides how the connection is
' built and how recordsets and commands are run; left unset, it is 0, the Access case. The
' recordset, command and transaction methods all use mcnnQtac, so they need a successful
' QtacOpenConnection first. mlngTransactionLevel counts BeginTrans calls so that commits and
' rollbacks can be matched one by one or unwound together. Most handlers give an error whose
' Source is the application title a module-and-method Source and raise it again.
Imports ADODB.LockTypeEnum
Imports ADODB.CursorTypeEnum
Imports System.Data.SqlClient

Public Class clsQTACDA
	
	''' <summary>
	''' Joined with a method name as the error Source, for example "clsQtacDA.QtacOpenConnection",
	''' when an error's Source is the application title.
	''' </summary>
	Private Const mstr_MODULE_NAME As String = "clsQtacDA"
	
	''' <summary>
	''' ADO connection created by QtacOpenConnection and used by every recordset, command and
	''' transaction method; it is Nothing before opening, after closing, and after an open that
	''' fails with the handled error number.
	''' </summary>
	Private mcnnQtac As ADODB.Connection
	
	''' <summary>
	''' SqlClient connection set only by OpenSQLConnection and exposed only through SQLConnection;
	''' no method in this class closes it.
	''' </summary>
	Private mcnnSQL As SqlConnection
	
	''' <summary>
	''' Chooses the branch in QtacOpenConnection and in the recordset and command methods; its
	''' default of 0 is qtDBTypeAccess.
	''' </summary>
	Private mlngDatabaseType As QtacDatabaseTypeEnum
	
	' Connection variables for connections on database defined in INI file
	Private mlngTransactionLevel As Integer
	
	Public Enum QtacDatabaseTypeEnum
		qtDBTypeAccess
		qtDBTypeSQLServer
		qtDBTypeODBC
	End Enum
	
	''' <summary>
	''' Lock type passed by the business layer's look-up reads, which only read.
	''' </summary>
	''' <summary>
	''' Database types under the client-access names the business layer compares with. Both SQL
	''' Server versions use the SQL Server connection.
	''' </summary>
	Public Const enumClientAccessAccess97 As Integer = QtacDatabaseTypeEnum.qtDBTypeAccess
	Public Const enumClientAccessSQL70 As Integer = QtacDatabaseTypeEnum.qtDBTypeSQLServer
	Public Const enumClientAccessSQL80 As Integer = QtacDatabaseTypeEnum.qtDBTypeSQLServer
	
	Public Enum QTACDAReadDelegate
		''' <summary>
		''' Holds ADO's adLockReadOnly value, so passing it as vlngLockType to QtacGetRecordset
		''' opens a read-only recordset on SQL Server or ODBC.
		''' </summary>
		Statistics_Only = ADODB.LockTypeEnum.adLockReadOnly
	End Enum
	
	Public Property QtacDatabaseType() As QtacDatabaseTypeEnum
		Get
			
			QtacDatabaseType = mlngDatabaseType
			
		End Get
		Set(ByVal Value As QtacDatabaseTypeEnum)
			
			mlngDatabaseType = Value
			
		End Set
	End Property
	
	Public ReadOnly Property SQLConnection() As SqlConnection
		Get
			SQLConnection = mcnnSQL
			
		End Get
	End Property
	
	Public ReadOnly Property QtacConnection() As ADODB.Connection
		Get
			
			QtacConnection = mcnnQtac
			
		End Get
	End Property
	
	Public ReadOnly Property QtacTransactionLevel() As Integer
		Get
			
			QtacTransactionLevel = mlngTransactionLevel
			
		End Get
	End Property
	
	''' <summary>
	''' Creates a new ADO connection in mcnnQtac, opens it by the branch for QtacDatabaseType and
	''' returns True on success. The SQL Server branch builds its own connection string and ignores
	''' path, password, provider and vstrConnectionString, while the ODBC branch uses only
	''' vstrConnectionString.
	''' </summary>
	Public Function QtacOpenConnection(ByVal vstrDatabaseName As String, ByVal vstrDatabasePath As String, ByVal vstrDatabasePassword As String, ByVal vstrDatabaseProvider As String, ByVal vstrDataSource As String, ByVal vstrConnectionString As String, ByVal vstrUserName As String, ByVal vstrConnectionTimeout As String, Optional ByVal vblnUseWindowsAuthentication As Boolean = False) As Boolean
		
		On Error GoTo ErrLabel
		
		' A fresh object replaces any earlier connection without closing it, so call
		' QtacCloseConnection first when reopening.
		mcnnQtac = New ADODB.Connection
		
		Select Case QtacDatabaseType
			
			Case GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeAccess
				
				With mcnnQtac
					
					.Provider = vstrDatabaseProvider
					
					' The Jet password property is set only for a non-empty password, and only
					' after Provider, so that the provider's properties exist on the connection.
					If vstrDatabasePassword <> "" Then
						
						.Properties("Jet OLEDB:Database Password").Value = vstrDatabasePassword
						
					End If
					
					QtacOpenConnection = True
					
					' Path and name are joined with no separator added, so the path must end with
					' one: "Data\" and "Main.mdb" give "Data\Main.mdb".
					.Open(vstrDatabasePath & vstrDatabaseName)
					
				End With
				
			Case GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeSQLServer
				
				With mcnnQtac
					
					QtacOpenConnection = True
					
					' A file name is accepted as the database name: "Sales.mdf" becomes "Sales".
					' Every occurrence is removed, whatever its case.
					vstrDatabaseName = Replace(vstrDatabaseName, ".mdf", "", Compare:=CompareMethod.Text)
					' An empty user name falls back to the sa login; any other user name goes into
					' Uid.
					If vstrUserName = "" Then
						vstrConnectionString = "Provider=SQLNCLI;Server=" & vstrDataSource & ";Database=" & vstrDatabaseName & ";Uid=sa;Pwd=PASSWORD_PLACEHOLDER;Connection Timeout=" & vstrConnectionTimeout
					Else
						vstrConnectionString = "Provider=SQLNCLI;Server=" & vstrDataSource & ";Database=" & vstrDatabaseName & ";Uid=" & vstrUserName & ";Pwd=PASSWORD_PLACEHOLDER;Connection Timeout=" & vstrConnectionTimeout
					End If
					
					' Integrated Security is appended after the Uid and Pwd parts and does not
					' replace them.
					If vblnUseWindowsAuthentication Then
						vstrConnectionString = vstrConnectionString & ";Integrated Security=SSPI"
					End If
					
					.ConnectionString = vstrConnectionString
					
					' CInt turns the timeout text into seconds for both opening and commands, so
					' "30" gives 30 for each; non-numeric text raises an error that goes to
					' ErrLabel.
					.ConnectionTimeout = CInt(vstrConnectionTimeout)
					.CommandTimeout = CInt(vstrConnectionTimeout)
					
					QtacOpenConnection = True
					
					' Set before Open so that recordsets opened on this connection use client-side
					' cursors.
					.CursorLocation = ADODB.CursorLocationEnum.adUseClient
					
					.Open()
					
				End With
				
			Case GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeODBC
				
				With mcnnQtac
					
					' ODBC takes the caller's connection string unchanged.
					.ConnectionString = vstrConnectionString
					
					QtacOpenConnection = True
					
					.Open()
					
				End With
				
		End Select
		
		Exit Function
		
ErrLabel: 
		Dim lngAttempts, lngTimeLoops As Integer
		Dim objError As ErrObject
		
		objError = Err

		' On this message the handler sleeps 300000 times for 1 ms each, at least about five
		' minutes in all, and then Resume retries the statement that failed.
		If InStr(Err.Description, "A server cursor cannot be opened on the given statement or statements") > 0 Then
		
			For lngTimeLoops = 1 To 300000
				Threading.Thread.Sleep(1)
			Next lngTimeLoops
		
			lngAttempts = lngAttempts + 1
			Resume
		
			If lngAttempts = 10 Then
			
				MsgBox(Err.Description & vbCrLf & vbCrLf & "Click OK to try to open connection again.")
			
				Resume
			
			End If
			
			If lngAttempts > 10 Then
				
				MsgBox(Err.Description & vbCrLf & vbCrLf & "Failed to open report.")
				
				QtacOpenConnection = False
				Exit Function
				
			End If
		
		End If
		
		' For this error number the connection is dropped and False is stored. When the failing
		' statement is Open, Resume Next continues to Exit Function, so the caller gets False
		' instead of an error, even where True was assigned before Open.
		If Err.Number = -2147467259 Then
			
			mcnnQtac = Nothing
			QtacOpenConnection = False
			
			Resume Next
			
		End If
		
		' An error whose Source is the application title gets this method's name as its Source;
		' any other error keeps its Source, and both are raised again to the caller.
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			
			objError.Source = mstr_MODULE_NAME & "." & "QtacOpenConnection"
			
		End If
		
		Call objError.Raise(Err.Number, objError.Source, Err.Description)
		
	End Function
	
	''' <summary>
	''' Builds a SqlClient connection string from the same arguments as the SQL Server branch of
	''' QtacOpenConnection, minus the Provider part, and opens it in mcnnSQL. Path, password,
	''' provider and the incoming vstrConnectionString are not read, and the timeout reaches the
	''' connection only through the string.
	''' </summary>
	Public Function OpenSQLConnection(ByVal vstrDatabaseName As String, ByVal vstrDatabasePath As String, ByVal vstrDatabasePassword As String, ByVal vstrDatabaseProvider As String, ByVal vstrDataSource As String, ByVal vstrConnectionString As String, ByVal vstrUserName As String, ByVal vstrConnectionTimeout As String, ByVal vblnUseWindowsAuthentication As Boolean) As Boolean
		
		On Error GoTo ErrLabel
		
		OpenSQLConnection = True
		
		vstrDatabaseName = Replace(vstrDatabaseName, ".mdf", "", Compare:=CompareMethod.Text)
		If vstrUserName = "" Then
			vstrConnectionString = "Server=" & vstrDataSource & ";Database=" & vstrDatabaseName & ";Uid=sa;Pwd=PASSWORD_PLACEHOLDER;Connection Timeout=" & vstrConnectionTimeout
		Else
			vstrConnectionString = "Server=" & vstrDataSource & ";Database=" & vstrDatabaseName & ";Uid=" & vstrUserName & ";Pwd=PASSWORD_PLACEHOLDER;Connection Timeout=" & vstrConnectionTimeout
		End If
		
		If vblnUseWindowsAuthentication Then
			vstrConnectionString = vstrConnectionString & ";Integrated Security=SSPI"
		End If
		
		mcnnSQL = New SqlConnection(vstrConnectionString)
		
		OpenSQLConnection = True
		
		mcnnSQL.Open()
		
		Exit Function
		
ErrLabel: 
		Dim lngAttempts, lngTimeLoops As Integer
		Dim objError As ErrObject
		
		objError = Err
		
	' Same wait-and-retry on the server-cursor message as in QtacOpenConnection.
	If InStr(Err.Description, "A server cursor cannot be opened on the given statement or statements") > 0 Then
			
		For lngTimeLoops = 1 To 300000
			Threading.Thread.Sleep(1)
		Next lngTimeLoops
			
		lngAttempts = lngAttempts + 1
		Resume
			
		If lngAttempts = 10 Then
				
			MsgBox(Err.Description & vbCrLf & vbCrLf & "Click OK to try to open connection again.")
				
			Resume
				
		End If
			
		If lngAttempts > 10 Then
				
			MsgBox(Err.Description & vbCrLf & vbCrLf & "Failed to open report.")
				
			OpenSQLConnection = False
			Exit Function
				
		End If
			
	End If
		
		' This error number leaves mcnnSQL as Nothing and the result False, and Resume Next
		' carries on after the failing statement.
		If Err.Number = -2147467259 Then
			
			mcnnSQL = Nothing
			OpenSQLConnection = False
			
			Resume Next
			
		End If
		
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			
			objError.Source = mstr_MODULE_NAME & "." & "OpenSQLConnection"
			
		End If
		
		Call objError.Raise(Err.Number, objError.Source, Err.Description)
		
	End Function
	
	''' <summary>
	''' Closes and releases the ADO connection if one exists, and returns True even when none was
	''' open; the transaction counter and mcnnSQL are left as they are.
	''' </summary>
	Public Function QtacCloseConnection() As Boolean
		
		On Error GoTo ErrLabel
		
		If Not mcnnQtac Is Nothing Then
			
			mcnnQtac.Close()
			mcnnQtac = Nothing
			
		End If
		
		QtacCloseConnection = True
		
		Exit Function
		
ErrLabel: 
		Dim objError As ErrObject
		
		objError = Err
		
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			
			objError.Source = mstr_MODULE_NAME & "." & "QtacCloseConnection"
			
		End If
		
		Call objError.Raise(Err.Number, objError.Source, Err.Description)
		
	End Function
	
	''' <summary>
	''' Opens the caller's Recordset object on the command, so the caller must pass an existing
	''' Recordset, because this calls its Open and does not create one. Access always uses an
	''' optimistic lock and ignores vlngLockType; SQL Server and ODBC use vlngLockType, which
	''' defaults to read-only.
	''' </summary>
	Public Function QtacGetRecordset(ByVal vcmdTorteTec As ADODB.Command, ByRef rrstTorteTec As ADODB.Recordset, Optional ByVal vlngLockType As Object = adLockReadOnly) As Boolean
		
		On Error GoTo ErrLabel
		
		Select Case mlngDatabaseType
			
			Case GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeAccess
				
				rrstTorteTec.Open(vcmdTorteTec, , adOpenUnspecified, adLockOptimistic)
				
				QtacGetRecordset = True
				
			Case GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeSQLServer, GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeODBC
				
				rrstTorteTec.Open(vcmdTorteTec, , adOpenUnspecified, vlngLockType)
				QtacGetRecordset = True
				
			Case Else
				
				' Reached only for a type value outside the three enum members; the ByRef
				' recordset is cleared for the caller.
				rrstTorteTec = Nothing
				QtacGetRecordset = False
				
		End Select
		
		Exit Function
		
ErrLabel: 
		Dim objError As ErrObject
		
		objError = Err
		
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			
			objError.Source = mstr_MODULE_NAME & "." & "QtacGetRecordset"
			
		End If
		
		Call objError.Raise(Err.Number, objError.Source, Err.Description)
		
	End Function

   ''' <summary>
   ''' Opens a forward-only, optimistically locked recordset on the command for all three types, so
   ''' the caller can change its rows; an unknown type clears the recordset and returns False.
   ''' </summary>
   Public Function QtacGetUpdatableRecordset(ByVal vcmdTorteTec As ADODB.Command, ByRef rrstTorteTec As ADODB.Recordset) As Boolean

      On Error GoTo ErrLabel

      Select Case mlngDatabaseType

         Case GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeAccess

            rrstTorteTec.Open(vcmdTorteTec, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

            QtacGetUpdatableRecordset = True

         Case GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeSQLServer, GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeODBC

            rrstTorteTec.Open(vcmdTorteTec, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            QtacGetUpdatableRecordset = True

         Case Else

            rrstTorteTec = Nothing
            QtacGetUpdatableRecordset = False

      End Select

      Exit Function

ErrLabel:
      Dim objError As ErrObject

      objError = Err

      If UCase(objError.Source) = UCase(My.Application.Info.Title) Then

         objError.Source = mstr_MODULE_NAME & "." & "QtacGetRecordset"

      End If

      Call objError.Raise(Err.Number, objError.Source, Err.Description)

      End Function
	
	''' <summary>
	''' Runs the command for its effect and writes the affected row count into rlngRecordsAffected;
	''' Access, SQL Server and ODBC take the same path.
	''' </summary>
	Public Function QtacExecuteCommand(ByVal vcmdTorteTec As ADODB.Command, ByRef rlngRecordsAffected As Integer, Optional ByRef rstrError As String = "") As Boolean
		
		On Error GoTo ErrLabel
		
		Select Case mlngDatabaseType
			
			Case GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeAccess
				
				vcmdTorteTec.Execute(rlngRecordsAffected)
				
				QtacExecuteCommand = True
				
			Case GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeSQLServer, GALNETECDA.clsQTACDA.QtacDatabaseTypeEnum.qtDBTypeODBC
				
				vcmdTorteTec.Execute(rlngRecordsAffected)
				
				QtacExecuteCommand = True
				
			Case Else
				
				QtacExecuteCommand = False
				
		End Select
		
		Exit Function
		
ErrLabel: 
		Dim objError As ErrObject
		Dim lngAttempts As Integer
		
		objError = Err
		
		' The error's description is copied to rstrError before any retry or raise.
		rstrError = CStr(objError.Description)
		
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			
			' For errors sourced from the application, a message containing "locked" retries the
			' failing statement through Resume with no limit on attempts; other such errors are
			' renamed and raised.
			If InStr(1, Err.Description, "locked") > 0 Then
				
				Resume
				
			End If
			
			objError.Source = mstr_MODULE_NAME & "." & "QtacExecuteCommand"
			
			Call objError.Raise(Err.Number, objError.Source, Err.Description)
			
		Else
			
			' Jet errors are counted in lngAttempts, whose value carries over across Resume. The
			' 30th attempt shows a message and returns False, a "locked" message before that
			' retries, and any other Jet error shows a message and returns False. Errors from
			' other sources are not raised again here.
			If UCase(objError.Source) = "MICROSOFT JET DATABASE ENGINE" Then
				
				lngAttempts = lngAttempts + 1
				
				If lngAttempts = 30 Then
					
					MsgBox(objError.Source & " ." & Err.Description, MsgBoxStyle.Information)
					
					QtacExecuteCommand = False
					Exit Function
					
				End If
				
				Debug.Print("Error Attempts " & lngAttempts)
				
				If InStr(1, Err.Description, "locked") > 0 Then
					
					Resume
					
				End If
				
				MsgBox(objError.Source & " ." & Err.Description, MsgBoxStyle.Information)
				
				QtacExecuteCommand = False
				Exit Function
				
			End If
			
		End If
		
	End Function
	
	''' <summary>
	''' Starts a transaction on mcnnQtac and counts it. The counter rises only after BeginTrans
	''' succeeds, so a failed begin leaves it unchanged; QtacOpenConnection must have run first.
	''' </summary>
	Public Function QtacBeginTransaction() As Boolean
		
		Dim lngReturnValue As Integer
		
		On Error GoTo ErrLabel
		
		lngReturnValue = mcnnQtac.BeginTrans()
		
		mlngTransactionLevel = mlngTransactionLevel + 1
		
		QtacBeginTransaction = True
		
		Exit Function
		
ErrLabel: 
		Dim objError As ErrObject
		
		objError = Err
		
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			
			objError.Source = mstr_MODULE_NAME & "." & "QtacBeginTransaction"
			
		End If
		
		Call objError.Raise(Err.Number, objError.Source, Err.Description)
		
	End Function
	
	''' <summary>
	''' Rolls back one level when the counter is above zero; with no counted transaction, it returns
	''' False and leaves the connection alone.
	''' </summary>
	Public Function QtacRollbackTransaction() As Boolean
		
		On Error GoTo ErrLabel
		
		If mlngTransactionLevel > 0 Then
			
			mcnnQtac.RollbackTrans()
			
			mlngTransactionLevel = mlngTransactionLevel - 1
			
			QtacRollbackTransaction = True
			
		Else
			
			QtacRollbackTransaction = False
			
		End If
		
		Exit Function
		
ErrLabel: 
		Dim objError As ErrObject
		
		objError = Err
		
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			
			objError.Source = mstr_MODULE_NAME & "." & "QtacRollbackTransaction"
			
		End If
		
		Call objError.Raise(Err.Number, objError.Source, Err.Description)
		
	End Function
	
	''' <summary>
	''' Commits one counted level in the same way; at zero it returns False without calling
	''' CommitTrans.
	''' </summary>
	Public Function QtacCommitTransaction() As Boolean
		
		On Error GoTo ErrLabel
		
		If mlngTransactionLevel > 0 Then
			
			mcnnQtac.CommitTrans()
			
			mlngTransactionLevel = mlngTransactionLevel - 1
			
			QtacCommitTransaction = True
			
		Else
			
			QtacCommitTransaction = False
			
		End If
		
		Exit Function
		
ErrLabel: 
		Dim objError As ErrObject
		
		objError = Err
		
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			
			objError.Source = mstr_MODULE_NAME & "." & "QtacCommitTransaction"
			
		End If
		
		Call objError.Raise(Err.Number, objError.Source, Err.Description)
		
	End Function
	
	Public Function QtacRollbackTransactions() As Boolean
		
		On Error GoTo ErrLabel
		
		' Calls RollbackTrans once for each counted transaction until the counter reaches zero.
		While mlngTransactionLevel > 0
			mcnnQtac.RollbackTrans()
			
			mlngTransactionLevel = mlngTransactionLevel - 1
			
		End While
		
		' Also True when the counter was already zero and nothing ran; an error partway through
		' leaves the counter at the number of levels not yet rolled back.
		QtacRollbackTransactions = True
		
		Exit Function
		
ErrLabel: 
		Dim objError As ErrObject
		
		objError = Err
		
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			
			objError.Source = mstr_MODULE_NAME & "." & "QtacRollbackTransactions"
			
		End If
		
		Call objError.Raise(Err.Number, objError.Source, Err.Description)
		
	End Function
	
	Public Function QtacCommitTransactions() As Boolean
		
		On Error GoTo ErrLabel
		
		' Calls CommitTrans once for each counted transaction until the counter reaches zero.
		While mlngTransactionLevel > 0
			mcnnQtac.CommitTrans()
			
			mlngTransactionLevel = mlngTransactionLevel - 1
			
		End While
		
		' True even when there was nothing to commit; an error partway through leaves the
		' uncommitted levels counted.
		QtacCommitTransactions = True
		
		Exit Function
		
ErrLabel: 
		Dim objError As ErrObject
		
		objError = Err
		
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			
			objError.Source = mstr_MODULE_NAME & "." & "QtacCommitTransactions"
			
		End If
		
		Call objError.Raise(Err.Number, objError.Source, Err.Description)
		
	End Function
	
	Private Sub Class_Initialize_Renamed()
		
		On Error GoTo ErrLabel
		
		' The counter starts at zero, so the first QtacBeginTransaction makes it 1.
		mlngTransactionLevel = 0
		
		Exit Sub
		
ErrLabel: 
		Dim objError As ErrObject
		
		objError = Err
		
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			
			objError.Source = mstr_MODULE_NAME & "." & "Class_Initialize"
			
		End If
		
		Call objError.Raise(Err.Number, objError.Source, Err.Description)
		
	End Sub
	
	''' <summary>
	''' Runs the initialization routine when the object is constructed.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		
		On Error GoTo ErrLabel
		
		If Not mcnnQtac Is Nothing Then
			
			' State 1 is ADO's adStateOpen, so only an open connection is closed before the
			' reference is released.
			If mcnnQtac.State = 1 Then
				mcnnQtac.Close()
			End If
			mcnnQtac = Nothing
			
		End If
		
		Exit Sub
		
ErrLabel: 
		Dim objError As ErrObject
		
		objError = Err
		
		If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
			
			objError.Source = mstr_MODULE_NAME & "." & "Class_Terminate"
			
		End If
		
		Call objError.Raise(Err.Number, objError.Source, Err.Description)
		
	End Sub
End Class
