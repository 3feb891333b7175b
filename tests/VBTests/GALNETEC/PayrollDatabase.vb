Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Text.RegularExpressions

Namespace GALNETEC

    ' The SQL Server stand-in (stubs/SqlServer), started once for the test assembly on a free port with a
    ' fresh data folder; its PAYROLL1819 database is made from the shipped script and 003's upgrade (last year's
    ' PAYROLL1718 from its script), then the program is started on it once as a new user starts it (ProgramStartTests.vb).
    Friend Module PayrollDatabase

        Private ReadOnly mintPort As New Lazy(Of Integer)(AddressOf Start)

        Friend Function ConnectionString() As String
            Return "Data Source=localhost," & mintPort.Value & ";Initial Catalog=PAYROLL1819;User ID=sa;Password=x;Pooling=false"
        End Function

        ' Runs each statement on the payroll database; the last one's single value comes back.
        Friend Function Execute(ByVal ParamArray vstrSQL() As String) As Object
            Dim objResult As Object = Nothing
            Using cnn As New SqlConnection(ConnectionString())
                cnn.Open()
                For Each strSQL As String In vstrSQL
                    objResult = New SqlCommand(strSQL, cnn).ExecuteScalar()
                Next
            End Using
            Return objResult
        End Function

        ' Runs vAction with the program's payroll.ini files beside the tests pointing at the stand-in.
        Friend Sub UsingPayrollDatabase(ByVal vAction As Action)
            UsingPort(mintPort.Value, vAction)
        End Sub

        Private Sub UsingPort(ByVal intPort As Integer, ByVal vAction As Action)
            Dim dicINI As New Dictionary(Of String, String)
            For Each strINI As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.ini", SearchOption.AllDirectories)
                dicINI(strINI) = File.ReadAllText(strINI)
                File.WriteAllText(strINI, Regex.Replace(dicINI(strINI), "(?im)^Datasource=.*$", "Datasource=localhost," & intPort))
            Next
            Try
                vAction()
            Finally
                For Each kvpINI As KeyValuePair(Of String, String) In dicINI
                    File.WriteAllText(kvpINI.Key, kvpINI.Value)
                Next
            End Try
        End Sub

        Private Function Start() As Integer
            Dim strFolder As String = AppDomain.CurrentDomain.BaseDirectory
            Dim strData As String = Path.Combine(Path.GetTempPath(), "payroll-sql-" & Guid.NewGuid().ToString("N"))
            Dim prcServer As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(strFolder, "SqlServer.exe") & """ 0 """ & strData & """ PAYROLL1819=""" &
                                                                                   Path.Combine(strFolder, "datafiles", "PAYROLL1819.sql") & """ PAYROLL1718=""" & Path.Combine(strFolder, "datafiles", "PAYROLL1718.sql") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim strLine As String = prcServer.StandardOutput.ReadLine()

            ' xunit runs the tests in a second AppDomain, which unloads before the process exits.
            Dim StopServer As EventHandler = Sub() If Not prcServer.HasExited Then prcServer.Kill()
            AddHandler AppDomain.CurrentDomain.ProcessExit, StopServer
            AddHandler AppDomain.CurrentDomain.DomainUnload, StopServer
            Do Until strLine Is Nothing OrElse strLine.StartsWith("listening on port ")
                strLine = prcServer.StandardOutput.ReadLine()
            Loop
            Using cnn As New SqlConnection("Data Source=localhost," & strLine.Substring(18) & ";Initial Catalog=PAYROLL1819;User ID=sa;Password=x;Pooling=false")
                cnn.Open()
                Using frmUpgrade As New Global.DatabaseUpgrade1819.frmDBUpgrade
                    ' Its Load reads the DLL's version and the debug-messages folder that the upgrade uses.
                    Answering.RunAnswering(
                        Sub()
                            GetType(Global.DatabaseUpgrade1819.frmDBUpgrade).GetMethod("frmDBUpgrade_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmUpgrade, {frmUpgrade, EventArgs.Empty})
                            frmUpgrade.UpdateSQL(cnn)
                        End Sub, New List(Of String))
                End Using
            End Using
            ' A new user's first start of the program on it, which begins the trial; the version check that it would start
            ' against the version service is put off (VersionResponderTests start one with the service running).
            Using cnn As New SqlConnection("Data Source=localhost," & strLine.Substring(18) & ";Initial Catalog=PAYROLL1819;User ID=sa;Password=x;Pooling=false")
                cnn.Open()
                Call New SqlCommand("UPDATE tblConfiguration SET dtmVersionReminder = '2099-12-31'", cnn).ExecuteNonQuery()
            End Using
            UsingPort(CInt(strLine.Substring(18)), AddressOf StartAsANewUser)
            Return CInt(strLine.Substring(18))
        End Function

        ' Runs vClick on the payroll database and, once its screen of type T is shown, vWork on it; the messages
        ' shown on the way are kept in rcolMessages.
        Friend Sub OnScreen(Of T As Windows.Forms.Form)(ByVal vClick As Action, ByVal vWork As Action(Of T), ByVal rcolMessages As List(Of String))
            Dim objTimer As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler objTimer.Tick,
                Sub()
                    Dim frmScreen As T = Windows.Forms.Application.OpenForms.OfType(Of T)().FirstOrDefault()
                    If frmScreen IsNot Nothing AndAlso frmScreen.Visible Then
                        objTimer.Stop()
                        vWork(frmScreen)
                        frmScreen.Close()
                    End If
                End Sub
            UsingPayrollDatabase(
                Sub()
                    Assert.True(Global.GALNETEC.ConnectToDatabase())
                    objTimer.Start()
                    Answering.RunAnswering(vClick, rcolMessages)
                    objTimer.Stop()
                End Sub)
        End Sub

    End Module

End Namespace
