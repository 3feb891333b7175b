Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The Auto Enrolment menu's NEST screens for several companies, on the SQL Server stand-in and the
    ' NEST stand-in: a company's workers paid into its NEST fund are enrolled and their contributions
    ' sent, NEST's responses are retrieved onto the company's NEST transactions, and the schedule that
    ' came back is approved for payment.
    Public Class AutoEnrolmentScreensTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mobjNEST As Global.NESTService.NESTService

        Public Sub New()
            Dim objFree As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            objFree.Start()
            Dim intPort As Integer = CType(objFree.LocalEndpoint, Net.IPEndPoint).Port
            objFree.Stop()
            mobjNEST = New Global.NESTService.NESTService("http://localhost:" & intPort & "/nest/",
                Path.Combine(Path.GetDirectoryName(GetType(Global.NESTService.NESTService).Assembly.Location), "data", "employers.xml"), 0)
            mobjNEST.Start()
            Global.TelvaLia.Properties.Settings.Default("NESTServiceURL") = mobjNEST.Prefix

            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 1}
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
            mobjNEST.Dispose()
            DisposeOpenForms()
        End Sub

        <Fact>
        Public Sub GlobalEnrolmentAndContributions_AreRetrievedFromNEST_ThenApprovedForPayment()
            UsingPayrollDatabase(
                Sub()
                    Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection) VALUES ('NEST Company', 1)", "SELECT MAX(lngPKCompany) FROM tblCompany"))
                    Execute("INSERT INTO tblUserCompany (lngFKUser, lngFKCompany) VALUES (1, " & intPKCompany & ")",
                            "INSERT INTO tblBeneficiary (strBeneficiary) VALUES ('NEST')",
                            "INSERT INTO tblPensionFund (lngFKCompany, lngFKBeneficiary, strSchemeRef) SELECT " & intPKCompany & ", MAX(lngPKBeneficiary), 'EMP000000001' FROM tblBeneficiary",
                            "INSERT INTO tblAEGroup (lngFKCompany, strAEGroup, strNestGroupReference) VALUES (" & intPKCompany & ", 'Monthly Staff', 'GRP001')",
                            "INSERT INTO tblPaymentSource (lngFKCompany, strPaymentSource, strNESTPaymentSourceReference) VALUES (" & intPKCompany & ", 'Main Account', 'PS001')",
                            "INSERT INTO tblEmployee (lngFKCompany, strNINumber, strForenames, strSurname, dtmDOB) VALUES (" & intPKCompany & ", 'AB123456C', 'Ann', 'Smith', '19800101')",
                            "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngPayWM, dtmPayDate) SELECT MAX(lngPKEmployee), 1, 1, '20180425' FROM tblEmployee",
                            "INSERT INTO tblPayPensionFund (lngFKPay, lngFKPensionFund, lngFKAEGroup, lngFKPaymentSource, dblEePensionablePay, dblMPER, dblMPEE) " &
                            "SELECT (SELECT MAX(lngPKPay) FROM tblPay), (SELECT MAX(lngPKPensionFund) FROM tblPensionFund), (SELECT MAX(lngPKAEGroup) FROM tblAEGroup), " &
                            "(SELECT MAX(lngPKPaymentSource) FROM tblPaymentSource), 2000, 20, 40",
                            "INSERT INTO tblCredential (strUsername, strPassword) VALUES ('payroll', 'nest-stand-in')",
                            "INSERT INTO tblAccount (lngFKCredential, lngenmAccountType) SELECT MAX(lngPKCredential), 2 FROM tblCredential",
                            "INSERT INTO tblAccountCompany (lngFKAccount, lngFKCompany) SELECT MAX(lngPKAccount), " & intPKCompany & " FROM tblAccount")
                    gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = intPKCompany, .CompanyName = "NEST Company", .FKSection = 1}
                    Dim objMDI As New frmMDI
                    ' Opens the screen of type T from its menu item, presses its button and returns the results listed.
                    Dim Run As Func(Of ToolStripMenuItem, Type, String, String) =
                        Function(mnuItem, typScreen, strButton)
                            Dim colResults As New List(Of String)
                            Dim objTimer As New Timer With {.Interval = 100}
                            AddHandler objTimer.Tick,
                                Sub()
                                    Dim frmScreen As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType() Is typScreen)
                                    If frmScreen IsNot Nothing Then
                                        objTimer.Stop()
                                        DirectCast(frmScreen.Controls(strButton), Button).PerformClick()
                                        colResults.AddRange(DirectCast(frmScreen.Controls("lstResults"), ListBox).Items.Cast(Of String)())
                                        frmScreen.Close()
                                    End If
                                End Sub
                            objTimer.Start()
                            Answering.RunAnswering(Sub() mnuItem.PerformClick(), mcolMessages)
                            objTimer.Stop()
                            Return Assert.Single(colResults)
                        End Function

                    ' A run for several companies leaves its request pending at NEST; its response is retrieved later.
                    Assert.StartsWith("NEST Company: " & Global.TelvaLia.Constants.clsNestConstants.strPENDING_RESPONSE,
                                      Run(objMDI.mnuAEGlobalEnrolWorkers, GetType(frmNESTGlobalEnrolWorkers), "cmdSubmit"))
                    Assert.Equal("NEST Company EnrolWorkers period 1: NEST Workers Enrolled - Acknowledgement 1: 1 worker(s) enrolled.",
                                 Run(objMDI.RetrieveResponsesToolStripMenuItem, GetType(frmNESTGlobalRetrieveResponses), "cmdRetrieve"))
                    Assert.StartsWith("NEST Company: " & Global.TelvaLia.Constants.clsNestConstants.strPENDING_RESPONSE,
                                      Run(objMDI.mnuAEGlobalUpdateContributions, GetType(frmNESTGlobalContributions), "cmdSubmit"))
                    Assert.Matches("^NEST Company Contributions period 1: NEST Contribution Schedule - Contribution schedule \S+ of .60\.00 is awaiting approval for payment\.$",
                                   Run(objMDI.RetrieveResponsesToolStripMenuItem, GetType(frmNESTGlobalRetrieveResponses), "cmdRetrieve"))
                    ' The schedule the response recorded is the one approved.
                    Assert.Matches("^NEST Company: NEST Approved for Payment - Contribution schedule \S+ of .60\.00 is approved for payment\.$",
                                   Run(objMDI.ApproveForPaymentToolStripMenuItem, GetType(frmNESTGlobalApproveForPayment), "cmdSubmit"))
                    Assert.Equal(3, CInt(Execute("SELECT COUNT(*) FROM tblNestTransaction WHERE lngenmStatus = 3")))
                    Assert.Equal("No submission is awaiting a response from NEST.",
                                 Run(objMDI.RetrieveResponsesToolStripMenuItem, GetType(frmNESTGlobalRetrieveResponses), "cmdRetrieve"))
                    objMDI.Dispose()
                End Sub)
        End Sub

    End Class

End Namespace
