Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The programs that the payroll program starts from its own folder, each from its menu item as the user clicks
    ' it, on the payroll database: the started program is seen running from the payroll program's folder with its
    ' window shown (xwininfo), then ended.
    Public Class StartedProgramsTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
        End Sub

        ' Starts the program and, once its main window is open, runs vWork on it; the program's closing Tidyup,
        ' which ends the process, is left out.
        Private Sub RunProgram(ByVal vWork As Action(Of frmMDI))
            FirstStart()
            UsingPayrollDatabase(
                Sub()
                    Dim objTimer As New Timer With {.Interval = 100}
                    AddHandler objTimer.Tick,
                        Sub()
                            For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                If TypeOf objForm Is frmStartup OrElse TypeOf objForm Is frmOrderMessage OrElse TypeOf objForm Is frmTaxCheck Then
                                    objForm.Close()
                                ElseIf TypeOf objForm Is frmMDI AndAlso objForm.Visible AndAlso
                                       Application.OpenForms.Cast(Of Form)().All(Function(objOpen) objOpen Is objForm OrElse objOpen.MdiParent Is objForm OrElse Not objOpen.Visible) Then
                                    objTimer.Stop()
                                    RemoveHandler objForm.FormClosing, DirectCast([Delegate].CreateDelegate(GetType(FormClosingEventHandler), objForm, "frmMDI_FormClosing"), FormClosingEventHandler)
                                    Try
                                        vWork(DirectCast(objForm, frmMDI))
                                    Finally
                                        Application.ExitThread()
                                    End Try
                                End If
                            Next
                        End Sub
                    objTimer.Start()
                    Answering.RunAnswering(AddressOf modMain.Main, mcolMessages)
                    objTimer.Stop()
                End Sub)
        End Sub

        ' The arguments of the process started from vstrExe, once a window titled vstrTitle shows (within a minute);
        ' the process is then ended. Nothing when either is not seen.
        Private Shared Function StartedWithWindow(ByVal vstrExe As String, ByVal vstrTitle As String) As String()
            Dim strArguments() As String = Nothing
            Dim intPID As Integer
            Dim dtmUntil As Date = Now.AddMinutes(1)

            Do While Now < dtmUntil
                For Each strProcess As String In Directory.GetDirectories("/proc")
                    Dim strCommand() As String = Nothing
                    Try
                        strCommand = File.ReadAllText(Path.Combine(strProcess, "cmdline")).Split(ChrW(0))
                    Catch ex As IOException
                    Catch ex As UnauthorizedAccessException
                    End Try
                    Dim intExe As Integer = If(strCommand Is Nothing, -1, Array.IndexOf(strCommand, vstrExe))
                    If intExe >= 0 Then
                        intPID = CInt(Path.GetFileName(strProcess))
                        strArguments = strCommand.Skip(intExe + 1).Where(Function(s) s <> "").ToArray()
                    End If
                Next
                If strArguments IsNot Nothing Then
                    Dim objWindows As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Dim blnShown As Boolean = objWindows.StandardOutput.ReadToEnd().Contains("""" & vstrTitle & """")
                    objWindows.WaitForExit()
                    If blnShown Then
                        Process.GetProcessById(intPID).Kill()
                        Return strArguments
                    End If
                End If
                Threading.Thread.Sleep(500)
            Loop
            Return Nothing
        End Function

        ' The program's own folder, as its code reads it once it has started (a first read from here would name this
        ' assembly's).
        Private Shared Function ProgramFolder() As String
            Return Global.GALNETEC.My.MyProject.Application.Info.DirectoryPath
        End Function

        <Fact>
        Public Sub AutoEnrolmentControlCentre_StartsFromTheProgramsFolder_ForTheUserOfThePayroll()
            Dim strFolder As String = Nothing
            Dim strArguments() As String = Nothing
            Dim strUser As String = Nothing

            RunProgram(
                Sub(objMDI)
                    strFolder = ProgramFolder()
                    strUser = gobjGlobalData.CurrentUser.UserName & "," & gobjGlobalData.UserPassword
                    mcolMessages.Clear()
                    objMDI.mnuAutoEnrolmentControlCentre.PerformClick()
                    strArguments = StartedWithWindow(Path.Combine(strFolder, "AutoEnrolmentControlCentre1819.exe"), "Auto Enrolment Control Centre")
                End Sub)
            Assert.True(File.Exists(Path.Combine(strFolder, "GALNETEC.exe")))
            Assert.Equal({strUser}, strArguments)
            Assert.Empty(mcolMessages)
        End Sub

        <Fact>
        Public Sub CompanyImport_StartsFromTheProgramsFolder_AndThePayrollProgramCloses()
            Dim strArguments() As String = Nothing
            Dim blnClosed As Boolean = False

            RunProgram(
                Sub(objMDI)
                    ' In payroll mode: Mono validates every control on closing, and without the program's closing
                    ' handler (left out here) the calculator's empty tax code would keep the window open.
                    objMDI.optQPay.PerformClick()
                    objMDI.mnuAdminDataConversion(2).PerformClick()
                    blnClosed = objMDI.IsDisposed
                    strArguments = StartedWithWindow(Path.Combine(ProgramFolder(), "CompanyImport1819.exe"), "Company Import")
                End Sub)
            Assert.Empty(strArguments)
            Assert.True(blnClosed)
        End Sub

    End Class

End Namespace
