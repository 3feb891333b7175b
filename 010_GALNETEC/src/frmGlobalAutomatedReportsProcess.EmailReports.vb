' Generates automated reports for rows of the form's report grid and delivers them, either batched
' per company or one employee at a time. AttachCompanyReport runs a row's report, protects the
' output and appends its path and the row's company to a caller-supplied list.
' CheckForCompanyChange reads mlsCompanyAttachmentLocations and sends it to the previous company's
' address once the current row belongs to another company, then starts a fresh list.
' SendEmployeeReport picks employees from the main form's tree selection or the row's company,
' then runs and emails the report per employee. Problems go back through the caller's
' clsBLLMessage list.
#Region "Option Statements"

Option Explicit On
Option Infer Off
Option Strict Off

#End Region

Imports VALRAVAN
Imports IXVENOR.Datasets.Standard
Imports GalneRen.Payroll
Imports GalneRen.Payroll.Enums
Imports GalneRen.Reports.Enums

Partial Class frmGlobalAutomatedReportsProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when both subject and body contain something other than spaces; otherwise it
    ''' appends an error naming the company to rlsBLLError and returns False. Only the space
    ''' character is stripped, so a body made only of tabs or line breaks passes. If an exception is
    ''' displayed in the Catch, the function falls through and returns the Boolean default, False.
    ''' </summary>
    Private Function CheckEmailSubjectAndMessageIsValid(strSubject As String, strMessage As String, strCompanyName As String, ByRef rlsBLL As List(Of clsBLLMessage)) As Boolean
        Dim blnValid As Boolean = True
        Try
            ' Or evaluates both sides, so a Nothing in either string raises even when the other is
            ' already blank; e.g. subject "  " and body "Hi" make the first side True and blnValid
            ' False.
            If strSubject.Replace(" ", "") = "" Or strMessage.Replace(" ", "") = "" Then
                blnValid = False
                rlsBLL.Add(New clsBLLMessage("Failed to Send", strCompanyName, "No email subject/body has been assigned for this company", clsEnum.enmMessageType.Error, "https://www.payrollsupport.example/knowledgebase/email-message-maintenance/"))
            End If

            Return blnValid

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Determines the type of payslip report that needs to be run
    ''' </summary>
    ''' <param name="vlngReportNumber">The report number</param>
    ''' <param name="vlngPKCompany">The company selection primary </param>
    ''' <returns></returns>
    Private Function GetPayslipType(vlngReportNumber As Integer, vlngPKCompany As Integer, lngenmReportAction As ReportAction, ByRef rlngReportNumber As Integer)

        ' Maps a row's report number to the one actually run, writing it to rlngReportNumber and
        ' returning blnOK as an untyped Object since the declaration has no As clause. Only report
        ' 15 is remapped; any other number is copied through unchanged. blnOK turns False only
        ' when the company names a payslip report whose number cannot be looked up.
        Dim blnOK As Boolean = True
        Dim objCompany As New clsCompany
        Dim rowCompany As dstCompany.tblCompanyRow
        Dim dtCompany As New dstCompany.tblCompanyDataTable
        Dim objReport As New clsReport

        Try
            ' Setting mblnPayslipReport is the only write to it in this method, so once a 15 row
            ' sets it True, nothing here resets it for later rows.
            If vlngReportNumber = 15 Then
                mblnPayslipReport = True
                If lngenmReportAction = ReportAction.Email Or lngenmReportAction = ReportAction.EmailandExport Then
                    ' e.g. report 15 with action Email or EmailandExport always becomes 195,
                    ' without reading the company record.
                    rlngReportNumber = 195
                Else
                    ' For other actions the company's own payslip setting decides; if no company
                    ' row comes back, rlngReportNumber is left as the caller passed it in.
                    objCompany.GetCompanyRow(vlngPKCompany, dtCompany)
                    If dtCompany.Count > 0 Then
                        rowCompany = CType(dtCompany.Rows(0), dstCompany.tblCompanyRow)
                        ' A key of 0 or less means the company names no payslip report of its own,
                        ' so 15 is kept.
                        If rowCompany.lngFKPayslipReport > 0 Then
                            If objReport.GetReportNumberFromReportPK(rowCompany.lngFKPayslipReport, rlngReportNumber) Then
                                blnOK = True
                            Else
                                ' A failed lookup falls back to 15 and returns False, but the
                                ' callers in this file ignore the result, so the fallback report
                                ' still runs.
                                rlngReportNumber = 15
                                blnOK = False
                            End If
                        Else
                            rlngReportNumber = 15
                        End If
                    End If
                End If
            Else
                rlngReportNumber = vlngReportNumber
            End If

        Catch ex As Exception
            ' After an exception rlngReportNumber may be unchanged and blnOK still returns True.
            gobjMessage.DisplayExceptionError(ex)
        End Try

        Return blnOK
    End Function

    ''' <summary>
    ''' Checks if all company reports returned by criteria are for the same company. This is because the reports
    ''' are concatenated into a single PDF document to email to the recipient. The attachments are then emailed to an
    ''' email address considered to be a company email address.
    ''' </summary>
    ''' <param name="vlngFKCompany">The company for which all reports must be related</param>
    ''' <param name="vlsCompanyPDFLocations">A list of company pdf locations. The list will contain pdfs form differing companies.</param>
    ''' <returns></returns>
    Private Function AreCompanyReportsAllRelatedToCompany(vlngFKCompany As Integer,
                                                      vlsCompanyPDFLocations As List(Of CompanyPDFLocation)) As Boolean
        'get all attachments returned by the criteria, the ones with a differing company to the intLastCoPK
        Dim lsFiles As List(Of CompanyPDFLocation)


        ' Collects each location whose company differs from vlngFKCompany; e.g. locations for
        ' companies 7, 7 and 9 checked against 7 leave one item, so the result is False. An empty
        ' input list yields True.
        lsFiles = (From objCompanyPDFLocations In vlsCompanyPDFLocations
                   Where objCompanyPDFLocations.lngFKCompany <> vlngFKCompany).ToList

        If lsFiles.Count > 0 Then

            Return False
        Else

            Return True
        End If
    End Function

    ''' <summary>
    ''' Sends the collected company attachments only when the grid row's company differs from
    ''' vintLastCoPK; for the same company nothing happens and True is returned. It returns False
    ''' with a message when the template is blank, no attachments are held, or any attachment
    ''' belongs to another company, and in those cases mlsCompanyAttachmentLocations is kept.
    ''' Exceptions go back to the caller.
    ''' </summary>
    Public Function CheckForCompanyChange(vintLastCoPK As Integer, vdgvR As DataGridViewRow, ByRef rlsBLLError As List(Of clsBLLMessage)) As Boolean
        Dim rowCompany As dstCompany.tblCompanyRow
        Dim objCompany As New clsCompany
        Dim dtCompany As New dstCompany.tblCompanyDataTable
        Dim lsAttachments As List(Of String)
        Dim objBLLMessage As New clsBLLMessage
        Dim objEmail As New VALDEVEL.Email.clsEmail
        Dim objEmailMessage As clsEmailMessage
        Dim objCriteria As New clsSelectionEmailReport
        Dim objValidate As New clsValidate
        objEmailMessage = New clsEmailMessage

        Dim strEmailSubject As String = ""
        Dim strEmailBody As String = ""

        Try

            'if the company changes then email the attachemnts to the previous company pk
            If vdgvR.Cells("lngFKCompany").Value <> vintLastCoPK Then

                'get the email subject and messages for the company
                objCompany.GetCompanyRow(vintLastCoPK, dtCompany)
                ' Rows(0) assumes the previous company exists; with no row this throws to the
                ' caller. The criteria describe the previous company, but the report name is read
                ' from the current row.
                rowCompany = CType(dtCompany.Rows(0), dstCompany.tblCompanyRow)

                objCriteria.strUserDisplayName = gobjGlobalData.CurrentUser.DisplayName
                ' CInt throws if the start period box holds non-numeric text.
                objCriteria.intStartPeriod = CInt(cboStart.Text)
                objCriteria.intFKCompany = vintLastCoPK
                objCriteria.strReportName = CStr(vdgvR.Cells("strReportName").Value)
                objCriteria.enmPayFrequency = DerivePayFrequency("")
                ' The previous company's company-recipient template is fetched, then placeholders
                ' are filled (first argument True) from objCriteria, so the criteria must be
                ' complete before this point.
                objEmailMessage.GetEmailMessageByFeatureAndRecipient(Recipient.Company, EmailFunction.GlobalAutomatedReports, vintLastCoPK, strEmailSubject, strEmailBody)
                objEmail.ProcessEmailPlaceholders(True, objCriteria, strEmailSubject, strEmailBody)

                'Check if subject and messages are blank, stop process if they are
                If Not CheckEmailSubjectAndMessageIsValid(strEmailSubject, strEmailBody, rowCompany.strCompanyName, rlsBLLError) Then
                    Return False
                End If

                ' An empty list means no company report was stored since the last send, so nothing
                ' is emailed.
                If Not mlsCompanyAttachmentLocations.Count > 0 Then
                    rlsBLLError.Add(New clsBLLMessage("No attachments have been provided", clsEnum.enmMessageType.Error))
                    Return False
                End If

                ' All files go to one company address, so any attachment from another company
                ' stops the send.
                If Not AreCompanyReportsAllRelatedToCompany(vintLastCoPK, mlsCompanyAttachmentLocations) Then
                    rlsBLLError.Add(New clsBLLMessage("An error has occurred while determining the attachment recipients", clsEnum.enmMessageType.Error))
                    Return False
                End If

                ' SendEmail takes plain paths rather than CompanyPDFLocation items.
                lsAttachments = CompanyPDFLocation.ConvertCollectionOfPathsToList(mlsCompanyAttachmentLocations)

                'Send Email
                objEmail.SendEmail(vintLastCoPK, strEmailSubject, strEmailBody, rowCompany.strEmailAddress, "Automated Reports - Company " & objCriteria.strReportName, rlsBLLError, lsAttachments)

                ' The list is reset whatever SendEmail returned, so a failed send still discards
                ' the collected paths; any failure text is left in rlsBLLError.
                mlsCompanyAttachmentLocations = New List(Of CompanyPDFLocation)

            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Runs one company report for the grid row and, on success, protects the output and appends it
    ''' with the row's company key to vlsAttachmentLocations for a later CheckForCompanyChange.
    ''' Returns False only when ProcessReport fails; exceptions are rethrown unchanged. vintLastCoPK
    ''' is not read.
    ''' </summary>
    Private Function AttachCompanyReport(vintLastCoPK As Integer, vdgvR As DataGridViewRow, ByRef vlsAttachmentLocations As List(Of CompanyPDFLocation), ByRef rlsBLLError As List(Of clsBLLMessage)) As Boolean
        Dim blnOK As Boolean = True
        Dim strFileName As String = ""
        Dim lngReportNumber As Integer
        Dim rowPayrollGroup As dstPayrollGroup.tblPayrollGroupRow
        Dim strPayrollGroup As String = ""
        Dim objEmail As New VALDEVEL.Email.clsEmail
        Dim objBLL As New VALRAVAN.clsPayrollGroup
        Dim dtPayrollGroup As New dstPayrollGroup.tblPayrollGroupDataTable
        Dim objCriteria As New clsSelectionEmailReport
        Dim objBLLMessage As New clsBLLMessage

        Try

            ' The result of GetPayslipType is discarded; lngReportNumber starts at 0 and stays 0
            ' if a report-15 row's company record is missing. CInt on the action cell is accepted
            ' for the ReportAction parameter because Option Strict is Off.
            GetPayslipType(CInt(vdgvR.Cells("lngReportNumber").Value), CInt(vdgvR.Cells("lngFKCompany").Value), CInt(vdgvR.Cells("lngEnumAction").Value), lngReportNumber)

            ' The payroll group name is looked up even when the report is not restricted to that
            ' group; if the lookup fails it stays "".
            If objBLL.GetPayrollGroupRow(CInt(vdgvR.Cells("lngPKPayrollGroup").Value), dtPayrollGroup) Then
                rowPayrollGroup = CType(dtPayrollGroup.Rows(0), dstPayrollGroup.tblPayrollGroupRow)
                strPayrollGroup = rowPayrollGroup.strPayrollGroupName
            End If

            UpdateDGVRStatus(vdgvR, "Running Report...")

            Dim Params As New clsProcessReportParameters
            With Params
                .lngReportId = lngReportNumber
                .blnYTD = False
                .blnExport = True
                .lngPKCompany = CInt(vdgvR.Cells("lngFKCompany").Value)
                .lngPKEmployee = 0
                .lngenmReportEngine = CType(vdgvR.Cells("lngEnumReportEngine").Value, Integer)
                ' The payroll group key is passed only when the row restricts the report to that
                ' group; otherwise 0 is passed.
                If CBool(vdgvR.Cells("blnRestrictToEmployeesWithinPayrollGroup").Value) = True Then
                    .lngFKPayrollGroup = CType(vdgvR.Cells("lngPKPayrollGroup").Value, Integer)
                Else
                    .lngFKPayrollGroup = 0
                End If
                .lngFKDepartment = CType(vdgvR.Cells("lngFKDepartment").Value, Integer)
                .lngFKDivision = CType(vdgvR.Cells("lngFKDivision").Value, Integer)
                .lngFKLocation = CType(vdgvR.Cells("lngFKLocation").Value, Integer)
                .strLevel1 = CType(vdgvR.Cells("strGroupLevel1").Value, String)
                .strLevel2 = CType(vdgvR.Cells("strGroupLevel2").Value, String)
                .strLevel3 = CType(vdgvR.Cells("strGroupLevel3").Value, String)
                .strDivDepLoc = CType(vdgvR.Cells("strDivDepLoc").Value, String)
                .strPayrollGroup = strPayrollGroup
            End With


            ' strFileName is empty before this call and is used afterwards as the output path to
            ' protect and store.
            If ProcessReport(Params, strFileName, rlsBLLError) Then
                'ignore protect pdf if csv being processed
                If lngReportNumber <> 218 Then
                    ' Protection is keyed by company here (first argument True), whereas employee
                    ' reports call ProtectPDF with False and the employee key.
                    ProtectPDF(True, strFileName, CInt(vdgvR.Cells("lngFKCompany").Value))
                Else
                    ' The same path is given as both arguments, so the stored attachment path is
                    ' the same for CSV and PDF output.
                    ConvertAndProtectCSV(True, strFileName, strFileName, CInt(vdgvR.Cells("lngFKCompany").Value))
                End If

                'store pdf
                vlsAttachmentLocations.Add(New CompanyPDFLocation(strFileName, CInt(vdgvR.Cells("lngFKCompany").Value)))

            Else
                blnOK = False
            End If

        Catch ex As Exception
            Throw
        End Try

        Return blnOK
    End Function

    ''' <summary>
    ''' Runs the row's report once per selected employee and, unless vblnExport is True, emails each
    ''' result to that employee's address. rstrAttachmentLocation returns the latest report path to
    ''' the caller. Problems are added to rlsBLLError and audited per employee, and exceptions are
    ''' displayed rather than thrown.
    ''' </summary>
    Private Function SendEmployeeReport(vintLastCoPK As Integer, vdgvR As DataGridViewRow, ByRef rstrAttachmentLocation As String, ByRef rlsBLLError As List(Of clsBLLMessage), vblnExport As Boolean) As Boolean
        Dim blnSuccessful As Boolean = True
        Dim rowPayrollGroup As dstPayrollGroup.tblPayrollGroupRow
        Dim tblEmployee As New dstEmployee.tblEmployeeDataTable
        Dim dtPayrollGroups As New dstPayrollGroup.tblPayrollGroupDataTable
        Dim intReportNumber As Integer
        Dim tnLevels As TreeNode
        Dim blnValidEmail As Boolean
        Dim okEmailSent As Boolean
        Dim objBLLMessage As New clsBLLMessage
        Dim objCompany As New clsCompany
        Dim objEmail As New VALDEVEL.Email.clsEmail
        Dim objEmailMessage As New clsEmailMessage
        Dim objCriteria As New clsSelectionEmailReport
        Dim objEmployee As New clsEmployee
        Dim frmMainLocal As frmMain
        Dim objPayrollGroup As New clsPayrollGroup
        Dim objReport As New clsReport
        Dim objValidate As New clsValidate
        Dim strEmailSubject As String = ""
        Dim strEmailBody As String = ""
        Dim strPayrollGroup As String = ""
        Dim enmDisplayLevel As qgDisplayLevelsEnum
        Dim intLevel1PK As Integer
        Dim enmDisplayLevel2 As qgDisplayLevelsEnum
        Dim intLevel2PK As Integer
        Dim enmDisplayLevel3 As qgDisplayLevelsEnum
        Dim intLevel3PK As Integer
        Dim lngFKDepartment, lngFKDivision, lngFKLocation As Integer
        Dim lngCount As Integer = 0
        Dim lngEmailCount As Integer = 0

        Dim strEmployeeNameFileFormat As String
        Dim strReportname As String = ""
        Dim lngPKEmployee As Long = 0

        Try
            UpdateDGVRStatus(vdgvR, "Processing Report...")
            ' With exactly one company selected, employees are narrowed by the node selected in
            ' the main form's company tree; this needs frmMain open with a selected node,
            ' otherwise the exception path is taken.
            If lstCompanies.SelectedItems.Count = 1 Then

                Dim frm As System.Windows.Forms.FormCollection
                frm = System.Windows.Forms.Application.OpenForms
                frmMainLocal = CType(frm("frmMain"), frmMain)

                tnLevels = frmMainLocal.tvwCompany.SelectedNode
                ' blnSuccessful takes the tag parse result here, but later steps overwrite it
                ' whenever at least one employee is processed.
                blnSuccessful = ExtractLevelsFromTag(CStr(tnLevels.Tag), enmDisplayLevel, intLevel1PK, enmDisplayLevel2, intLevel2PK, enmDisplayLevel3, intLevel3PK)
                strEmployeeNameFileFormat = CStr(tnLevels.Tag)
                ReturnDeptDivLocPK(enmDisplayLevel, enmDisplayLevel2, enmDisplayLevel3, lngFKDepartment, lngFKDivision, lngFKLocation, strEmployeeNameFileFormat)

                'this will return data just containing this department without any child divisions / locations
                If lngFKDepartment > 0 Then
                    ' Precedence is department, then location, then division, then the whole
                    ' company; e.g. a node giving department 4 and location 9 fetches department 4
                    ' only.
                    objEmployee.GetRowsByFKDepartment(lngFKDepartment, tblEmployee)

                ElseIf lngFKLocation > 0 Then
                    objEmployee.GetRowsByFKLocation(lngFKLocation, tblEmployee)

                ElseIf lngFKDivision > 0 Then
                    objEmployee.GetRowsByFKDivision(lngFKDivision, tblEmployee)

                Else
                    objEmployee.GetRowsByFKCompany(CInt(vdgvR.Cells("lngFKCompany").Value), tblEmployee)
                End If
            Else
                objEmployee.GetRowsByFKCompany(CInt(vdgvR.Cells("lngFKCompany").Value), tblEmployee)
            End If

            'loop round each record and email employees
            If objReport.IsCompanyOnlyReport(CInt(vdgvR.Cells("lngReportNumber").Value)) = False Then

                ' An empty employee table skips the loop, leaving blnSuccessful as it stood
                ' before.
                For Each rowEmployee As dstEmployee.tblEmployeeRow In tblEmployee.Rows
                    ' The payslip mapping is repeated per employee with the same inputs, so every
                    ' employee gets the same report number.
                    GetPayslipType(CInt(vdgvR.Cells("lngReportNumber").Value), CInt(vdgvR.Cells("lngFKCompany").Value), CInt(vdgvR.Cells("lngEnumAction").Value), intReportNumber)

                    objCriteria.strUserDisplayName = gobjGlobalData.CurrentUser.DisplayName
                    objCriteria.intStartPeriod = CInt(cboStart.Text)
                    objCriteria.intFKCompany = CInt(vdgvR.Cells("lngFKCompany").Value)
                    objCriteria.strReportName = CStr(vdgvR.Cells("strReportName").Value)
                    strReportname = objCriteria.strReportName
                    objCriteria.intPKEmployee = rowEmployee.lngPKEmployee
                    lngPKEmployee = rowEmployee.lngPKEmployee
                    objCriteria.enmPayFrequency = DerivePayFrequency("")

                    ' The employee-recipient template is fetched again each iteration, so each
                    ' employee's placeholders (first argument False) start from the unfilled
                    ' template.
                    objEmailMessage.GetEmailMessageByFeatureAndRecipient(Recipient.Employee, EmailFunction.GlobalAutomatedReports, CInt(vdgvR.Cells("lngFKCompany").Value), strEmailSubject, strEmailBody)
                    objEmail.ProcessEmailPlaceholders(False, objCriteria, strEmailSubject, strEmailBody)

                    If objPayrollGroup.GetPayrollGroupRow(CInt(vdgvR.Cells("lngPKPayrollGroup").Value), dtPayrollGroups) Then
                        rowPayrollGroup = CType(dtPayrollGroups.Rows(0), dstPayrollGroup.tblPayrollGroupRow)
                        strPayrollGroup = rowPayrollGroup.strPayrollGroupName
                    End If
                    Dim Params As New clsProcessReportParameters
                    With Params
                        .lngReportId = intReportNumber
                        .blnYTD = False
                        .blnExport = True
                        .lngPKCompany = CInt(vdgvR.Cells("lngFKCompany").Value)
                        .lngPKEmployee = rowEmployee.lngPKEmployee
                        .lngenmReportEngine = CType(vdgvR.Cells("lngEnumReportEngine").Value, Integer)
                        If CBool(vdgvR.Cells("blnRestrictToEmployeesWithinPayrollGroup").Value) = True Then
                            .lngFKPayrollGroup = CType(vdgvR.Cells("lngPKPayrollGroup").Value, Integer)
                        Else
                            .lngFKPayrollGroup = 0
                        End If
                        .lngFKDepartment = CType(vdgvR.Cells("lngFKDepartment").Value, Integer)
                        .lngFKDivision = CType(vdgvR.Cells("lngFKDivision").Value, Integer)
                        .lngFKLocation = CType(vdgvR.Cells("lngFKLocation").Value, Integer)
                        .strLevel1 = CType(vdgvR.Cells("strGroupLevel1").Value, String)
                        .strLevel2 = CType(vdgvR.Cells("strGroupLevel2").Value, String)
                        .strLevel3 = CType(vdgvR.Cells("strGroupLevel3").Value, String)
                        .strDivDepLoc = CType(vdgvR.Cells("strDivDepLoc").Value, String)
                        .strPayrollGroup = strPayrollGroup
                    End With

                    ' rstrAttachmentLocation receives this employee's output, which is protected
                    ' with the employee key rather than the company key.
                    If ProcessReport(Params, rstrAttachmentLocation, rlsBLLError) Then
                        ProtectPDF(False, rstrAttachmentLocation, rowEmployee.lngPKEmployee)

                        ' In export mode nothing is sent and lngCount never grows, so the count
                        ' check below reports "Processed 0 of n" for any non-empty table.
                        If vblnExport = False Then

                            If CheckEmailSubjectAndMessageIsValid(strEmailSubject, strEmailBody, objCompany.GetCompanyName(CInt(vdgvR.Cells("lngFKCompany").Value)), rlsBLLError) Then

                                blnValidEmail = objValidate.ValidEmail(rowEmployee.strEmailAddress)

                                If blnValidEmail = True Then

                                    ' okEmailSent only drives lngCount; lngEmailCount below counts
                                    ' every attempt to a valid address, sent or not.
                                    okEmailSent = objEmail.SendEmail(CInt(vdgvR.Cells("lngFKCompany").Value), strEmailSubject, strEmailBody, rowEmployee.strEmailAddress, "Automated Reports - Employee " & objCriteria.strReportName, rlsBLLError, rstrAttachmentLocation)

                                    If okEmailSent Then
                                        lngCount = lngCount + 1
                                    End If

                                    ' Clearing the path and creating a new clsEmail keeps this
                                    ' attachment out of the next employee's email; with an invalid
                                    ' address or a blank template the path is not cleared.
                                    rstrAttachmentLocation = ""
                                    objEmail = New VALDEVEL.Email.clsEmail
                                    lngEmailCount = lngEmailCount + 1
                                Else
                                    'invalid email address
                                    InsertAuditRecord(CInt(vdgvR.Cells("lngFKCompany").Value), rowEmployee.lngPKEmployee, "Email Action - Automated Reports - Employee " & objCriteria.strReportName & " - Invalid Employee Email Address " & rowEmployee.strEmailAddress, "", "", gobjGlobalData.CurrentUser.UserName, False)

                                    ' The invalid address is audited above with the employee key;
                                    ' this message carries no company or employee name.
                                    objBLLMessage = New clsBLLMessage
                                    objBLLMessage.MessageDescription = "Invalid Employee Email Address"
                                    objBLLMessage.MessageType = clsEnum.enmMessageType.Error
                                    rlsBLLError.Add(objBLLMessage)
                                    blnSuccessful = False
                                End If


                            Else
                                'no subject or body
                                InsertAuditRecord(CInt(vdgvR.Cells("lngFKCompany").Value), rowEmployee.lngPKEmployee, "Email Action - Automated Reports - Employee " & objCriteria.strReportName & " -  No subject or body has been provided for email to " & rowEmployee.strEmailAddress, "", "", gobjGlobalData.CurrentUser.UserName, False)

                                objBLLMessage = New clsBLLMessage
                                objBLLMessage.MessageDescription = "No subject or body has been provided for this email type."
                                objBLLMessage.MessageType = clsEnum.enmMessageType.Error
                                rlsBLLError.Add(objBLLMessage)
                                blnSuccessful = False
                            End If
                        Else

                            blnSuccessful = False
                        End If

                    End If

                    ' This check runs inside the loop after every employee, so the last iteration
                    ' decides blnSuccessful; e.g. with three employees all sent, it adds
                    ' "Processed 1 of 3" and "Processed 2 of 3" before "Successfully Sent".
                    If lngCount <> tblEmployee.Rows.Count Then
                        If vdgvR.Cells("strReportName").Value.ToString.ToLower.Contains("p45") = False Then 'we email one p45 at a time so suppress this error message for p45s
                            objBLLMessage = New clsBLLMessage
                            objBLLMessage.MessageDescription = "Processed " & lngCount & " of " & tblEmployee.Rows.Count
                            objBLLMessage.MessageType = clsEnum.enmMessageType.Information
                            rlsBLLError.Add(objBLLMessage)
                            blnSuccessful = False
                        End If
                    Else
                        objBLLMessage = New clsBLLMessage
                        objBLLMessage.MessageDescription = "Successfully Sent "
                        objBLLMessage.MessageType = clsEnum.enmMessageType.Information
                        rlsBLLError.Add(objBLLMessage)
                        blnSuccessful = True
                    End If
                Next
            Else
                'report is company only
                InsertAuditRecord(CInt(vdgvR.Cells("lngFKCompany").Value), CInt(lngPKEmployee), "Email Action - Automated Reports - Employee " & vdgvR.Cells("strReportName").Value & " - Report is company only. Cannot email to employee.", "", "", gobjGlobalData.CurrentUser.UserName, False)
                ' The clsBLLMessage created at the top is reused here, and lngPKEmployee is still
                ' 0 in the audit above because no employee has been read.
                objBLLMessage.MessageDescription = "Report is company only. Cannot email to employee."
                objBLLMessage.MessageType = clsEnum.enmMessageType.Error
                rlsBLLError.Add(objBLLMessage)
                blnSuccessful = False

            End If

        Catch ex As Exception
            ' Audits with the last employee key reached and the report name, which are 0 and "" if
            ' the failure came before the loop; the exception is displayed, not rethrown, and the
            ' P45 rule below still applies.
            InsertAuditRecord(CInt(vdgvR.Cells("lngFKCompany").Value), CInt(lngPKEmployee), "Email Action - Automated Reports - Employee Error Emailing " & strReportname & " - " & ex.Message, "", "", gobjGlobalData.CurrentUser.UserName, False)
            gobjMessage.DisplayExceptionError(ex)
        End Try

        'P45 s dont loop like other reports so override the blnsucessful code

        If vdgvR.Cells("strReportName").Value.ToString.ToLower.Contains("p45") Then
            ' For reports whose name contains "p45" in any case, success means at least one email
            ' attempt to a valid address, whatever the loop set; zero attempts adds "Failed to Run
            ' Report".
            If lngEmailCount > 0 Then
                blnSuccessful = True
            Else
                objBLLMessage = New clsBLLMessage
                objBLLMessage.MessageDescription = "Failed to Run Report"
                objBLLMessage.MessageType = clsEnum.enmMessageType.Error
                rlsBLLError.Add(objBLLMessage)
                blnSuccessful = False
            End If

        End If
        Return blnSuccessful
    End Function

End Class
