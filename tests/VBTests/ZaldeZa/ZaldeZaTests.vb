Imports System.Reflection
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports ZaldeZa

Namespace ZaldeZa

    ' The year-end migration program (023) as its Sub Main builds it, on a machine without SQL Server:
    ' this year's settings in the program's folder, last year's in a folder the tests make. The
    ' program's message boxes are answered by closing them; their texts are kept for the checks.
    Public Class ZaldeZaTests
        Implements IDisposable

        ' The program's folder as its My.Application.Info gives it.
        Private ReadOnly mstrProgramFolder As String = New ApplicationServices.ApplicationBase().Info.DirectoryPath
        Private ReadOnly mstrSourceFolder As String = Path.Combine(Path.GetTempPath(), "ZaldeZa" & Guid.NewGuid().ToString("N"))
        Private ReadOnly mcolMessages As New List(Of String)
        ' This year's settings, as the program reads them from its folder, and what they held before.
        Private ReadOnly mcolSettings As New List(Of String) From {Path.Combine(mstrProgramFolder, "Datafiles", "payroll.ini"), Path.Combine(mstrProgramFolder, "payroll.ini")}
        Private ReadOnly mcolKeptSettings As New List(Of String)

        Public Sub New()
            ' The data layers read DataFiles\Payroll.ini next to their own assembly.
            Dim strDataLayerFolder As String = Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "DataFiles")
            If Not File.Exists(Path.Combine(strDataLayerFolder, "Payroll.ini")) Then
                Directory.CreateDirectory(strDataLayerFolder)
                WriteIni(strDataLayerFolder, "TALMEVIK1819", "Payroll.ini")
            End If
            Directory.CreateDirectory(Path.Combine(mstrProgramFolder, "Datafiles"))
            For Each strFile As String In mcolSettings
                mcolKeptSettings.Add(If(File.Exists(strFile), File.ReadAllText(strFile), Nothing))
                WriteIni(Path.GetDirectoryName(strFile), "TALMEVIK1819")
            Next
            Directory.CreateDirectory(mstrSourceFolder)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                objForm.Dispose()
            Next
            Tidyup()
            ' The program folder's settings go back as they were.
            For intFile As Integer = 0 To mcolSettings.Count - 1
                If mcolKeptSettings(intFile) Is Nothing Then File.Delete(mcolSettings(intFile)) Else File.WriteAllText(mcolSettings(intFile), mcolKeptSettings(intFile))
            Next
            Directory.Delete(mstrSourceFolder, True)
        End Sub

        Private Shared Sub WriteIni(ByVal vstrFolder As String, ByVal vstrDatabaseName As String, Optional ByVal vstrFileName As String = "payroll.ini")
            File.WriteAllLines(Path.Combine(vstrFolder, vstrFileName),
                               {"[Database]", "DatabaseName=" & vstrDatabaseName, "Datasource=localhost", "UserID=sa", "Authentication=SQL", "ConnectionTimeout=2"})
        End Sub

        ' Runs vAction with a timer on this thread that closes each message box (keeping its text) and
        ' hands the first form of type T that shows to vOnForm.
        Private Sub RunAnswering(Of T As Form)(ByVal vAction As Action, ByVal vOnForm As Action(Of T))
            Dim blnFormSeen As Boolean = False
            Dim objTimer As New Timer With {.Interval = 100}
            AddHandler objTimer.Tick,
                Sub()
                    For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If objForm.GetType().Name = "MessageBoxForm" Then
                            mcolMessages.Add(CStr(objForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objForm)))
                            objForm.Close()
                        ElseIf TypeOf objForm Is T AndAlso objForm.Visible AndAlso Not blnFormSeen AndAlso vOnForm IsNot Nothing Then
                            blnFormSeen = True
                            vOnForm(DirectCast(objForm, T))
                        End If
                    Next
                End Sub
            objTimer.Start()
            Try
                vAction()
            Finally
                objTimer.Stop()
            End Try
        End Sub

        Private Sub RunAnswering(ByVal vAction As Action)
            RunAnswering(Of frmMain)(vAction, Nothing)
        End Sub

        Private Shared Function CallPrivate(ByVal vobjTarget As Object, ByVal vstrName As String, ParamArray varrArguments() As Object) As Object
            Return vobjTarget.GetType().GetMethod(vstrName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vobjTarget, varrArguments)
        End Function

        ' The objects Sub Main makes before it shows the wizard.
        Private Sub StartLikeMain()
            gfrmMainObject = New frmMain
            gobjGlobalData = New clsGlobalData With {.ApplicationTitle = "Year End Migration Utility", .FileSystem_Renamed = New Scripting.FileSystemObjectClass}
            gobjQTACBLSource = New QTAC1718BLEOY.clsQTACBL With {.TorteTecDatabaseType = 1}
            gobjQTACBLTarget = New Global.CYRITO.clsQTACBL With {.TorteTecDatabaseType = 1}
            gfrmMainObject.Show()
        End Sub

        <Fact>
        Public Sub Start_OnThisYearsDatabase_ShowsTheWizardOnItsWarningFrame_AndLogsTheOpenTarget()
            Dim strCaption As String = ""
            Dim colVisibleFrames As New List(Of Integer)
            For Each strFile As String In mcolSettings
                WriteIni(Path.GetDirectoryName(strFile), "PAYROLL1819")
            Next

            Global.VBTests.GALNETEC.PayrollDatabase.UsingPayrollDatabase(
                Sub() RunAnswering(Of frmMain)(AddressOf modMain.Main,
                         Sub(objForm)
                             strCaption = objForm.Text
                             For intFrame As Integer = 0 To 5
                                 If objForm.fraWizard(intFrame).Visible Then colVisibleFrames.Add(intFrame)
                             Next
                             objForm.Close()
                         End Sub))

            Assert.Equal("Year End Migration Utility from PAYROLL1718 to PAYROLL1819", strCaption)
            Assert.Equal({0}, colVisibleFrames)
            Assert.DoesNotContain(mcolMessages, Function(s) s.StartsWith("Can't connect"))
            Dim strLog As String = Directory.GetFiles(Path.Combine(mstrProgramFolder, "Datafiles"), "TalmevikMigrationLog *.txt").
                                   OrderBy(Function(f) File.GetLastWriteTime(f)).Last()
            Assert.DoesNotContain("*** NOTE ***", File.ReadAllLines(strLog).Single(Function(l) l.Contains("Open Target Database Connection")))
        End Sub

        <Fact>
        Public Sub Browse_ReadsTheChosenFoldersPayrollIni_AndTriesLastYearsDatabase()
            WriteIni(mstrSourceFolder, "TALMEVIK1718")
            StartLikeMain()
            gobjGlobalData.SourceFolder = mstrProgramFolder
            gobjGlobalData.SourceDBProvider = "Microsoft.Jet.OLEDB.4.0"
            gfrmMainObject.FrameIndex = modEnums.QFrameIndex.QFrameSourceFolder
            CallPrivate(gfrmMainObject, "EnableFrames")

            RunAnswering(Of frmFolders)(Sub() gfrmMainObject.cmdBrowse(0).PerformClick(),
                                        Sub(objFolders)
                                            objFolders.dirSelection.Path = mstrSourceFolder
                                            ' Clicked after this tick, so that the timer answers the message box the click shows.
                                            objFolders.BeginInvoke(New Action(AddressOf objFolders.cmdOK.PerformClick))
                                        End Sub)

            Assert.Equal(mstrSourceFolder & "\", gfrmMainObject.txtSourceFolder.Text)
            Assert.Equal(mstrSourceFolder & "\", gobjGlobalData.SourceINIFolder)
            Assert.Equal("localhost", gobjGlobalData.SourceDataSource)
            Assert.Equal("TALMEVIK1718", gobjGlobalData.SourceDBFile)
            Assert.Equal("TALMEVIK", gobjGlobalData.AppVariant)
            Assert.Equal({"Can't connect to the TALMEVIK1718 source database in " & mstrSourceFolder & "\."}, mcolMessages)
        End Sub

        <Fact>
        Public Sub Continue_FromTheWarningFrame_NeedsPayrollIniInTheSourceFolder()
            StartLikeMain()
            gfrmMainObject.txtSourceFolder.Text = mstrSourceFolder

            RunAnswering(Sub() gfrmMainObject.cmdContinue(0).PerformClick())
            Assert.Equal(modEnums.QFrameIndex.QFrameWarning, gfrmMainObject.FrameIndex)
            Assert.Contains(mcolMessages, Function(s) s.EndsWith("payroll.ini is missing. Please restore this file or select another folder."))

            WriteIni(mstrSourceFolder, "TALMEVIK1718")
            RunAnswering(Sub() gfrmMainObject.cmdContinue(0).PerformClick())
            Assert.Equal(modEnums.QFrameIndex.QFrameSourceFolder, gfrmMainObject.FrameIndex)
            Assert.True(gfrmMainObject.fraWizard(1).Visible)
        End Sub

        <Fact>
        Public Sub SourceDatabaseName_OfLastYearMatchesThisInstallationsName()
            StartLikeMain()

            ' The 1718 name of this installation's TALMEVIK1819 passes; another name ends the program.
            CallPrivate(gfrmMainObject, "CheckPayrolliniDatabaseName", "TALMEVIK1718")

            Assert.Empty(mcolMessages)
        End Sub

        ' Runs a ZaldeZaChild step in a process of its own, in an application domain on this folder as the test
        ' runner's is, since the step ends the program; returns what the step wrote (the messages shown).
        Private Function RunChild(ByVal vstrStep As String, ByVal vstrArgument As String) As String
            Dim strFolder As String = Path.GetDirectoryName(GetType(ZaldeZaChild).Assembly.Location)
            Dim strCode As String = "var d = System.AppDomain.CreateDomain(""child"", null, new System.AppDomainSetup { ApplicationBase = """ & strFolder & """ }); " &
                                    "d.SetData(""argument"", """ & vstrArgument & """); d.DoCallBack(VBTests.ZaldeZa.ZaldeZaChild." & vstrStep & ");"
            Dim objStart As New ProcessStartInfo("csharp", "-r:""" & Path.Combine(strFolder, "VBTests.dll") & """ -e '" & strCode & "'") With
                {.UseShellExecute = False, .RedirectStandardOutput = True}
            Using objProcess As Process = Process.Start(objStart)
                Dim strOutput As String = objProcess.StandardOutput.ReadToEnd()
                objProcess.WaitForExit()
                Return strOutput
            End Using
        End Function

        ' Starts as Sub Main does, with last year's PAYROLL1718, named by the payroll.ini of the test's folder, as the source.
        Private Sub StartOnLastYearsDatabase()
            WriteIni(mstrSourceFolder, "PAYROLL1718")
            StartLikeMain()
            gobjGlobalData.LogFileTextStream = gobjGlobalData.FileSystem_Renamed.CreateTextFile(Path.Combine(mstrSourceFolder, "log.txt"), True, False)
            gobjGlobalData.SourceINIFolder = mstrSourceFolder & "\"
            gobjGlobalData.SourceFolder = gobjGlobalData.SourceINIFolder
            gobjGlobalData.SourceDBFile = "PAYROLL1718"
            gobjGlobalData.SourceDBProvider = "Microsoft.Jet.OLEDB.4.0"
        End Sub

        ' Last year's database, made as this year's is (the script, then the upgrade's procedures), opened.
        Friend Shared Function OpenLastYearsDatabase() As System.Data.SqlClient.SqlConnection
            Dim cnn As New System.Data.SqlClient.SqlConnection(Global.VBTests.GALNETEC.PayrollDatabase.ConnectionString().Replace("PAYROLL1819", "PAYROLL1718"))
            cnn.Open()
            Using frmUpgrade As New Global.DatabaseUpgrade1819.frmDBUpgrade
                GetType(Global.DatabaseUpgrade1819.frmDBUpgrade).GetMethod("frmDBUpgrade_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmUpgrade, {frmUpgrade, EventArgs.Empty})
                frmUpgrade.UpdateSQL(cnn)
            End Using
            Return cnn
        End Function

        <Fact>
        Public Sub ListCompanies_ListsLastYearsCompaniesFromItsDatabase()
            StartOnLastYearsDatabase()
            Dim blnListed As Boolean = False

            Global.VBTests.GALNETEC.PayrollDatabase.UsingPayrollDatabase(
                Sub()
                    Using cnn As System.Data.SqlClient.SqlConnection = OpenLastYearsDatabase()
                        Call New System.Data.SqlClient.SqlCommand("INSERT INTO tblCompany (strCompanyName) VALUES ('Last Year Ltd')", cnn).ExecuteNonQuery()
                    End Using
                    gobjGlobalData.SourceDataSource = Text.RegularExpressions.Regex.Match(Global.VBTests.GALNETEC.PayrollDatabase.ConnectionString(), "localhost,\d+").Value
                    RunAnswering(Sub() blnListed = CBool(CallPrivate(gfrmMainObject, "ListCompanies")))
                End Sub)

            Assert.True(blnListed, String.Join(vbCrLf, mcolMessages))
            Assert.Contains("Last Year Ltd", gfrmMainObject.lstCompanies.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        End Sub

        ' Last year's database where no company is open: its only new company is closed, in a section below an
        ' empty one. The search for a populated section ends, and the company list stays empty with Continue off.
        <Fact>
        Public Sub ListCompanies_WhenNoSectionHasAnOpenCompany_EndsTheSearch_AndListsNone()
            StartOnLastYearsDatabase()
            Dim blnScanned As Boolean = True

            Global.VBTests.GALNETEC.PayrollDatabase.UsingPayrollDatabase(
                Sub()
                    Using cnn As System.Data.SqlClient.SqlConnection = OpenLastYearsDatabase()
                        Dim Execute As Func(Of String, Object) = Function(strSQL) New System.Data.SqlClient.SqlCommand(strSQL, cnn).ExecuteScalar()
                        ' The other tests' open companies are closed for this test and opened again after it.
                        Dim colOpen As New List(Of Integer)
                        Using rdrOpen As System.Data.SqlClient.SqlDataReader = New System.Data.SqlClient.SqlCommand("SELECT lngPKCompany FROM tblCompany WHERE blnClosed = 0", cnn).ExecuteReader()
                            While rdrOpen.Read() : colOpen.Add(rdrOpen.GetInt32(0)) : End While
                        End Using
                        Dim intSection As Integer = CInt(Execute("INSERT INTO tblSection (strSection) VALUES ('Bureau clients'); SELECT SCOPE_IDENTITY()"))
                        Dim intEmptySection As Integer = CInt(Execute("INSERT INTO tblSection (strSection) VALUES ('New clients'); SELECT SCOPE_IDENTITY()"))
                        Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection, blnClosed) VALUES ('Closed Ltd', " & intSection & ", 1); UPDATE tblCompany SET blnClosed = 1")
                        Try
                            gobjGlobalData.SourceDataSource = Text.RegularExpressions.Regex.Match(Global.VBTests.GALNETEC.PayrollDatabase.ConnectionString(), "localhost,\d+").Value
                            Assert.True(OpenSourceConnection())
                            Dim tskSearch As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() SelectSourceCompanies(New QTAC1718BLEOY.clsCompanys, intSection, True))
                            Assert.True(tskSearch.Wait(TimeSpan.FromSeconds(60)), "The search for a section with companies goes on past the last section.")
                            RunAnswering(Sub() blnScanned = CBool(CallPrivate(gfrmMainObject, "ScanSource")))
                        Finally
                            CloseSourceConnection()
                            Execute("DELETE FROM tblCompany WHERE strCompanyName = 'Closed Ltd'; DELETE FROM tblSection WHERE lngPKSection IN (" & intSection & ", " & intEmptySection & ")")
                            If colOpen.Count > 0 Then Execute("UPDATE tblCompany SET blnClosed = 0 WHERE lngPKCompany IN (" & String.Join(", ", colOpen) & ")")
                        End Try
                    End Using
                End Sub)

            Assert.False(blnScanned)
            Assert.Equal(0, gfrmMainObject.lstCompanies.Items.Count)
            Assert.False(gfrmMainObject._cmdContinue_2.Enabled)
        End Sub

        <Fact>
        Public Sub SourceDatabaseName_NotOfThisInstallation_EndsTheProgram()
            Dim strShown As String = RunChild("CheckDatabaseName", "PAYROLL1718")

            Assert.Contains("The DatabaseName PAYROLL1718 in", strShown)
            Assert.Contains("does not match the DatabaseName naming convention of TALMEVIK1819", strShown)
            Assert.DoesNotContain("checked", strShown)
        End Sub

        <Fact>
        Public Sub PensionUpliftContinue_WithNoCompanySelected_AsksForOne_AndStaysOnTheWizard()
            Dim strShown As String = RunChild("PensionUpliftContinueWithNoCompany", "")

            Assert.Contains("You must select at least one company.", strShown)
            Assert.DoesNotContain("Error", strShown)
            Assert.Contains("open on frame 2, pension uplift step shown: True", strShown)
        End Sub

        <Fact>
        Public Sub CompanySelection_AllNoneAndInvert_CountTheSelectionAndEnableMigrate()
            StartLikeMain()
            gfrmMainObject.lstCompanies.Items.AddRange({"Acme Ltd", "Bolt Ltd", "Crane Ltd"})

            CallPrivate(gfrmMainObject, "cmdSelectCompanies_Click", gfrmMainObject.cmdSelectCompanies(0), EventArgs.Empty)
            Assert.Equal(3, gfrmMainObject.lstCompanies.SelectedItems.Count)
            Assert.Equal(3, gobjGlobalData.SelectionCount)
            Assert.True(gfrmMainObject.cmdMigrate.Enabled)

            CallPrivate(gfrmMainObject, "cmdSelectCompanies_Click", gfrmMainObject.cmdSelectCompanies(1), EventArgs.Empty)
            Assert.Equal(0, gfrmMainObject.lstCompanies.SelectedItems.Count)
            Assert.Equal(0, gobjGlobalData.SelectionCount)
            Assert.False(gfrmMainObject.cmdMigrate.Enabled)

            gfrmMainObject.lstCompanies.SetSelected(1, True)
            CallPrivate(gfrmMainObject, "cmdInvertSelection_Click", gfrmMainObject.cmdInvertSelection, EventArgs.Empty)
            Assert.Equal({0, 2}, gfrmMainObject.lstCompanies.SelectedIndices.Cast(Of Integer)())
        End Sub

        <Fact>
        Public Sub PayFrequencies_AllClearsTheSingleChoice_AndUntickingChoosesMonthly()
            StartLikeMain()

            gfrmMainObject.chkAllPayFrequencys.Checked = True
            Assert.False(gfrmMainObject.fraPayFrequency.Enabled)
            Assert.False(gfrmMainObject.optPayFrequency_1.Checked Or gfrmMainObject.optPayFrequency_4.Checked)

            gfrmMainObject.chkAllPayFrequencys.Checked = False
            Assert.True(gfrmMainObject.fraPayFrequency.Enabled)
            Assert.True(gfrmMainObject.optPayFrequency_4.Checked)
        End Sub

        <Fact>
        Public Sub TaxCodeUpliftFrames_ShowTheP9XPanel_OnTheWarningsOnlyWhenUplifting()
            StartLikeMain()

            gfrmMainObject.FrameIndex = modEnums.QFrameIndex.QFrameTaxCodeUplift
            CallPrivate(gfrmMainObject, "EnableFrames")
            Assert.Equal({3}, Enumerable.Range(0, 6).Where(Function(i) gfrmMainObject.fraWizard(i).Visible))
            Assert.Equal("P9X (2018)", gfrmMainObject.fraP9X.Text)

            ' The P9X panel stands on the warnings frame.
            gfrmMainObject.FrameIndex = modEnums.QFrameIndex.QFrameTaxCodeUpliftWarnings
            gobjGlobalData.UpliftTaxCodes = False
            CallPrivate(gfrmMainObject, "EnableFrames")
            Assert.True(gfrmMainObject.fraWizard(4).Visible)
            Assert.False(gfrmMainObject.fraP9X.Visible)

            gobjGlobalData.UpliftTaxCodes = True
            CallPrivate(gfrmMainObject, "EnableFrames")
            Assert.True(gfrmMainObject.fraP9X.Visible)
        End Sub

        <Fact>
        Public Sub PensionUpliftChoice_IsKeptAsTheAERateUpliftState()
            StartLikeMain()

            gfrmMainObject.rad8PercentTotalContribution.Checked = True
            CallPrivate(gfrmMainObject, "SavePensionUpliftOption")
            Assert.Equal(Global.GalneRen.AutoEnrolment.Enums.AERateUpliftState.EightPercentTotal, gobjGlobalData.AERateUpliftState)

            gfrmMainObject.radNoPensionChange.Checked = True
            CallPrivate(gfrmMainObject, "SavePensionUpliftOption")
            Assert.Equal(Global.GalneRen.AutoEnrolment.Enums.AERateUpliftState.None, gobjGlobalData.AERateUpliftState)
        End Sub

        <Fact>
        Public Sub Problems_GoToTheCommentsFile_InTheProgramsDatafilesFolder()
            StartLikeMain()
            gobjGlobalData.LogFileTextStream = gobjGlobalData.FileSystem_Renamed.CreateTextFile(Path.Combine(mstrSourceFolder, "log.txt"), True, False)

            RunAnswering(Sub() WriteToFile("Employee is a Leaver", False, "[Smith, Jane]"))

            Assert.Equal(1, gobjGlobalData.ProblemCount)
            Dim strComments As String = gfrmMainObject.lblCommentsFile.Text
            Assert.Equal(Path.Combine(mstrProgramFolder, "Datafiles"), Path.GetDirectoryName(strComments.Replace("\", "/")))
            CloseCommentsFile()
            Assert.Contains(File.ReadAllLines(strComments.Replace("\", "/")), Function(l) l.Contains("Employee is a Leaver") And l.Contains("[Smith, Jane]"))
        End Sub

    End Class

    ' The steps of the program that end it, run by ZaldeZaTests.RunChild in a process of their own: each shows
    ' the wizard as Sub Main does, writes every message shown to the standard output and ends with the program.
    Public Class ZaldeZaChild

        Private Shared Function Start() As Timer
            Dim objTimer As New Timer With {.Interval = 100}
            AddHandler objTimer.Tick,
                Sub()
                    For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If objForm.GetType().Name = "MessageBoxForm" Then
                            Console.WriteLine(objForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objForm))
                            Console.Out.Flush()
                            objForm.Close()
                        End If
                    Next
                End Sub
            objTimer.Start()
            gfrmMainObject = New frmMain
            gobjGlobalData = New clsGlobalData With {.ApplicationTitle = "Year End Migration Utility", .FileSystem_Renamed = New Scripting.FileSystemObjectClass}
            gobjGlobalData.LogFileTextStream = gobjGlobalData.FileSystem_Renamed.CreateTextFile(Path.GetTempFileName(), True, False)
            gobjQTACBLSource = New QTAC1718BLEOY.clsQTACBL With {.TorteTecDatabaseType = 1}
            gobjQTACBLTarget = New Global.CYRITO.clsQTACBL With {.TorteTecDatabaseType = 1}
            gfrmMainObject.Show()
            Return objTimer
        End Function

        Private Shared Function Argument() As String
            Return CStr(AppDomain.CurrentDomain.GetData("argument"))
        End Function

        Public Shared Sub CheckDatabaseName()
            Start()
            gobjGlobalData.SourceFolder = Path.GetTempPath()
            gfrmMainObject.GetType().GetMethod("CheckPayrolliniDatabaseName", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(gfrmMainObject, {Argument()})
            Console.WriteLine("checked")
        End Sub

        ' On the company list, Unselect All, then Continue on the list, the employment allowance note and the pension uplift step.
        Public Shared Sub PensionUpliftContinueWithNoCompany()
            Start()
            gfrmMainObject.lstCompanies.Items.Add("Acme Ltd")
            gfrmMainObject.FrameIndex = modEnums.QFrameIndex.QFrameListCompanies
            gfrmMainObject.GetType().GetMethod("EnableFrames", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(gfrmMainObject, Nothing)
            For Each ctlButton As Button In {gfrmMainObject.cmdSelectCompanies(1), gfrmMainObject.cmdContinue(2), gfrmMainObject.cmdEmpAllowContinue, gfrmMainObject.cmdPensionUpliftContinue}
                ctlButton.PerformClick()
            Next
            Console.WriteLine("open on frame " & CInt(gfrmMainObject.FrameIndex) & ", pension uplift step shown: " & gfrmMainObject.fraWizardUpliftPensions.Visible)
        End Sub

    End Class

End Namespace
