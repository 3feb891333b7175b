' Reads database connection settings from datafiles\payroll.ini beside the executable and opens
' the application's database connection. If the first open fails and the server looks local, it
' tries to start a stopped SQL Server service and then retries once. ConnectToDatabase and
' SQLConnectToDB both read the name, the path, the data source and the user ID in that order,
' running each read only while the previous one reported success. They pass the values to
' gobjCYRITO to open the connection. ConnectToDatabase also stores the timeout and a built
' connection string in gobjGlobalData; SQLConnectToDB reads that timeout without setting it.
' Connection failures reach an error handler that reports, tidies up and ends the process rather
' than returning.
Option Strict Off
Option Explicit On

Imports TelreNia
Imports VALRAVAN
Imports VALDEVEL
Imports IXVENOR
Imports QPAYE1819
Imports TelvaLia
Imports CyteFen
Imports BackupAndRestore
Imports BriteLix
Imports GarveRio

Partial Module modMain

    ''' <summary>
    ''' Returns True when the connection opens. When the retry path runs and the second open
    ''' succeeds, it returns whatever StartServiceIfStopped gave back. Any raised error ends the
    ''' application in the handler, so the caller never sees a failure result from here.
    ''' </summary>
    Public Function ConnectToDatabase() As Boolean

        ' Summary: This function is central to logging into a database and 
        '          prepares critial system properties for this function. 
        '
        '          Initialises and logs into a given database.  
        '          The instance of the database server, 
        '          datasource and other details are provided through an
        '          ini file called payroll.ini

        Dim blnOK As Boolean

        Dim strDatabaseName As String
        Dim strDatabasePath As String
        Dim strDatabasePassword As String
        Dim strDatabaseProvider As String
        Dim strDatasource As String
        Dim strConnectString As String
        Dim strUserID As String
        Dim strAuthentication As String
        Dim blnWindowsAuthentication As Boolean
        Dim strConnectionTimeout As String

        Dim lng_pos_of_slash As Integer
        Dim str_sql_instance As String
        Dim str_instance_name As String
        Dim msg As String

        ' Initialise variables.
        strDatabaseName = ""
        strDatabasePath = ""
        strDatabasePassword = ""
        strDatabaseProvider = ""
        strDatasource = ""
        strConnectString = ""
        ' The user ID starts as "sa" and keeps that value if GetUserID is never reached because an
        ' earlier read reported failure.
        strUserID = "sa"
        strConnectionTimeout = ""
        strAuthentication = ""
        blnWindowsAuthentication = False

        ' Every runtime error from here on jumps to the handler at the end. That includes the
        ' Err.Raise calls below and exceptions rethrown by the ini readers.
        On Error GoTo ConnectToDatabase_Error

        ' A folder named TALMEVIK DEV MSG beside the executable turns on these step-by-step
        ' message boxes. Each one blocks until it is dismissed.
        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("Get the name of the database from the INI file.")
        End If

        ' Get the database name.
        blnOK = GetDatabaseName(strDatabaseName)
        ' Replace removes ".mdf" in any letter case wherever it occurs, so "Payroll.MDF" becomes
        ' "Payroll". GetDatabaseName has already done the same strip.
        strDatabaseName = Replace(strDatabaseName, ".mdf", "", Compare:=CompareMethod.Text)

        ' Get the database path.
        If blnOK = True Then
            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                MsgBox("'Get the path of the database from the INI file.")
            End If
            ' This read and each one after it runs only if every earlier read returned True.
            blnOK = GetDatabasePath(strDatabasePath)
        End If

        ' Get datasource from ini file
        If blnOK = True Then
            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                MsgBox("Get the Data Source from the INI file.")
            End If
            blnOK = GetDataSource(strDatasource)
        End If

        ' Get user id from ini file
        If blnOK = True Then
            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                MsgBox("Get the user id from the INI file.")
            End If
            blnOK = GetUserID(strUserID, "payroll.ini", "")
        End If

        ' Connection Timeout
        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("Get Connection Timeout")
        End If
        ' Reads ConnectionTimeout from the [Database] section. When GetINIFileString reports
        ' failure, 15 is used instead; with Option Strict Off the integer is stored in the string
        ' as "15".
        If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "ConnectionTimeout", strConnectionTimeout) = True Then
        Else
            strConnectionTimeout = 15
        End If
        ' The timeout is kept globally because the connection string below and SQLConnectToDB both
        ' read it from gobjGlobalData.
        gobjGlobalData.ConnectionTimeout = strConnectionTimeout

        'Authentication 
        If GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "Authentication", strAuthentication) = True Then
            If strAuthentication.ToUpper = "WINDOWS" Then
                blnWindowsAuthentication = True
            End If
        Else
            blnWindowsAuthentication = False
        End If

        ' Connect to the database.
        blnOK = True
        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("In ConnectToDatabase - Just BEFORE logging into sql server instance to check if server has stopped.")
        End If

        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("In ConnectToDatabase - Just AFTER logging into sql server instance to check if server has stopped.")
        End If

        If blnOK Then

            strDatabasePassword = "<DB_PASSWORD>"
            strDatabaseProvider = "Microsoft.Jet.OLEDB.4.0"


            gobjCYRITO.TorteTecDatabaseType = 1

            ' Lets pending window messages be handled before the blocking connection attempt
            ' starts.
            Application.DoEvents()

            ' A folder named QTACSTOPDEADLOCK beside the executable makes a blocking notice appear
            ' before connecting.
            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\QTACSTOPDEADLOCK") Then
                MsgBox("Connecting to Database ...")
            End If

            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                MsgBox("Database Connection Parameters :- " & vbCrLf & "DatabaseName=" & strDatabaseName & vbCrLf & "DatabasePath=" & strDatabasePath & vbCrLf & "DatabasePassword=" & strDatabasePassword & vbCrLf & "DatabaseProvider=" & strDatabaseProvider & vbCrLf & "DataSource=" & strDatasource & vbCrLf & "ConnectionString=" & strConnectString & vbCrLf & "UserID=" & strUserID & vbCrLf & "ConnectionTimeout=" & gobjGlobalData.ConnectionTimeout & vbCrLf & "Authentication=" & strAuthentication)
            End If


            ' An empty user ID falls back to sa. For example, data source "MYPC\TALMEVIK", name
            ' "Payroll", an empty user and timeout 15 give
            ' "Server=MYPC\TALMEVIK;Database=Payroll;Uid=sa;Pwd=…;Connection Timeout=15" with the
            ' fixed password.
            If strUserID = "" Then
                gobjGlobalData.ConnectionString = "Server=" & strDatasource & ";Database=" & strDatabaseName & ";Uid=sa;Pwd=<DB_PASSWORD>;Connection Timeout=" & gobjGlobalData.ConnectionTimeout
            Else
                gobjGlobalData.ConnectionString = "Server=" & strDatasource & ";Database=" & strDatabaseName & ";Uid=" & strUserID & ";Pwd=<DB_PASSWORD>;Connection Timeout=" & gobjGlobalData.ConnectionTimeout
            End If

            If blnWindowsAuthentication Then
                ' Integrated security is appended after Uid and Pwd, so those values stay in the
                ' string.
                gobjGlobalData.ConnectionString = gobjGlobalData.ConnectionString & ";Integrated Security=SSPI"
            End If


            ' The open is given the separate values rather than gobjGlobalData.ConnectionString.
            ' On failure there is one recovery attempt, then a second open.
            If gobjCYRITO.TorteTecOpenConnection(strDatabaseName, strDatabasePath, strDatabasePassword, strDatabaseProvider, strDatasource, strConnectString, strUserID, gobjGlobalData.ConnectionTimeout, blnWindowsAuthentication) = False Then

                ' If the database when trying to connect stops,
                ' first check if it is this database, if so work out if it is running off the local machine. The instance will start with the local machine name. Eg <MACHINENAME>\TALMEVIK
                str_sql_instance = strDatasource
                ' A data source counts as local when it is the machine name, ".", "(local)",
                ' anything containing "LOCAL" in any case, or MACHINE\TALMEVIK. Only then is a
                ' service start tried before the second open.
                If str_sql_instance.ToUpper = System.Environment.MachineName.ToUpper Or str_sql_instance.ToUpper = "(LOCAL)" Or str_sql_instance.ToUpper.Contains("LOCAL") Or str_sql_instance.ToUpper = "." Or str_sql_instance.ToUpper = System.Environment.MachineName.ToUpper & "\TALMEVIK" Then
                    ' A bare machine name means the default instance, whose Windows service is
                    ' MSSQLSERVER. A named instance runs as MSSQL$ plus its name, so
                    ' "MYPC\TALMEVIK" gives "MSSQL$TALMEVIK".
                    If str_sql_instance.ToUpper = System.Environment.MachineName.ToUpper Then
                        str_sql_instance = "MSSQLSERVER"
                    Else
                        ' A local data source without a backslash, such as "." or "(local)", is
                        ' the default instance.
                        If strDatasource.Contains("\") Then
                            lng_pos_of_slash = strDatasource.IndexOf("\")
                            str_instance_name = strDatasource.Substring(lng_pos_of_slash + 1)
                            str_sql_instance = "MSSQL$" & str_instance_name
                        Else
                            str_sql_instance = "MSSQLSERVER"
                        End If
                    End If


                    ' The service result goes into blnOK and becomes the return value if the
                    ' second open succeeds.
                    blnOK = StartServiceIfStopped(str_sql_instance)

                End If

                ' Try to connect
                If gobjCYRITO.TorteTecOpenConnection(strDatabaseName, strDatabasePath, strDatabasePassword, strDatabaseProvider, strDatasource, strConnectString, strUserID, gobjGlobalData.ConnectionTimeout, blnWindowsAuthentication) = False Then
                    ' The second open runs whether or not a service start was attempted. This
                    ' custom error number is the one the handler recognises so it can offer help
                    ' before ending.
                    Err.Raise(vbObjectError + 513, "modMain.ConnectToDatabase", "Can't connect to database: " & strDatabasePath & strDatabaseName)
                End If
            End If
        Else
            Err.Raise(vbObjectError + 513, "modMain.ConnectToDatabase", "Can't open " & My.Application.Info.DirectoryPath & "\payroll.ini")
        End If

        ' Only reached when no error was raised on the way here.
        ConnectToDatabase = blnOK

        Exit Function
' Runs for every error raised in this function, and both of its paths finish by calling Tidyup and
' ending the process.
ConnectToDatabase_Error:

        Dim objErrObject As ErrObject
        objErrObject = Err()

        If Not Err.Description.Contains("") Then
            ' Ignore.
        End If
        ' A Source equal to the application name, in any case, is replaced with the routine name
        ' so the message shows where the failure happened.
        If (UCase(objErrObject.Source) = "GALNETEC") Then
            objErrObject.Source = "modMain.ConnectToDatabase"
        End If

        ' The custom connection error gets a Yes/No prompt. Answering Yes opens a help document
        ' through ShellExecute before the application tidies up and ends. Any other error falls
        ' through to DisplayErrorMessage.
        If (Err.Number() = vbObjectError + 513) Then
            msg = "modMain.ConnectToDatabase Can't connect to database: " & strDatabasePath & strDatabaseName & vbCrLf & vbCrLf & "Do you wish to view a webpage for help resolving this error message."
            Dim answer As Integer
            answer = MsgBox(msg, MsgBoxStyle.YesNo, gobjGlobalData.ApplicationTitle)
            If answer = vbYes Then
                ' The new form only supplies a window handle for ShellExecute.
                Dim frm As New frmHMRC
                ShellExecute(frm.Handle.ToInt32, "open", "http://www.payrollhelp.example/support/articles/Cant-connect-to-database.pdf", vbNullString, "", 0)
                frm = Nothing
            End If

            Tidyup()
            End 'or exit application
        End If

        objErrObject = Nothing

        ' Errors other than the custom connection error are shown by DisplayErrorMessage before
        ' the same tidy-up and end.
        DisplayErrorMessage(Err())

        Tidyup()
        End 'or exit application
    End Function

    ''' <summary>
    ''' Follows the same read order as ConnectToDatabase but does not read ConnectionTimeout or
    ''' Authentication. It takes the timeout already in gobjGlobalData, opens through
    ''' OpenSQLConnection with Windows authentication off, and ends the application on any error.
    ''' </summary>
    Public Function SQLConnectToDB() As Boolean

        ' Summary: This function initialises and logs into the given sqlserverinstance. 
        '          The instance of the database server, 
        '          datasource and other details are provided through an
        '          ini file called payroll.ini

        Dim blnOK As Boolean
        Dim strDatabaseName As String
        Dim strDatabasePath As String
        Dim strDatabasePassword As String
        Dim strDatabaseProvider As String
        Dim strDatasource As String
        Dim strConnectString As String
        Dim strUserID As String

        Dim lng_pos_of_slash As Integer
        Dim str_sql_instance As String
        Dim str_instance_name As String


        ' Initialise variables.
        strDatabaseName = ""
        strDatabasePath = ""
        strDatabasePassword = ""
        strDatabaseProvider = ""
        strDatasource = ""
        strConnectString = ""
        strUserID = "sa"

        ' The label name matches the one in ConnectToDatabase, but On Error only targets labels in
        ' the same procedure, so this points to the handler below.
        On Error GoTo ConnectToDatabase_Error

        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("Get the name of the database from the INI file.")
        End If
        ' Get the database name.
        blnOK = GetDatabaseName(strDatabaseName)
        strDatabaseName = Replace(strDatabaseName, ".mdf", "", Compare:=CompareMethod.Text)

        ' Get the database path.
        If blnOK = True Then
            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                MsgBox("'Get the path of the database from the INI file.")
            End If
            blnOK = GetDatabasePath(strDatabasePath)
        End If

        ' Get datasource from ini file
        If blnOK = True Then
            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                MsgBox("Get the Data Source from the INI file.")
            End If
            blnOK = GetDataSource(strDatasource)
        End If

        ' Get user id from ini file
        If blnOK = True Then
            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                MsgBox("Get the user id from the INI file.")
            End If
            blnOK = GetUserID(strUserID, "payroll.ini", "")
        End If

        ' Connect to the database.
        blnOK = True
        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("In ConnectToDatabase - Just BEFORE logging into sql server instance to check if server has stopped.")
        End If

        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("In ConnectToDatabase - Just AFTER logging into sql server instance to check if server has stopped.")
        End If


        If blnOK Then

            strDatabasePassword = "<DB_PASSWORD>"
            strDatabaseProvider = "Microsoft.Jet.OLEDB.4.0"
            gobjCYRITO.TorteTecDatabaseType = 1

            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
                MsgBox("Database Connection Parameters :- " & vbCrLf & "DatabaseName=" & strDatabaseName & vbCrLf & "DatabasePath=" & strDatabasePath & vbCrLf & "DatabasePassword=" & strDatabasePassword & vbCrLf & "DatabaseProvider=" & strDatabaseProvider & vbCrLf & "DataSource=" & strDatasource & vbCrLf & "ConnectionString=" & strConnectString & vbCrLf & "UserID=" & strUserID & vbCrLf & "ConnectionTimeout=" & gobjGlobalData.ConnectionTimeout)
            End If

            ' No connection string is built here; the open is given the individual values.
            If gobjCYRITO.OpenSQLConnection(strDatabaseName, strDatabasePath, strDatabasePassword, strDatabaseProvider, strDatasource, strConnectString, strUserID, gobjGlobalData.ConnectionTimeout, False) = False Then

                ' If the database when trying to connect stops,
                ' first check if it is this database, if so work out if it is running off the local machine. The instance will start with the local machine name. Eg <MACHINENAME>\TALMEVIK
                str_sql_instance = strDatasource
                ' Only four data sources count as local here: the machine name, "(local)", "local"
                ' and ".", all compared in upper case. Each of them maps to MSSQLSERVER, because
                ' none contains a backslash.
                If str_sql_instance.ToUpper = System.Environment.MachineName.ToUpper Or str_sql_instance.ToUpper = "(LOCAL)" Or str_sql_instance.ToUpper = "LOCAL" Or str_sql_instance.ToUpper = "." Then

                    If str_sql_instance.ToUpper = System.Environment.MachineName.ToUpper Then
                        str_sql_instance = "MSSQLSERVER"
                    Else
                        If strDatasource.Contains("\") Then
                            lng_pos_of_slash = strDatasource.IndexOf("\")
                            str_instance_name = strDatasource.Substring(lng_pos_of_slash + 1)
                            str_sql_instance = "MSSQL$" & str_instance_name
                        Else
                            str_sql_instance = "MSSQLSERVER"
                        End If
                    End If

                    ' As above, the service result becomes the return value if the retry succeeds.
                    blnOK = StartServiceIfStopped(str_sql_instance)

                End If

                ' Try to connect
                If gobjCYRITO.OpenSQLConnection(strDatabaseName, strDatabasePath, strDatabasePassword, strDatabaseProvider, strDatasource, strConnectString, strUserID, gobjGlobalData.ConnectionTimeout, False) = False Then
                    ' Reaching this raise sends control to the handler, which ends the
                    ' application.
                    Err.Raise(vbObjectError + 513, "modMain.SQLConnectToDB", "Can't connect to database: " & strDatabasePath & strDatabaseName)
                End If
            End If
        Else
            Err.Raise(vbObjectError + 513, "modMain.SQLConnectToDB", "Can't open " & My.Application.Info.DirectoryPath & "\payroll.ini")
        End If

        SQLConnectToDB = blnOK

        Exit Function
' Unlike the handler in ConnectToDatabase, this one gives the custom connection error no special
' prompt. Every error goes straight to DisplayErrorMessage before Tidyup and End.
ConnectToDatabase_Error:

        Dim objErrObject As ErrObject
        objErrObject = Err()

        If Not Err.Description.Contains("") Then
            ' Ignore.
        End If
        If (UCase(objErrObject.Source) = "GALNETEC") Then
            objErrObject.Source = "modMain.SQLConnectToDB"
        End If
        objErrObject = Nothing
        DisplayErrorMessage(Err())

        Tidyup()
        End 'or exit application
    End Function


    ''' <summary>
    ''' Joins the path and the name with no separator, so the path must end with a backslash. For
    ''' example, "C:\Data\" and "Payroll" give "C:\Data\Payroll", with ".mdf" already removed by
    ''' GetDatabaseName.
    ''' </summary>
    Function GetDatabaseFileSpec(ByRef rstrFileSpec As String) As Boolean

        Dim blnFunctionOK As Boolean
        Dim strDatabaseName As String
        Dim strDatabasePath As String

        ' Initialise.
        strDatabasePath = ""
        strDatabaseName = ""

        On Error GoTo GetDatabaseFileSpec_Error

        ' The result stays False unless both reads return True. An exception rethrown by either
        ' reader is shown by the handler, and the function then returns its default of False.
        blnFunctionOK = False
        rstrFileSpec = ""

        If GetDatabasePath(strDatabasePath) Then

            If GetDatabaseName(strDatabaseName) Then

                rstrFileSpec = strDatabasePath & strDatabaseName
                blnFunctionOK = True
            End If
        End If

        GetDatabaseFileSpec = blnFunctionOK

        Exit Function

GetDatabaseFileSpec_Error:

        Dim objErrObject As ErrObject
        objErrObject = Err()


        If (UCase(objErrObject.Source) = "GALNETEC") Then
            objErrObject.Source = "modMain.GetDatabaseFileSpec"
        End If

        DisplayErrorMessage(Err())
        objErrObject = Nothing
        Exit Function

    End Function

    ''' <summary>
    ''' Returns the text after the first line that begins exactly with "Databasepath=", matched
    ''' case-sensitively. When no line matches, the path is "" and the function still returns True.
    ''' </summary>
    Function GetDatabasePath(ByRef rstrDatabasePath As String) As Boolean

        Dim objReadStream As System.IO.StreamReader
        Dim strBuffer As String
        Dim strDatabasePath As String

        strDatabasePath = ""

        ' The reader is opened before the existence check and outside the Try. A missing file
        ' therefore throws here, Finally does not run, and the exception goes to the caller's
        ' error handler.
        objReadStream = New System.IO.StreamReader(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini")
        Try

            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini") Then 'Checks that the file is in the directory.
                Do While objReadStream.Peek <> -1
                    strBuffer = objReadStream.ReadLine()
                    ' Lines shorter than the 13-character key are skipped so that Substring(0, 13)
                    ' cannot throw.
                    If strBuffer.Length >= 13 Then
                        If strBuffer.Substring(0, 13) = "Databasepath=" Then
                            strDatabasePath = strBuffer.Substring(13)
                            ' The first matching line wins, and later duplicates are ignored.
                            Exit Do
                        End If
                    End If
                Loop


            End If
        Catch ex As Exception
            Throw

        Finally
            objReadStream.Dispose()
            objReadStream.Close()
            objReadStream = Nothing

            ' The output and the True result are set in Finally. They are assigned even while a
            ' rethrown exception is leaving, but the caller then receives the exception instead.
            rstrDatabasePath = strDatabasePath
            GetDatabasePath = True
        End Try


    End Function

    ''' <summary>
    ''' Same scan as GetDatabasePath, using the case-sensitive key "DatabaseName=". It also strips
    ''' ".mdf" in any case, so "DatabaseName=Payroll.mdf" yields "Payroll".
    ''' </summary>
    Function GetDatabaseName(ByRef rstrDatabaseName As String) As Boolean


        Dim objReadStream As System.IO.StreamReader
        Dim strBuffer As String
        Dim strDatabaseName As String

        strDatabaseName = ""

        ' As in GetDatabasePath, a missing file throws here, before the Try is entered.
        objReadStream = New System.IO.StreamReader(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini")
        Try

            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini") Then
                Do While objReadStream.Peek <> -1
                    strBuffer = objReadStream.ReadLine()
                    If strBuffer.Length >= 13 Then
                        If strBuffer.Substring(0, 13) = "DatabaseName=" Then
                            strDatabaseName = strBuffer.Substring(13)
                            strDatabaseName = Replace(strDatabaseName, ".mdf", "", Compare:=CompareMethod.Text)
                            Exit Do
                        End If
                    End If
                Loop


            End If
        Catch ex As Exception
            Throw

        Finally
            objReadStream.Dispose()
            objReadStream.Close()
            objReadStream = Nothing

            rstrDatabaseName = strDatabaseName
            GetDatabaseName = True
        End Try


    End Function


    ''' <summary>
    ''' Scans for the first line beginning exactly with "Datasource=", an 11-character key, and
    ''' returns the rest of that line.
    ''' </summary>
    Function GetDataSource(ByRef rstrDataSource As String) As Boolean

        Dim objReadStream As System.IO.StreamReader
        Dim strBuffer As String
        Dim strDataSource As String


        strDataSource = ""
        objReadStream = Nothing

        Try
            ' The existence check comes before the reader is opened. A missing file therefore
            ' yields "" and a True result instead of an exception.
            If (System.IO.File.Exists(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini")) Then
                objReadStream = New System.IO.StreamReader(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini")
                Do While objReadStream.Peek <> -1
                    strBuffer = objReadStream.ReadLine()
                    If (strBuffer.Length >= 11) Then
                        If (strBuffer.Substring(0, 11) = "Datasource=") Then
                            strDataSource = strBuffer.Substring(11)
                            Exit Do
                        End If
                    End If
                Loop
            End If

        Catch ex As Exception
            Throw
        Finally
            ' The reader is only disposed if it was opened, which does not happen when the file is
            ' missing.
            If objReadStream IsNot Nothing Then
                objReadStream.Dispose()
                objReadStream.Close()
            End If
            objReadStream = Nothing

            rstrDataSource = strDataSource

            GetDataSource = True
        End Try
    End Function

    Public Function GetConnectString(ByRef rstrConnectstring As String) As Boolean

    End Function

End Module
