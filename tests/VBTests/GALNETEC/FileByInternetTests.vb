Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' File By Internet on the SQL Server stand-in's payroll database and the GovTalk gateway stand-in: the
    ' Full Payment Submission of a company's closed pays, from the Company menu's Submit RTI FPS.
    Public Class FileByInternetTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mobjGateway As Global.GovTalkGateway.Gateway

        Public Sub New()
            Dim objFree As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            objFree.Start()
            Dim intPort As Integer = CType(objFree.LocalEndpoint, Net.IPEndPoint).Port
            objFree.Stop()
            mobjGateway = New Global.GovTalkGateway.Gateway("http://localhost:" & intPort & "/")
            mobjGateway.Start()
            UsingPayrollDatabase(
                Sub()
                    gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
                    gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 1}
                    gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = -1}
                    gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
                    gobjCYRITO = New Global.CYRITO.clsQTACBL
                    gobjMessage = New Global.VALDEVEL.Message.clsMessage
                End Sub)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjGateway.Dispose()
            DisposeOpenForms()
        End Sub

        <Fact>
        Public Sub SubmitRTIFPS_SendsTheClosedPaysOfThePeriod_AndStoresHMRCsAcceptance()
            Dim strStatus As String = ""

            UsingPayrollDatabase(
                Sub()
                    ' The program's payroll.ini names the gateway stand-in.
                    For Each strINI As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DataFiles"), "*.ini")
                        File.WriteAllText(strINI, Regex.Replace(File.ReadAllText(strINI), "(?im)^GatewayURL=.*\n?", "") & vbLf & "GatewayURL=" & mobjGateway.Prefix & "submission" & vbLf)
                    Next
                    Assert.True(ConnectToDatabase())
                    Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection, strTaxRef, strSenderId, strAuthenicationValue, strAccountOfficeRef) " &
                                                               "VALUES ('FBI Ltd', 1, '123/AB456', 'SENDER1', 'secret', '123PA00012345')", "SELECT MAX(lngPKCompany) FROM tblCompany"))
                    Dim intMonthly As Integer = CInt(Execute("SELECT lngPKLUPayFrequency FROM tblLUPayFrequency WHERE strPayFrequency = 'Monthly'"))
                    ' Ann's month 1 pay is closed; Bob's is still open, so it is not reported.
                    For Each astrEmployee As String() In {({"'AB123456C', 'Ann', 'Smith', 1, 'S1'", "3"}), ({"'CD654321A', 'Bob', 'Jones', 0, 'S2'", "1"})}
                        Execute("INSERT INTO tblEmployee (lngFKCompany, strNINumber, strForenames, strSurname, lngGender, strStaffNo, dtmDOB) VALUES (" & intPKCompany & ", " & astrEmployee(0) & ", '19800101')",
                                "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, strTaxCode, dblTaxGrs, dblTax, dblCFTotalTaxablePayTD, lngPayStatus) " &
                                "SELECT MAX(lngPKEmployee), " & intMonthly & ", 1, 1, '20180425', '1185L', 2000, 202.20, 2000, " & astrEmployee(1) & " FROM tblEmployee")
                    Next
                    Dim colCompanys As New Global.CYRITO.clsCompanys
                    Assert.True(gobjCYRITO.TorteTecSelectEntity("Company", intPKCompany, colCompanys))
                    gobjGlobalData.CurrentCompany = colCompanys.Item(1)

                    Dim objMDI As New frmMDI
                    Dim objTimer As New Timer With {.Interval = 100}
                    AddHandler objTimer.Tick,
                        Sub()
                            Dim frmScreen As frmFPSSelection = Application.OpenForms.OfType(Of frmFPSSelection)().FirstOrDefault()
                            If frmScreen IsNot Nothing AndAlso frmScreen.Visible Then
                                objTimer.Stop()
                                frmScreen.cboPayFrequency.Text = "Monthly"
                                frmScreen.cboPeriod.Text = "1"
                                frmScreen.cmdSubmit.PerformClick()
                                strStatus = frmScreen.lblStatus.Text
                                frmScreen.Close()
                            End If
                        End Sub
                    objTimer.Start()
                    Answering.RunAnswering(Sub() objMDI.mnuCompanySubmitRTIFPS.PerformClick(), mcolMessages)
                    objTimer.Stop()
                    objMDI.Dispose()

                    Assert.StartsWith("The FPS has been accepted by HMRC (correlation id ", strStatus)
                    Dim intPKRTILog As Integer = CInt(Execute("SELECT lngPKRTILog FROM tblRTILog WHERE lngFKCompany = " & intPKCompany & " AND strRTIMessageType = 'FPS' AND strStatus = 'S' AND lngStartPeriod = 1"))
                    Assert.Contains(CStr(Execute("SELECT strRTICorrelationID FROM tblRTILog WHERE lngPKRTILog = " & intPKRTILog)), strStatus)
                    Assert.Equal("Ann", CStr(Execute("SELECT strForenames FROM tblEmployee WHERE blnFPSSubmitted = 1 AND lngFKCompany = " & intPKCompany)))
                    ' The document sent carries the closed pay only.
                    Dim strSent As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "XML", "Sent RTIFPS {" & intPKRTILog & "} FBI Ltd " & intPKCompany & ".xml"))
                    Assert.Contains("<NINO>AB123456C</NINO>", strSent)
                    Assert.DoesNotContain("CD654321A", strSent)
                    Assert.Contains("<Class>HMRC-PAYE-RTI-FPS</Class>", strSent)
                End Sub)
        End Sub

    End Class

End Namespace
