' Backs up and restores a SQL Server database through SMO from a Windows form, taking server,
' database, login and path settings from datafiles\payroll.ini under the application folder.
' BackupStart sets the authentication mode in a field that Connect later reads, then calls
' BackupDatabase, retrying once, and stamps the archive date only after a backup is made.
' BackupDatabase finds the server's default backup folder (from the INI file, or the registry with
' the result cached back), asks for a target file, backs up there, and falls back to the server
' folder plus a copy over its UNC share. RestoreDatabase works the same way in reverse. A "backup
' msg" folder beside the program turns on step-by-step message boxes throughout.
Option Explicit On
Imports Microsoft.SqlServer
Imports Microsoft.SqlServer.Management.Smo


Public Class frmBackupAndRestore
    ''' <summary>
    ''' Inserted as it stands after "PAYROLL" in the suggested backup file name, followed by "_" and
    ''' the timestamp.
    ''' </summary>
    Dim mstr_TAX_YEAR As String = "1819"
    ''' <summary>
    ''' Marker line as stored in payroll.ini. GetBackupPath stops adding "Backups" when it finds
    ''' this exact line, and WriteToINIFile appends it whenever it is missing, so it is present
    ''' after any INI write.
    ''' </summary>
    Dim mstrBackUpPath As String = "PathSetForBackup=Y"
    ''' <summary>
    ''' Shared diagnostic switch: when the "backup msg" folder exists beside the program, most steps
    ''' show a message box. Several methods read it with no Nothing check, so it must be assigned
    ''' first; Load, BackupStart, BackupDatabase and RestoreDatabase assign it.
    ''' </summary>
    Dim dirDebugMessages As System.IO.DirectoryInfo
    ''' <summary>
    ''' Assigned in BackupDatabase; when the "backup pause" folder exists, the user is told why the
    ''' fallback attempt is about to run.
    ''' </summary>
    Dim dirBackupPause As System.IO.DirectoryInfo
    ''' <summary>
    ''' Holds the last command-line argument, set in Load.
    ''' </summary>
    Dim mstrOption As String
    ''' <summary>
    ''' True until the first Shown event, so an unattended operation runs only once per form.
    ''' </summary>
    Dim mblnfirsttime As Boolean
    ''' <summary>
    ''' Read by Connect: True means a SQL Server login, False means integrated Windows login.
    ''' </summary>
    Dim mblnConnectUsingSQLServerAuthentication As Boolean
    Dim mstrOperation As String

    ''' <summary>
    ''' Set by the code that opens the form, before it loads. "B" and "R" hide the buttons in Load
    ''' and start a backup or restore in Shown, after which the form closes. Any other value leaves
    ''' the form interactive.
    ''' </summary>
    Public Property Operation() As String
        Get
            Return mstrOperation
        End Get
        Set(ByVal value As String)
            mstrOperation = value
        End Set
    End Property

    ''' <summary>
    ''' Entry point for a backup, from the button or from an unattended "B" run. It sets the
    ''' authentication field that Connect reads and runs BackupDatabase. If that made no backup, it
    ''' runs BackupDatabase once more. UpdateLastArchiveddate is called only after one of the two
    ''' attempts succeeds.
    ''' </summary>
    Public Sub BackupStart()
        Dim dbPay As New Database
        Try
            ' SQL Server authentication is the default. Only an Authentication entry whose value
            ' contains WINDOWS, in any case, switches to integrated login. RestoreDatabase never
            ' sets this field, so a restore uses whatever the last BackupStart left, or the
            ' field's initial False if no backup has run on this form.
            mblnConnectUsingSQLServerAuthentication = True

            Dim strAppPath As String = System.AppDomain.CurrentDomain.BaseDirectory
            dirDebugMessages = New System.IO.DirectoryInfo(strAppPath & "backup msg")

            Dim strIniFile As String = ""
            strAppPath = System.AppDomain.CurrentDomain.BaseDirectory
            strIniFile = strAppPath & "datafiles\payroll.ini"

            Dim strAuthentication As String
            ' GetAuthentication opens the INI file before checking that it exists, so a missing
            ' file throws here and ends in the Catch below. For "Authentication=Windows" it
            ' returns "=Windows", which the Contains test below still matches.
            strAuthentication = GetAuthentication(strIniFile)

            If strAuthentication.ToUpper.Contains("WINDOWS") Then
                mblnConnectUsingSQLServerAuthentication = False
            End If

            ' A retry reruns BackupDatabase from the start, so the save dialog is shown again.
            ' BackupDatabase returns False unless a backup completed.
            If BackupDatabase() = False Then

                ' The note appears only when the "backup msg" folder exists; the retry below runs
                ' either way.
                If dirDebugMessages.Exists Then
                    MsgBox(" *** Entire first backup failed. Try once more as this works. ***")
                End If
                'This is for failed backup. Just run it again and it seems to work. 
                'This has been back to the developers over a few versions now but they cannot solve it.

                If BackupDatabase() Then
                    ' The archive date is stamped only if the retry made a backup; a second
                    ' failure leaves TBLCONFIGURATION untouched.
                    UpdateLastArchiveddate()
                End If
            Else
                'Backup worked. UpdateLastArchiveddate Date/Time
                UpdateLastArchiveddate()
            End If
        Catch ex As Exception
            ' Exceptions that escape BackupDatabase end here as a plain message and are not
            ' rethrown. These include INI read failures and an error rethrown by WriteToINIFile
            ' from BackupDatabase's Finally block.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBackup.Click
        Try
            BackupStart()
        Catch ex As Exception
            ' BackupStart already catches its own exceptions, so this handler only reports errors
            ' raised outside it. VB fills Err from the caught exception, so Err.Description
            ' carries the same text as ex.Message.
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Stamps the server's current time into dtmDateLastArchived in the database named in the INI
    ''' file. It builds its own SMO Server rather than reusing the one from BackupDatabase. It
    ''' returns False only when an exception escapes; if the database cannot be found, nothing is
    ''' updated and the result is still True.
    ''' </summary>
    Function UpdateLastArchiveddate() As Boolean
        Dim dbPay As New Database
        Dim blnOK As Boolean
        Dim svrPayroll As Server
        Try
            blnOK = True

            Dim strAppPath As String
            strAppPath = System.AppDomain.CurrentDomain.BaseDirectory
            Dim strIniFile As String
            strIniFile = strAppPath & "datafiles\payroll.ini"

            Dim strServerName As String
            strServerName = GetServerNameFromINIFile(strIniFile)

            Dim strDatabaseName As String
            strDatabaseName = GetDatabaseNameFromINIFile(strIniFile)

            svrPayroll = New Server(strServerName)

            ' With no WHERE clause every row of TBLCONFIGURATION gets the same timestamp, and
            ' GETDATE() takes it from the server's clock, not this machine's.
            Dim strSQL As String = "UPDATE TBLCONFIGURATION SET dtmDateLastArchived = GETDATE()"

            ' ConnectToDatabase only sets login details. The connection is actually opened when
            ' GetDatabaseFromCollection enumerates Databases; a failure there is caught inside
            ' that function and arrives here as False.
            If ConnectToDatabase(svrPayroll, strServerName, 5) Then
                ' The name match is a case-insensitive substring test in either direction. The
                ' first database whose name contains, or is contained in, the INI value receives
                ' the update.
                If GetDatabaseFromCollection(svrPayroll, strDatabaseName, dbPay) Then

                    ' Database.ExecuteNonQuery runs the statement in the context of the matched
                    ' database.
                    dbPay.ExecuteNonQuery(strSQL)

                End If
            End If
        Catch ex As Exception
            blnOK = False
        Finally
            dbPay = Nothing
            svrPayroll = Nothing
            UpdateLastArchiveddate = blnOK
        End Try

    End Function

    ''' <summary>
    ''' Runs one complete backup attempt, with the user choosing the target file. It returns True
    ''' when a .bak file was produced anywhere. The first try writes straight to the chosen folder.
    ''' If that fails, the second writes into the server's default backup folder and then copies the
    ''' file through that folder's UNC share to the chosen folder. Folders get a trailing backslash
    ''' before use, because Backup and the copy join folder and file name by plain concatenation.
    ''' </summary>
    Function BackupDatabase() As Boolean
        Dim p64BitOperatingSys As Boolean
        Dim p32BitOperatingSys As Boolean
        Dim strBackupFileSpec As String = ""
        Dim strKeyName As String = ""
        Dim blnUsingDefaultSQLBackupPath As Boolean = False
        Dim blnOK As Boolean
        Dim blnContinue As Boolean = True
        Dim strIniFile As String
        Dim strBackupPath As String = ""
        Dim strDatabaseName As String = ""
        Dim strBackupFile As String = ""
        Dim objsr As System.IO.StreamReader
        Dim fiInstance As System.IO.FileInfo
        Dim strDefaultSQLServerBackupPath As String
        Dim strDefaultSQLServerBackupUNCPath As String
        Dim strMachineName As String
        Dim strInstance As String
        Dim strServerName As String
        Dim lngPos As Long
        Dim strTemp As String = ""
        Dim strDrive As String = ""
        Dim strBackupUncPath As String = ""
        Dim fiFile As System.IO.FileInfo
        Dim fiFileCopy As System.IO.FileInfo
        Dim strSharedBackupPath As String
        Dim strSharedBackupFile As String
        Dim strSource As String
        Dim strTarget As String
        Dim svrPayroll As Microsoft.SqlServer.Management.Smo.Server
        Dim strInstanceInstallationPath As String
        Dim strInstanceRegistryPath As String
        Dim strAppPath As String
        Dim currentCursor As Cursor
        ' The wait cursor is set before any work, and the Finally block puts the saved cursor back
        ' on every exit path.
        currentCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Dim strBackupDirectory As String
        Dim strMSSQLParent As String
        Dim strMSSQLChild As String
        Dim strSQLServerDefaultBackupFolder As String
        Dim strSetFolderAttributes As String = ""
        Dim blnBackupToPayrollBackupDirFailed As Boolean = False
        Dim proc As New System.Diagnostics.Process
        Dim blnSuccess As Boolean = False
        strSharedBackupPath = ""
        strSharedBackupFile = ""
        ' Only the assignment in the Finally block decides the result; this early value matters
        ' only if something throws before the Try.
        BackupDatabase = False

        strAppPath = System.AppDomain.CurrentDomain.BaseDirectory
        strIniFile = strAppPath & "datafiles\payroll.ini"
        strKeyName = ""
        strInstanceInstallationPath = ""
        strInstanceRegistryPath = ""

        ' Both switch folders are looked up again on every call, so creating or removing them
        ' takes effect without restarting the program.
        dirDebugMessages = New System.IO.DirectoryInfo(strAppPath & "backup msg")
        dirBackupPause = New System.IO.DirectoryInfo(strAppPath & "backup pause")

        Try
            ' IntPtr.Size is 8 in a 64-bit process and 4 in a 32-bit one. In a 64-bit process the
            ' registry search starts under Wow6432Node, where 32-bit SQL Server installs register,
            ' and falls back to the native hive further down.
            If IntPtr.Size = 8 Then
                If dirDebugMessages.Exists Then
                    MsgBox("64 bit machine")
                End If
                p64BitOperatingSys = True
                strInstanceInstallationPath = "SOFTWARE\Wow6432Node\Microsoft\Microsoft SQL Server\Instance Names\SQL"
                strInstanceRegistryPath = "SOFTWARE\Wow6432Node\Microsoft\Microsoft SQL Server\"
            ElseIf IntPtr.Size = 4 Then
                If dirDebugMessages.Exists Then
                    MsgBox("32 bit machine")
                End If
                strInstanceInstallationPath = "SOFTWARE\Microsoft\Microsoft SQL Server\Instance Names\SQL"
                strInstanceRegistryPath = "SOFTWARE\Microsoft\Microsoft SQL Server\"
                p32BitOperatingSys = True
            End If

            Dim theFileInfo As New System.IO.FileInfo(strIniFile)

            If dirDebugMessages.Exists Then
                MsgBox("Check if " + strIniFile + " exists.")
            End If
            ' Everything below needs payroll.ini. If it is missing, the Else at the end reports it
            ' and the result stays False.
            If theFileInfo.Exists Then
                If dirDebugMessages.Exists Then
                    MsgBox(strIniFile + " exists.")
                End If
                strServerName = GetServerNameFromINIFile(strIniFile)

                If dirDebugMessages.Exists Then
                    MsgBox("Read SQL Server Default Backup path from " & strIniFile)
                End If
                ' A value here was written by an earlier run at the end of the registry branch
                ' below, so the registry is normally read only until that first write succeeds.
                strDefaultSQLServerBackupPath = GetSQLServerDefaultBackupPath(strIniFile)

                'Get UNC Path
                strDefaultSQLServerBackupUNCPath = GetSQLServerDefaultBackupUNCPath(strIniFile)

                'If INI value does not exist then extract from Machine reg key
                If strDefaultSQLServerBackupPath = "" Then
                    If dirDebugMessages.Exists Then
                        MsgBox("SQL Server Default Backup path does not exist in " & strIniFile & "." & vbCrLf & "Attempt to read from local machine. This will only work on a Standalone installation.")
                    End If
                    ' IndexOf gives -1 when there is no backslash, so Substring(0) keeps the whole
                    ' name. "machine\ss2005" gives "ss2005", and a plain "machine" stays
                    ' "machine".
                    lngPos = strServerName.IndexOf("\")   'format is e.g. machine\ss2005
                    If dirDebugMessages.Exists Then
                        MsgBox("Before strInstance = strServer.Substring(lngPos + 1)")
                    End If
                    strInstance = strServerName.Substring(lngPos + 1)
                    If dirDebugMessages.Exists Then
                        MsgBox("After strInstance = strServer.Substring(lngPos + 1)")
                    End If

                    'Get SQL Sever Installation path from registry
                    If dirDebugMessages.Exists Then
                        MsgBox("Get SQL Sever Installation path from registry")
                    End If
                    ' The Instance Names\SQL key maps an instance name to its internal folder id.
                    ' GetValue returns Nothing when the key or value is absent, and VB's = ""
                    ' comparison treats Nothing as empty. That is what drives the fallbacks to the
                    ' names MSSQLSERVER and SQLEXPRESS.
                    strMachineName = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & strInstanceInstallationPath, strInstance, Nothing)
                    If strMachineName = "" Then
                        strMachineName = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & strInstanceInstallationPath, "MSSQLSERVER", Nothing)
                    End If
                    If strMachineName = "" Then
                        strMachineName = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & strInstanceInstallationPath, "SQLEXPRESS", Nothing)
                    End If

                    ' If the Wow6432Node hive had no match in a 64-bit process, the native hive is
                    ' tried with the same three names. Both path variables are switched, so the
                    ' BackupDirectory lookup below uses the hive where the match was found.
                    If p64BitOperatingSys And strMachineName = "" Then
                        If dirDebugMessages.Exists Then
                            MsgBox("Check if using 2008")
                        End If
                        strInstanceInstallationPath = "SOFTWARE\Microsoft\Microsoft SQL Server\Instance Names\SQL"
                        strInstanceRegistryPath = "SOFTWARE\Microsoft\Microsoft SQL Server\"
                        strMachineName = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & strInstanceInstallationPath, strInstance, Nothing)
                        If strMachineName = "" Then
                            strMachineName = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & strInstanceInstallationPath, "MSSQLSERVER", Nothing)
                        End If
                        If strMachineName = "" Then
                            strMachineName = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & strInstanceInstallationPath, "SQLEXPRESS", Nothing)
                        End If
                        If dirDebugMessages.Exists Then
                            If strMachineName <> "" Then
                                MsgBox("Using SQL Server 2008")
                            End If
                        End If
                    End If

                    'Get backup path from registry
                    If dirDebugMessages.Exists Then
                        MsgBox("Get backup path from registry")
                    End If
                    ' BackupDirectory is read from the instance id's MSSQLSERVER subkey. An empty
                    ' result sends the code to the Else below, leaving the default folder
                    ' unresolved.
                    strDefaultSQLServerBackupPath = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & strInstanceRegistryPath & strMachineName & "\MSSQLSERVER", "BackupDirectory", Nothing)
                    If dirDebugMessages.Exists Then
                        MsgBox("strInstanceInstallationPath = " + strMachineName)
                        MsgBox("strDefaultSQLServerBackupPath = " + strDefaultSQLServerBackupPath)
                    End If
                    If strDefaultSQLServerBackupPath <> "" Then
                        'Get machine name
                        If dirDebugMessages.Exists Then
                            MsgBox("Get machine name")
                        End If
                        ' From here on, strMachineName holds this computer's name, not the
                        ' instance id, because the UNC path is built from it.
                        strMachineName = System.Environment.MachineName
                        If dirDebugMessages.Exists Then
                            MsgBox("machine name = " + strMachineName)
                        End If
                        'Get UNC backup path
                        If dirDebugMessages.Exists Then
                            MsgBox("lngPos = strDefaultSQLServerBackupPath.IndexOf(' \ ')")
                        End If
                        ' The UNC path swaps the drive for this machine's name. For "C:\Program
                        ' Files\Microsoft SQL Server\MSSQL.2\MSSQL\Backup" on machine HOST,
                        ' IndexOf gives 2 and the text after "C:\" is kept. The result is
                        ' "\\HOST\Program Files\Microsoft SQL Server\MSSQL.2\MSSQL\Backup".
                        lngPos = strDefaultSQLServerBackupPath.IndexOf("\")
                        If dirDebugMessages.Exists Then
                            MsgBox("strDefaultSQLServerBackupUNCPath = strDefaultSQLServerBackupPath.Substring(lngPos + 1)")
                        End If
                        strDefaultSQLServerBackupUNCPath = strDefaultSQLServerBackupPath.Substring(lngPos + 1)
                        If dirDebugMessages.Exists Then
                            MsgBox("strDefaultSQLServerBackupUNCPath = \\ & strMachineName & \ & strDefaultSQLServerBackupUNCPath")
                        End If
                        strDefaultSQLServerBackupUNCPath = "\\" & strMachineName & "\" & strDefaultSQLServerBackupUNCPath
                        If dirDebugMessages.Exists Then
                            MsgBox("lngPos = strDefaultSQLServerBackupUNCPath.IndexOf(MSSQL.)")
                        End If
                        ' Continuing the example, the first "MSSQL" is the one in "MSSQL.2", so
                        ' the path is cut to "\\HOST\MSSQL.2\MSSQL\Backup\". That resolves only if
                        ' a share of that name exists on the machine. Trailing backslashes are
                        ' added to both paths only in this branch.
                        lngPos = strDefaultSQLServerBackupUNCPath.IndexOf("MSSQL")

                        If lngPos > 0 Then    'This accommodates where (Default) is not the instance name and uses MSSQL.2 or MSSQLSERVER instead of the instance name. In these cases MSSQL.2 or MSSQLSERVER is mapped to the actual instance folder.
                            strDefaultSQLServerBackupUNCPath = strDefaultSQLServerBackupUNCPath.Substring(lngPos)
                            strDefaultSQLServerBackupUNCPath = "\\" & strMachineName & "\" & strDefaultSQLServerBackupUNCPath
                            strDefaultSQLServerBackupPath = strDefaultSQLServerBackupPath & "\"
                            strDefaultSQLServerBackupUNCPath = strDefaultSQLServerBackupUNCPath & "\"
                        End If

                        If dirDebugMessages.Exists Then
                            MsgBox("After setting default backup folder variables")
                        End If
                        'Write SQL Server Default Backup path to payroll.ini file for use in future and so that the above process wnds for future backup operations
                        If dirDebugMessages.Exists Then
                            MsgBox("Write SQL default backup path and UNC to payroll.ini")
                        End If
                        ' Caching both values makes the next run take the INI branch and skip the
                        ' registry. Each call rewrites the whole INI file, so these two writes
                        ' also refresh payrollold.ini twice.
                        WriteToINIFile(strIniFile, "SQLServerDefaultBackupPath", strDefaultSQLServerBackupPath)
                        WriteToINIFile(strIniFile, "SQLServerDefaultBackupUNCPath", strDefaultSQLServerBackupUNCPath)
                        If dirDebugMessages.Exists Then
                            MsgBox("Finished Writing SQL default backup path and UNC to payroll.ini")
                        End If

                        If dirDebugMessages.Exists Then
                            MsgBox("Successfully retrieved SQL Server Default Backup path from local machine." & strIniFile & "." & vbCrLf & "Write details away to " & strIniFile & " ready for use next time a backup is made.")
                        End If

                        'Set MSSQL Parent folder attributes so that future hyphens in the backup filename do not cause a problem with the file locks. In future the bak and ldf files will be created here and moved to the relevant backup folder on the user server.
                        lngPos = strDefaultSQLServerBackupPath.IndexOf("MSSQL")
                        ' For the local path "C:\Program Files\Microsoft SQL
                        ' Server\MSSQL.2\MSSQL\Backup\", the parent is "C:\Program Files\Microsoft
                        ' SQL Server\" and the remainder is "MSSQL.2\MSSQL\Backup\". The
                        ' remainder's first segment is "MSSQL.2", so the folder passed on is
                        ' "C:\Program Files\Microsoft SQL Server\MSSQL.2".
                        If lngPos > 0 Then
                            strMSSQLParent = strDefaultSQLServerBackupPath.Substring(0, lngPos)
                            strBackupDirectory = strDefaultSQLServerBackupPath.Substring(lngPos)
                            lngPos = strBackupDirectory.IndexOf("\")
                            strMSSQLChild = strBackupDirectory.Substring(0, lngPos)
                            strSQLServerDefaultBackupFolder = strMSSQLParent & strMSSQLChild
                            strSetFolderAttributes = ""
                            strAppPath = System.AppDomain.CurrentDomain.BaseDirectory
                            strSetFolderAttributes = strAppPath & "SetFolderAttributes.exe"
                            ' SetFolderAttributes.exe must sit in the application folder. The
                            ' folder is passed in quotes so spaces survive, and the backup goes
                            ' ahead without waiting for the program to finish. This runs only when
                            ' the default path came from the registry.
                            proc = System.Diagnostics.Process.Start(strSetFolderAttributes, """" & strSQLServerDefaultBackupFolder & """")
                        End If
                    Else
                        blnBackupToPayrollBackupDirFailed = True
                    End If
                End If

                If dirDebugMessages.Exists Then
                    MsgBox("Default SQL Backup Directory =" & strDefaultSQLServerBackupPath)
                    MsgBox("Default SQL Backup Directory as UNC Path =" & strDefaultSQLServerBackupUNCPath)
                End If

                ' The bar values up to the dialog are fixed milestones, not measured progress.
                ' Backup later restarts the bar, and ProgressEventHandler drives it from SMO's
                ' percentages.
                With prgBar
                    .Minimum = 0
                    .Maximum = 100
                    .Value = 50 'This is where we start the backup process
                    .Visible = True
                End With

                lblProgress.Text = "Connecting to Database. Please Wait."
                lblProgress.Refresh()

                ' Creating the Server object does not contact the server. Connect only adds login
                ' settings, and SMO opens the connection on first real use, here inside SqlBackup.
                svrPayroll = New Microsoft.SqlServer.Management.Smo.Server(strServerName)

                prgBar.Value = 60

                If dirDebugMessages.Exists Then
                    MsgBox("About to connect to server " + strServerName)
                End If
                ' ConnectToDatabase returns False only if Connect throws, and Connect catches its
                ' own exceptions. So a server that cannot be reached surfaces later as an
                ' exception in the Catch at the end, not in the Else below.
                If ConnectToDatabase(svrPayroll, strServerName, 5) = True Then
                    prgBar.Value = 70

                    If dirDebugMessages.Exists Then
                        MsgBox("Connection successful")
                    End If
                    ' Any ".mdf" is removed from the INI value, so "DatabaseName=Payroll.mdf"
                    ' gives "Payroll".
                    strDatabaseName = GetDatabaseNameFromINIFile(strIniFile)

                    'Ensure strBackupPath ends with a backslash - but only if strBackupPath already has a value. it not it will
                    'need a value for later testing
                    If strDefaultSQLServerBackupPath <> "" Then
                        ' For "D:\SQLBackup" this gives "D:\SQLBackup\", so the fallback backup
                        ' file becomes that folder followed directly by the file name.
                        If strDefaultSQLServerBackupPath.ToString.EndsWith("\") Then
                        Else
                            strDefaultSQLServerBackupPath = strDefaultSQLServerBackupPath + "\"
                        End If
                    End If

                    prgBar.Value = 100

                    If dirDebugMessages.Exists Then
                        MsgBox("Successfully selected database")
                    End If
                    prgBar.Value = 100
                    If dirDebugMessages.Exists Then
                        MsgBox("Read backup path in payroll.ini")
                    End If
                    strTemp = strAppPath
                    ' GetBackupPath returns the last BackupPath entry, or else the application
                    ' folder, and may append "Backups"; with no entry and the program in
                    ' "C:\App\", the dialog opens in "C:\App\Backups". Because strBackupPath is
                    ' set here, the Finally block saves a path even if the dialog is cancelled.
                    strTemp = GetBackupPath(strTemp, strIniFile, strAppPath)
                    strBackupPath = strTemp
                    If dirDebugMessages.Exists Then
                        MsgBox("backup path = " + strTemp)
                    End If

                    'SELECT PATH TO WRITE FILES TO
                    'MAKE STRING FROM DATETIME
                    Dim strDateTime As String = MakeStringFromDateTime()

                    'CREATE FILE NAME USING STRDATETIME
                    strBackupFile = "PAYROLL" & mstr_TAX_YEAR + "_" & strDateTime & ".bak"

                    'REQUEST BACKUP PATH AND SET FILE NAME

                    If dirDebugMessages.Exists Then
                        MsgBox("Display dialog box for selecting path")
                    End If
                    ' The suggested name, built just above, is "PAYROLL", the mstr_TAX_YEAR value,
                    ' "_", a yyyy-MM-dd@HHmmss timestamp and ".bak". The timestamp contains no
                    ' character Windows rejects in file names, and the names sort by time. The
                    ' user may pick any other name or folder.
                    With dlgSaveFile
                        .Title = "Backup Database"
                        .InitialDirectory = strTemp
                        .DefaultExt = ".bak"
                        'Comment out the line below for copy of backup to Payroll directory but where don't want file name to be shown
                        .FileName = strBackupFile
                        .Filter = "(*.bak)|*.bak|All Files(*.*)|*.*"

                        ' On OK, the full file name is split into a folder ending in a backslash
                        ' and a bare file name. Cancel sets blnContinue to False, which skips the
                        ' backup and makes the function return False.
                        If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                            strBackupFile = .FileName
                            ' GetPathFromFileSpec keeps everything up to and including the last
                            ' backslash, so "D:\Backups\x.bak" gives "D:\Backups\" and the test
                            ' below normally passes. A name without any backslash gives "" and
                            ' becomes "\".
                            strBackupPath = GetPathFromFileSpec(strBackupFile)

                            If dirDebugMessages.Exists Then
                                MsgBox("strBackupPath=" + strBackupPath)
                            End If
                            If strBackupPath.ToString.EndsWith("\") Then
                            Else
                                strBackupPath = GetPathFromFileSpec(strBackupFile) + "\"

                                If dirDebugMessages.Exists Then
                                    MsgBox("strBackupPath=" + strBackupPath)
                                End If
                            End If

                            ' GetFileNameFromFileSpec strips everything through the last
                            ' backslash, giving "x.bak" for the example above.
                            strBackupFile = GetFileNameFromFileSpec(strBackupFile)

                            If dirDebugMessages.Exists Then
                                MsgBox("strBackupFile=" + strBackupFile)
                            End If
                            blnContinue = True
                        Else
                            blnContinue = False
                        End If

                        .Dispose()
                    End With

                    If dirDebugMessages.Exists Then
                        MsgBox("After displaying dialog box for selecting path")
                    End If

                    ' Repaints the form once the dialog has closed, before the long-running backup
                    ' holds the UI thread.
                    Me.Refresh()

                    'CALL FUNCTION TO TAKE BACKUP
                    If blnContinue Then

                        ' GetPathRoot turns "D:\Backups\" into "D:\", which is trimmed to "D:".
                        ' For a UNC folder the root starts with "\\", so those two characters are
                        ' what gets passed.
                        Dim strDrivePath As String = System.IO.Path.GetPathRoot(strBackupPath)
                        strDrivePath = strDrivePath.ToString.Substring(0, 2)

                        ' The result of modUNC.LetterToUNC is only compared with its "Drive Letter
                        ' Not Found" text; the backup paths below are used unchanged.
                        strTemp = modUNC.LetterToUNC(strDrivePath)
                        If strTemp = "Drive Letter Not Found" Then
                            blnOK = False
                        Else
                            blnOK = True
                        End If

                        'CREATE OBJECT TO BACKUP DATABASE AND ADD DEVICE WHICH WILL TAKE BACKUP

                        lblProgress.Text = "Backing up Database. Please Wait."
                        lblProgress.Refresh()
                        Cursor.Current = Cursors.WaitCursor
                        If dirDebugMessages.Exists Then
                            MsgBox("Before first backup attempt")
                        End If
                        ' The SQL Server service writes the backup file itself, so the chosen
                        ' folder must be reachable and writable from the server's side, not just
                        ' from this machine. A failure here therefore leads to the server-folder
                        ' fallback.
                        If Not Backup(svrPayroll, strDatabaseName, strBackupPath, strBackupFile) Then
                            If dirBackupPause.Exists Then
                                'Pause to say why
                                MsgBox("Backup failed to backup to specified backup directory." & vbCrLf & "Try a second attempt. This time backup to the default sql server backup folder" & vbCrLf & " then copy to the user specified backup folder.")
                            End If

                            If dirDebugMessages.Exists Then
                                MsgBox("Backup failed to backup to specified backup directory." & vbCrLf & "Try a second attempt. This time backup to the default sql server backup folder" & vbCrLf & " then copy to the user specified backup folder.")
                            End If

                            If dirDebugMessages.Exists Then
                                MsgBox("Before second backup attempt")
                            End If

                            ' The second try reuses the same file name in the server's default
                            ' folder. Passing True lets Backup show extra explanations for known
                            ' SMO errors.
                            If Not Backup(svrPayroll, strDatabaseName, strDefaultSQLServerBackupPath, strBackupFile, True) Then

                                If dirDebugMessages.Exists Then
                                    MsgBox("After second backup attempt")
                                End If

                                MsgBox("Backup failed.")

                                ' An empty or bare "\" default folder means no usable server
                                ' folder was known. In that case the user is pointed to
                                ' configuration rather than to share permissions.
                                If strDefaultSQLServerBackupPath = "" Or strDefaultSQLServerBackupPath = "\" Then
                                    MsgBox("Please Run the following Program BackupConfiguration.exe on your server and update the Payroll.ini file with these details.")
                                Else
                                    MsgBox("The backup failed because the folder " & strDefaultSQLServerBackupPath & " is not shared with the correct permissions. ")
                                End If
                                'SO
                                '1) Either share the root folder on the drive and give users read access. Apply security access as appropriate to the backup and power users to create the backup folders.
                                '2) Alternatively ask the user to select a backup folder from a drive that has a shared root folder (this generally is not set up as default).
                                blnSuccess = False
                            Else
                                ' The backup is made in the server's folder, even if the copy below fails.
                                blnSuccess = True

                                If dirDebugMessages.Exists Then
                                    MsgBox("Second backup attempt succeeded. It has backed up the database into the default sql server backup folder." & vbCrLf & "Now try copying the database from there to the user specified backup folder.")
                                End If

                                'If it fails then try and copy it from the sql server default backup path to the payroll backup folder
                                strDrivePath = System.IO.Path.GetPathRoot(strDefaultSQLServerBackupPath)
                                strSharedBackupPath = strDefaultSQLServerBackupPath
                                strSharedBackupFile = ""
                                strSharedBackupFile = strBackupFile
                                'Try copying the files
                                If strDefaultSQLServerBackupUNCPath.EndsWith("\") Then
                                Else
                                    If dirDebugMessages.Exists Then
                                        MsgBox("strDefaultSQLServerBackupUNCPath needs a backslash adding")
                                    End If

                                    ' The UNC path read from the INI file may lack a trailing
                                    ' backslash, since only the registry branch adds one, and the
                                    ' source below is built by concatenation.
                                    strDefaultSQLServerBackupUNCPath = strDefaultSQLServerBackupUNCPath + "\"
                                End If
                                ' The copy runs on this machine. The server folder is read through
                                ' its UNC share and written to the chosen folder, for example
                                ' "\\HOST\MSSQL.2\MSSQL\Backup\x.bak" to "D:\Backups\x.bak".
                                strSource = strDefaultSQLServerBackupUNCPath + strBackupFile
                                fiFile = New System.IO.FileInfo(strSource)
                                strTarget = ""
                                strTarget = strBackupPath + strBackupFile
                                lblProgress.Text = "Copying Database. Please Wait."
                                lblProgress.Refresh()
                                prgBar.Value = 75
                                If dirDebugMessages.Exists Then
                                    MsgBox("strSource = " + strSource)
                                End If
                                If dirDebugMessages.Exists Then
                                    MsgBox("strTarget = " + strTarget)
                                End If

                                ' TimeDelay keeps the form responsive for about a second before
                                ' the copy starts.
                                TimeDelay(1)
                                ' CopyFiles overwrites a file of the same name at the target.
                                If CopyFiles(strSource, strTarget) = True Then

                                    prgBar.Value = 90
                                    TimeDelay(1)

                                    prgBar.Value = 100

                                    MsgBox("Backup complete.")
                                    prgBar.Value = 0
                                Else

                                    If dirDebugMessages.Exists Then

                                        MsgBox("The file " & strSource & " could not be copied to " & strTarget)

                                    End If

                                    ' The backup still counts as made, and the user is told where
                                    ' the file actually is.
                                    MsgBox("File could not be backed up to " & strTarget & ". It has been backed up to " & strSource)
                                    MsgBox("Check that the folder " & strDefaultSQLServerBackupUNCPath & " exists and is shared.")

                                End If
                            End If

                        Else
                            ' The first attempt wrote straight to the chosen folder, so nothing
                            ' needs copying.
                            MsgBox("Backup complete.")
                            blnSuccess = True
                            prgBar.Value = 0
                        End If
                    End If
                Else

                    prgBar.Value = 0
                    ' Reached only when ConnectToDatabase returns False.
                    MsgBox("Could not connect to database.")
                End If
            Else
                prgBar.Value = 0
                MsgBox("The backup has failed because " & strIniFile & " is missing. Please restore this file.")
            End If
        Catch ex As Exception
            ' SMO connection failures arrive here as exceptions whose message contains "failed to
            ' connect" in some casing, and they get a plainer text. Every other exception shows
            ' its own message.
            If ex.Message.ToString.ToUpper.Contains("FAILED TO CONNECT") Then
                MsgBox("Could not connect to database. Please try again.")
            Else
                MsgBox(ex.Message)
            End If
        Finally
            fiInstance = Nothing
            svrPayroll = Nothing
            ' Runs on every path, including cancel and exceptions. If nothing was read yet,
            ' strBackupPath is still "" and the stored value is left as it is.
            If strBackupPath <> "" Then
                ' WriteToINIFile also appends the PathSetForBackup marker if it is missing. From
                ' then on, GetBackupPath returns the saved folder without adding "Backups".
                WriteToINIFile(strIniFile, "BackupPath", strBackupPath)
            End If
            Me.Cursor = currentCursor
            lblProgress.Text = ""
            prgBar.Value = 0
            Me.Refresh()
            ' blnSuccess is set only when a backup is made (also when only its copy out of the
            ' server's folder fails). A cancelled dialog, a missing INI file, a failed connection or
            ' a caught exception return False, so BackupStart skips UpdateLastArchiveddate for them.
            BackupDatabase = blnSuccess
        End Try
    End Function

    ''' <summary>
    ''' Repeatedly drops everything up to the first backslash until none is left, so
    ''' "D:\Backups\x.bak" becomes "Backups\x.bak" and then "x.bak". A string without backslashes
    ''' comes back unchanged. InStr and Mid count from 1.
    ''' </summary>
    Function GetFileNameFromFileSpec(ByVal vstrFileSpec As String) As String
        Dim strTempFileSpec As String = ""
        Dim lngPos As Integer
        Try
            strTempFileSpec = vstrFileSpec
            lngPos = 1
            Do While lngPos > 0
                lngPos = InStr(1, strTempFileSpec, "\")
                If lngPos > 0 Then
                    strTempFileSpec = Mid(strTempFileSpec, lngPos + 1)
                End If
            Loop
        Catch ex As Exception
        Finally
            GetFileNameFromFileSpec = strTempFileSpec
        End Try
    End Function

    ''' <summary>
    ''' Builds the folder part by moving each leading segment, backslash included, from the input to
    ''' the result: "D:\Backups\x.bak" gives "D:\" and then "D:\Backups\". The result ends in a
    ''' backslash, or is "" when the input has none. Substring(0, lngPos) includes the backslash
    ''' because InStr's 1-based position equals the length up to and including it.
    ''' </summary>
    Function GetPathFromFileSpec(ByVal vstrFileSpec As String) As String
        Dim strTempFileSpec As String = ""
        Dim lngPos As Integer
        Try
            strTempFileSpec = ""
            lngPos = 1

            Do While lngPos > 0
                lngPos = InStr(1, vstrFileSpec, "\")
                If lngPos > 0 Then
                    strTempFileSpec = strTempFileSpec & vstrFileSpec.Substring(0, lngPos)
                    vstrFileSpec = Mid(vstrFileSpec, lngPos + 1)
                End If
            Loop
        Catch ex As Exception
        Finally
            GetPathFromFileSpec = strTempFileSpec
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the copy is done. An existing target is overwritten.
    ''' UICancelOption.ThrowException means a cancel in the Windows copy dialog raises an exception,
    ''' so a cancelled copy returns False.
    ''' </summary>
    Function CopyFiles(ByVal vstrSource As String, ByVal vstrTarget As String) As Boolean
        CopyFiles = False
        Try
            ' A new target is copied with the Windows progress dialogs, which is the only case
            ' where the user can cancel. An existing target is replaced without any dialog.
            If Not My.Computer.FileSystem.FileExists(vstrTarget) Then
                My.Computer.FileSystem.CopyFile(vstrSource, vstrTarget, FileIO.UIOption.AllDialogs, FileIO.UICancelOption.ThrowException)
            Else
                My.Computer.FileSystem.CopyFile(vstrSource, vstrTarget, True)
            End If
            Return True
        Catch ex As Exception
            ' Details are shown only in diagnostic mode; the callers report the failure
            ' themselves.
            If dirDebugMessages.Exists Then
                MsgBox("An error occured copying the backup file to the required location.")
                MsgBox(ex.Message.ToString)
                MsgBox(If(ex.InnerException Is Nothing, "", ex.InnerException.ToString))
            End If

            CopyFiles = False
        Finally
            CopyFiles = CopyFiles
        End Try
    End Function

    ''' <summary>
    ''' Wraps Connect and turns an escaping exception into False. Connect catches every exception
    ''' itself, so this returns True. Connection problems appear later, when SMO first contacts the
    ''' server.
    ''' </summary>
    Function ConnectToDatabase(ByRef rsvr As Server, ByVal vstrServer As String, ByVal vlngAttempts As Long) As Boolean
        Dim blnOK As Boolean = True
        Try
            Connect(rsvr, vstrServer)
        Catch ex As Exception
            blnOK = False
        Finally
            ConnectToDatabase = blnOK
        End Try
    End Function

    ''' <summary>
    ''' Sets the login mode on the caller's Server object (svr and rsvr are the same reference) and
    ''' opens no connection. With SQL Server authentication, the login is the INI UserID, or "sa"
    ''' when that entry is missing or empty, and the password is set in code; otherwise integrated
    ''' Windows login is used. Returns False only if reading the INI file throws.
    ''' </summary>
    Function Connect(ByRef rsvr As Server, ByVal vstrServer As String) As Boolean
        Connect = False
        Try
            Dim svr As Microsoft.SqlServer.Management.Smo.Server = rsvr

            Dim strAppPath As String
            strAppPath = System.AppDomain.CurrentDomain.BaseDirectory
            Dim strIniFile As String
            strIniFile = strAppPath & "datafiles\payroll.ini"

            If mblnConnectUsingSQLServerAuthentication Then
                svr.ConnectionContext.LoginSecure = False

                Dim strUserID As String
                strUserID = GetUserIDFromINIFile(strIniFile)
                If strUserID = "" Then
                    svr.ConnectionContext.Login = "sa"
                Else
                    svr.ConnectionContext.Login = strUserID
                End If
                svr.ConnectionContext.Password() = "<SQL_PASSWORD>"
            Else
                svr.ConnectionContext.LoginSecure = True
            End If

            Return True
        Catch ex As Exception

            Return False
        Finally
            Connect = Connect
        End Try
    End Function

    ''' <summary>
    ''' Runs a full database backup with SMO to the file named by vstrBackupPath &amp;
    ''' vstrBackupFile, so the path must end in a backslash. Returns True only when SqlBackup
    ''' completes without throwing; every failure returns False after any messages.
    ''' vblnSecondAttempt only adds the explanatory messages for known SMO errors.
    ''' </summary>
    Function Backup(ByRef vsvr As Server, ByVal vstrDatabase As String, ByVal vstrBackupPath As String, ByVal vstrBackupFile As String, Optional ByVal vblnSecondAttempt As Boolean = False) As Boolean
        Backup = False
        If dirDebugMessages.Exists Then
            MsgBox("Start of Backup function")
        End If


        Dim strBackupFileSpec As String
        Dim strBackupPath As String
        Dim strBackupFile As String
        Dim strSQLServerMessage As String
        Dim blnContinue As Boolean = True

        If dirDebugMessages.Exists Then
            MsgBox("After Dim statements")
        End If

        Try
            With prgBar
                .Minimum = 0
                .Maximum = 100
                ' The bar restarts at 1 and from here is moved by PercentComplete events.
                .Value = 1
                .Visible = True
            End With

            strBackupPath = vstrBackupPath
            strBackupFile = vstrBackupFile
            strBackupFileSpec = strBackupPath & strBackupFile
            If dirDebugMessages.Exists Then
                MsgBox("Before bkp = New Microsoft.SqlServer.Management.Smo.Backup")
            End If
            Dim bkp As New Microsoft.SqlServer.Management.Smo.Backup
            If dirDebugMessages.Exists Then
                MsgBox("After bkp = New Microsoft.SqlServer.Management.Smo.Backup")
            End If
            If dirDebugMessages.Exists Then
                MsgBox("strBackupFileSpec = " & strBackupFileSpec)
            End If
            bkp.Devices.AddDevice(strBackupFileSpec, DeviceType.File)
            If dirDebugMessages.Exists Then
                MsgBox("bkp.Database " & vstrDatabase)
            End If
            ' A database name wrapped in double quotes in the INI file has all its quotes removed.
            ' A quote at only one end is left as it is.
            If vstrDatabase.ToString.StartsWith("""") And vstrDatabase.ToString.EndsWith("""") Then
                vstrDatabase = vstrDatabase.Replace("""", "")
            End If

            bkp.Database = vstrDatabase
            bkp.Action = BackupActionType.Database
            ' Initialize = True overwrites any backup sets already in the target file instead of
            ' appending, so reusing a file name replaces its content.
            bkp.Initialize = True
            ' SMO raises PercentComplete every 10 percent. The handler is attached to this new
            ' Backup object only, so handlers do not pile up across calls.
            bkp.PercentCompleteNotification = 10

            AddHandler bkp.PercentComplete, AddressOf ProgressEventHandler
            bkp.SqlBackup(vsvr)


        Catch ex As Microsoft.SqlServer.Management.Smo.SmoException
            If dirDebugMessages.Exists Then
                MsgBox("*** Microsoft.SqlServer.Management.Smo.SmoException ***")
                MsgBox("*** SmoExceptionType = " & ex.SmoExceptionType.ToString & " ***")
                MsgBox("*** InnerException = " & If(ex.InnerException Is Nothing, "", ex.InnerException.ToString) & " ***")
                MsgBox("*** Message = " & ex.Message.ToString & " ***")
            End If
            ' Extra guidance is shown only on the second attempt, so a first failure that the
            ' fallback may still recover stays quiet outside diagnostic mode.
            If vblnSecondAttempt Then
                If ex.SmoExceptionType.ToString.ToUpper.Contains("FAILED.EXCEPTION") Then
                    strSQLServerMessage = "Unable to backup to the selected destination." & vbCrLf & vbCrLf &
                        "Please ensure you have the appropriate permissions for this folder or select a new destination folder for the backup."
                    MsgBox(strSQLServerMessage)
                End If

                If IntPtr.Size = 8 Then
                    If ex.SmoExceptionType.ToString.ToUpper.Contains("COULD NOT LOAD") And ex.SmoExceptionType.ToString.ToUpper.Contains("BATCHPARSER") Then
                        strSQLServerMessage = "Microsoft SQL Server 2005 Management Objects Collection (SMO) needs to be installed for a 64 bit machine." & vbCrLf & vbCrLf & "This can be downloaded from the SQL Server Management Objects link on http://www.vendor-support.example/support/utilities.aspx"
                        MsgBox(strSQLServerMessage)
                    End If

                End If
            End If

            blnContinue = False

        Catch ex As Exception
            ' Exceptions that are not SmoException are always shown, on either attempt.
            MsgBox(ex.Message)
            blnContinue = False
        Finally
            Backup = blnContinue
            If dirDebugMessages.Exists Then
                MsgBox("End of Backup function")
            End If

        End Try
    End Function

    ''' <summary>
    ''' SMO reports percentages from 0 to 100, matching the bar range set before each backup or
    ''' restore.
    ''' </summary>
    Private Sub ProgressEventHandler(ByVal sender As Object, ByVal e As Microsoft.SqlServer.Management.Smo.PercentCompleteEventArgs)
        prgBar.Value = (e.Percent)
    End Sub

    ''' <summary>
    ''' Restores the database named in the INI file from a .bak the user picks, replacing the
    ''' existing database. If the first restore from the chosen file fails, the file is copied into
    ''' the server's default backup share and restored from there; that copy is deleted after
    ''' success. Every exit writes a RestoredFile entry: the file and time on success, empty
    ''' otherwise. Login mode comes from mblnConnectUsingSQLServerAuthentication as an earlier
    ''' BackupStart left it, or its initial False.
    ''' </summary>
    Sub RestoreDatabase()
        Dim bkp As New Microsoft.SqlServer.Management.Smo.Backup
        Dim rst As New Microsoft.SqlServer.Management.Smo.Restore
        Dim blnOK As Boolean
        Dim blnContinue As Boolean
        Dim blnRestored As Boolean = False
        Dim currentCursor As Cursor
        Dim fi As System.IO.FileInfo
        Dim fiFile As System.IO.FileInfo
        currentCursor = Me.Cursor
        Cursor.Current = Cursors.WaitCursor
        Dim strAppPath As String = System.AppDomain.CurrentDomain.BaseDirectory
        Dim strIniFile As String
        strIniFile = strAppPath & "datafiles\payroll.ini"

        Dim strRestoreFileSpec As String = ""
        Dim strDatabaseName As String = ""
        Dim strRestorePath As String = ""
        Dim strRestoreFile As String = ""
        Dim strServerName As String
        Dim svrPayroll As Server

        Dim strTempPath As String = ""
        Dim strTempFile As String = ""
        Dim strSharedBackupPath As String = ""
        Dim strSharedBackupFile As String = ""
        Dim strSource As String
        Dim strTarget As String

        Try
            'Get info from payroll.ini file
            fi = New System.IO.FileInfo(strIniFile)
            If fi.Exists Then
                If dirDebugMessages.Exists Then
                    MsgBox("Get server name from INI")
                End If

                strServerName = GetServerNameFromINIFile(strIniFile)


                With prgBar
                    .Minimum = 0
                    .Maximum = 100
                    .Value = 75
                    .Visible = True
                End With

                lblProgress.Text = "Connecting to Database. Please Wait."
                lblProgress.Refresh()

                svrPayroll = New Server(strServerName)

                If dirDebugMessages.Exists Then
                    MsgBox("Connect to DB")
                End If
                ' As in BackupDatabase, this call does not reach the server. A server that cannot
                ' be reached surfaces in SqlRestore and is handled by the Catch below.
                If ConnectToDatabase(svrPayroll, strServerName, 5) = True Then
                    prgBar.Value = 100
                    If dirDebugMessages.Exists Then
                        MsgBox("Get DB Name from INI")
                    End If
                    strDatabaseName = GetDatabaseNameFromINIFile(strIniFile)
                    strTempPath = strAppPath
                    If dirDebugMessages.Exists Then
                        MsgBox("Get Backup Path")
                    End If
                    ' The open dialog starts in the same folder the backup dialog uses.
                    strTempPath = GetBackupPath(strTempPath, strIniFile, strAppPath)

                    lblProgress.Text = "Restoring Database. Please Wait."
                    lblProgress.Refresh()
                    prgBar.Value = 0

                    strSharedBackupFile = ""
                    strRestoreFileSpec = ""

                    With dlgOpenFile
                        .Title = "Restore Database"
                        .InitialDirectory = strTempPath
                        .DefaultExt = ".bak"
                        .FileName = ""
                        .Filter = "(*.bak)|*.bak|All Files(*.*)|*.*"

                        If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                            strRestoreFile = .FileName
                            strRestoreFileSpec = .FileName
                            strSharedBackupPath = GetPathFromFileSpec(strRestoreFile) & "\"
                            ' Only the bare file name is carried forward; it names the copy placed
                            ' in the server's folder if the first restore fails.
                            strSharedBackupFile = GetFileNameFromFileSpec(strRestoreFile)
                            blnContinue = True
                        Else
                            blnContinue = False
                        End If

                        .Dispose()
                    End With
                    Me.Refresh()

                    If blnContinue Then

                        strRestoreFile = strRestoreFileSpec
                        ' The diagnostic folder is looked up again, so it can be switched on while
                        ' the form is open.
                        dirDebugMessages = New System.IO.DirectoryInfo(strAppPath & "backup msg")


                        If dirDebugMessages.Exists Then
                            MsgBox("Restore from " & strRestoreFile)
                        End If

                        If dirDebugMessages.Exists Then
                            MsgBox("Call restore function")
                        End If

                        ' The first restore reads the chosen path as SQL Server itself resolves
                        ' it.
                        If Not Restore(strRestoreFile, strDatabaseName, svrPayroll) Then

                            If dirDebugMessages.Exists Then
                                MsgBox("Restore function failed")
                            End If

                            'If it fails then try and copy it from the payroll backup feeder subfolder back into the payroll folder
                            'This must be setup in advance
                            strTempFile = strRestoreFile

                            ' The copy goes to the SQLServerDefaultBackupUNCPath folder cached by
                            ' an earlier backup, used exactly as stored. It therefore needs a
                            ' trailing backslash, which the registry branch of BackupDatabase
                            ' adds. If the entry is missing, the target is just the bare file
                            ' name.
                            strSharedBackupPath = GetSQLServerDefaultBackupUNCPath(strIniFile)
                            strTarget = strSharedBackupPath & strSharedBackupFile
                            fiFile = New System.IO.FileInfo(strTarget)

                            If dirDebugMessages.Exists Then
                                MsgBox("Copy files to " & strTarget & " from " & strTempFile)
                            End If
                            ' If the copy fails, nothing more is tried; CopyFiles gives details
                            ' only in diagnostic mode.
                            If CopyFiles(strTempFile, strTarget) Then

                                strRestoreFile = strTarget
                                If dirDebugMessages.Exists Then
                                    MsgBox("Second restore attempt from " & strRestoreFile)
                                End If

                                ' The second restore names the file by its UNC path, which SQL
                                ' Server has to reach through the share.
                                If Not Restore(strRestoreFile, strDatabaseName, svrPayroll) Then
                                    MsgBox("Restore failed.")
                                Else
                                    blnRestored = True
                                    ' The temporary copy is removed only after a successful
                                    ' restore; after a failed one it stays in the server folder.
                                    fiFile.Delete()
                                End If

                            End If
                        Else
                            blnRestored = True
                        End If

                    End If

                Else
                    MsgBox("Could not connect to database.")
                End If
            Else
                MsgBox("The restore has failed because " & strIniFile & " is missing. Please restore this file.")
            End If

        Catch ex As Exception
            If ex.Message.ToString.ToUpper.Contains("FAILED TO CONNECT") Then
                MsgBox("Could not connect to database. Please try again.")
            Else
                MsgBox(ex.Message)
            End If
        Finally
            svrPayroll = Nothing
            Me.Cursor = currentCursor
            lblProgress.Text = ""
            prgBar.Value = 0
            Me.Refresh()
            If blnRestored = True Then
                ' The record is the restored path, " on ", and Now in the current culture's
                ' format. A cancelled or failed restore writes an empty value, clearing any
                ' earlier record.
                strSharedBackupFile = strRestoreFile & " on " & Now()
            Else
                strSharedBackupFile = ""
            End If
            WriteToINIFile(strIniFile, "RestoredFile", strSharedBackupFile)
        End Try

    End Sub

    ''' <summary>
    ''' Restores vstrDatabase from one backup file on rsvr and returns True only when SqlRestore
    ''' completes. ReplaceDatabase = True lets it restore over an existing database of that name.
    ''' SMO errors are shown together with their inner exception; any other exception returns False
    ''' with no message.
    ''' </summary>
    Private Function Restore(ByVal vstrBackupFileSpec As String, ByVal vstrDatabase As String, ByRef rsvr As Server) As Boolean
        Restore = False
        Dim rst As New Microsoft.SqlServer.Management.Smo.Restore
        Try
            Dim strBackupFileSpec As String

            strBackupFileSpec = vstrBackupFileSpec
            'It is not able to recover the transaction log of the backupprogram database (error message: Database 'backupprogram' cannot be opened due to inaccessible files or insufficient memory or disk space.  See the SQL Server errorlog for details.
            rst.Devices.AddDevice(strBackupFileSpec, DeviceType.File)
            If dirDebugMessages.Exists Then
                MsgBox("After Add Device")
            End If
            rst.Database = vstrDatabase
            rst.ReplaceDatabase = True
            rst.PercentCompleteNotification = 10
            AddHandler rst.PercentComplete, AddressOf ProgressEventHandler
            If dirDebugMessages.Exists Then
                MsgBox("Before SQL Restore")
            End If
            'This action may conflict with the structure of the payroll database
            rst.SqlRestore(rsvr)
            Restore = True
            ' The success message is shown here, so RestoreDatabase shows none of its own.
            MsgBox("Restore complete")
        Catch ex As Microsoft.SqlServer.Management.Smo.SmoException

            MsgBox(ex.Message.ToString & vbCrLf & vbCrLf & If(ex.InnerException Is Nothing, "", ex.InnerException.ToString))
            If dirDebugMessages.Exists Then
                MsgBox("*** Microsoft.SqlServer.Management.Smo.SmoException ***")
                MsgBox("*** SmoExceptionType = " & ex.SmoExceptionType.ToString & " ***")
                MsgBox("*** InnerException = " & If(ex.InnerException Is Nothing, "", ex.InnerException.ToString) & " ***")
                MsgBox("*** Message = " & ex.Message.ToString & " ***")
            End If

        Catch ex As Exception
            Return False
        Finally
            Restore = Restore
        End Try

    End Function

    ''' <summary>
    ''' The warning is advisory only: the restore starts as soon as it is dismissed. SQL Server
    ''' cannot restore over a database while other sessions are using it.
    ''' </summary>
    Private Sub cmdRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRestore.Click
        MsgBox("Please ensure all users are logged out of the Database before restoring.")
        RestoreDatabase()
        If mstrOption = "R" Then
        End If
    End Sub

    ''' <summary>
    ''' Returns the first DatabaseName= entry, matched case-sensitively at the start of the line,
    ''' with every ".mdf" removed regardless of case, or "" if there is none. The reader is created
    ''' before the Try, so a missing file throws from the constructor to the caller, and the Exists
    ''' test only guards the loop.
    ''' </summary>
    Function GetDatabaseNameFromINIFile(ByVal vstrINIFile As String) As String
        Dim strLine As String
        Dim strDataBaseName As String = ""
        Dim objsr As New System.IO.StreamReader(vstrINIFile)

        Try
            'If file exists
            If System.IO.File.Exists(vstrINIFile) Then
                'Open file

                While objsr.Peek <> -1
                    strLine = objsr.ReadLine
                    'Return data entry name
                    If strLine.Length >= 13 Then
                        ' Lines shorter than 13 characters were skipped just above, so this
                        ' Substring cannot run past the end.
                        If strLine.Substring(0, 13) = "DatabaseName=" Then
                            strDataBaseName = strLine.Substring(13)
                            strDataBaseName = Replace(strDataBaseName, ".mdf", "", Compare:=CompareMethod.Text)
                            Exit While
                        End If
                    End If
                End While

            End If
        Catch ex As Exception
            Throw
        Finally
            objsr.Dispose()
            objsr.Close()
            objsr = Nothing
            GetDatabaseNameFromINIFile = strDataBaseName
        End Try
    End Function

    ''' <summary>
    ''' Returns the first UserID= value, with the key matched case-sensitively. An empty result
    ''' makes Connect fall back to "sa".
    ''' </summary>
    Function GetUserIDFromINIFile(ByVal vstrINIFile As String) As String
        Dim objsr As New System.IO.StreamReader(vstrINIFile)
        Dim strUserID As String = ""
        Try
            'If file exists
            Dim strLine As String
            If System.IO.File.Exists(vstrINIFile) Then


                While objsr.Peek <> -1
                    strLine = objsr.ReadLine
                    If strLine.Length >= 7 Then
                        If strLine.Substring(0, 7) = "UserID=" Then
                            strUserID = strLine.Substring(7)
                            Exit While
                        End If
                    End If
                End While

            End If
            'Return first entry in file
            Return strUserID
        Catch ex As Exception
            Throw
        Finally
            objsr.Dispose()
            objsr.Close()
            objsr = Nothing
            GetUserIDFromINIFile = strUserID
        End Try
    End Function

    ''' <summary>
    ''' Finds the first line whose first 14 characters spell Authentication in any case, and returns
    ''' everything after them, so the value keeps its "=": "AUTHENTICATION=Windows" yields
    ''' "=Windows". A missing entry returns "", which BackupStart treats as SQL Server
    ''' authentication.
    ''' </summary>
    Function GetAuthentication(ByVal vstrINIFile As String) As String
        Dim objsr As New System.IO.StreamReader(vstrINIFile)
        Dim strLine As String
        Dim strAuthentication As String = ""
        Try
            'If file exists
            If System.IO.File.Exists(vstrINIFile) Then

                While objsr.Peek <> -1
                    'Return data entry value
                    strLine = objsr.ReadLine
                    If strLine.Length >= 14 Then
                        If strLine.Substring(0, 14).ToUpper.Contains("AUTHENTICATION") Then
                            strAuthentication = strLine.Substring(14)
                            Exit While
                        End If
                    End If
                End While

            End If
        Catch ex As Exception
            Throw
        Finally
            objsr.Dispose()
            objsr.Close()
            objsr = Nothing
            GetAuthentication = strAuthentication
        End Try
    End Function

    ''' <summary>
    ''' Returns the first Datasource= value, with the key matched case-sensitively, for example
    ''' "machine\ss2005"; it becomes the SMO server name. It reads dirDebugMessages before anything
    ''' else, so that field must already be set, as Load does.
    ''' </summary>
    Function GetServerNameFromINIFile(ByVal vstrINIFile As String) As String
        Dim objsr As System.IO.StreamReader
        Dim strLine As String
        Dim strServerName As String = ""

        If dirDebugMessages.Exists Then
            MsgBox("Start of GetServerNameFromINIFile")
        End If

        objsr = New System.IO.StreamReader(vstrINIFile)

        Try
            'If file exists
            If System.IO.File.Exists(vstrINIFile) Then

                While objsr.Peek <> -1
                    'Return data entry value
                    strLine = objsr.ReadLine
                    If strLine.Length >= 11 Then
                        If strLine.Substring(0, 11) = "Datasource=" Then
                            strServerName = strLine.Substring(11)
                            Exit While
                        End If
                    End If
                End While

            End If
        Catch ex As Exception
            Throw
        Finally
            objsr.Dispose()
            objsr.Close()
            objsr = Nothing

            If dirDebugMessages.Exists Then
                MsgBox("strServerName = " + strServerName)
            End If

            If dirDebugMessages.Exists Then
                MsgBox("End of GetServerNameFromINIFile")
            End If

            GetServerNameFromINIFile = strServerName
        End Try
    End Function

    ''' <summary>
    ''' Creates a late-bound Scripting.FileSystemObject on each call; GetParentFolderName returns
    ''' the folder part without a trailing backslash.
    ''' </summary>
    Function GetFilePath(ByVal filespec) As String
        Dim app = CreateObject("Scripting.FileSystemObject")
        Return app.GetParentFolderName(filespec)
    End Function

    Function GetFileName(ByVal filespec) As String
        Dim app = CreateObject("Scripting.FileSystemObject")
        Return app.GetFileName(filespec)
    End Function

    Function GetBaseName(ByVal filespec) As String
        Dim app = CreateObject("Scripting.FileSystemObject")
        Return app.GetParentFolderName(filespec)
    End Function

    Function GetExtensionName(ByVal filespec) As String
        Dim app = CreateObject("Scripting.FileSystemObject")
        Return app.GetFileName(filespec)
    End Function

    ''' <summary>
    ''' GetDriveName returns the drive part of the path, such as "C:".
    ''' </summary>
    Function GetDriveLetter(ByVal filespec) As String
        Dim app = CreateObject("Scripting.FileSystemObject")
        Return app.GetDriveName(filespec)
    End Function

    ''' <summary>
    ''' Returns the first Databasepath= value. The key is case-sensitive with a lower-case p, so
    ''' "DatabasePath=" does not match.
    ''' </summary>
    Function GetDatabasePathFromINIFile(ByVal vstrINIFile As String) As String
        Dim objsr As New System.IO.StreamReader(vstrINIFile)
        Dim strLine As String
        Dim strDatabasePath As String = ""
        Try
            'If file exists
            If System.IO.File.Exists(vstrINIFile) Then

                While objsr.Peek <> -1
                    'Return data entry value
                    strLine = objsr.ReadLine
                    If strLine.Length >= 13 Then
                        If strLine.Substring(0, 13) = "Databasepath=" Then
                            strDatabasePath = strLine.Substring(13)
                            Exit While
                        End If
                    End If
                End While

            End If
        Catch ex As Exception
            Throw
        Finally
            objsr.Dispose()
            objsr.Close()
            objsr = Nothing


            GetDatabasePathFromINIFile = strDatabasePath
        End Try
    End Function

    Private Sub frmBackupAndRestore_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmBackupAndRestore_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

    End Sub

    ''' <summary>
    ''' Runs before Shown. It sets the diagnostic folder and arms the one-time automatic run. When
    ''' Operation is "B" or "R" it hides the buttons, so an unattended run offers no manual
    ''' controls.
    ''' </summary>
    Private Sub frmBackupAndRestore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strAppPath As String = ""

        strAppPath = System.AppDomain.CurrentDomain.BaseDirectory
        mblnfirsttime = True
        dirDebugMessages = New System.IO.DirectoryInfo(strAppPath & "backup msg")


        ' GetCommandLineArgs starts with the program path, so mstrOption ends up as the last
        ' argument, or the program path when there are none. Operation, not mstrOption, picks the
        ' mode below.
        For Each strArgument As String In System.Environment.GetCommandLineArgs()
            mstrOption = strArgument
        Next

        Select Case Me.Operation
            Case "B"
                'This is run from the batch file by the Accounts team
                'All windows should be hidden as this works as a back up facility overnight
                'The first backup is intended as a quick backup (no files copied/moved) and simply backs up the database (datafile and log file) to the path listed in the payroll.ini file
                'The second backup is the full backup and takes longer but no users have access to the system at this point. This backs up the datafile and log file from the backup path listed, and then copies these two files to the path held in the
                cmdBackup.Visible = False
                cmdRestore.Visible = False
            Case "R"
                'This is run from the batch file from the task list allowing the system administrator to restore the database following a server crash or other situation.
                'All windows should be hidden as this works as a back up facility overnight
                cmdBackup.Visible = False
                cmdRestore.Visible = False
            Case Else

                ' Any other Operation, including an unset one, gives the interactive form.
                cmdBackup.Visible = True
                cmdRestore.Visible = True
                cmdBackup.Enabled = True
                cmdRestore.Enabled = True
        End Select

        lblProgress.Text = ""

    End Sub

    ''' <summary>
    ''' Formats the current time as yyyy-MM-dd@HHmmss, with 24-hour hours and a literal @. The
    ''' output contains no character Windows rejects in file names.
    ''' </summary>
    Function MakeStringFromDateTime() As String
        Dim strDateTime As String = ""

        Try
            strDateTime = Format(Now, "yyyy-MM-dd@HHmmss")
        Catch ex As Exception
            Throw
        Finally
            MakeStringFromDateTime = strDateTime
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole file without stopping, so the last BackupPath= entry wins. Without one, the
    ''' application folder is used. "Backups" is appended unless the PathSetForBackup=Y marker
    ''' exists or the path already contains "Backups" (case-sensitive). For "C:\App\" with neither,
    ''' the result is "C:\App\Backups", with no trailing backslash. A missing INI file makes the
    ''' reader constructor throw.
    ''' </summary>
    Function GetBackupPath(ByRef rstrBackupPath As String, ByVal vstrINIFile As String, ByVal vstrAppPath As String) As String
        Dim objsr As New System.IO.StreamReader(vstrINIFile)
        Dim blnBackupPathSet As Boolean
        Dim strLine As String
        Dim strBackupPath As String = ""

        Try
            'If file exists
            If System.IO.File.Exists(vstrINIFile) Then

                'Open file
                While objsr.Peek <> -1

                    'Return data entry value
                    strLine = objsr.ReadLine
                    If strLine.Length >= 11 Then
                        If strLine.Substring(0, 11) = "BackupPath=" Then
                            strBackupPath = strLine.Substring(11)
                        ElseIf strLine = mstrBackUpPath Then
                            ' The marker counts only when it is the whole line, exactly as stored
                            ' in mstrBackUpPath.
                            blnBackupPathSet = True
                        End If
                    End If
                End While
                If strBackupPath.Length = 0 Then
                    strBackupPath = vstrAppPath
                End If
                If blnBackupPathSet = False And strBackupPath.Contains("Backups") = False And strBackupPath.Length > 0 Then
                    strBackupPath += "Backups"
                End If
            End If
        Catch ex As Exception
            Throw
        Finally
            objsr.Dispose()
            objsr.Close()
            objsr = Nothing
            GetBackupPath = strBackupPath
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the INI file with vstrKey set to vstrValue. Each matching line is replaced by
    ''' key=value, the entry is appended if none matched, and the PathSetForBackup=Y marker is
    ''' appended if absent. The new text goes to payrollnew.ini beside the file, the old file is
    ''' saved as payrollold.ini, and the new one is copied over the original. Blank lines come back
    ''' as a single space. A missing INI file writes nothing, and exceptions are rethrown.
    ''' </summary>
    Function WriteToINIFile(ByVal vstrINIFile As String, ByVal vstrKey As String, ByVal vstrValue As String) As Boolean
        Dim rdr As System.IO.StreamReader
        Dim wtr As System.IO.StreamWriter
        Dim strOldINI As String
        Dim strNewINI As String
        Dim strSourceFile As String
        Dim strNewFileName As String
        Dim strLine As String
        Dim strTempLine As String
        Dim arr As New Collection

        Dim lngCount As Long
        Dim blnFound As Boolean
        Dim blnBackupPathSet As Boolean = False

        Dim fiSource As System.IO.FileInfo
        Dim fiTarget As System.IO.FileInfo
        Try
            blnFound = False 'Default state

            'UP Find Total Path
            strSourceFile = vstrINIFile


            If System.IO.File.Exists(strSourceFile) Then


                rdr = New System.IO.StreamReader(strSourceFile)
                lngCount = vstrKey.ToString.Trim.Length         'Find length

                While rdr.Peek <> -1
                    'Read line and add to collection
                    'Go through collection checking structure
                    'Add full path to created collection item
                    strLine = rdr.ReadLine 'Read line from file
                    If strLine.ToString.Trim = "" Then
                        arr.Add(" ")
                    ElseIf strLine.ToString.Length >= lngCount Then
                        ' The match is on the key's characters alone, with no "=", so any line
                        ' that merely starts with the key text is replaced too.
                        ' "SQLServerDefaultBackupPath" does not match
                        ' "SQLServerDefaultBackupUNCPath=", because the two differ at the 23rd
                        ' character.
                        If strLine.Substring(0, lngCount) = vstrKey Then
                            'Path found
                            arr.Add(vstrKey & "=" & vstrValue)
                            blnFound = True
                        Else
                            arr.Add(strLine)
                        End If
                    Else
                        arr.Add(strLine)
                    End If

                    If strLine = mstrBackUpPath Then
                        blnBackupPathSet = True
                    End If

                End While

                'Add one now if not there
                If blnFound = False Then
                    arr.Add(vstrKey & "=" & vstrValue)
                End If

                'Dispose and close file
                rdr.Dispose()
                ' The reader is released here, before the copies below overwrite this same file.
                rdr.Close()
                rdr = Nothing

                'Get old INI Path
                strOldINI = GetPathFromFileSpec(vstrINIFile)

                'Create new INI & get new INI path
                strNewFileName = strOldINI & "\payrollnew.ini"
                ' False means an earlier payrollnew.ini is overwritten rather than appended to;
                ' that file is left in place after the swap.
                wtr = New System.IO.StreamWriter(strNewFileName, False)
                'Write array to new .ini file
                For lngCount = 1 To arr.Count
                    wtr.WriteLine(arr(lngCount))
                Next

                If blnBackupPathSet = False Then
                    wtr.WriteLine(mstrBackUpPath)
                End If

                wtr.Close()
                'overwrite payroll.ini with payrollnew.ini file and rename payrollnew.ini 
                ' to payroll.ini again
                'now copy the new file
                Dim finFile As System.IO.FileInfo = _
                    New System.IO.FileInfo(vstrINIFile)
                'First reset to 
                If finFile.IsReadOnly Then
                    ' FileInfo.CopyTo with overwrite fails on a read-only destination, so the
                    ' attribute is cleared first.
                    finFile.Attributes = System.IO.FileAttributes.Normal
                End If
                'Make copy of original payroll.ini file in case of emergency
                strTempLine = GetPathFromFileSpec(vstrINIFile) & "\payrollold.ini"
                ' Each write replaces the previous payrollold.ini, so it holds only the state
                ' before the latest change.
                finFile.CopyTo(strTempLine, True)
                Dim finFileNew As System.IO.FileInfo = _
                    New System.IO.FileInfo(strNewFileName)
                strTempLine = vstrINIFile
                finFileNew.CopyTo(strTempLine, True)
            End If
        Catch ex As Exception
            Throw
        Finally
            ' This is set in Finally, but a rethrown exception still propagates, so callers see
            ' either True or an exception, never False.
            WriteToINIFile = True
        End Try
    End Function

    ''' <summary>
    ''' Finds the first database in the server's collection whose name contains, or is contained in,
    ''' vstrDatabase, case-sensitively. It returns that database's PrimaryFilePath plus a backslash
    ''' through rstrPrimaryPath. SMO opens the connection while enumerating Databases, so connection
    ''' errors also yield False.
    ''' </summary>
    Function GetDatabasePrimaryPath(ByRef rsvr As Server, ByVal vstrDatabase As String, ByRef rstrPrimaryPath As String) As Boolean
        GetDatabasePrimaryPath = False
        Try
            Dim db As Database
            Dim strName As String

            For Each db In rsvr.Databases
                strName = db.Name.ToString
                If dirDebugMessages.Exists Then
                    MsgBox(strName & "," & vstrDatabase)
                End If
                If vstrDatabase.Contains(strName) Or strName.Contains(vstrDatabase) Then
                    rstrPrimaryPath = db.PrimaryFilePath & "\"
                    GetDatabasePrimaryPath = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            GetDatabasePrimaryPath = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the first PrimaryDatabasePath= value, or "" when there is none.
    ''' </summary>
    Function GetPrimaryDatabasePathFromINI(ByVal vstrINIFile As String) As String
        Dim objsr As New System.IO.StreamReader(vstrINIFile)

        Dim strLine As String
        Dim strPrimaryDatabasePath As String = ""

        Try
            'If file exists
            If System.IO.File.Exists(vstrINIFile) Then


                While objsr.Peek <> -1
                    'Return data entry value
                    strLine = objsr.ReadLine
                    If strLine.Length >= 20 Then
                        If strLine.Substring(0, 20) = "PrimaryDatabasePath=" Then
                            strPrimaryDatabasePath = strLine.Substring(20)
                            Exit While
                        End If
                    End If
                End While

            End If
        Catch ex As Exception
            Throw
        Finally
            objsr.Dispose()
            objsr.Close()
            objsr = Nothing

            GetPrimaryDatabasePathFromINI = strPrimaryDatabasePath
        End Try
    End Function

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Returns the first SQLServerDefaultBackupPath= value, the entry BackupDatabase writes after a
    ''' registry lookup. An empty result sends BackupDatabase to the registry.
    ''' </summary>
    Function GetSQLServerDefaultBackupPath(ByVal vstrINIFile As String) As String
        Dim objsr As New System.IO.StreamReader(vstrINIFile)
        '    strDefaultSQLServerBackupPath=C:\Program Files\Microsoft SQL Server\MSSQL.2\MSSQL\Backup  

        Dim strLine As String
        Dim strDefaultSQLServerBackupPath As String = ""

        Try
            'If file exists
            If System.IO.File.Exists(vstrINIFile) Then


                While objsr.Peek <> -1
                    'Return data entry value
                    strLine = objsr.ReadLine
                    If strLine.Length >= 27 Then
                        If strLine.Substring(0, 27) = "SQLServerDefaultBackupPath=" Then
                            strDefaultSQLServerBackupPath = strLine.Substring(27)
                            Exit While
                        End If
                    End If
                End While

            End If
        Catch ex As Exception
            Throw
        Finally
            objsr.Dispose()
            objsr.Close()
            objsr = Nothing

            GetSQLServerDefaultBackupPath = strDefaultSQLServerBackupPath
        End Try
    End Function

    ''' <summary>
    ''' Returns the first SQLServerDefaultBackupUNCPath= value. BackupDatabase uses it as the copy
    ''' source after a fallback backup, and RestoreDatabase uses it as the staging folder.
    ''' </summary>
    Function GetSQLServerDefaultBackupUNCPath(ByVal vstrINIFile As String) As String
        Dim objsr As New System.IO.StreamReader(vstrINIFile)
        '    strDefaultSQLServerBackupUNCPath=C:\Program Files\Microsoft SQL Server\MSSQL.2\MSSQL\Backup  

        Dim strLine As String
        Dim strDefaultSQLServerBackupUNCPath As String = ""

        Try
            'If file exists
            If System.IO.File.Exists(vstrINIFile) Then


                While objsr.Peek <> -1
                    'Return data entry value
                    strLine = objsr.ReadLine
                    If strLine.Length >= 30 Then
                        If strLine.Substring(0, 30) = "SQLServerDefaultBackupUNCPath=" Then
                            strDefaultSQLServerBackupUNCPath = strLine.Substring(30)
                            Exit While
                        End If
                    End If
                End While

            End If
        Catch ex As Exception
            Throw
        Finally
            objsr.Dispose()
            objsr.Close()
            objsr = Nothing

            GetSQLServerDefaultBackupUNCPath = strDefaultSQLServerBackupUNCPath
        End Try
    End Function

    ''' <summary>
    ''' Upper-cases both names and returns, through rdb, the first database in collection order
    ''' whose name contains or is contained in vstrDatabase. "PAYROLL" matches "PAYROLL", but also
    ''' "PAYROLLTEST" if that comes first. Returns False when nothing matches or enumeration throws,
    ''' which includes SMO failing to connect.
    ''' </summary>
    Public Function GetDatabaseFromCollection(ByRef rsvr As Server, ByVal vstrDatabase As String, ByRef rdb As Database) As Boolean

        GetDatabaseFromCollection = False
        Dim db As Database
        Dim strName As String

        Try
            For Each db In rsvr.Databases
                strName = db.Name.ToString.ToUpper
                vstrDatabase = vstrDatabase.ToUpper
                If dirDebugMessages.Exists Then
                    MsgBox(strName & "," & vstrDatabase)
                End If

                If vstrDatabase.Contains(strName) Or strName.Contains(vstrDatabase) Then
                    rdb = db
                    GetDatabaseFromCollection = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            If dirDebugMessages.Exists Then
                MsgBox(ex.Message.ToString)
                MsgBox(If(ex.InnerException Is Nothing, "", ex.InnerException.Message))
            End If
            GetDatabaseFromCollection = False
        End Try

    End Function

    ''' <summary>
    ''' Starts "cmd /c net share name="folder" /unlimited" without waiting for it. Responding is
    ''' read straight after the start, so the message depends only on the new process's state at
    ''' that moment. Returns True unless starting the process throws.
    ''' </summary>
    Private Function ShareFolder(ByVal vstrShareName As String, ByVal vstrShareFolder As String) As Boolean

        Dim strMessage As String
        Dim strCommandLine As String
        Dim proc As New System.Diagnostics.Process
        Try
            strCommandLine = "/c net share " & vstrShareName & "=""" & vstrShareFolder & """ /unlimited"

            proc = System.Diagnostics.Process.Start("cmd", strCommandLine)
            If proc.Responding = False Then
                strMessage = "The " & vstrShareFolder & " could not be shared. Please share the folder manually."
                MsgBox(strMessage)
            End If
            ShareFolder = True
        Catch ex As Exception
            ShareFolder = False
        End Try


    End Function

    ''' <summary>
    ''' Shown fires after the form is first displayed, so an unattended run shows its progress bar
    ''' and label. The flag armed in Load stops a second run. Close ends the form once the operation
    ''' returns, whatever its outcome.
    ''' </summary>
    Private Sub frmBackupAndRestore_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If mblnfirsttime Then
            mblnfirsttime = False

            Select Case Me.Operation
                Case "B"
                    'Backup
                    Me.BackupStart()
                    Me.Close()
                Case "R"
                    Me.RestoreDatabase()
                    Me.Close()
            End Select

        End If

    End Sub

    Private Sub Button1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs)

        DirectoryExample.DirectoryMain("\\backupserver.example\MSSQL.2\MSSQL\Backup\")


    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub


#Region "Delay Options"
    ''' <summary>
    ''' Busy-waits for Delay seconds using DateAndTime.Timer, which counts seconds since midnight.
    ''' DoEvents on each pass keeps the form repainting and processing input. The Object variables
    ''' make the comparison late-bound. Always returns True.
    ''' </summary>
    Function TimeDelay(ByVal Delay As Double) As Boolean
        Dim I As Object
        I = Delay
        Dim End_time As Object
        End_time = DateAndTime.Timer
        Do While DateAndTime.Timer < End_time + I
            System.Windows.Forms.Application.DoEvents()
        Loop
        TimeDelay = True
    End Function

#End Region

End Class
