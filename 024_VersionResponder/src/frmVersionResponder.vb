''' <summary>
''' A WinForms form that checks for program updates and bulletins for one application variant,
''' driven by a comma-separated command line and a remote VersionResponse web service. Load parses
''' the arguments, builds a proxy and either shows a newer bulletin through frmMsg and exits, or
''' fetches the latest version details and exits quietly when the installed major and minor versions
''' are current. The Yes button works in two phases keyed on mblnClosing: the first launches
''' DownLoadApp.exe and starts Timer1, which watches for marker files; the second runs the
''' downloaded installer once no users are logged on. No records a reminder date and the download
''' path, then exits.
''' </summary>
Public Class frmVersionResponder
    ''' <summary>
    ''' Phase flag shared by cmdYes_Click, cmdNo_Click and Timer1_Tick: False means the next Yes
    ''' click starts a download, True means it installs.
    ''' </summary>
    Private mblnClosing As Boolean
    ''' <summary>
    ''' Remote file location returned by the service; cmdYes_Click uses its last "/" segment as the
    ''' local file name, and Shown ends the program when it is empty.
    ''' </summary>
    Private mstrFilename As String
    Private mstrInfoPage As String
    Private mstrLatestVersion As String
    ''' <summary>
    ''' Installed version from the command line with ".0" appended.
    ''' </summary>
    Private mstrCurrentVersion As String
    ''' <summary>
    ''' Local target of the download, possibly rewritten to a UNC path; stays Nothing until Yes is
    ''' first clicked.
    ''' </summary>
    Private mstrDownLoadPath As String
    ''' <summary>
    ''' First six characters of the command line, sent to the service for the file name and download
    ''' log.
    ''' </summary>
    Private mstrPINNumber As String
    ''' <summary>
    ''' Size reported by the service, passed on to DownLoadApp.exe.
    ''' </summary>
    Private mlngFileSize As Int64
    Private mstrProductCode As String
    Private mstrTaxYear As String
    ''' <summary>
    ''' Proxy given to the download-logging calls in cmdYes_Click; Load builds a separate proxy for
    ''' its own service calls.
    ''' </summary>
    Private myWebProxy As New System.Net.WebProxy
    Public Const gstr_DATE_FORMAT As String = "dd/MM/yyyy"
    ''' <summary>
    ''' Used by cmdNo_Click to write the reminder date as month/day/year.
    ''' </summary>
    Public Const gstr_US_DATE_FORMAT As String = "MM/dd/yyyy"

    Private Sub frmVersionResponder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myArray() As String
        Dim strCommand As String = ""
        Dim blnHideBulletin As Boolean
        Dim n1 As Int32
        Dim n2 As Int64
        Dim n3 As Int32
        Dim n4 As Int32
        Dim n5 As Int32
        Dim n6 As Int32
        Dim n7 As Int32
        Dim n8 As Int32
        Dim n9 As Int32
        Dim n10 As Int32
        Dim n11 As Int32
        Dim lngBulletinNumber As Int64
        Dim lngBulletinNumberLatest As Int64
        Dim lngUserPK As Int64
        Dim strBulletinPath As String = ""
        Dim strBulletinSubject As String = ""
        Dim strBulletinNumber As String = ""
        Dim wpCredentials As New System.Net.WebProxy
        Dim ntCredentials As New System.Net.NetworkCredential
        Dim strProxyUsername As String = ""
        Dim strProxyPassword As String = ""
        Dim strProxyDomain As String = ""
        Dim strProxyAddress As String = ""
        Dim strTaxYear As String = ""
        Dim strC_TAXYR As String = ""

        Dim strProduct As String = ""
        Dim strAppVariant As String = ""

        Try

            ' Only the first space-separated token is used. Its comma fields are PIN, product
            ' code, proxy user, password, domain, address, version, tax year, variant and a final
            ' product field, e.g. "123456,P1,,,,,5,0910,VARIANT,X42".
            myArray = Split(Command(), " ")

            strCommand = myArray(0)
            ' The token must be at least six characters long, or Substring throws before any field
            ' is parsed.
            mstrPINNumber = strCommand.Substring(0, 6)

            ' Get PIN Number
            n1 = strCommand.IndexOf(",", 0)
            mstrPINNumber = strCommand.Substring(0, 6)
            ' Each step keeps the text before the next comma and drops it together with the comma.
            ' A missing comma makes IndexOf return -1, so Substring(0, -1) throws
            ' ArgumentOutOfRangeException, which is logged by the first Catch.
            strCommand = strCommand.Substring(n1 + 1, strCommand.Length - n1 - 1)
            ' Get the product code
            n1 = strCommand.IndexOf(",", 0)
            mstrProductCode = strCommand.Substring(0, n1)
            strCommand = strCommand.Substring(n1 + 1, strCommand.Length - n1 - 1)
            ' Get the proxy server username
            n1 = strCommand.IndexOf(",", 0)
            strProxyUsername = strCommand.Substring(0, n1)
            strCommand = strCommand.Substring(n1 + 1, strCommand.Length - n1 - 1)
            ' Get the proxy server password
            n1 = strCommand.IndexOf(",", 0)
            strProxyPassword = strCommand.Substring(0, n1)
            strCommand = strCommand.Substring(n1 + 1, strCommand.Length - n1 - 1)
            ' Get the proxy server domain
            n1 = strCommand.IndexOf(",", 0)
            strProxyDomain = strCommand.Substring(0, n1)
            strCommand = strCommand.Substring(n1 + 1, strCommand.Length - n1 - 1)
            ' Get the proxy server address
            n1 = strCommand.IndexOf(",", 0)
            strProxyAddress = strCommand.Substring(0, n1)
            strCommand = strCommand.Substring(n1 + 1, strCommand.Length - n1 - 1)

            ' With a user name, the credentials are attached to a proxy at the given address on
            ' fixed port 80.
            If strProxyUsername.Length > 0 Then
                ' 010 leaves the password field empty and writes the password to standard input.
                If strProxyPassword.Length = 0 Then strProxyPassword = Console.In.ReadLine()
                ntCredentials = New System.Net.NetworkCredential(strProxyUsername, strProxyPassword, strProxyDomain)
                wpCredentials = New System.Net.WebProxy(strProxyAddress, 80)
                wpCredentials.Credentials = ntCredentials
            Else
                ' Without a user name, a direct request to the settings URL is made first; an
                ' unreachable server throws here and is caught by the general handler, which
                ' checks for the connect-failure message.
                Dim req As System.Net.HttpWebRequest
                Dim res As System.Net.HttpWebResponse
                Dim sURL As String

                sURL = My.MySettings.Default.VersionResponder1819_qtacserver_VersionResponse_VersionResponse
                req = CType(System.Net.WebRequest.Create(sURL), System.Net.HttpWebRequest)
                req.Credentials = New System.Net.NetworkCredential(strProxyUsername, strProxyPassword, strProxyDomain)
                req.Credentials = System.Net.CredentialCache.DefaultCredentials
                res = CType(req.GetResponse(), System.Net.HttpWebResponse)
                ' In this branch wpCredentials keeps no address and only carries the request's
                ' default credentials.
                wpCredentials.Credentials = req.Credentials
            End If

            mblnClosing = False

            ' Get the current version
            n1 = strCommand.IndexOf(",", 0)
            ' Appending ".0" guarantees a second dot for the comparison at the end, e.g. "5.3"
            ' becomes "5.3.0".
            mstrCurrentVersion = strCommand.Substring(0, n1) & (".0")

            ' Get the tax year
            n2 = strCommand.IndexOf(",", n1 + 1)
            ' The tax year lies between the first two commas; the label later splits it into
            ' two-digit halves.
            strTaxYear = strCommand.Substring(n1 + 1, n2 - n1 - 1)
            mstrTaxYear = strTaxYear

            ' Get tax year and app variant
            n2 = strCommand.IndexOf(",", n1 + 1)
            ' n2 is unchanged, so this is everything after the tax year: "variant,rest".
            strC_TAXYR = strCommand.Substring(n2 + 1)

            n3 = strC_TAXYR.IndexOf(",", 0)
            strAppVariant = strC_TAXYR.Substring(0, n3)
            myVariant = strAppVariant
            DisplayFormIcon(Me, strAppVariant)
            ' n2 + 1 is where the variant starts, adding its length reaches the comma, and the
            ' extra 1 skips past it, so strProduct is the text after the variant's comma.
            strProduct = strCommand.Substring(n2 + 2 + strAppVariant.Length)

            ' "BULLETIN" contains "TIN" at index 5, so it passes the > 0 test: "BULLETIN,42" gives
            ' bulletin "BULLETIN" and user 42. Otherwise the first character is skipped, e.g.
            ' "X42" gives user 42; "TIN" at index 0 would not count.
            If strProduct.IndexOf("TIN", 0) > 0 Then
                n4 = strProduct.IndexOf(",", 0)
                strBulletinNumber = strProduct.Substring(0, n4)

                lngUserPK = CLng(strProduct.Substring(n4 + 1))
            Else
                strBulletinNumber = ""
                lngUserPK = CLng(strProduct.Substring(1))
            End If

            Dim strMachineName As String

            strMachineName = My.Computer.Name

            ' The tax year is also stored in TaxYear, which cmdYes_Click and cmdNo_Click pass to
            ' SetConnection.
            TaxYear = strTaxYear

            ' Bulletin mode always ends the process at the End below, so it never reaches the
            ' version check.
            If strBulletinNumber = "BULLETIN" Then
                Select Case strAppVariant
                    Case "TALMEVIK"
                        Dim teststring As New qtacserver.VersionResponse.VersionResponse

                        teststring.Timeout = 30000

                        teststring.Proxy = wpCredentials

                        ' The bulletin page is path + "Bulletin" + number + ".html"; the number
                        ' must be numeric for CLng.
                        strBulletinPath = teststring.BulletinPath(strTaxYear)
                        strBulletinNumber = teststring.BulletinNumber(strTaxYear)
                        lngBulletinNumberLatest = CLng(strBulletinNumber)

                        strBulletinPath = strBulletinPath & "Bulletin" & strBulletinNumber & ".html"
                        strBulletinSubject = teststring.BulletinSubject(strTaxYear)

                    ' These two variants end the process at once, both here and in update mode.
                    Case "DIAMOND"
                        End
                    Case "BELDENEX"
                        End
                    Case "GALRALIA"
                        Dim testStringMam As New qtacserver.VersionResponse.VersionResponse

                        testStringMam.Timeout = 30000

                        testStringMam.Proxy = wpCredentials

                        ' This variant prefixes "Galralia" to the tax year in every service key.
                        strBulletinPath = testStringMam.BulletinPath("Galralia" & strTaxYear)
                        strBulletinNumber = testStringMam.BulletinNumber("Galralia" & strTaxYear)
                        lngBulletinNumberLatest = CLng(strBulletinNumber)

                        strBulletinPath = strBulletinPath & "Bulletin" & strBulletinNumber & ".html"
                        strBulletinSubject = testStringMam.BulletinSubject("Galralia" & strTaxYear)

                End Select

                ' The return value is ignored; if no user row is found, lngBulletinNumber stays 0
                ' and blnHideBulletin stays False.
                ReturnLatestBulletinNumber(lngBulletinNumber, lngUserPK, blnHideBulletin, strTaxYear)

                ' The dialog shows only when the service's number is strictly greater, e.g. stored
                ' 7 and latest 8, and the user has not hidden bulletins.
                If lngBulletinNumberLatest > lngBulletinNumber Then
                    If blnHideBulletin = False Then
                        Dim frmNewBulletin As New frmMsg
                        frmNewBulletin.PKUser = lngUserPK
                        frmNewBulletin.BulletinPath = strBulletinPath
                        frmNewBulletin.BulletinNumber = lngBulletinNumberLatest
                        frmNewBulletin.AppVariant = strAppVariant
                        If strBulletinSubject.Length > 0 Then
                            frmNewBulletin.lblSubject.Text = strBulletinSubject
                            frmNewBulletin.Text = strBulletinSubject
                        End If
                        frmNewBulletin.ShowDialog()
                    End If
                End If

                End

            End If

            ' Update mode fetches the latest version, remote file, info page and size, each call
            ' with a 30000 ms timeout.
            Select Case strAppVariant
                Case "TALMEVIK"
                    Dim teststring As New qtacserver.VersionResponse.VersionResponse

                    teststring.Timeout = 30000

                    teststring.Proxy = wpCredentials

                    mstrLatestVersion = teststring.CurrentVersion(strTaxYear)

                    ' The file name request also identifies the caller by PIN and machine name.
                    mstrFilename = teststring.Filename(strTaxYear, mstrPINNumber.Substring(0, 6), strMachineName)
                    mstrInfoPage = teststring.BulletinPath(strTaxYear) & "bulletin" & teststring.BulletinNumber(strTaxYear) & ".html"

                    mlngFileSize = teststring.FileSize(strTaxYear)
                Case "DIAMOND"
                    End
                Case "BELDENEX"
                    End
                Case "GALRALIA"
                    Dim testStringMam As New qtacserver.VersionResponse.VersionResponse

                    testStringMam.Timeout = 30000

                    testStringMam.Proxy = wpCredentials

                    mstrLatestVersion = testStringMam.CurrentVersion("Galralia" & strTaxYear)

                    mstrFilename = testStringMam.Filename("Galralia" & strTaxYear, mstrPINNumber.Substring(0, 6), strMachineName)
                    mstrInfoPage = testStringMam.BulletinPath("Galralia" & strTaxYear) & "bulletin" & testStringMam.BulletinNumber("Galralia" & strTaxYear) & ".html"

                    mlngFileSize = testStringMam.FileSize("Galralia" & strTaxYear)
            End Select

            ' Empty results for all three are treated as a blocked connection. Exit Sub leaves the
            ' form loading, and the Shown handler then ends the program because mstrFilename is
            ' empty.
            If mstrLatestVersion.Length = 0 And mstrFilename.Length = 0 And mstrInfoPage.Length = 0 Then
                MsgBox("Your Firewall may be blocking this application from accessing the internet." & vbNewLine & vbNewLine & _
                        "This is a known problem with Mcafee Firewall. " & vbNewLine & vbNewLine & _
                        "You need to set VersionResponderTALMEVIK0910.exe to 'Allow all' from 'Out bound access only' in program exceptions.")

                Exit Sub
            End If
            ' Tax year "0910" is shown as "Payroll 2009-2010"; it needs at least four characters.
            lblText.Text = "Your current version of " & strAppVariant & " Payroll 20" & strTaxYear.Substring(0, 2) & "-20" & _
            strTaxYear.Substring(2, 2) & " is " & mstrCurrentVersion & vbNewLine & vbNewLine _
            & "An updated version of Payroll (" & mstrLatestVersion & ") is available for download." & vbNewLine & vbNewLine _
            & "We recommend that you install this update now. You will be able to choose " & vbNewLine & _
            "to RUN the install immediately or SAVE the update file for later installation." & vbNewLine & vbNewLine _
            & "Do you want to update " & strAppVariant & strTaxYear & " to v" & mstrLatestVersion & " now?"


            ' Only the major and minor parts are compared. For current "5.3.0": n5 = 1, n6 = 5,
            ' and the remainder "3.0" gives n7 = 1, so n8 = CInt(Substring(2, 1)) = 3.
            n5 = mstrCurrentVersion.IndexOf(".", 0)
            n6 = CInt(mstrCurrentVersion.Substring(0, n5))
            strBulletinNumber = mstrCurrentVersion.Substring(n5 + 1)
            n7 = strBulletinNumber.IndexOf(".", 0)
            n8 = CInt(mstrCurrentVersion.Substring(n5 + 1, n7))
            n5 = mstrLatestVersion.IndexOf(".", 0)
            n10 = CInt(mstrLatestVersion.Substring(0, n5))
            ' n7 is the absolute index of the second dot. For latest "5.4.0": n5 = 1, n7 = 1 + 1 =
            ' 2, n9 = 1, so n11 = 4. A latest version with one dot gives n9 = -1, throws
            ' ArgumentOutOfRangeException and is logged.
            n7 = n5 + mstrLatestVersion.Substring(n5 + 1).IndexOf(".", 0)
            n9 = n7 - n5
            n11 = CInt(mstrLatestVersion.Substring(n5 + 1, n9))

            ' The program ends silently only when the majors match and the current minor is at
            ' least the latest minor; the third part is never compared, and any major difference
            ' keeps the prompt.
            If n6 = n10 And n8 >= n11 Then
                End
            End If
        Catch ex As System.ArgumentOutOfRangeException
            ' Appends a timestamped line to a per-user error file; lngUserPK is still 0 if parsing
            ' failed before the user field.
            Dim sw As System.IO.StreamWriter
            Try
                sw = New System.IO.StreamWriter(App_Path() & "\datafiles\VersionRespError" & CStr(lngUserPK) & ".txt", True)
                sw.Write(Now() & " " & "frmVersionResponder_Load " & ex.Message & vbNewLine)
                sw.Close()
                sw = Nothing
            Catch exInner As System.ArgumentOutOfRangeException
                sw = Nothing
            End Try
            End
        Catch exSecurity As System.Security.SecurityException
            ' Security failures are logged to the same per-user file before ending.
            Dim sw As System.IO.StreamWriter
            Try
                sw = New System.IO.StreamWriter(App_Path() & "\datafiles\VersionRespError" & CStr(lngUserPK) & ".txt", True)
                sw.Write(Now() & " " & "frmVersionResponder_Load " & exSecurity.Message & vbNewLine)
                sw.Close()
                sw = Nothing
            Catch exInner As System.Security.SecurityException
                sw = Nothing
            End Try
            End
        Catch ex As Exception
            ' Any other failure is logged, gets an extra message for the connect failure, and ends
            ' the process.
            WriteInnerException(ex, lngUserPK, "frmVersionResponder_Load")
            If ex.Message = "Unable to connect to the remote server" Then
                MsgBox("Version Responder service is currently not available.")
            End If
            End
        End Try
    End Sub
    ''' <summary>
    ''' Appends one timestamped line naming the procedure to the per-user error file, and swallows
    ''' any failure while writing.
    ''' </summary>
    Private Sub WriteInnerException(ByVal exception As Exception, ByVal lngUserPK As Int64, ByVal str_PROC_NAME As String)
        Dim sw As System.IO.StreamWriter
        Try
            sw = New System.IO.StreamWriter(App_Path() & "\datafiles\VersionRespError" & CStr(lngUserPK) & ".txt", True)
            sw.Write(Now() & " " & str_PROC_NAME & " " & exception.Message & vbNewLine)
            sw.Close()
            sw = Nothing
        Catch exInner As System.Exception
            sw = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Loads the user's last seen bulletin number and hide flag into the ByRef arguments.
    ''' </summary>
    Private Function ReturnLatestBulletinNumber(ByRef rlngLatestBulletin As Int64, ByVal vlngUserPK As Int64, ByRef rblnHideBulletin As Boolean, ByVal vstrTaxYear As String) As Boolean
        Const PROCEDURE_NAME As String = "ReturnLatestBulletinNumber"
        Dim myCommand As New SqlClient.SqlCommand
        Dim myConnection As SqlClient.SqlConnection = Nothing
        Dim iloop As Int64
        Dim blnSuccess As Boolean

        Try

            ' Stops at the first successful SetConnection; after ten failures it goes on with
            ' whatever connection state is left.
            For iloop = 1 To 10

                blnSuccess = SetConnection(myConnection, vstrTaxYear)
                If blnSuccess = True Then
                    Exit For
                End If

            Next iloop

            myCommand = New SqlClient.SqlCommand

            With myCommand
                .CommandText = "select lngBulletinNumber,blnHideBulletinMsg from tblUser where lngPKUser = @PKUser"
                .Parameters.AddWithValue("@PKUser", vlngUserPK)
                .CommandType = CommandType.Text
                .Connection = myConnection
            End With

            Dim drTemp As SqlClient.SqlDataReader = myCommand.ExecuteReader

            ' If several rows match, the last one read sets the values.
            While drTemp.Read
                rlngLatestBulletin = CLng(drTemp.Item("lngBulletinNumber"))
                rblnHideBulletin = CBool(drTemp.Item("blnHideBulletinMsg"))
            End While

        Catch ex As Exception
            MsgBox("Error in " & PROCEDURE_NAME & vbNewLine & ex.Message)
        Finally
            If myConnection IsNot Nothing Then myConnection.Close()
            ' Set in Finally, so the function returns True even after an error.
            ReturnLatestBulletinNumber = True
        End Try

    End Function

    ''' <summary>
    ''' First phase: start the background download and wait on Timer1. Second phase, after
    ''' Timer1_Tick sets mblnClosing: run the installer if nobody is logged on. ichar records the
    ''' step reached, for the error message.
    ''' </summary>
    Private Sub cmdYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYes.Click
        Dim ichar As Int64 = 0
        Dim splitText() As String
        Dim blnSuccess As Boolean
        Dim myConnection As SqlClient.SqlConnection = Nothing
        Dim lngCount As Int64
        Dim myCommand As New SqlClient.SqlCommand
        Dim cmdUserSelect As New SqlClient.SqlCommand

        Dim strDownloadPath As String
        Dim strFilename As String = ""
        Dim strAutoDownLoadStatement As String
        Dim p As New System.Diagnostics.Process

        Try

            Dim strFullName As String = mstrFilename
            splitText = strFullName.Split("/"c)
            ' The local name is the last "/" segment, e.g. "a/b/Setup.exe" gives "Setup.exe".
            strFilename = splitText(UBound(splitText))    'get just the file name
            ichar = 1

            mstrDownLoadPath = App_Path() & "Downloads\" & strFilename

            ' The first two characters are treated as a drive; LetterToUNC's text "Drive Letter
            ' Not Found" means no mapping, so the local path is kept.
            Dim Drive As String = mstrDownLoadPath.ToString.Substring(0, 2)   'Get the drive letter
            'Assume a UNC path does not start with the drive path
            Dim UNCPath As String = LetterToUNC(Drive) 'Get the UNC path
            'When the drivepath start with a drive letter
            If UNCPath <> "Drive Letter Not Found" Then
                'Change the drive letter by UNC path
                mstrDownLoadPath = UNCPath & mstrDownLoadPath.ToString.Substring _
                    (2, mstrDownLoadPath.Length - 2)
            End If

            If mblnClosing = False Then

                ichar = 2
                picProgress.Visible = True

                lblText.Text = "Update is Downloading ....." & vbCrLf & vbCrLf & "This may take a few minutes."
                ' DoEvents repaints the new label text before the service call blocks the UI
                ' thread.
                Application.DoEvents()

                ichar = 3
                strDownloadPath = App_Path() & "datafiles\DownloadSuccessful.txt"
                ' A leftover success marker is removed so Timer1 cannot report an earlier download
                ' as finished.
                If System.IO.File.Exists(strDownloadPath) Then
                    System.IO.File.Delete(strDownloadPath)
                End If

                ichar = 4
                'This is for file that already exists
                strDownloadPath = App_Path() & "datafiles\FileAlreadyDownloaded.txt"

                Select Case myVariant

                    Case "TALMEVIK"
                        Dim teststring As New qtacserver.VersionResponse.VersionResponse

                        teststring.Proxy = myWebProxy

                        teststring.Timeout = 30000
                        Try
                            ' Logging failures are caught here, so the download still starts.
                            teststring.LogDownload(mstrTaxYear, mstrPINNumber, mstrProductCode)
                        Catch ex As Exception
                            MsgBox("")
                        End Try
                        teststring = Nothing

                    Case "GALRALIA"
                        Dim teststringMam As New qtacserver.VersionResponse.VersionResponse

                        teststringMam.Proxy = myWebProxy

                        teststringMam.Timeout = 30000
                        Try
                            teststringMam.LogDownload("Galralia" & mstrTaxYear, mstrPINNumber, mstrProductCode)
                        Catch ex As Exception

                        End Try
                        teststringMam = Nothing

                End Select


                ' The already-downloaded marker is cleared too, so only a file that appears after
                ' this point stops Timer1.
                If System.IO.File.Exists(strDownloadPath) Then
                    System.IO.File.Delete(strDownloadPath)
                End If


                ichar = 5

                ' The argument is url¬path¬size¬ wrapped in quotes, so spaces in the path stay
                ' within one argument.
                strAutoDownLoadStatement = (mstrFilename & "¬" & mstrDownLoadPath & "¬" & CStr(mlngFileSize) & "¬")
                p = System.Diagnostics.Process.Start(App_Path() & "DownLoadApp.exe", """" & strAutoDownLoadStatement & """")
                Dim myP As Boolean = p.Responding

                ichar = 6
                ' Both buttons stay disabled until Timer1_Tick sees a marker file and enables them
                ' again.
                Timer1.Enabled = True
                Timer1.Start()
                cmdYes.Enabled = False
                cmdNo.Enabled = False
            Else
                'Check if any users are logged on
                ichar = 7
                Dim iloop As Int64
                Dim strname As String = ""

                Dim blnUserLogged As Boolean = False

                ' Install phase: same ten-try connection pattern as the other database methods.
                For iloop = 1 To 10
                    blnSuccess = SetConnection(myConnection, TaxYear)
                    If blnSuccess = True Then
                        Exit For
                    End If
                Next iloop

                ichar = 8
                myCommand = New SqlClient.SqlCommand
                With myCommand
                    .CommandText = "Select * from tblUser where blnLoggedOn = 1"
                    .CommandType = CommandType.Text
                    .Connection = myConnection
                End With

                ichar = 9
                Dim drUsers As SqlClient.SqlDataReader = myCommand.ExecuteReader

                ' Names are joined with " and ", e.g. "A and B", and the count picks the singular
                ' or plural message.
                While drUsers.Read
                    If drUsers.Item("blnLoggedOn") = True Then
                        blnUserLogged = True
                        If strname.Length = 0 Then
                            strname = CStr(drUsers.Item("struserName"))
                        Else
                            strname = strname & " and " & drUsers.Item("struserName")
                        End If
                        lngCount = lngCount + 1
                    End If
                End While
                ichar = 10
                If blnUserLogged = False Then
                    ' Opens the downloaded file through the shell, then ends the program.
                    p = System.Diagnostics.Process.Start(mstrDownLoadPath)
                    End
                Else

                    If lngCount = 1 Then
                        MsgBox("User " & strname & " is logged on to the payroll. " & vbNewLine & vbNewLine & "Everyone must log off before an upgrade can be run.")
                    Else
                        MsgBox("Users " & strname & " are logged on to the payroll. " & vbNewLine & vbNewLine & "Everyone must log off before an upgrade can be run.")
                    End If

                End If
            End If

            ' Reached after either branch completes without error, so a failure in the first phase
            ' leaves the flag False and the next click retries the download.
            mblnClosing = True
        Catch ex As Exception
            ' Messages longer than 69 characters that start with the file-exists text are ignored;
            ' the step code is added only to messages of 69 characters or fewer.
            If ex.Message.Length > 69 Then
                If ex.Message.Substring(0, 69) = "Could not complete operation since a file already exists in this path" Then
                Else
                    MsgBox("Error in cmdYes" & vbNewLine & ex.Message)
                End If
            Else

                MsgBox("Error in cmdYes" & vbNewLine & ex.Message & " Error Code : " & ichar)
            End If
        Finally
            ' The connection is set only in the install phase, hence the Nothing check.
            If myConnection IsNot Nothing Then myConnection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Saves a reminder date and the download path to tblConfiguration, then always ends the
    ''' program.
    ''' </summary>
    Private Sub cmdNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNo.Click
        Dim blnSuccess As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        Dim myCommand2 As New SqlClient.SqlCommand
        Dim myConnection As SqlClient.SqlConnection = Nothing
        Dim iLoop As Int64
        Dim iRowsAffected As Int64
        Try

            For iLoop = 1 To 10

                blnSuccess = SetConnection(myConnection, TaxYear)
                If blnSuccess = True Then
                    Exit For
                End If

            Next iLoop

            myCommand = New SqlClient.SqlCommand

            With myCommand

                .CommandText = "Update tblConfiguration set dtmVersionReminder = @VersionReminder Where lngPKConfiguration = 1"
                ' The reminder is one week from now, written as month/day/year text.
                .Parameters.AddWithValue("@VersionReminder", Format(DateAdd(DateInterval.WeekOfYear, 1, Now()), gstr_US_DATE_FORMAT))
                .CommandType = CommandType.Text
                .Connection = myConnection
            End With
            iRowsAffected = myCommand.ExecuteNonQuery


            myCommand.Dispose()
            myCommand = Nothing

            myCommand2 = New SqlClient.SqlCommand

            With myCommand2
                .CommandText = "Update tblConfiguration set strLatestDownloadedVersion = @LatestDownloadedVersion Where lngPKConfiguration = 1"
                ' If the Yes button was never used, the path is Nothing and an empty string is
                ' stored instead.
                .Parameters.AddWithValue("@LatestDownloadedVersion", If(mstrDownLoadPath, ""))

                .CommandType = CommandType.Text
                .Connection = myConnection
            End With
            iRowsAffected = myCommand2.ExecuteNonQuery()

            myConnection.Close()

            ' When a download has taken place, the user is told where the file is before the
            ' program ends.
            If mblnClosing = False Then
                End
            Else
                MsgBox("The latest version is in path " & mstrDownLoadPath & vbNewLine & "You can access it from Menu Admin - Install Latest Update.")
                mblnClosing = True
                End
            End If
        Catch ex As Exception
            MsgBox("Error in cmdNo" & vbNewLine & ex.Message)
            End
        End Try
    End Sub
    ''' <summary>
    ''' Polls for the marker files cleared by cmdYes_Click and switches the form to its install
    ''' prompt.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' The success file is checked first, so it takes priority when both files exist.
            If System.IO.File.Exists(App_Path() & "datafiles\DownloadSuccessful.txt") Then
                picProgress.Visible = False
                lblText.Text = "Download complete." & vbNewLine & vbNewLine & "You must log off all users to install the update. " & vbNewLine & vbNewLine & _
                    "Do you wish to install the update now?" & vbNewLine & vbNewLine & "The update has been downloaded to " & vbNewLine & mstrDownLoadPath & vbNewLine & vbNewLine & _
                "If this is a client installation of TALMEVIK then please run the update from the server."
                ' Setting the flag makes the next Yes click take the install branch.
                mblnClosing = True
                picProgress.Visible = False
                cmdYes.Enabled = True
                cmdNo.Enabled = True
                Timer1.Enabled = False
                Timer1.Stop()
            ElseIf System.IO.File.Exists(App_Path() & "datafiles\FileAlreadyDownloaded.txt") Then
                ' Same switch as above, with wording for a file that was already downloaded.
                lblText.Text = "File already downloaded." & vbNewLine & vbNewLine & "Do you wish to install the update?" & vbNewLine & vbNewLine & "(You must close the payroll to install the update.)" & vbNewLine & vbNewLine & "The update has been downloaded to " & vbNewLine & mstrDownLoadPath & vbNewLine & vbNewLine & "If this is a client installation of TALMEVIK then please run the update from the server."
                mblnClosing = True
                picProgress.Visible = False
                cmdYes.Enabled = True
                cmdNo.Enabled = True
                Timer1.Enabled = False
                Timer1.Stop()

            End If
        Catch ex As Exception
            MsgBox("Error in Timer " & vbNewLine & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Ends the program when Load produced no remote file name, including the blocked-connection
    ''' case where Load exits early.
    ''' </summary>
    Private Sub frmVersionResponder_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If mstrFilename Is Nothing Then
            End
        End If
        If mstrFilename.Length = 0 Then
            End
        End If
    End Sub

End Class
