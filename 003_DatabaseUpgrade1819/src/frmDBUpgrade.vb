' Upgrades a SQL Server database from a Windows form: on load it shows the file version of
' DatabaseUpgrade1819.dll as the target version, and once the form is shown it runs the upgrade.
' The upgrade reads the server, database and user ID from datafiles\payroll.ini and connects with
' SQL Server authentication, falling back to Windows authentication. UpdateSQL then runs a fixed
' sequence: update tables, drop and recreate prefixed functions, drop and recreate views, drop
' stored procedures, create indexes, recreate procedures and stamp the version into
' tblConfiguration. Load must run before the upgrade because it sets the debug-message directory
' that each stage checks before showing a message box.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.SqlClient

Public Class frmDBUpgrade

    ''' <summary>
    ''' Chooses which catalog query GetProcedures runs, and so which kind of database object
    ''' UpdateSQL drops.
    ''' </summary>
    Public Enum enmProcedureType As Integer
        TypeStoredProcedure = 1
        TypeView = 2
        TypeFunction = 3
    End Enum


    ''' <summary>
    ''' The file version of this DLL is both the version shown to the user and the version written
    ''' to tblConfiguration.
    ''' </summary>
    Private Const gstr_DATABASE_DLL As String = "DatabaseUpgrade1819.dll"
    ''' <summary>
    ''' Used as the Connection Timeout value in both connection strings; SqlClient reads that value
    ''' in seconds.
    ''' </summary>
    Private Const gint_CONNECTION_TIMEOUT As Integer = 2000


    ''' <summary>
    ''' When this directory exists beside the executable, each upgrade stage shows a message box
    ''' saying what it is about to do; otherwise the stages run silently.
    ''' </summary>
    Private mdirDebugMessages As DirectoryInfo
    Private mblnFirstTime As Boolean

    Private Sub frmDBUpgrade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim strDllLocation As String
            Dim strMsg As String
            Dim objFVI As FileVersionInfo
            Dim strVersion As String

            strDllLocation = My.Application.Info.DirectoryPath
            ' Set before anything else so that later calls to mdirDebugMessages.Exists have an
            ' object to query, even if reading the version below fails.
            mdirDebugMessages = New DirectoryInfo(strDllLocation & _
                                                  "\talmevik dev msg")

            'Retrieve the dll file version in order to display this information on a message to the user.
            strDllLocation = My.Application.Info.DirectoryPath & "\" & gstr_DATABASE_DLL
            ' GetVersionInfo throws if the DLL is missing; the Catch then shows the error and the
            ' label keeps its designer text.
            objFVI = FileVersionInfo.GetVersionInfo(strDllLocation)
            strVersion = objFVI.FileVersion

            strMsg = "The Database requires updating to version " & strVersion & "."
            Me.lblUpgradeMessage.Text = strMsg

            mblnFirstTime = True

        Catch ex As Exception
            DisplayError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    'This UpgradeDatabase function updates the database tables, views and functions.
    Private Sub UpgradeDatabase()

        Dim cnn As SqlConnection
        Dim strDBININame As String
        Dim strServerNameFromINIFile As String
        Dim strDatabaseNameFromINIFile As String
        Dim strUserID As String
        Dim blnConnectionSucceeded As Boolean

        cnn = New SqlConnection
        strDBININame = System.AppDomain.CurrentDomain.BaseDirectory & _
                      "datafiles\payroll.ini"
        strUserID = "sa"

        blnConnectionSucceeded = True
        Try
            'If the database ini file exists Then
            If File.Exists(strDBININame) Then
                'Retrieve the server name from the ini file
                strServerNameFromINIFile = GetServerNameFromINIFile(strDBININame)

                'Retrieve the database name from the ini file
                strDatabaseNameFromINIFile = GetDatabaseNameFromINIFile(strDBININame)

                'Retrieve the user id from the ini file
                Call GetUserID(strUserID, strDBININame)
                ' GetUserID always clears its ByRef argument first, so without this check a
                ' missing UserID key would leave the ID empty instead of "sa".
                If strUserID = "" Then
                    'No user ID in the ini file so try using the default
                    strUserID = "sa"
                End If


                'Attempt first to connect using SQL Server authentification
                'If connection not succesfull then try to connect using Windows authentication.
                If Connect(cnn, True, strServerNameFromINIFile, strDatabaseNameFromINIFile, strUserID) Then

                    If (mdirDebugMessages.Exists) Then
                        MsgBox("Attempting to connect using SQL Server Authentication")
                    End If

                    'Connected - so update the database
                    UpdateSQL(cnn)

                Else
                    If (mdirDebugMessages.Exists) Then
                        MsgBox("SQL Server Authentication connection failed. " & _
                               "Now attempting to connect using Windows Authentication.")
                    End If

                    'Attempt to update the SQL database using Windows Authentication
                    If Connect(cnn, False, strServerNameFromINIFile, strDatabaseNameFromINIFile, strUserID) Then

                        'Connected - so update the database
                        UpdateSQL(cnn)

                    Else
                        'Could not update SQL db with either type of authentication.  
                        'Must terminate upgrade.

                        MsgBox("The Database upgrade could not be performed because the" & _
                               " connection to the database: " & strDatabaseNameFromINIFile & _
                               " on server: " & strServerNameFromINIFile & " failed.")

                    End If
                End If

                ' cnn is created at the top of the method and is never set to Nothing, so this
                ' check always passes and the connection is closed whichever branch ran.
                If (cnn Is Nothing) = False Then
                    cnn.Close()
                End If

                ' The form is hidden only on the path where the ini file was found; when the file
                ' is missing it stays visible after the message.
                Me.Hide()
            Else
                'The database ini file does not exist - so terminate the upgrade.
                MsgBox("The Database upgrade could not be performed." & _
                                vbCrLf & vbCrLf & _
                                strDBININame & " does not exist." & _
                                vbCrLf & vbCrLf & _
                                "Please restore this file before attempting to upgrade the database.")
            End If


        Catch ex As Exception
            DisplayError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when Open succeeds. Any exception, such as a bad login or an unknown
    ''' server, is swallowed and reported as False, so callers cannot tell why the attempt failed.
    ''' </summary>
    Public Function Connect(ByRef rcnn As SqlClient.SqlConnection, ByVal vblnUseSQLServerAuthentication As Boolean, ByVal vstrDataSource As String, _
                              ByVal vstrDatabase As String, ByVal vstrUserID As String) As Boolean
        Dim strConnectionString As String = ""
        Dim strPassword As String = ""
        Dim blnResult As Boolean = False

        ' Ticket #12265 - Use an awkward hard-coded password so that the client does not need to add any user account
        strPassword = "<password>"
        Try
            ' An empty user ID falls back to "sa", matching the default used by UpgradeDatabase.
            If vstrUserID = "" Then
                vstrUserID = "sa"
            End If

            With rcnn
                ' Ticket #12265 - This client can use two different connection strings... using SQL Auth or using Windows Authentication
                If vblnUseSQLServerAuthentication Then
                    ' SQL authentication sends the user ID and password with
                    ' Trusted_Connection=False; the Windows branch omits both credentials and sets
                    ' Trusted_Connection=True.
                    strConnectionString = ("Data Source=" & vstrDataSource & ";Initial Catalog=" & vstrDatabase & ";User Id=" & vstrUserID & ";Password=" & strPassword _
                        & ";Trusted_Connection=False;Connection Timeout=" & gint_CONNECTION_TIMEOUT)
                Else
                    strConnectionString = ("Data Source=" & vstrDataSource & ";Initial Catalog=" & vstrDatabase _
                        & ";Trusted_Connection=True;Connection Timeout=" & gint_CONNECTION_TIMEOUT)
                End If

                rcnn.ConnectionString = strConnectionString
                rcnn.Open()
                blnResult = True
            End With
        Catch ex As Exception
            blnResult = False
        Finally
            Connect = blnResult
        End Try
    End Function

    ''' <summary>
    ''' The steps run in a fixed order: tables first, then each kind of object is dropped before it
    ''' is recreated, so that the CREATE statements do not collide with existing objects. Indexes
    ''' come after the views and before the stored procedures. Any exception stops the remaining
    ''' steps and is shown, but the function still returns True.
    ''' </summary>
    Public Function UpdateSQL(ByVal vcnn As SqlClient.SqlConnection) As Boolean

        Dim strDLLLocation As String
        Dim strDLLName As String
        Dim strMajorVer As String
        Dim strMinorVer As String
        Dim lngFeatureSet As Long
        Dim strVersion As String
        Dim strFullPath As String
        Dim strDBVersion As String = ""
        Dim cmm As SqlCommand
        Dim dtrVersionInfo As SqlDataReader
        Dim strSQL As String
        Dim strTableName As String = ""
        Dim strFunctionName As String = ""
        Dim strSprocName As String = ""
        Dim fvi As FileVersionInfo
        Dim strDDLBuild As String
        Dim strDDLPrivate As String
        Dim drdProcedureRow As DataRow
        Dim dtbProcedures As DataTable

        cmm = vcnn.CreateCommand()
        Try

            cmm.CommandType = CommandType.Text

            'Get the location of the dll. This is where the version file resides.
            strDLLLocation = My.Application.Info.DirectoryPath
            strDLLName = My.Application.Info.ProductName
            strDLLName = strDLLLocation & "\DatabaseUpgrade1819.dll"

            'Get the file version
            fvi = FileVersionInfo.GetVersionInfo(strDLLName)
            ' This value is replaced below by a string built from the four numeric parts, so the
            ' version comes from the parts and not from the FileVersion text.
            strVersion = fvi.FileVersion()

            strMajorVer = CStr(fvi.FileMajorPart)
            strMinorVer = CStr(fvi.FileMinorPart)
            strDDLPrivate = CStr(fvi.FilePrivatePart)
            strDDLBuild = CStr(fvi.FileBuildPart)

            strVersion = strMajorVer & "." & _
                        strMinorVer & "." & _
                        strDDLBuild & "." & _
                        strDDLPrivate

            strFullPath = System.AppDomain.CurrentDomain.BaseDirectory

            prgBar.Visible = True
            ' With Minimum at 1, every Value set later in this method must lie between 1 and 100.
            prgBar.Minimum = 1
            prgBar.Maximum = 100

            'Update the dictionary(Add new tables /columns)
            If (mdirDebugMessages.Exists) Then
                MsgBox("Updating Tables")
            End If
            ' Tables are updated first, because the views, functions and procedures created later
            ' may refer to new columns.
            UpdateTables(vcnn, strMajorVer, strMinorVer)

            strSQL = " select strVersion,lngEnumFeatureSet from tblConfiguration"
            cmm.CommandText = strSQL
            ' If tblConfiguration has several rows, the loop keeps the values from the last row
            ' read. GetInt32 expects lngEnumFeatureSet to be an int column.
            dtrVersionInfo = cmm.ExecuteReader()
            While dtrVersionInfo.Read
                strDBVersion = dtrVersionInfo.GetString(0)
                lngFeatureSet = dtrVersionInfo.GetInt32(1)
            End While
            dtrVersionInfo.Close()
            prgBar.Value = 10
            Refresh()

            If (mdirDebugMessages.Exists) Then
                MsgBox("Deleting  Functions")
            End If

            'Delete the existing functions
            dtbProcedures = New DataTable
            ' Routines are listed by SPECIFIC_NAME. Only names starting with "fn" or "qry" are
            ' dropped, so other functions in the database survive the upgrade.
            If (GetProcedures(vcnn, dtbProcedures, enmProcedureType.TypeFunction)) Then
                For Each drdProcedureRow In dtbProcedures.Rows
                    strFunctionName = drdProcedureRow("SPECIFIC_NAME").ToString()
                    ' The name is wrapped in brackets with any "]" doubled, so names containing
                    ' spaces or brackets still form a valid identifier.
                    strSQL = "DROP FUNCTION [" & strFunctionName.Replace("]", "]]") & "]"
                    If (strFunctionName.Substring(0, 2) = "fn") Or _
                       (strFunctionName.Substring(0, 3) = "qry") Then
                        cmm.CommandText = strSQL
                        cmm.ExecuteNonQuery()
                    End If
                Next
            End If
            prgBar.Value = 20

            'Update the database with functions
            If (mdirDebugMessages.Exists) Then
                MsgBox("Creating  Functions")
            End If
            CreateFunctions(vcnn)
            CreateFunctionsNewStandard(vcnn)

            prgBar.Value = 28

            'Update the database with views
            If (mdirDebugMessages.Exists) Then
                MsgBox("Deleting Views")
            End If

            dtbProcedures = New DataTable
            ' The views catalog has no SPECIFIC_NAME, so view names come from TABLE_NAME. Only
            ' names starting with "vw" or "qry" are dropped.
            If (GetProcedures(vcnn, dtbProcedures, enmProcedureType.TypeView)) Then
                For Each drdProcedureRow In dtbProcedures.Rows
                    strTableName = drdProcedureRow("TABLE_NAME").ToString()
                    strSQL = "DROP VIEW [" & strTableName.Replace("]", "]]") & "]"
                    If (strTableName.Substring(0, 2) = "vw") Or _
                       (strTableName.Substring(0, 3) = "qry") Then
                        cmm.CommandText = strSQL
                        cmm.ExecuteNonQuery()
                    End If
                Next
            End If

            prgBar.Value = 35

            If (mdirDebugMessages.Exists) Then
                MsgBox("Updating Views")
            End If
            CreateViews(vcnn)
            CreateViewsNewStandard(vcnn)

            prgBar.Value = 45

            'Update the database with stored procedures
            If (mdirDebugMessages.Exists) Then
                MsgBox("Deleting Stored Procedures")
            End If

            dtbProcedures = New DataTable
            ' Procedures whose names start with "sp", "usp" or "qry" are dropped; all three groups
            ' are recreated by the three Create calls after the indexes.
            If (GetProcedures(vcnn, dtbProcedures, enmProcedureType.TypeStoredProcedure)) Then
                For Each drdProcedureRow In dtbProcedures.Rows
                    strSprocName = drdProcedureRow("SPECIFIC_NAME").ToString()
                    strSQL = "DROP PROCEDURE [" & strSprocName.Replace("]", "]]") & "]"
                    If (strSprocName.Substring(0, 2) = "sp") Or _
                       (strSprocName.Substring(0, 3) = "usp") Or _
                       (strSprocName.Substring(0, 3) = "qry") Then
                        cmm.CommandText = strSQL
                        cmm.ExecuteNonQuery()
                    End If
                Next
            End If

            prgBar.Value = 55


            If (mdirDebugMessages.Exists) Then
                MsgBox("Creating Indexes")
            End If
            ' These two assignments follow each other with no work in between, so the bar jumps
            ' straight from 55 to 80 before the indexes are created.
            prgBar.Value = 72
            prgBar.Value = 80

            CreateIndexes(vcnn)

            prgBar.Value = 87

            If (mdirDebugMessages.Exists) Then
                MsgBox("Creating Stored Procedures")
            End If

            CreateStoredProcedures(vcnn)
            CreateStoredProceduresNewStandard(vcnn)
            CreatePortalStoredProcedures(vcnn)

            prgBar.Value = 95

            'Update the version number
            If (mdirDebugMessages.Exists) Then
                MsgBox("Updating Database Version")
            End If

            If strVersion.EndsWith(".0") Then
                strVersion = strVersion.Substring(0, (Len(strVersion) - 2))
            End If

            ' The UPDATE has no WHERE clause, so every row of tblConfiguration receives the new
            ' version. The value is passed as a parameter rather than joined into the SQL text.
            strSQL = "update tblConfiguration " & _
                     "set strVersion = @strVersion"
            cmm.CommandText = strSQL
            cmm.Parameters.AddWithValue("@strVersion", strVersion)
            cmm.ExecuteNonQuery()

            prgBar.Value = 100

        Catch ex As Exception
            DisplayError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
        End Try

        Return True

    End Function
    ''' <summary>
    ''' Fills the caller's table with rows from the INFORMATION_SCHEMA views. It returns False when
    ''' no rows come back; an exception is swallowed and leaves the result True with whatever rows
    ''' were loaded.
    ''' </summary>
    Public Function GetProcedures(ByVal vcnn As SqlClient.SqlConnection, ByRef rdtProcedures As DataTable, _
                                   ByVal venmProcedureType As enmProcedureType) As Boolean
        Dim blnResult As Boolean = True
        Dim cmm As SqlClient.SqlCommand
        Dim strSQL As String = ""

        cmm = vcnn.CreateCommand()

        Try
            'Retrieve the functions
            Select Case venmProcedureType

                Case enmProcedureType.TypeFunction
                    strSQL = "select * from information_schema.routines where routine_type = 'FUNCTION'"

                Case enmProcedureType.TypeStoredProcedure
                    strSQL = "select * from information_schema.routines where routine_type = 'PROCEDURE'"

                Case enmProcedureType.TypeView
                    strSQL = "select * from information_schema.views"

            End Select
            cmm.CommandText = strSQL
            cmm.Connection = vcnn
            ' Load consumes the reader and adds its rows to the table; callers pass a new
            ' DataTable each time so rows from an earlier query do not mix in.
            rdtProcedures.Load(cmm.ExecuteReader())

            If rdtProcedures.Rows.Count = 0 Then
                'If coulnt find any procedure return false.  This means a login failure.
                blnResult = False
            End If


        Catch ex As Exception

        Finally
            GetProcedures = blnResult
        End Try

    End Function


    ''' <summary>
    ''' Reads the file line by line and stops at the first line that starts exactly with
    ''' "DatabaseName=" (case-sensitive, no leading spaces allowed). It returns an empty string when
    ''' the file or the key is missing.
    ''' </summary>
    Public Function GetDatabaseNameFromINIFile(ByVal vstrINIFile As String) As String
        Dim sr As StreamReader
        Dim strLine As String
        Dim strDatabaseName As String = ""

        Try
            If File.Exists(vstrINIFile) Then

                sr = New StreamReader(vstrINIFile)
                Do While sr.Peek() <> -1
                    strLine = sr.ReadLine()
                    If strLine.Length >= 13 Then
                        If strLine.Substring(0, 13) = "DatabaseName=" Then
                            strDatabaseName = strLine.Substring(13)
                            ' The removal ignores case, so "DatabaseName=Payroll.MDF" yields
                            ' "Payroll"; ".mdf" is removed wherever it appears in the value, not
                            ' only at the end.
                            strDatabaseName = Replace(strDatabaseName, ".mdf", "", Compare:=CompareMethod.Text)
                            Exit Do
                        End If
                    End If
                Loop

            End If
        Catch ex As Exception
            DisplayError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally
            GetDatabaseNameFromINIFile = strDatabaseName
        End Try

    End Function

    ''' <summary>
    ''' Works like GetDatabaseNameFromINIFile with the 11-character key "Datasource="; the value
    ''' after it is returned unchanged, for example "Datasource=SRV01\SQL" gives "SRV01\SQL".
    ''' </summary>
    Public Function GetServerNameFromINIFile(ByVal vstrINIFile As String) As String
        Dim sr As StreamReader
        Dim strLine As String
        Dim strServerName As String = ""


        Try
            If File.Exists(vstrINIFile) Then

                sr = New StreamReader(vstrINIFile)
                Do While sr.Peek() <> -1
                    strLine = sr.ReadLine()
                    If strLine.Length >= 11 Then
                        If strLine.Substring(0, 11) = "Datasource=" Then
                            strServerName = strLine.Substring(11)
                            Exit Do
                        End If
                    End If
                Loop

            End If
        Catch ex As Exception
            DisplayError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally
            GetServerNameFromINIFile = strServerName
        End Try
    End Function

    ''' <summary>
    ''' Always clears rstrUserID first, then fills it from the UserID key. Location and file name
    ''' are simply joined, so UpgradeDatabase passes the full path as the name and leaves the
    ''' location empty.
    ''' </summary>
    Public Function GetUserID(ByRef rstrUserID As String, _
                          Optional ByVal vstrINIFileName As String = "", _
                          Optional ByVal vstrINIFileLocation As String = "") As Boolean

        Dim blnSuccess As Boolean = False
        Dim strOutput As String = ""

        rstrUserID = ""

        Try
            If GetINIFileString(vstrINIFileLocation & vstrINIFileName, _
                                "Database", _
                                "UserID", _
                                strOutput) Then

                rstrUserID = strOutput
                blnSuccess = True
            End If
        Catch ex As Exception
            DisplayError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            GetUserID = blnSuccess
        End Try

    End Function

    'This method reads through an ini file to extract the value of KeyName.
    Public Function GetINIFileString(ByVal vstrFileName As String, _
                                    ByVal vstrSectionName As String, _
                                    ByVal vstrKeyName As String, _
                                    ByRef rstrReturn As String) As Boolean
        Dim blnSuccess As Boolean
        Dim srReadFile As StreamReader
        Dim strLine As String
        Dim lngKeyNameLength As Integer = 0

        ' The reader is opened before the Try block, so a missing file raises to the caller
        ' instead of reaching this method's handler.
        srReadFile = New StreamReader(vstrFileName)

        ' Appending "=" stops a key from matching a longer key with the same start; for example,
        ' "UserID=" does not match a line such as "UserIDs=x".
        vstrKeyName = vstrKeyName & "="
        lngKeyNameLength = vstrKeyName.Length

        Try
            'Test whether text file exists 
            If File.Exists(vstrFileName) Then
                Do While srReadFile.Peek() <> -1
                    strLine = srReadFile.ReadLine()
                    'If the KeyName is found, then return its value
                    If strLine.Length >= lngKeyNameLength Then
                        ' The whole file is searched for the first line starting with the key, and
                        ' the comparison is case-sensitive; the section name given to this method
                        ' is not used in the search.
                        If strLine.Substring(0, lngKeyNameLength) = vstrKeyName Then
                            rstrReturn = strLine.Substring(lngKeyNameLength)
                            Exit Do
                        End If
                    End If
                Loop
            End If

        Catch ex As Exception
            DisplayError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            srReadFile.Dispose()
            srReadFile.Close()
            srReadFile = Nothing

            ' Success is judged from the caller's variable, which is only assigned when the key is
            ' found. GetUserID passes an empty string, so a missing key or an empty value gives
            ' False.
            If rstrReturn.ToString.Length > 0 Then
                blnSuccess = True
            Else
                blnSuccess = False
            End If

            GetINIFileString = blnSuccess
        End Try
    End Function

    ''' <summary>
    ''' Running the upgrade from Shown rather than Load means the form, its label and its progress
    ''' bar are already on screen while the long upgrade works.
    ''' </summary>
    Private Sub frmDBUpgrade_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            UpgradeDatabase()
        Catch ex As Exception
            DisplayError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Same scan as the other ini readers, using the 16-character key "ConnectionDelay=". The value
    ''' is returned as raw text without being converted to a number.
    ''' </summary>
    Public Function GetConnectionDelayFromINIFile(ByVal vstrINIFile As String) As String
        Dim sr As StreamReader
        Dim strLine As String
        Dim strConnectionDelay As String = ""

        Try
            If File.Exists(vstrINIFile) Then

                sr = New StreamReader(vstrINIFile)
                Do While sr.Peek() <> -1
                    strLine = sr.ReadLine()
                    If strLine.Length >= 16 Then
                        If strLine.Substring(0, 16) = "ConnectionDelay=" Then
                            strConnectionDelay = strLine.Substring(16)
                            Exit Do
                        End If
                    End If
                Loop

            End If
        Catch ex As Exception
            DisplayError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally
            GetConnectionDelayFromINIFile = strConnectionDelay
        End Try
    End Function
End Class
