Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The e-mail jobs of the payroll program's Reports menus on the SQL Server stand-in's payroll database: each
    ' sends its PDFs through the company's SMTP settings, pointed at a small SMTP listener on this machine.
    Public Class EmailJobsTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mcolMails As New List(Of String)
        Private ReadOnly mobjListener As New TcpListener(IPAddress.Loopback, 0)

        Public Sub New()
            UsingPayrollDatabase(
                Sub()
                    gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
                    gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 1, .FKCurrentSection = 1, .UserName = "Test", .DisplayName = "Test"}
                    gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = -1}
                    gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration With {.AutomatedReportsPDFFilePath = ""}
                    gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
                    gobjCYRITO = New Global.CYRITO.clsQTACBL
                    gobjMessage = New Global.VALDEVEL.Message.clsMessage
                End Sub)
            mobjListener.Start()
            Dim thdSMTP As New Thread(AddressOf ReceiveMails) With {.IsBackground = True}
            thdSMTP.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjListener.Stop()
            DisposeOpenForms()
        End Sub

        ' An SMTP server's side of each conversation; every mail's data is kept in mcolMails.
        Private Sub ReceiveMails()
            Try
                Do
                    Using tcpClient As TcpClient = mobjListener.AcceptTcpClient(), stmReader As New IO.StreamReader(tcpClient.GetStream()), stmWriter As New IO.StreamWriter(tcpClient.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                        stmWriter.WriteLine("220 localhost")
                        Dim strLine As String = stmReader.ReadLine()
                        Do Until strLine Is Nothing OrElse strLine.StartsWith("QUIT")
                            If strLine.StartsWith("DATA") Then
                                stmWriter.WriteLine("354 go on")
                                Dim sbMail As New Text.StringBuilder
                                strLine = stmReader.ReadLine()
                                Do Until strLine = "."
                                    sbMail.AppendLine(strLine)
                                    strLine = stmReader.ReadLine()
                                Loop
                                SyncLock mcolMails
                                    mcolMails.Add(sbMail.ToString())
                                End SyncLock
                            End If
                            stmWriter.WriteLine("250 OK")
                            strLine = stmReader.ReadLine()
                        Loop
                        stmWriter.WriteLine("221 bye")
                    End Using
                Loop
            Catch ex As SocketException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        ' A company whose e-mail goes by SMTP to the listener, with its message of vintFeature, and one monthly employee
        ' whose month 1 pay is closed (the PAYE engine's figures put in as they would be stored).
        Private Function CompanyWithClosedPay(ByVal vstrName As String, ByVal vintRecipient As Integer, ByVal vintFeature As Integer) As Integer
            Dim intPKCompany As Integer
            UsingPayrollDatabase(
                Sub()
                    intPKCompany = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection, strEmailAddress, lngEmailDeliveryMethodEnum, strEmailSmtpServer, lngEmailSmtpPortNo, strEmailSenderName, strEmailSenderAddress) VALUES ('" & vstrName & "', 1, 'office@example.com', 4, 'localhost', " & DirectCast(mobjListener.LocalEndpoint, IPEndPoint).Port & ", 'Payroll', 'payroll@example.com')", "SELECT MAX(lngPKCompany) FROM tblCompany"))
                    Dim intPKEmployee As Integer = CInt(Execute("INSERT INTO tblEmployee (lngFKCompany, strSurname, strForenames, strEmailAddress, lngFKLUPayrollStatus, lngFKLUPayFrequency, lngLastPayWM) VALUES (" & intPKCompany & ", 'Payee', 'Pat', 'pat@example.com', 1, 1, 1)", "SELECT MAX(lngPKEmployee) FROM tblEmployee"))
                    Dim intPKMessage As Integer = CInt(Execute("INSERT INTO tblEmailMessage (strName, strSubject, strMessage) VALUES ('Reports', '[@ReportName] for [@CompanyName]', 'Attached, [@PayPeriodDescription].')", "SELECT MAX(lngPKEmailMessage) FROM tblEmailMessage"))
                    Execute("INSERT INTO tblUserCompany (lngFKUser, lngFKCompany, blnEmployeeView, blnCompanyView) VALUES (1, " & intPKCompany & ", 1, 1)",
                            "INSERT INTO tblCompanyEmailMessage (lngFKCompany, lngFKEmailMessage, lngenmRecipient, lngenmFeatureAction) VALUES (" & intPKCompany & ", " & intPKMessage & ", " & vintRecipient & ", " & vintFeature & ")",
                            "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, lngPayStatus, dblTax, dblNIEE, dblNIER) VALUES (" & intPKEmployee & ", 1, 1, 1, '2018-04-27', 3, 200, 100, 120)")
                    gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = intPKCompany, .CompanyName = vstrName, .FKSection = 1, .EmailDeliveryMethodEnum = 4}
                End Sub)
            Return intPKCompany
        End Function

        ' Process runs the company's monthly HMRC remittance for the month its employees were last paid, exports it
        ' as a PDF and e-mails it to the company's address.
        <Fact>
        Public Sub AutomatedReportsProcess_EmailsTheCompanysReportAsPDF()
            Dim objMDI As New frmMDI
            Dim strStatus As String = ""
            Dim intPKCompany As Integer = CompanyWithClosedPay("Auto Mail Ltd", 2, 5)
            UsingPayrollDatabase(
                Sub() Execute("INSERT INTO tblCompanyAutomatedReport (lngFKCompany, lngReportNumber, lngEnumAction, blnCheckingReport, blnFinalReport, lngFKLUPayFrequency, lngenmRecipient) VALUES (" & intPKCompany & ", 2001, 1, 1, 1, 1, 2)"))
            OnScreen(Of frmGlobalAutomatedReportsProcess)(Sub() objMDI.mnuReportsPayperiodAutomatedReports.PerformClick(),
                Sub(frmScreen)
                    DirectCast(frmScreen.Controls.Find("btnNext", True)(0), Button).PerformClick()
                    DirectCast(frmScreen.Controls.Find("btnProcessReports", True)(0), Button).PerformClick()
                    strStatus = CStr(frmScreen.dgvAutomatedReports.Rows(0).Cells("strStatus").Value)
                End Sub, mcolMessages)
            Assert.Equal("Successfully Sent", strStatus)
            Assert.Empty(mcolMessages)
            Dim strMail As String = mcolMails.Single()
            Assert.Contains("To: office@example.com", strMail)
            Assert.Contains("HMRC Remittance Report for Auto Mail Ltd", strMail)
            Assert.Contains("application/pdf", strMail, StringComparison.OrdinalIgnoreCase)
            objMDI.Dispose()
        End Sub

        ' Process e-mails the employees' payslips; of two employees, one whose address is not an e-mail address gets
        ' none, and the failure's details tell of his address as well as of the count processed.
        <Fact>
        Public Sub AutomatedReportsProcess_EmailsEachEmployeesPayslipAndListsAnInvalidAddress()
            Dim objMDI As New frmMDI
            Dim colDetails As New List(Of String)
            Dim intPKCompany As Integer = CompanyWithClosedPay("Auto Slip Ltd", 3, 5)
            UsingPayrollDatabase(
                Sub()
                    Dim intPKEmployee As Integer = CInt(Execute("INSERT INTO tblEmployee (lngFKCompany, strSurname, strForenames, strEmailAddress, lngFKLUPayrollStatus, lngFKLUPayFrequency, lngLastPayWM) VALUES (" & intPKCompany & ", 'Noaddress', 'Nat', 'nat at example', 1, 1, 1)", "SELECT MAX(lngPKEmployee) FROM tblEmployee"))
                    Execute("INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, lngPayStatus, dblTax, dblNIEE, dblNIER) VALUES (" & intPKEmployee & ", 1, 1, 1, '2018-04-27', 3, 200, 100, 120)",
                            "INSERT INTO tblCompanyAutomatedReport (lngFKCompany, lngReportNumber, lngEnumAction, blnCheckingReport, blnFinalReport, lngFKLUPayFrequency, lngenmRecipient) VALUES (" & intPKCompany & ", 195, 1, 1, 1, 1, 3)")
                End Sub)
            ShowPayScreen()
            OnScreen(Of frmGlobalAutomatedReportsProcess)(Sub() objMDI.mnuReportsPayperiodAutomatedReports.PerformClick(),
                Sub(frmScreen)
                    DirectCast(frmScreen.Controls.Find("btnNext", True)(0), Button).PerformClick()
                    DirectCast(frmScreen.Controls.Find("btnProcessReports", True)(0), Button).PerformClick()
                    For Each objMessage As Global.VALRAVAN.clsBLLMessage In DirectCast(frmScreen.lnkNotificationDetails.Tag, List(Of Global.VALRAVAN.clsBLLMessage))
                        colDetails.Add(objMessage.MessageDescription)
                    Next
                End Sub, mcolMessages)
            Assert.Contains("To: pat@example.com", mcolMails.Single())
            Assert.Contains("Invalid Employee Email Address", colDetails)
            Assert.Contains("Processed 1 of 2", colDetails)
            objMDI.Dispose()
        End Sub

        ' The pay screen, open as frmMDI shows it: GeneratePDFExport reads its company tree (what it shows of the
        ' program's other globals, unset here, is left aside).
        Private Sub ShowPayScreen()
            UsingPayrollDatabase(
                Sub()
                    Assert.True(Global.GALNETEC.ConnectToDatabase())
                    RunAnswering(Sub() Call New frmMain().Show(), New List(Of String))
                End Sub)
        End Sub

        ' Bulk Employee Passwords sets the employees' payslip password; E-mail Payslips sends the period's payslip of
        ' each employee on the frequency as a PDF protected with it.
        <Fact>
        Public Sub EmailPayslips_SendsThePeriodsPayslipsAsPDFsProtectedWithTheEmployeesPassword()
            Dim objMDI As New frmMDI
            Dim strResult As String = ""
            CompanyWithClosedPay("Slip Ltd", 3, 2)
            OnScreen(Of frmEmpEmailPassword)(Sub() objMDI.mnuCompanyBulk_Click(objMDI.mnuCompanyBulk(3), EventArgs.Empty),
                Sub(frmScreen)
                    frmScreen.txtPassword.Text = "s3cret"
                    frmScreen.txtConfirm.Text = "s3cret"
                    frmScreen.cmdOK.PerformClick()
                    strResult = frmScreen.lblResult.Text
                End Sub, mcolMessages)
            Assert.Equal("The password of 1 employees was set.", strResult)
            ShowPayScreen()
            OnScreen(Of frmEmailPayslips)(Sub() objMDI.mnuReportsPayPeriodEmailPayslips.PerformClick(),
                Sub(frmScreen)
                    frmScreen.cmdSend.PerformClick()
                    strResult = frmScreen.lblResult.Text
                End Sub, mcolMessages)
            Assert.Equal("1 of 1 payslips e-mailed.", strResult)
            Assert.Empty(mcolMessages)
            Dim strMail As String = mcolMails.Single()
            Assert.Contains("To: pat@example.com", strMail)
            Assert.Contains("/Encrypt", Text.Encoding.ASCII.GetString(PDFAttachment(strMail)))
            objMDI.Dispose()
        End Sub

        ' E-mail P45s sends the P45 of each leaver of the period (the pay that the PAYE engine would mark as the leaver's).
        <Fact>
        Public Sub EmailP45s_SendsTheP45OfEachLeaverOfThePeriodAsAPDF()
            Dim objMDI As New frmMDI
            Dim strResult As String = ""
            Dim intPKCompany As Integer = CompanyWithClosedPay("Leaver Ltd", 3, 4)
            UsingPayrollDatabase(Sub() Execute("UPDATE tblPay SET blnLeaverInPeriod = 1 WHERE lngFKEmployee IN (SELECT lngPKEmployee FROM tblEmployee WHERE lngFKCompany = " & intPKCompany & ")"))
            ShowPayScreen()
            OnScreen(Of frmEmailP45)(Sub() objMDI.EmailP45ToolStripMenuItem.PerformClick(),
                Sub(frmScreen)
                    frmScreen.cmdSend.PerformClick()
                    strResult = frmScreen.lblResult.Text
                End Sub, mcolMessages)
            Assert.Equal("1 of 1 P45s e-mailed.", strResult)
            Assert.Empty(mcolMessages)
            Assert.Contains("P45 Plain Paper Payee", mcolMails.Single())
            Assert.StartsWith("%PDF", Text.Encoding.ASCII.GetString(PDFAttachment(mcolMails.Single())))
            objMDI.Dispose()
        End Sub

        ' E-mail P60s sends the tax year's P60 of each employee on the frequency.
        <Fact>
        Public Sub EmailP60s_SendsTheYearsP60OfEachEmployeeAsAPDF()
            Dim objMDI As New frmMDI
            Dim strResult As String = ""
            CompanyWithClosedPay("Year Ltd", 3, 3)
            ShowPayScreen()
            OnScreen(Of frmEmailP60)(Sub() objMDI.EmailP60ToolStripMenuItem.PerformClick(),
                Sub(frmScreen)
                    frmScreen.cmdSend.PerformClick()
                    strResult = frmScreen.lblResult.Text
                End Sub, mcolMessages)
            Assert.Equal("1 of 1 P60s e-mailed.", strResult)
            Assert.Empty(mcolMessages)
            Assert.Contains("P60 Electronic Payee", mcolMails.Single())
            Assert.StartsWith("%PDF", Text.Encoding.ASCII.GetString(PDFAttachment(mcolMails.Single())))
            objMDI.Dispose()
        End Sub

        ' The PDF attached to a mail (base64, as System.Net.Mail sends it).
        Private Function PDFAttachment(ByVal vstrMail As String) As Byte()
            Dim strPart As String = vstrMail.Substring(vstrMail.IndexOf("application/pdf", StringComparison.OrdinalIgnoreCase))
            strPart = strPart.Substring(strPart.IndexOf(vbLf & vbLf) + 2)
            Return Convert.FromBase64String(strPart.Substring(0, strPart.IndexOf("--")).Replace(vbLf, ""))
        End Function

    End Class

End Namespace
