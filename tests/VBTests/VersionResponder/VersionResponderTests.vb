Imports System.Diagnostics
Imports System.Threading

Namespace VersionResponder

    ' Runs VersionResponder1819.exe as 010 starts it (one comma-separated argument: registration
    ' number, PIN, proxy user, password, domain, address, version, tax year, variant, BULLETIN or
    ' empty, user key) against the local version service, which offers version 11.2.0 for 1819.
    Public Class VersionResponderTests
        Implements IDisposable

        Private ReadOnly mstrData As String = Path.Combine(Path.GetTempPath(), "VersionService" & Guid.NewGuid().ToString("N"))
        Private ReadOnly mstrProgramFolder As String = AppDomain.CurrentDomain.BaseDirectory
        Private ReadOnly mobjService As Global.VersionService.VersionService

        Public Sub New()
            Directory.CreateDirectory(Path.Combine(mstrData, "1819"))
            File.WriteAllText(Path.Combine(mstrData, "1819", "version.txt"), "11.2.0")
            File.WriteAllText(Path.Combine(mstrData, "1819", "Setup1819.exe"), "update")
            File.WriteAllText(Path.Combine(mstrData, "1819", "Bulletin3.html"), "<html><head><title>Update 11.2</title></head></html>")
            mobjService = New Global.VersionService.VersionService(mstrData, "http://localhost:8019/")
            mobjService.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjService.Stop()
            Directory.Delete(mstrData, True)
        End Sub

        Private Function StartProgram(ByVal strArgument As String) As Process
            Dim objStart As New ProcessStartInfo("mono", """" & Path.Combine(mstrProgramFolder, "VersionResponder1819.exe") & """ " & strArgument)
            objStart.UseShellExecute = False
            Return Process.Start(objStart)
        End Function

        ' The calls the service has had, one a line: operation and arguments.
        Private Function Requests() As String
            Dim strLog As String = Path.Combine(mstrData, "requests.log")
            Return If(File.Exists(strLog), File.ReadAllText(strLog), "")
        End Function

        Private Function WaitForRequest(ByVal strRequest As String) As Boolean
            For intTry As Integer = 1 To 300
                If Requests().Contains(strRequest) Then Return True
                Thread.Sleep(100)
            Next
            Return False
        End Function

        <Fact>
        Public Sub UpToDateVersionChecksWithTheServiceAndQuits()
            Using objProgram As Process = StartProgram("NoRegNumber,PIN123,,,,,11.2,1819,TALMEVIK,,7")
                Assert.True(objProgram.WaitForExit(60000))
            End Using
            Assert.Contains("FilenameAndWriteToDB 1819 NoRegN " & Environment.MachineName, Requests())
            Assert.Contains("FileSize 1819", Requests())
        End Sub

        <Fact>
        Public Sub OlderVersionStaysOpenToOfferTheDownload()
            Using objProgram As Process = StartProgram("NoRegNumber,PIN123,,,,,11.1,1819,TALMEVIK,,7")
                Assert.True(WaitForRequest("FileSize 1819"))
                Assert.False(objProgram.WaitForExit(3000))
                objProgram.Kill()
            End Using
        End Sub

        <Fact>
        Public Sub BulletinModeReadsTheLatestBulletin()
            Using objProgram As Process = StartProgram("NoRegNumber,PIN123,,,,,11.1,1819,TALMEVIK,BULLETIN,7")
                Assert.True(WaitForRequest("BulletinSubject 1819"))
                objProgram.Kill()
            End Using
            Assert.DoesNotContain("CurrentVersion", Requests())
        End Sub

        ' Yes starts DownLoadApp.exe from the program's folder with the file and size the service offers,
        ' then waits for one of its two files in datafiles.
        <Fact>
        Public Sub YesDownloadsTheOfferedFileOnce()
            Dim objService As New Global.VersionResponder.qtacserver.VersionResponse.VersionResponse
            Dim strArgument As String = objService.Filename("1819", "NoRegN", Environment.MachineName) & "¬" & mstrData & "\Downloads\Setup1819.exe¬" & CStr(objService.FileSize("1819")) & "¬"
            Dim strMarkers() As String = {Path.Combine(mstrProgramFolder, "datafiles", "DownloadSuccessful.txt"), Path.Combine(mstrProgramFolder, "datafiles", "FileAlreadyDownloaded.txt")}
            ' A file of another size, as a broken-off download leaves, is fetched again.
            Dim strExpected() As String = {"DownloadSuccessful.txt", "FileAlreadyDownloaded.txt", "DownloadSuccessful.txt"}
            For intRun As Integer = 0 To 2
                If intRun = 2 Then File.WriteAllText(Path.Combine(mstrData, "Downloads", "Setup1819.exe"), "upd")
                Array.ForEach(strMarkers, AddressOf File.Delete)
                Using objDownload As Process = Process.Start(Path.Combine(mstrProgramFolder, "DownLoadApp.exe"), """" & strArgument & """")
                    Assert.True(objDownload.WaitForExit(60000))
                End Using
                Assert.Equal(strExpected(intRun), strMarkers.Where(AddressOf File.Exists).Select(AddressOf Path.GetFileName).Single())
                Assert.Equal("update", File.ReadAllText(Path.Combine(mstrData, "Downloads", "Setup1819.exe")))
            Next
            Array.ForEach(strMarkers, AddressOf File.Delete)
        End Sub

        <Fact>
        Public Sub TooFewFieldsAreLoggedAndQuit()
            Dim strErrorFile As String = Path.Combine(mstrProgramFolder, "datafiles", "VersionRespError0.txt")
            File.Delete(strErrorFile)
            Using objProgram As Process = StartProgram("11.1,1819,TALMEVIK,BULLETIN,5")
                Assert.True(objProgram.WaitForExit(60000))
            End Using
            Assert.Contains("frmVersionResponder_Load", File.ReadAllText(strErrorFile))
            Assert.Equal("", Requests())
        End Sub

        ' Ends the processes of the program that the payroll program started (the bulletin check waits for its user);
        ' returns their command lines.
        Private Shared Function EndStarted(ByVal vstrProgram As String) As String
            Dim strCommandLines As String = ""
            For Each strProcess As String In Directory.GetDirectories("/proc")
                Try
                    Dim strCommandLine As String = File.ReadAllText(strProcess & "/cmdline")
                    If strCommandLine.Contains(vstrProgram) Then
                        strCommandLines &= strCommandLine & vbLf
                        Process.GetProcessById(CInt(Path.GetFileName(strProcess))).Kill()
                    End If
                Catch ex As Exception
                End Try
            Next
            Return strCommandLines
        End Function

        ' The payroll program's start, with its version reminder due, starts the check and the bulletin from its own folder,
        ' with the stored proxy account; its password goes to their standard input, not onto their command lines.
        <Fact>
        Public Sub PayrollProgramsStart_StartsTheVersionCheckAndTheBulletin()
            Global.VBTests.GALNETEC.PayrollDatabase.Execute("UPDATE tblConfiguration SET dtmVersionReminder = '2018-04-06', strUserName = 'proxyuser', strPassword = 'Secret1', strIPAddress = '127.0.0.1' WHERE lngPKConfiguration = 1")

            Try
                Global.VBTests.GALNETEC.PayrollDatabase.UsingPayrollDatabase(
                    Sub()
                        Global.VBTests.GALNETEC.ProgramStart.StartAsANewUser()
                        Assert.True(WaitForRequest("FilenameAndWriteToDB 1819 NoRegN " & Environment.MachineName))
                        Assert.True(WaitForRequest("BulletinSubject 1819"))
                        Dim strCommandLines As String = EndStarted(Path.Combine(mstrProgramFolder, "VersionResponder1819.exe"))
                        Assert.Contains(",proxyuser,,", strCommandLines)
                        Assert.DoesNotContain("Secret1", strCommandLines)
                    End Sub)
            Finally
                Global.VBTests.GALNETEC.PayrollDatabase.Execute("UPDATE tblConfiguration SET strUserName = '', strPassword = '', strIPAddress = '' WHERE lngPKConfiguration = 1")
            End Try
        End Sub

        ' No, once the update is downloaded, postpones it: a child process (the step ends the program) clicks it on
        ' the program's window, pointed at the payroll database; the configuration row is then read as 010's start reads it.
        <Fact>
        Public Sub NoStoresTheReminderAndTheDownloadedFileInTheConfigurationRow()
            Dim strDownloaded As String = Path.Combine(mstrData, "Downloads", "Setup1819.exe")
            Global.VBTests.GALNETEC.PayrollDatabase.UsingPayrollDatabase(
                Sub() RunChild("PostponeUpdate", strDownloaded))

            Dim objQTACBL As New Global.CYRITO.clsQTACBL With {.TorteTecDatabaseType = 1}
            Dim colConfigurations As New Global.CYRITO.clsConfigurations
            Dim strDataSource As String = Text.RegularExpressions.Regex.Match(Global.VBTests.GALNETEC.PayrollDatabase.ConnectionString(), "localhost,\d+").Value
            Assert.True(objQTACBL.TorteTecOpenConnection("PAYROLL1819", "", "", "", strDataSource, "", "sa", "15", False))
            Assert.True(objQTACBL.TorteTecSelectEntities("Configuration", Global.CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colConfigurations))
            objQTACBL.TorteTecCloseConnection()
            Assert.Equal(Today.AddDays(7), colConfigurations(1).VersionReminder)
            Assert.Equal(strDownloaded, colConfigurations(1).LatestDownloadedVersion)
        End Sub

        ' Runs a VersionResponderChild step in a process of its own, since the step ends the program, in an application domain
        ' on this folder as the test runner's is, with the PATH given where one is; returns what the step wrote.
        Private Function RunChild(ByVal vstrStep As String, ByVal vstrArgument As String, Optional ByVal vstrPath As String = Nothing) As String
            Dim strFolder As String = Path.GetDirectoryName(GetType(VersionResponderChild).Assembly.Location)
            Dim strCode As String = "var d = System.AppDomain.CreateDomain(""child"", null, new System.AppDomainSetup { ApplicationBase = """ & strFolder & """ }); " &
                                    "d.SetData(""argument"", """ & vstrArgument & """); d.DoCallBack(VBTests.VersionResponder.VersionResponderChild." & vstrStep & ");"
            Dim objStart As New ProcessStartInfo("csharp", "-r:""" & Path.Combine(strFolder, "VBTests.dll") & """ -e '" & strCode & "'") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            If vstrPath IsNot Nothing Then objStart.EnvironmentVariables("PATH") = vstrPath
            Using objProcess As Process = Process.Start(objStart)
                Dim strOutput As String = objProcess.StandardOutput.ReadToEnd()
                Assert.True(objProcess.WaitForExit(60000))
                Return strOutput
            End Using
        End Function

        ' View on the bulletin where no program can open it (no opener on the PATH): a child process (the step ends
        ' the program) clicks it on the bulletin prompt; the user is told, and the bulletin is not recorded as read.
        <Fact>
        Public Sub ViewThatCannotOpenTheBulletinTellsTheUserAndLeavesItUnread()
            Global.VBTests.GALNETEC.PayrollDatabase.Execute("UPDATE tblUser SET lngBulletinNumber = 0 WHERE lngPKUser = 1")
            Dim strOutput As String = ""
            Global.VBTests.GALNETEC.PayrollDatabase.UsingPayrollDatabase(
                Sub() strOutput = RunChild("ViewBulletin", Path.Combine(mstrData, "1819", "Bulletin3.html"), mstrData))
            Assert.Contains("Unable to open the bulletin document.", strOutput)
            Assert.Equal(0, CInt(Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT lngBulletinNumber FROM tblUser WHERE lngPKUser = 1")))
        End Sub
    End Class

    ' Steps of the program that can end it, each run by a test through RunChild in a process of its own.
    Public Class VersionResponderChild
        ' No on the program's window once the file named by the argument is downloaded.
        Public Shared Sub PostponeUpdate()
            Dim frmWindow As New Global.VersionResponder.frmVersionResponder
            GetType(Global.VersionResponder.frmVersionResponder).GetField("mstrDownLoadPath", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frmWindow, AppDomain.CurrentDomain.GetData("argument"))
            GetType(Global.VersionResponder.frmVersionResponder).GetMethod("cmdNo_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmWindow, {frmWindow.Controls("cmdNo"), EventArgs.Empty})
        End Sub

        ' View on the bulletin prompt for the bulletin that the argument names (user 1, bulletin 3); the messages shown are written out.
        Public Shared Sub ViewBulletin()
            Dim frmBulletin As New Global.VersionResponder.frmMsg With {.PKUser = 1, .BulletinNumber = 3, .BulletinPath = CStr(AppDomain.CurrentDomain.GetData("argument"))}
            Dim colMessages As New List(Of String)
            Global.VBTests.GALNETEC.Answering.RunAnswering(Sub() GetType(Global.VersionResponder.frmMsg).GetMethod("cmdView_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmBulletin, {frmBulletin.Controls("cmdView"), EventArgs.Empty}), colMessages)
            Console.Write(String.Join(vbLf, colMessages))
        End Sub
    End Class
End Namespace
