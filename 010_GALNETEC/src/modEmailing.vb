' Builds, protects and sends report e-mails for the payroll screens.
' EmailPayFrequencyEmployeesReport calls EmailEmployeeReport once for each eligible employee.
' EmailEmployeeReport loads the company and employee rows and prepares the message text. It then
' calls GeneratePDFExport to write the report to a temp PDF, optionally calls PasswordProtectPDF,
' and passes the file to SendEmailViaOutlook or SendEmailViaSMTP. GeneratePDFExport works by
' filling the shared gObjReportValues object that the report code reads, so those values must be
' set before the report runs. Each send path writes an audit record for success and for failure
' and returns a Boolean instead of raising.
Option Explicit On

Imports System.Net.Mail
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports PdfSharp.Pdf.Security
Imports Outlook = Microsoft.Office.Interop.Outlook

Module modEmailing

#Region "Constants"

    Private Const mstr_MODULE_NAME As String = "modEmailing"

#End Region

    ''' <summary>
    ''' Sends one message through the desktop Outlook application, optionally with a single file
    ''' attachment. Returns True only when Send completes; every failure is audited and returns
    ''' False.
    ''' </summary>
    Public Function SendEmailViaOutlook(ByVal vstrRecipientEmail As String, ByVal vstrEmailSubject As String, _
                                        ByVal vstrEmailBody As String, ByVal strFunctionSource As String, _
                                        Optional ByVal vstrAttachmentLocation As String = "", _
                                        Optional ByVal vstrAttachmentFileName As String = "") As Boolean

        '// Send email via outlook software
        Dim blnResult As Boolean = True

        Try

            '// Create Outlook app and mail item
            Dim app As New Outlook.Application
            Dim mail As Outlook._MailItem

            '// Set content fields
            mail = CType(app.CreateItem(Outlook.OlItemType.olMailItem), Outlook._MailItem)
            mail.Subject = vstrEmailSubject
            mail.Body = vstrEmailBody
            mail.To = vstrRecipientEmail

            '// Does email have an attachment ?
            If vstrAttachmentLocation <> "" Then

                ' The attachment position is the body length, so Outlook places the attachment
                ' after the last character of the body text.
                Dim plngPosition As Integer = Int(vstrEmailBody.Length)
                Dim attach As Outlook.Attachment
                Dim attachs As Outlook.Attachments

                '// Add attachment
                attachs = mail.Attachments
                ' The second argument is left out so Outlook uses its default attachment type; the
                ' display name is shown to the recipient in place of the path's file name.
                attach = attachs.Add(vstrAttachmentLocation, , plngPosition, vstrAttachmentFileName)

            End If

            '// Send email
            mail.Send()

            '// Audit notification of successful email
            modMain.InsertAuditRecord(CInt(gobjGlobalData.CurrentCompany.PKCompany), 0, _
                                      "Email Action - " & _
                                      strFunctionSource & " - " & _
                                      "Successfull Email via Outlook to " & _
                                      vstrRecipientEmail, "", "", _
                                      gobjGlobalData.CurrentUser.UserName.ToString(), False)

        Catch ex As Exception

            ' Matches the exact exception text for an aborted operation, which the audit records
            ' as the user aborting. That case is audited without showing an error dialog, and any
            ' other wording falls through to the general failure branch below.
            If ex.Message = "Operation aborted (Exception from HRESULT: 0x80004004 (E_ABORT))" Then

                '// Audit notification (abort)
                modMain.InsertAuditRecord(CInt(gobjGlobalData.CurrentCompany.PKCompany), 0, _
                                          "Email Action - " & _
                                          strFunctionSource & " - " & _
                                          "Email failed due to user aborting to " & _
                                          vstrRecipientEmail, "", "", _
                                          gobjGlobalData.CurrentUser.UserName.ToString(), False)

                ' The cancelled send reports False so callers count it as not sent.
                blnResult = False

            Else

                '// Audit notification (fail)
                modMain.InsertAuditRecord(CInt(gobjGlobalData.CurrentCompany.PKCompany), 0, _
                                          "Email Action - " & _
                                          strFunctionSource & " - " & _
                                          "Email failed to " & _
                                          vstrRecipientEmail & " " & _
                                          ex.Message, "", "", _
                                          gobjGlobalData.CurrentUser.UserName.ToString(), False)

                '// Return error message for user to understand
                gobjMessage.DisplayExceptionError(ex)

                ' Unlike the abort case, the user also sees the exception through
                ' DisplayExceptionError.
                blnResult = False

            End If

        End Try

        Return blnResult

    End Function

    ''' <summary>
    ''' Sends one HTML message through an SMTP server with explicit credentials and an optional
    ''' attachment path. Returns True only when SmtpClient.Send completes. The message and client
    ''' are always disposed on the way out.
    ''' </summary>
    Public Function SendEmailViaSMTP(ByVal vstrSMTPServer As String, ByVal vlngSMTPPortNo As Integer, _
                                     ByVal vstrSMTPLoginName As String, ByVal vstrSMTPLoginPassword As String, _
                                     ByVal vstrSenderName As String, ByVal vstrRecipientEmail As String, _
                                     ByVal vstrEmailSubject As String, ByVal vstrEmailBody As String, _
                                     ByVal vstrEmailSenderAddress As String, ByVal vblnEmailSmtpSSL As Boolean, _
                                     ByVal strFunctionSource As String, _
                                     Optional ByVal vstrAttachmentLocation As String = "") As Boolean

        '// Send email via built in SMTP capability
        Dim objSmtpClient As New SmtpClient
        Dim objMailMessage As New MailMessage
        Dim objAttachment As System.Net.Mail.Attachment
        Dim blnResult As Boolean = True

        Try

            ' The body is sent as HTML, which ignores plain line breaks, so each newline becomes a
            ' break tag. For example, "Dear staff" + NewLine + "Regards" becomes "Dear
            ' staff<Br/>Regards".
            vstrEmailBody = vstrEmailBody.Replace(System.Environment.NewLine, "<Br/>")

            '// Set client properties and login
            objSmtpClient.UseDefaultCredentials = False
            ' Default credentials are switched off first, so the server receives the given login
            ' name and password.
            objSmtpClient.Credentials = New System.Net.NetworkCredential(vstrSMTPLoginName, vstrSMTPLoginPassword)
            objSmtpClient.Port = vlngSMTPPortNo
            ' The SSL setting comes from the caller, which passes the company's stored value; the
            ' port must match what the server expects for that mode.
            objSmtpClient.EnableSsl = vblnEmailSmtpSSL
            objSmtpClient.Host = vstrSMTPServer

            '// Set email details
            objMailMessage = New MailMessage
            ' The sender name is shown as the display name beside the sender address.
            objMailMessage.From = New MailAddress(vstrEmailSenderAddress, vstrSenderName)
            ' MailAddressCollection.Add takes a string, which may hold more than one
            ' comma-separated address; an invalid address throws and goes to the general Catch.
            objMailMessage.To.Add(vstrRecipientEmail)
            objMailMessage.Subject = vstrEmailSubject

            objMailMessage.IsBodyHtml = True
            objMailMessage.Body = vstrEmailBody

            '// Does email have any attachments ?
            If vstrAttachmentLocation <> "" Then

                ' The attachment is read from the given file path, and its file name becomes the
                ' attachment name the recipient sees.
                objAttachment = New System.Net.Mail.Attachment(vstrAttachmentLocation)
                objMailMessage.Attachments.Add(objAttachment)

            End If

            '// Send email
            objSmtpClient.Send(objMailMessage)

            '// Audit notification of successful email
            modMain.InsertAuditRecord(CInt(gobjGlobalData.CurrentCompany.PKCompany), 0, _
                                      "Email Action - " & _
                                      strFunctionSource & " - " & _
                                      "Successfull Email via SMTP to " & _
                                      vstrRecipientEmail, "", "", _
                                      gobjGlobalData.CurrentUser.UserName.ToString(), False)

        Catch exsmtp As SmtpException

            '// Audit notification (fail)
            modMain.InsertAuditRecord(CInt(gobjGlobalData.CurrentCompany.PKCompany), 0, _
                                      "Email Action - " & _
                                      strFunctionSource & " - " & _
                                      "Email Failed to Send to " & _
                                      vstrRecipientEmail & " " & _
                                      exsmtp.Message, "", "", _
                                      gobjGlobalData.CurrentUser.UserName.ToString(), False)

            ' SMTP errors are audited with the server message but no dialog is shown. Other
            ' exceptions below are audited and also shown to the user.
            blnResult = False

        Catch ex As Exception

            '// Audit notification (fail)
            modMain.InsertAuditRecord(CInt(gobjGlobalData.CurrentCompany.PKCompany), 0, _
                                      "Email Action - " & _
                                      strFunctionSource & " - " & _
                                      "Email Failed to Send to " & _
                                      vstrRecipientEmail & " " & _
                                      ex.Message, "", "", _
                                      gobjGlobalData.CurrentUser.UserName.ToString(), False)

            '// Return error message for user to understand
            gobjMessage.DisplayExceptionError(ex)

            blnResult = False

        Finally

            ' Disposing the message also disposes its attachments, which releases the open handle
            ' on the attached file.
            objMailMessage.Dispose()
            objSmtpClient.Dispose()

        End Try

        Return blnResult

    End Function

    ''' <summary>
    ''' Produces one report as a PDF at vstrPDFPath by filling the global gObjReportValues with
    ''' export settings and then running the report. The file is written by the report code, not
    ''' here, so callers should check that the file exists rather than rely only on the return
    ''' value.
    ''' </summary>
    Public Function GeneratePDFExport(ByVal vstrPDFPath As String, _
                                      ByVal vintReportID As Integer, ByVal vstrPayFrequency As String, _
                                      ByVal vlngTaxPeriodStart As Integer, ByVal vlngTaxPeriodEnd As Integer, _
                                      ByVal vlngFKCompany As Integer, ByVal vlngFKEmployee As Integer, _
                                      ByVal vblnIncludeAlreadyEmailed As Boolean) As Boolean

        '// Note that this function overrides the default export functionality by intercepting
        '// after report generation and before export initialisation

        Dim blnSuccess As Boolean = True
        Dim objCompanys As CYRITO.clsCompanys
        Dim objCompany As CYRITO.clsCompany
        Dim dsReportOutput As New DataSet
        Dim strPayFrequency As String = ""
        Dim tnNode As New TreeNode
        Dim objForms As System.Windows.Forms.FormCollection
        Dim objMainForm As frmMain
        Dim tvwCompany As New TreeView

        Try

            '// Get current focus node
            objForms = System.Windows.Forms.Application.OpenForms()
            ' The selected node of the main form's company tree decides the report scope only when
            ' no employee or company id is passed in.
            objMainForm = CType(objForms("frmMain"), GALNETEC.frmMain)
            tvwCompany = objForms("frmMain").Controls("fraTreeView").Controls("tvwCompany")
            tnNode = tvwCompany.SelectedNode

            '// Check tree node type selected
            If objMainForm Is Nothing OrElse objMainForm.tvwCompany.SelectedNode Is Nothing Then
            Else : strPayFrequency = objMainForm.tvwCompany.SelectedNode.Name
            End If

            '// Populate report data
            gObjReportValues = New clsReportValues

            ' The pay frequency from the caller is stored as given; strPayFrequency below holds
            ' the tree node name, not a frequency.
            gObjReportValues.PayFrequency = vstrPayFrequency '// Set pay frequency of report

            '// Create report values object
            If vlngFKEmployee <> 0 And vlngFKEmployee <> -1 Then

                '// Employee generation
                gObjReportValues.EmployeeId = CInt(vlngFKEmployee)

            ElseIf vlngFKCompany <> 0 And vlngFKCompany <> -1 Then

                '// Company generation
                '// Note that we do need to retrieve the company name in this situation
                gObjReportValues.CompanyId = CInt(vlngFKCompany)
                objCompanys = New CYRITO.clsCompanys
                ' The company is looked up so its name can be stored with the report values.
                Call gobjCYRITO.TorteTecSelectEntity("Company", vlngFKCompany, objCompanys)

                If objCompanys.Count > 0 Then
                    objCompany = objCompanys(1)
                    gObjReportValues.CompanyName = objCompany.CompanyName
                Else
                    ' When the lookup returns nothing, the current company's name is used instead.
                    gObjReportValues.CompanyName = gobjGlobalData.CurrentCompany.CompanyName
                End If

            Else

                ' The node name prefix picks the scope: "Com" gives the current company, "Emp"
                ' gives the current employee, and "Level" is handed to PopDeptDivLocForRptVal. Any
                ' other name leaves no id set.
                If strPayFrequency.Substring(0, 3) = "Com" Then
                    gObjReportValues.CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
                ElseIf strPayFrequency.Substring(0, 3) = "Emp" Then
                    gObjReportValues.EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                ElseIf strPayFrequency.Substring(0, 5) = "Level" Then
                    Call PopDeptDivLocForRptVal(gObjReportValues)
                End If

            End If

            '// Set default values and tax period
            gObjReportValues.ReportId = vintReportID
            ' Leavers are always included, so an employee who has left can still be sent their
            ' report.
            gObjReportValues.IncLeavers = True
            gObjReportValues.TaxPeriodStart = vlngTaxPeriodStart
            gObjReportValues.TaxPeriodEnd = vlngTaxPeriodEnd

            '// Populate  PDF path for multi-export
            gObjReportValues.ExportPDF = True
            ' ExportPDF and ExportPDFPath redirect the report's normal export to this file.
            ' AutomatedReports is also set for this unattended run.
            gObjReportValues.ExportPDFPath = vstrPDFPath
            gObjReportValues.AutomatedReports = True

            ' ExcludeAlreadyEmailed is the inverse of the flag. EmailEmployeeReport passes True,
            ' so reports already e-mailed are produced again.
            If vblnIncludeAlreadyEmailed = True Then
                gObjReportValues.ExcludeAlreadyEmailed = False
            Else
                gObjReportValues.ExcludeAlreadyEmailed = True
            End If

            '*************************************************************
            '*  Actual report section
            '*************************************************************

            '// Produce reports (and mangle export to PDF)
            If vintReportID >= 163 Then
                Call RunReportDll(vintReportID, dsReportOutput, False, Nothing)
            Else
                blnSuccess = InitReport(gObjReportValues, Nothing)
            End If


        Catch ex As Exception

            '// Return error message for user to understand
            gobjMessage.DisplayExceptionError(ex)

            blnSuccess = False

        End Try

        Return blnSuccess

    End Function

    ''' <summary>
    ''' Replaces the PDF at vstrPDFLocation with a copy that needs vstrPDFPassword to open. Returns
    ''' True only after the save succeeds; any exception is shown to the user and returns False.
    ''' </summary>
    Public Function PasswordProtectPDF(ByVal vstrPDFLocation As String, _
                                       ByVal vstrPDFPassword As String) As Boolean

        Dim blnSuccess As Boolean = False

        Try

            ' The file is opened for modification. A missing or unreadable file goes to the Catch
            ' and leaves the result False.
            Dim objOutputDoc As PdfDocument = PdfReader.Open(vstrPDFLocation, "some text")
            Dim objSecuritySettings As PdfSecuritySettings

            objSecuritySettings = objOutputDoc.SecuritySettings

            '// Enable password requirment
            objSecuritySettings.UserPassword = vstrPDFPassword
            ' The user and owner passwords are the same, so whoever can open the file also holds
            ' the owner rights.
            objSecuritySettings.OwnerPassword = vstrPDFPassword

            '// View / Print / Modify options
            objSecuritySettings.PermitAnnotations = True
            objSecuritySettings.PermitAssembleDocument = True
            objSecuritySettings.PermitExtractContent = True
            objSecuritySettings.PermitFormsFill = True
            objSecuritySettings.PermitFullQualityPrint = True
            objSecuritySettings.PermitModifyDocument = True
            ' Every permission is granted, so the password only controls opening the document, not
            ' what can be done with it afterwards.
            objSecuritySettings.PermitPrint = True

            '// Save the PDF over the top of the unsecured original
            objOutputDoc.Save(vstrPDFLocation)

            blnSuccess = True

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

        Return blnSuccess

    End Function

    ''' <summary>
    ''' E-mails the report (EmailEmployeeReport) to each employee of the current company on the pay frequency
    ''' who has an e-mail address; returns how many were sent, and in rintEmployees how many there were.
    ''' </summary>
    Public Function EmailPayFrequencyEmployeesReport(ByVal vintReportID As Integer, ByVal venmPayFrequency As GalneRen.Payroll.Enums.PayFrequency, _
                                                     ByVal vlngTaxPeriodStart As Integer, ByVal vlngTaxPeriodEnd As Integer, _
                                                     ByVal venmFeature As GalneRen.Payroll.Enums.EmailFunction, _
                                                     ByVal vstrFunctionSource As String, ByRef rintEmployees As Integer) As Integer
        ' Employees are fetched for the current company only, whatever company the report would
        ' otherwise cover.
        Dim dtEmployee As New IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable
        Dim intSent As Integer

        ' The ByRef counter is reset here so that earlier values are never carried over.
        rintEmployees = 0
        Call New VALRAVAN.clsEmployee().GetRowsByFKCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), dtEmployee)
        For Each rowEmployee As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow In dtEmployee
            ' Only employees on the requested pay frequency with a non-empty address count. For
            ' example, ten employees with six weekly ones that have addresses gives rintEmployees
            ' = 6. If five of those sends succeed, the function returns 5.
            If rowEmployee.lngFKLUPayFrequency = CInt(venmPayFrequency) And rowEmployee.strEmailAddress <> "" Then
                rintEmployees += 1
                ' Each employee is handled independently, so one failure does not stop the loop.
                If EmailEmployeeReport(rowEmployee.lngPKEmployee, vintReportID, venmPayFrequency, vlngTaxPeriodStart, vlngTaxPeriodEnd, venmFeature, vstrFunctionSource) Then intSent += 1
            End If
        Next
        Return intSent
    End Function

    ''' <summary>
    ''' The e-mail screens' job for one employee of the current company: report vintReportID of the
    ''' periods as a PDF (GeneratePDFExport), protected with the employee's payslip password, sent to
    ''' the employee's address with the company's message of venmFeature, through Outlook when the
    ''' company's delivery method is the desktop, otherwise through the company's SMTP server. False
    ''' when the employee has no valid address or message, or the PDF is not made or not sent.
    ''' </summary>
    Public Function EmailEmployeeReport(ByVal vlngPKEmployee As Integer, ByVal vintReportID As Integer, _
                                        ByVal venmPayFrequency As GalneRen.Payroll.Enums.PayFrequency, _
                                        ByVal vlngTaxPeriodStart As Integer, ByVal vlngTaxPeriodEnd As Integer, _
                                        ByVal venmFeature As GalneRen.Payroll.Enums.EmailFunction, _
                                        ByVal vstrFunctionSource As String) As Boolean

        Dim dtCompany As New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        Dim dtEmployee As New IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable
        Dim objSelection As New GalneRen.Payroll.clsSelectionEmailReport
        Dim strSubject As String = ""
        Dim strBody As String = ""
        Dim strReportName As String = ""
        Dim strPDF As String

        Call New VALRAVAN.clsCompany().GetCompanyRow(CInt(gobjGlobalData.CurrentCompany.PKCompany), dtCompany)
        Call New VALRAVAN.clsEmployee().GetEmployeeRow(vlngPKEmployee, dtEmployee)
        ' Either row missing means nothing can be sent.
        If dtCompany.Rows.Count = 0 Or dtEmployee.Rows.Count = 0 Then Return False
        ' A badly formed address fails here, before any PDF is generated.
        If Not New VALRAVAN.clsValidate().ValidEmail(dtEmployee(0).strEmailAddress) Then Return False

        ' The report name is used below for the placeholder data and for the temp file name.
        GetReportName(vintReportID, strReportName)
        With objSelection
            .intFKCompany = dtCompany(0).lngPKCompany
            .intPKEmployee = vlngPKEmployee
            .enmPayFrequency = venmPayFrequency
            .intStartPeriod = vlngTaxPeriodStart
            .strUserDisplayName = gobjGlobalData.CurrentUser.DisplayName
            .strReportName = strReportName
        End With
        ' The subject and body come from the company's stored message for employee recipients and
        ' this feature.
        Call New VALRAVAN.clsEmailMessage().GetEmailMessageByFeatureAndRecipient(GalneRen.Payroll.Enums.Recipient.Employee, venmFeature, dtCompany(0).lngPKCompany, strSubject, strBody)
        ' Placeholders in the subject and body are replaced using the selection values set above.
        Call New VALDEVEL.Email.clsEmail().ProcessEmailPlaceholders(False, objSelection, strSubject, strBody)
        ' A subject or body that is blank after trimming stops the send.
        If strSubject.Trim = "" Or strBody.Trim = "" Then Return False

        ' The file name combines the report name, surname and employee key, so two employees with
        ' the same surname still get separate files. For example, report "Payslip" for employee 42
        ' gives "<temp>\Payslip <Surname> 42.pdf".
        strPDF = System.IO.Path.Combine(System.IO.Path.GetTempPath(), strReportName & " " & dtEmployee(0).strSurname & " " & vlngPKEmployee & ".pdf")
        ' Any old file is deleted first, so the existence check below proves this run wrote the
        ' PDF. File.Delete does not throw when the file is absent.
        System.IO.File.Delete(strPDF)
        ' The Boolean result is not used; the existence of the file is the test instead.
        GeneratePDFExport(strPDF, vintReportID, GalneRen.Payroll.clsPayFrequency.GetPayFrequencyDescriptionFromEnum(venmPayFrequency), _
                          vlngTaxPeriodStart, vlngTaxPeriodEnd, dtCompany(0).lngPKCompany, vlngPKEmployee, True)
        If Not System.IO.File.Exists(strPDF) Then Return False
        ' Protection is applied only when the employee has a payslip password. If protecting
        ' fails, nothing is sent.
        If dtEmployee(0).strEmailPassword <> "" AndAlso Not PasswordProtectPDF(strPDF, dtEmployee(0).strEmailPassword) Then Return False

        With dtCompany(0)
            ' The desktop delivery method sends through Outlook. Any other method uses the
            ' company's SMTP settings.
            If .lngEmailDeliveryMethodEnum = VALRAVAN.clsEnum.enmEmailDeliveryMethod.Desktop Then
                Return SendEmailViaOutlook(dtEmployee(0).strEmailAddress, strSubject, strBody, vstrFunctionSource, strPDF, System.IO.Path.GetFileName(strPDF))
            End If
            Return SendEmailViaSMTP(.strEmailSmtpServer, .lngEmailSmtpPortNo, .strEmailLoginName, .strEmailLoginPassword, .strEmailSenderName, _
                                    dtEmployee(0).strEmailAddress, strSubject, strBody, .strEmailSenderAddress, .blnEmailSmtpSSL, vstrFunctionSource, strPDF)
        End With

    End Function

End Module
