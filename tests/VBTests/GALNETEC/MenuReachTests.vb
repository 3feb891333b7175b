Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The payroll program's menu items reach the screens of the other parts: each is clicked as the
    ' user clicks it, and the screen it opens is seen open and closed by a timer. With no SQL Server
    ' the screens' own reads end at its absence, which they report.
    Public Class MenuReachTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mcolScreens As New List(Of Form)

        Public Sub New()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = 1, .CompanyName = "Test Company"}
            gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = -1}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
            gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
            ' The trial that the program's own first start on the fresh database set up.
            gobjGlobalData.RegistrationDetails = FirstStart().RegistrationDetails
            gobjGlobalData.DemoMode = FirstStart().DemoMode
            gobjGlobalData.MaxEmployees = FirstStart().MaxEmployees
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gobjMessage = New Global.VALDEVEL.Message.clsMessage
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The handlers leave their closed dialogs undisposed.
            DisposeOpenForms(mcolScreens)
        End Sub

        ' Runs vAction, closing message boxes and each open form of type vtypScreen, also one the
        ' action left open; returns whether such a form was seen open.
        Private Function OpensScreen(ByVal vAction As Action, ByVal vtypScreen As Type) As Boolean
            Dim blnSeen As Boolean = False
            Dim objTimer As New Timer With {.Interval = 150}
            Dim CloseScreens As Action =
                Sub()
                    For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If vtypScreen.IsInstanceOfType(objForm) Then
                            blnSeen = True
                            mcolScreens.Add(objForm)
                            objForm.Close()
                        End If
                    Next
                End Sub
            AddHandler objTimer.Tick, Sub() CloseScreens()
            objTimer.Start()
            Try
                Answering.RunAnswering(vAction, mcolMessages)
            Finally
                objTimer.Stop()
            End Try
            CloseScreens()
            Return blnSeen
        End Function

        <Fact>
        Public Sub FileByInternetScheduleSubmission_OpensTheSubmissionScreen()
            Dim objMDI As New frmMDI

            Assert.True(OpensScreen(Sub() objMDI.mnuFBI_Click(objMDI.mnuFBI(7), EventArgs.Empty), GetType(frmSubmission)))
        End Sub

        <Fact>
        Public Sub AEReEnrolmentMenu_ShowsTheReEnrolmentDialog_AndTakesTheDateItLeaves()
            Dim objMDI As New frmMDI

            ' The item shows for a company with a three-year anniversary (frmMDI.MenuEnabling.vb), read from the database.
            objMDI.mnuReportsAESelectReEnrolment.Available = True
            gobjGlobalData.CurrentCompany.ReEnrolmentDate = #5/1/2019#
            OpensScreen(Sub() objMDI.mnuReportsAESelectReEnrolment.PerformClick(), GetType(Global.GarveRio.frmAEReEnrolment))

            ' With no company row loaded the dialog leaves no date, and the company takes that.
            Assert.Equal(Date.MinValue, gobjGlobalData.CurrentCompany.ReEnrolmentDate)
        End Sub

        <Fact>
        Public Sub UpliftPercentagesMenu_OpensTheAEUpliftWizard()
            Dim objMDI As New frmMDI

            Assert.True(OpensScreen(Sub() objMDI.UpliftPercentagesForToolStripMenuItem.PerformClick(), GetType(Global.VALDEVEL.frmAEUpliftPercentages)))
        End Sub

        <Fact>
        Public Sub AdminCompanyAndBatchMenus_OpenTheirScreens()
            Dim objMDI As New frmMDI

            Assert.True(OpensScreen(Sub() objMDI.mnuAdmin(1).PerformClick(), GetType(frmRegistration)))
            Assert.True(OpensScreen(Sub() objMDI.mnuAdmin(3).PerformClick(), GetType(frmSystemOptions)))
            Assert.True(OpensScreen(Sub() objMDI.mnuAdmin(9).PerformClick(), GetType(frmPasswordChange)))
            Assert.True(OpensScreen(Sub() objMDI.mnuCompany(24).PerformClick(), GetType(frmPaySelection)))
            Assert.True(OpensScreen(Sub() objMDI.mnuBatchMaintenance(2).PerformClick(), GetType(frmImport)))
            Assert.True(OpensScreen(Sub() objMDI.mnuBatchMaintenance(9).PerformClick(), GetType(frmCompanyUpdate)))
        End Sub

        <Fact>
        Public Sub ReportsAutoEnrolmentAndPortalMenus_OpenTheirScreens()
            Dim objMDI As New frmMDI

            Assert.True(OpensScreen(Sub() objMDI.mnuGlobalAutomatedReportsProcess.PerformClick(), GetType(frmGlobalAutomatedReportsProcess)))
            Assert.True(OpensScreen(Sub() objMDI.mnuNESTEnrolWorkers.PerformClick(), GetType(frmNESTPayPeriodSubmission)))
            Assert.True(OpensScreen(Sub() objMDI.mnuRetrieveNESTSetup.PerformClick(), GetType(frmNESTRetrieveCurrentSetUpDetails)))
            Assert.True(OpensScreen(Sub() objMDI.RetrieveOptoutsToolStripMenuItem.PerformClick(), GetType(frmNESTRetrieveOptOuts)))
            Assert.True(OpensScreen(Sub() objMDI.RetrieveCeasedContributionsToolStripMenuItem.PerformClick(), GetType(frmNESTRetrieveCeasedContributions)))

            ' The portal screens open for feature sets 1, 2 and 4 and a self-service company; their load
            ' checks the portal first and, with no server, closes with its own message.
            gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1
            gobjGlobalData.CurrentCompany.enmPortalSynchronisation = enmPortalSynchronisation.SelfService
            OpensScreen(Sub() objMDI.ProcessUpdatesFromPortalToolStripMenuItem.PerformClick(), GetType(frmProcessUpdatesFromPortal))
            OpensScreen(Sub() objMDI.mnuDocumentUpload.PerformClick(), GetType(frmDocumentUpload))
            Assert.Equal(2, mcolMessages.Where(Function(strMessage) strMessage = "Unable to connect to remote server.").Count())
        End Sub

        <Fact>
        Public Sub RegistrationMenu_RefusesAMadeUpPIN_AndKeepsTheTrial()
            Dim blnRegisterEnabled As Boolean = True
            Dim objTimer As New Timer With {.Interval = 100}

            AddHandler objTimer.Tick,
                Sub()
                    Dim frm As frmRegistration = Application.OpenForms.OfType(Of frmRegistration)().FirstOrDefault()
                    If frm Is Nothing OrElse Not frm.Visible Then Return
                    objTimer.Stop()
                    For intGroup As Integer = 0 To 3
                        frm.txtRegistrationPin(CShort(intGroup)).Text = {"1234", "5678", "9010", "0005"}(intGroup)
                    Next
                    frm.cmdCheck.PerformClick()
                    blnRegisterEnabled = frm.cmdRegister.Enabled
                    mcolScreens.Add(frm)
                    frm.Close()
                End Sub
            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    Dim intRegistrations As Integer = CInt(Execute("SELECT COUNT(*) FROM tblRegistration"))
                    Dim objMDI As New frmMDI
                    objTimer.Start()
                    Answering.RunAnswering(Sub() objMDI.mnuAdmin(1).PerformClick(), mcolMessages)
                    objTimer.Stop()

                    Assert.Contains(mcolMessages, Function(strMessage) strMessage.StartsWith("Warning : PIN number is invalid"))
                    Assert.False(blnRegisterEnabled)
                    Assert.Equal(intRegistrations, CInt(Execute("SELECT COUNT(*) FROM tblRegistration")))
                End Sub)
        End Sub

    End Class

End Namespace
