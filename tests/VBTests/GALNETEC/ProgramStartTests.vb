Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The payroll program's start (Sub Main) as a new user runs it, once, on the fresh payroll
    ' database (PayrollDatabase.vb): its first-run screens are answered and, once its main window
    ' opens, the program's global data is kept and its message loop ended, without the window's
    ' closing Tidyup, which ends the process. The menu and screen tests begin in the trial that this
    ' start set up.
    Friend Module ProgramStart

        Friend ReadOnly colFirstStartScreens As New List(Of String)
        Friend ReadOnly colFirstStartMessages As New List(Of String)
        Friend dtmFirstStart As Date
        Private mobjTrial As clsGlobalData

        ' The program's global data as its main window opened on the fresh database.
        Friend Function FirstStart() As clsGlobalData
            ConnectionString()
            Return mobjTrial
        End Function

        Friend Sub StartAsANewUser()
            Dim objTimer As New Timer With {.Interval = 100}
            AddHandler objTimer.Tick,
                Sub()
                    For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If TypeOf objForm Is frmStartup OrElse TypeOf objForm Is frmOrderMessage Then
                            colFirstStartScreens.Add(objForm.GetType().Name)
                            objForm.Close()
                        ElseIf TypeOf objForm Is frmMDI AndAlso objForm.Visible AndAlso
                               Application.OpenForms.Cast(Of Form)().All(Function(objOpen) objOpen Is objForm OrElse objOpen.MdiParent Is objForm OrElse Not objOpen.Visible) Then
                            ' Open, with its load's messages answered.
                            objTimer.Stop()
                            colFirstStartScreens.Add(objForm.GetType().Name)
                            mobjTrial = gobjGlobalData
                            RemoveHandler objForm.FormClosing, DirectCast([Delegate].CreateDelegate(GetType(FormClosingEventHandler), objForm, "frmMDI_FormClosing"), FormClosingEventHandler)
                            Application.ExitThread()
                        End If
                    Next
                End Sub
            dtmFirstStart = Today
            objTimer.Start()
            Answering.RunAnswering(AddressOf modMain.Main, colFirstStartMessages)
            objTimer.Stop()
        End Sub

    End Module

    Public Class ProgramStartTests

        <Fact>
        Public Sub Main_OnAFreshDatabase_ShowsTheFirstRunScreens_AndOpensTheMainWindowInTheTrial()
            Dim objTrial As clsGlobalData = FirstStart()

            Assert.Equal("frmStartup", colFirstStartScreens.First())
            Assert.Contains("No Companies have been defined" & vbNewLine & vbNewLine & "Please create a company before proceeding", colFirstStartMessages)
            Assert.Equal("frmMDI", colFirstStartScreens.Last())
            ' With no registration the program starts its own 45-day, 5-employee trial.
            Assert.True(objTrial.DemoMode)
            Assert.Equal(5, objTrial.MaxEmployees)
            Assert.Equal(dtmFirstStart.AddDays(45), CDate(Execute("SELECT dtmDemoEndDate FROM tblConfiguration")))
            Assert.Equal(0, CInt(Execute("SELECT COUNT(*) FROM tblRegistration")))
        End Sub

    End Class

End Namespace
