Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The File By Internet menu's other screens on the SQL Server stand-in's payroll database, the GovTalk gateway
    ' stand-in and the NEST stand-in: Global RTI FPS for several companies and View Responses of the RTI log; Enter
    ' P38A's and EOY Totals (the year's funding); and the NEST Submissions menu's Retrieve All.
    Public Class FileByInternetScreensTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mobjGateway As Global.GovTalkGateway.Gateway
        Private ReadOnly mobjNEST As Global.NESTService.NESTService

        Public Sub New()
            mobjGateway = New Global.GovTalkGateway.Gateway("http://localhost:" & FreePort() & "/")
            mobjGateway.Start()
            mobjNEST = New Global.NESTService.NESTService("http://localhost:" & FreePort() & "/nest/",
                Path.Combine(Path.GetDirectoryName(GetType(Global.NESTService.NESTService).Assembly.Location), "data", "employers.xml"), 0)
            mobjNEST.Start()
            Global.TelvaLia.Properties.Settings.Default("NESTServiceURL") = mobjNEST.Prefix
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 1}
            gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = -1}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
            gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gobjMessage = New Global.VALDEVEL.Message.clsMessage
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjGateway.Dispose()
            mobjNEST.Dispose()
            DisposeOpenForms()
        End Sub

        Private Shared Function FreePort() As Integer
            Dim objFree As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            objFree.Start()
            FreePort = CType(objFree.LocalEndpoint, Net.IPEndPoint).Port
            objFree.Stop()
        End Function

        ' A company of section 1 that user 1 may see, made the current company; its key comes back.
        Private Function NewCompany(ByVal strName As String, Optional ByVal strColumns As String = "", Optional ByVal strValues As String = "") As Integer
            Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection" & strColumns & ") VALUES ('" & strName & "', 1" & strValues & ")",
                                                       "SELECT MAX(lngPKCompany) FROM tblCompany"))
            Dim colCompanys As New Global.CYRITO.clsCompanys
            Assert.True(ConnectToDatabase())
            Execute("INSERT INTO tblUserCompany (lngFKUser, lngFKCompany) VALUES (1, " & intPKCompany & ")")
            Assert.True(gobjCYRITO.TorteTecSelectEntity("Company", intPKCompany, colCompanys))
            gobjGlobalData.CurrentCompany = colCompanys.Item(1)
            Return intPKCompany
        End Function

        ' An employee of the company with a closed monthly pay of period 1.
        Private Sub AddClosedPay(ByVal intPKCompany As Integer, ByVal strNINumber As String, Optional ByVal strPayDate As String = "20180425", Optional ByVal dblSMPReclaim As Double = 0)
            Execute("INSERT INTO tblEmployee (lngFKCompany, strNINumber, strForenames, strSurname, lngGender, strStaffNo, dtmDOB) VALUES (" & intPKCompany & ", '" & strNINumber & "', 'Ann', 'Smith', 1, 'S1', '19800101')",
                    "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, strTaxCode, dblTaxGrs, dblTax, dblCFTotalTaxablePayTD, dblSMPReclaim, lngPayStatus) " &
                    "SELECT MAX(lngPKEmployee), (SELECT lngPKLUPayFrequency FROM tblLUPayFrequency WHERE strPayFrequency = 'Monthly'), 1, 1, '" & strPayDate & "', '1185L', 2000, 202.20, 2000, " &
                    dblSMPReclaim & ", 3 FROM tblEmployee")
        End Sub

        <Fact>
        Public Sub GlobalRTIFPS_SendsEachChosenCompanysFPS_AndViewResponsesShowsHMRCsAcceptance()
            UsingPayrollDatabase(
                Sub()
                    ' The program's payroll.ini names the gateway stand-in.
                    For Each strINI As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DataFiles"), "*.ini")
                        File.WriteAllText(strINI, Regex.Replace(File.ReadAllText(strINI), "(?im)^GatewayURL=.*\n?", "") & vbLf & "GatewayURL=" & mobjGateway.Prefix & "submission" & vbLf)
                    Next
                    Dim colResults As New List(Of String)
                    Dim intPKCompanies As New List(Of Integer)
                    For Each strName As String In {"Global RTI One", "Global RTI Two"}
                        intPKCompanies.Add(NewCompany(strName, ", strTaxRef, strSenderId, strAuthenicationValue, strAccountOfficeRef", ", '123/AB456', 'SENDER1', 'secret', '123PA00012345'"))
                        AddClosedPay(intPKCompanies.Last(), "AB12345" & intPKCompanies.Count & "C")
                    Next
                    Dim objMDI As New frmMDI

                    OnScreen(Of frmGlobalRTI)(Sub() objMDI.mnuFBIGlobalRTIFPS.PerformClick(),
                        Sub(frmScreen)
                            Assert.Equal("Selection Criteria for Global RTI FPS creation", frmScreen.Text)
                            For intItem As Integer = 0 To frmScreen.lstCompanies.Items.Count - 1
                                frmScreen.lstCompanies.SetSelected(intItem, CStr(DirectCast(frmScreen.lstCompanies.Items(intItem), DataRowView)("strCompanyName")).StartsWith("Global RTI"))
                            Next
                            frmScreen.cboPayFrequency.Text = "Monthly"
                            frmScreen.cboPayPeriod.Text = "1"
                            frmScreen.cmdSubmit.PerformClick()
                            colResults.AddRange(frmScreen.lstResults.Items.Cast(Of String)())
                        End Sub, mcolMessages)

                    Assert.Equal(2, colResults.Count)
                    Assert.All(colResults, Sub(strResult) Assert.Matches("^Global RTI (One|Two): The FPS has been accepted by HMRC \(correlation id \S+\)\.$", strResult))
                    ' The current company is back, the all-companies flag is off again, and its log holds the accepted FPS.
                    Assert.Equal("Global RTI Two", gobjGlobalData.CurrentCompany.CompanyName)
                    Assert.False(gobjGlobalData.PayAllCompanies)
                    Dim strCorrelationID As String = CStr(Execute("SELECT strRTICorrelationID FROM tblRTILog WHERE strStatus = 'S' AND lngFKCompany = " & intPKCompanies(1)))
                    OnScreen(Of frmViewFBIResponses)(Sub() objMDI._mnuFBI_11.PerformClick(),
                        Sub(frmScreen)
                            Dim objRow As ListViewItem = Assert.Single(frmScreen.lvwResponses.Items.Cast(Of ListViewItem)())
                            Assert.Equal({"FPS", "1", "Accepted", strCorrelationID}, {objRow.SubItems(0).Text, objRow.SubItems(1).Text, objRow.SubItems(5).Text, objRow.SubItems(6).Text})
                        End Sub, mcolMessages)
                    objMDI.Dispose()
                End Sub)
        End Sub

        <Fact>
        Public Sub EnterP38As_ChecksAndSavesAnEntry_AndEOYTotalsSavesTheYearsStatutoryRecoveries()
            UsingPayrollDatabase(
                Sub()
                    Dim intPKCompany As Integer = NewCompany("P38A Ltd")
                    ' Month 2's closed pay recovered SMP.
                    AddClosedPay(intPKCompany, "CD654321A", "20180525", 92.5)
                    Dim objMDI As New frmMDI
                    ' The menu leaves its closed dialog undisposed; Mono's finalizer can't dispose its date pickers.
                    Dim frmShown As frmP38A = Nothing

                    OnScreen(Of frmP38A)(Sub() objMDI._mnuFBI_5.PerformClick(),
                        Sub(frmScreen)
                            frmShown = frmScreen
                            frmScreen.cmdSave.PerformClick()
                            Assert.Contains("A Surname must be entered", String.Join(vbLf, mcolMessages))
                            frmScreen.txtSurname.Text = "Jones"
                            frmScreen.txtForenames.Text = "Bob"
                            frmScreen.txtAddress1.Text = "1 High Street"
                            frmScreen.txtWorkType.Text = "Cleaner"
                            frmScreen.txtTotalPay.Text = "850"
                            frmScreen.cmdSave.PerformClick()
                            Assert.Equal("Jones, Bob - 850.00", Assert.Single(frmScreen.lstP38As.Items.Cast(Of String)()))
                        End Sub, mcolMessages)
                    frmShown.Dispose()
                    Assert.Equal("Cleaner", CStr(Execute("SELECT strWorkType FROM tblP38A WHERE lngFKCompany = " & intPKCompany)))

                    OnScreen(Of frmFundDedPay)(Sub() objMDI._mnuFBI_3.PerformClick(),
                        Sub(frmScreen)
                            Assert.Equal({"2", "92.50", "Total", "92.50"}, frmScreen.lvwFunding.Items.Cast(Of ListViewItem)().SelectMany(Function(objRow) {objRow.SubItems(0).Text, objRow.SubItems(1).Text}))
                            frmScreen.cmdSave.PerformClick()
                        End Sub, mcolMessages)
                    Assert.Contains("The funding of deductions and payments has been saved.", mcolMessages)
                    Assert.Equal(92.5, CDbl(Execute("SELECT dblSMPRecovery FROM tblEOYTotal WHERE lngMonthNumber = 2 AND lngFKCompany = " & intPKCompany)))
                    objMDI.Dispose()
                End Sub)
        End Sub

        <Fact>
        Public Sub NESTRetrieveAll_RetrievesTheSetUpOptOutsAndCeasedContributions_AndThePendingResponses()
            UsingPayrollDatabase(
                Sub()
                    Dim intPKCompany As Integer = NewCompany("Retrieve All Ltd")
                    Dim colResults As New List(Of String)
                    Execute("INSERT INTO tblBeneficiary (strBeneficiary) VALUES ('NEST')",
                            "INSERT INTO tblPensionFund (lngFKCompany, lngFKBeneficiary, strSchemeRef) SELECT " & intPKCompany & ", MAX(lngPKBeneficiary), 'EMP000000001' FROM tblBeneficiary",
                            "INSERT INTO tblAEGroup (lngFKCompany, strAEGroup) VALUES (" & intPKCompany & ", 'Monthly Staff')",
                            "INSERT INTO tblCredential (strUsername, strPassword) VALUES ('payroll', 'nest-stand-in')",
                            "INSERT INTO tblAccount (lngFKCredential, lngenmAccountType) SELECT MAX(lngPKCredential), 2 FROM tblCredential",
                            "INSERT INTO tblAccountCompany (lngFKAccount, lngFKCompany) SELECT MAX(lngPKAccount), " & intPKCompany & " FROM tblAccount")
                    Dim objMDI As New frmMDI

                    OnScreen(Of frmRetrieveSubmissions)(Sub() objMDI.RetrieveAllToolStripMenuItem.PerformClick(),
                        Sub(frmScreen)
                            frmScreen.cmdRetrieve.PerformClick()
                            colResults.AddRange(frmScreen.lstResults.Items.Cast(Of String)())
                        End Sub, mcolMessages)

                    Assert.Equal("No submission is awaiting a response from NEST.", colResults.First())
                    Assert.Contains(colResults, Function(strResult) strResult.Contains("NEST holds no opt-out notices for employer EMP000000001."))
                    ' NEST's group reference is kept on the company's group of the same name.
                    Assert.Equal("GRP001", CStr(Execute("SELECT strNestGroupReference FROM tblAEGroup WHERE lngFKCompany = " & intPKCompany)))
                    Assert.Equal(3, CInt(Execute("SELECT COUNT(*) FROM tblNestTransaction WHERE lngenmWebApiMethod IN (5, 7, 8) AND lngFKCompany = " & intPKCompany)))
                    objMDI.Dispose()
                End Sub)
        End Sub

    End Class

End Namespace
