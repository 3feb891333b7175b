' Fills a grid with automated report jobs chosen through the form's filter controls, then walks
' that grid row by row to email, print, export or publish each report to the portal, writing a
' status text into each row. PopulateDGV turns the radio buttons, combos and company list into a
' selection object that clsDataGridView uses to load dgvAutomatedReports. ProcessAutomatedReports
' acts on each row according to its action and recipient. Company attachments collect in the
' form-level list mlsCompanyAttachmentLocations, and EmailCompanyReports sends them together when
' a print, export or portal row is reached, or after the last row. intFKCompanyChange carries the
' company of the previous email or portal row into the next row's checks. One message list,
' lsBLLError, is shared by all rows, and a notification panel reports the overall outcome.
Imports Microsoft.Office.Interop
Imports IXVENOR.Datasets.Standard.dstCompany
Imports VALRAVAN.clsEnum
Imports GalneRen.Reports.Enums
Imports IXVENOR.Datasets.Standard
Imports GalneRen.Payroll
Imports GalneRen.Email
Imports GalneRen.Exceptions
Imports GalneRen.Reports
Imports VALDEVEL.Email
Imports VALRAVAN
Imports VALDEVEL.clsCollection
Imports VALDEVEL
Imports System.IO

Partial Class frmGlobalAutomatedReportsProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the filter controls into a clsSelectionAutomatedReport and passes it to
    ''' clsDataGridView to fill and resize dgvAutomatedReports. Any exception is passed to
    ''' gobjMessage for display instead of being rethrown.
    ''' </summary>
    Private Function PopulateDGV() As Boolean
        Dim dgvMge As clsDataGridView = New clsDataGridView
        Dim clsSelection As clsSelectionAutomatedReport = New clsSelectionAutomatedReport
        Dim strPayrollGroup As String = ""
        Dim enmPayFrequency As GalneRen.Payroll.Enums.PayFrequency
        Dim x As Integer = 0
        Dim clsPayFrequency As clsPayFrequency = New clsPayFrequency
        Dim drvRow As DataRowView

        Try
            ' The "All" radio sets both flags. Choosing it gives blnCheckingReport = True and
            ' blnFinalReport = True, while each of the other two radios sets only its own flag.
            If radCheckingReports.Checked = True Or radAllReports.Checked = True Then
                clsSelection.blnCheckingReport = True
            Else
                clsSelection.blnCheckingReport = False
            End If

            If radFinalisedReport.Checked = True Or radAllReports.Checked = True Then
                clsSelection.blnFinalReport = True
            Else
                clsSelection.blnFinalReport = False
            End If

            ' The seven pay-frequency radios are handed to clsPayFrequency.
            ' GetPayFrequencyEnumFromControls then writes the chosen value back into
            ' enmPayFrequency by reference, and that value is copied into the selection.
            clsPayFrequency.radWeekly = radWeekly
            clsPayFrequency.radMonthly = radMonthly
            clsPayFrequency.rad2Weekly = radTwoWeekly
            clsPayFrequency.rad4Weekly = radFourWeekly
            clsPayFrequency.radQuarterly = radQuarterly
            clsPayFrequency.radHalfYearly = radHalfYearly
            clsPayFrequency.radAnnually = radAnnually
            clsPayFrequency.GetPayFrequencyEnumFromControls(clsPayFrequency, enmPayFrequency)
            clsSelection.enmPayFrequency = enmPayFrequency

            clsSelection.lngFKSection = cboSection.SelectedValue

            ' A payroll group filter is applied only when exactly one company is selected and the
            ' combo is not on the "All Payroll Groups" entry. In every other case
            ' lngFKPayrollGroup is left as the selection object sets it.
            If lstCompanies.SelectedItems.Count = 1 Then
                If cboPayrollGroup.Text <> "All Payroll Groups" Then
                    clsSelection.lngFKPayrollGroup = cboPayrollGroup.SelectedValue
                End If
            End If

            ' Appends the first column of each selected DataRowView to strCompanyPKs. x counts the
            ' items already added, so a comma goes in only before the second and later keys. For
            ' example, selected keys 12, 7 and 30 append "12,7,30".
            For Each drvRow In lstCompanies.SelectedItems
                If x > 0 Then
                    clsSelection.strCompanyPKs = clsSelection.strCompanyPKs & ","
                End If
                clsSelection.strCompanyPKs = clsSelection.strCompanyPKs & drvRow.Item(0)
                x = x + 1
            Next

            ' The grid control must be assigned before the populate and resize calls, because both
            ' calls receive this same dgvMge instance.
            dgvMge.dgvControl = dgvAutomatedReports
            dgvMge.PopulateCompanyAutomatedReport(dgvMge, clsSelection)
            dgvMge.ResizeDatagridHeight(dgvMge)

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

    ''' <summary>
    ''' Only the most recent message in the list is shown. An empty list gets a generic failure text.
    ''' </summary>
    Private Sub UpdateErrors(dgvR As DataGridViewRow, lsBLLError As List(Of clsBLLMessage))
        ' lsBLLError is shared by every row in ProcessAutomatedReports and is not cleared between
        ' rows. If a failing call adds no message of its own, the last entry can come from an
        ' earlier row.
        If lsBLLError.Count > 0 Then
            UpdateDGVRStatus(dgvR, lsBLLError(lsBLLError.Count - 1).MessageDescription)
        Else
            UpdateDGVRStatus(dgvR, "Report Failed/No Data")
        End If
    End Sub

    ''' <summary>
    ''' Processes every grid row inside its own Try block, so a failure on one row is recorded in
    ''' that row's status and the loop goes on. blnOK becomes False on any row failure and decides
    ''' which notification is shown at the end.
    ''' </summary>
    Private Function ProcessAutomatedReports()
        Dim intFKCompanyChange As Integer = 0
        Dim enmPayslipType As Integer
        Dim blnOK As Boolean = True
        Dim rowCompany As dstCompany.tblCompanyRow
        Dim rowPayrollGroup As dstPayrollGroup.tblPayrollGroupRow
        Dim rowReport As dstReport.tblReportRow
        Dim tblReport As dstReport.tblReportDataTable
        Dim enmEmailDeliveryMethod As GalneRen.Email.Enums.EmailDeliveryMethod
        Dim lngReportAction As Integer
        Dim intReportNumber As Integer
        Dim clsReport As New clsReport
        Dim email As New clsEmail
        Dim lsBLLError As New List(Of clsBLLMessage)
        Dim bllMessage As New clsBLLMessage
        Dim clsCompany As New clsCompany
        Dim tblCompany2 As New dstCompany.tblCompanyDataTable
        Dim clsPortal As New CyteFen.clsPortalReport
        Dim strAttachmentLocation As String = ""
        Dim strEmailSubject As String = ""
        Dim clsSelectionReport As New clsSelectionEmailReport
        Dim strAttachmentLocationExport As String = ""
        Dim strExportRootFolder As String = ""
        Dim intRessultCode As Integer = 0
        Dim strPayrollGroup As String = ""
        Dim clsPayrollGroup As New clsPayrollGroup
        Dim tblPayrollGroup2 As New dstPayrollGroup.tblPayrollGroupDataTable

        Try
            ' Starts each run with an empty pending-attachment list, so company reports attached
            ' in an earlier run are not included in this run's emails.
            mlsCompanyAttachmentLocations = New List(Of CompanyPDFLocation)
            For Each dgvR As DataGridViewRow In dgvAutomatedReports.Rows
                ' Counts rows from 1 so the last-row test can compare it with Rows.Count. For
                ' example, the third of three rows gives 3 = 3.
                intReportNumber += 1

                Try
                    ' GetPayslipType sets enmPayslipType from the row's report number, company and
                    ' action. The print and export branches use that value as the report id.
                    GetPayslipType(dgvR.Cells("lngReportNumber").Value, dgvR.Cells("lngFKCompany").Value, dgvR.Cells("lngEnumAction").Value, enmPayslipType)
                    ' Seeds the company tracker from the first row, so the first company-change
                    ' check compares that row's company with itself.
                    If intFKCompanyChange = 0 Then intFKCompanyChange = dgvR.Cells("lngFKCompany").Value
                    ' Payslip rows whose payslip type is above 175 use report engine code 1. Every
                    ' other row uses its own lngEnumReportEngine. For example, type 180 gives 1,
                    ' while type 175 keeps the row's engine.
                    If dgvR.Cells("strReportName").Value = "Payslip" And enmPayslipType > 175 Then
                        intRessultCode = 1
                    Else
                        intRessultCode = dgvR.Cells("lngEnumReportEngine").Value
                    End If

                    Select Case dgvR.Cells("lngEnumAction").Value
                        Case ReportAction.Email
                            ' The delivery method is looked up for each row from that row's
                            ' company. A result of 0 is treated below as "not configured".
                            clsCompany.GetCompanyEmailDeliveryMethod(dgvR.Cells("lngFKCompany").Value, enmEmailDeliveryMethod)
                            ' At this point intFKCompanyChange still holds the company of the
                            ' previous email or portal row, because it is updated only after the
                            ' row has been processed.
                            If CheckForCompanyChange(intFKCompanyChange, dgvR, lsBLLError) = False Then
                                ' The failure from CheckForCompanyChange is written on the
                                ' previous grid row, not this one.
                                UpdateErrors(dgvAutomatedReports.Rows(dgvR.Index - 1), lsBLLError)
                                blnOK = False
                            End If

                            ' With no delivery method the row is marked failed and no report is
                            ' sent. intFKCompanyChange is also not moved to this row's company.
                            If enmEmailDeliveryMethod = 0 Then
                                UpdateDGVRStatus(dgvR, "No delivery method configured")
                                blnOK = False
                            Else
                                'attach the report in the company email if #Recipents is 2, otherwise process as normal 
                                If dgvR.Cells("lngenmRecipient").Value = ReportType.Company Then
                                    If AttachCompanyReport(intFKCompanyChange, dgvR, mlsCompanyAttachmentLocations, lsBLLError) = False Then
                                        UpdateErrors(dgvR, lsBLLError)
                                        blnOK = False
                                    Else
                                        UpdateDGVRStatus(dgvR, "Successfully Sent") 'success
                                    End If
                                ElseIf dgvR.Cells("lngenmRecipient").Value = ReportType.All Then
                                    If AttachCompanyReport(intFKCompanyChange, dgvR, mlsCompanyAttachmentLocations, lsBLLError) = False Then
                                        UpdateErrors(dgvR, lsBLLError)
                                        blnOK = False
                                    Else
                                        UpdateDGVRStatus(dgvR, "Successfully Sent") 'success
                                    End If

                                    ' The final False argument is the only difference from the
                                    ' employee calls in the export branch, which pass True.
                                    If SendEmployeeReport(intFKCompanyChange, dgvR, strAttachmentLocation, lsBLLError, False) = False Then
                                        UpdateErrors(dgvR, lsBLLError)
                                        blnOK = False
                                    Else
                                        UpdateDGVRStatus(dgvR, "Successfully Sent") 'success
                                    End If
                                ElseIf dgvR.Cells("lngenmRecipient").Value = ReportType.Employee Then
                                    If SendEmployeeReport(intFKCompanyChange, dgvR, strAttachmentLocation, lsBLLError, False) = False Then
                                        UpdateErrors(dgvR, lsBLLError)
                                        blnOK = False
                                    Else
                                        UpdateDGVRStatus(dgvR, "Successfully Sent") 'success
                                    End If
                                End If
                                ' Records this row's company for the next row's
                                ' CheckForCompanyChange and for any later flush of pending
                                ' attachments.
                                intFKCompanyChange = dgvR.Cells("lngFKCompany").Value
                            End If
                        Case ReportAction.Print
                            UpdateDGVRStatus(dgvR, "Printing Report")
                            ' Any pending company attachments are emailed before printing,
                            ' addressed to the tracked company. On success the list is replaced
                            ' with an empty one. On failure it is kept, so its entries are
                            ' included in the next EmailCompanyReports call.
                            If mlsCompanyAttachmentLocations.Count > 0 Then
                                If EmailCompanyReports(dgvR, intFKCompanyChange, lsBLLError) = False Then
                                    UpdateErrors(dgvR, lsBLLError)
                                    blnOK = False
                                Else
                                    mlsCompanyAttachmentLocations = New List(Of CompanyPDFLocation)
                                End If
                            End If
                            ' Looks up the payroll group name from the row's key and takes the
                            ' first returned row. If the lookup returns False, strPayrollGroup
                            ' keeps its earlier value.
                            If clsPayrollGroup.GetPayrollGroupRow(dgvR.Cells("lngPKPayrollGroup").Value, tblPayrollGroup2) Then
                                rowPayrollGroup = tblPayrollGroup2(0)
                                strPayrollGroup = rowPayrollGroup.strPayrollGroupName
                            End If

                            Dim PrintParameters As New clsProcessReportParameters
                            With PrintParameters
                                .lngReportId = enmPayslipType
                                .blnYTD = False
                                .blnExport = False
                                .lngPKCompany = dgvR.Cells("lngFKCompany").Value
                                .lngPKEmployee = 0
                                .lngenmReportEngine = intRessultCode
                                ' The payroll group key is passed only when the row restricts
                                ' output to employees in that group. Otherwise 0 is passed.
                                If dgvR.Cells("blnRestrictToEmployeesWithinPayrollGroup").Value = True Then
                                    .lngFKPayrollGroup = dgvR.Cells("lngPKPayrollGroup").Value
                                Else
                                    .lngFKPayrollGroup = 0
                                End If
                                .lngFKDepartment = dgvR.Cells("lngFKDepartment").Value
                                .lngFKDivision = dgvR.Cells("lngFKDivision").Value
                                .lngFKLocation = dgvR.Cells("lngFKLocation").Value
                                .strLevel1 = dgvR.Cells("strGroupLevel1").Value
                                .strLevel2 = dgvR.Cells("strGroupLevel2").Value
                                .strLevel3 = dgvR.Cells("strGroupLevel3").Value
                                .strDivDepLoc = dgvR.Cells("strDivDepLoc").Value
                                .blnRestrictToEmployeesWithinPayrollGroup = dgvR.Cells("blnRestrictToEmployeesWithinPayrollGroup").Value
                                .strPayrollGroup = strPayrollGroup
                            End With
                            ' Printing passes an empty output path. Any failure gives the same row
                            ' text, whatever messages lsBLLError holds.
                            If Me.ProcessReport(PrintParameters, "", lsBLLError) Then
                                UpdateDGVRStatus(dgvR, "Successfully Printed")
                            Else
                                UpdateDGVRStatus(dgvR, "Report Failed/No Data Available")
                                blnOK = False
                            End If
                        Case ReportAction.Export
                            ' This is the same flush as in the print branch, except that Clear
                            ' empties the existing list instead of replacing it. Code reading the
                            ' field sees the same empty list either way.
                            If mlsCompanyAttachmentLocations.Count > 0 Then
                                If EmailCompanyReports(dgvR, intFKCompanyChange, lsBLLError) = False Then
                                    UpdateErrors(dgvR, lsBLLError)
                                    blnOK = False
                                Else
                                    mlsCompanyAttachmentLocations.Clear()
                                End If
                            End If
                            ' The export root folder is checked before any recipient branch runs.
                            ' If the check fails, the row is marked and no export is attempted.
                            If ValidateExportRootFolderPath(lsBLLError) = False Then
                                UpdateErrors(dgvR, lsBLLError)
                                blnOK = False
                            Else
                                If dgvR.Cells("lngenmRecipient").Value = ReportType.Company Then
                                    UpdateDGVRStatus(dgvR, "Exporting Report")

                                    '****** Load Payroll Group Name *****
                                    tblPayrollGroup2 = New dstPayrollGroup.tblPayrollGroupDataTable
                                    ' A new table is created just above, so the first row taken
                                    ' here comes only from this lookup.
                                    If clsPayrollGroup.GetPayrollGroupRow(dgvR.Cells("lngPKPayrollGroup").Value, tblPayrollGroup2) Then
                                        rowPayrollGroup = tblPayrollGroup2(0)
                                        strPayrollGroup = rowPayrollGroup.strPayrollGroupName
                                    End If

                                    ' These parameters match the print parameters except that
                                    ' blnExport is True.
                                    Dim ExportParameters As New clsProcessReportParameters
                                    With ExportParameters
                                        .lngReportId = enmPayslipType
                                        .blnYTD = False
                                        .blnExport = True
                                        .lngPKCompany = dgvR.Cells("lngFKCompany").Value
                                        .lngPKEmployee = 0
                                        .lngenmReportEngine = intRessultCode
                                        If dgvR.Cells("blnRestrictToEmployeesWithinPayrollGroup").Value = True Then
                                            .lngFKPayrollGroup = dgvR.Cells("lngPKPayrollGroup").Value
                                        Else
                                            .lngFKPayrollGroup = 0
                                        End If
                                        .lngFKDepartment = dgvR.Cells("lngFKDepartment").Value
                                        .lngFKDivision = dgvR.Cells("lngFKDivision").Value
                                        .lngFKLocation = dgvR.Cells("lngFKLocation").Value
                                        .strLevel1 = dgvR.Cells("strGroupLevel1").Value
                                        .strLevel2 = dgvR.Cells("strGroupLevel2").Value
                                        .strLevel3 = dgvR.Cells("strGroupLevel3").Value
                                        .strDivDepLoc = dgvR.Cells("strDivDepLoc").Value
                                        .blnRestrictToEmployeesWithinPayrollGroup = dgvR.Cells("blnRestrictToEmployeesWithinPayrollGroup").Value
                                        .strPayrollGroup = strPayrollGroup
                                    End With

                                    ' After ProcessReport returns True, the path held in
                                    ' strAttachmentLocationExport is passed to ProtectPDF together
                                    ' with the row's company key.
                                    If ProcessReport(ExportParameters, strAttachmentLocationExport, lsBLLError) = True Then
                                        UpdateDGVRStatus(dgvR, "Successfully Exported")
                                        ProtectPDF(True, strAttachmentLocationExport, ExportParameters.lngPKCompany)
                                    Else
                                        UpdateDGVRStatus(dgvR, "No Data Available")
                                        blnOK = False
                                    End If
                                ElseIf dgvR.Cells("lngenmRecipient").Value = ReportType.All Then
                                    ' For an export with the All recipient, the company part goes
                                    ' through AttachCompanyReport into the pending list, so it
                                    ' reaches the company through EmailCompanyReports rather than
                                    ' through ProcessReport here.
                                    If AttachCompanyReport(intFKCompanyChange, dgvR, mlsCompanyAttachmentLocations, lsBLLError) = False Then
                                        UpdateErrors(dgvR, lsBLLError)
                                        blnOK = False
                                    Else
                                        UpdateDGVRStatus(dgvR, "Successfully Exported") 'success
                                    End If

                                    ' The True argument marks these employee calls as export
                                    ' calls, in contrast to the False passed by the email branch.
                                    If SendEmployeeReport(intFKCompanyChange, dgvR, strAttachmentLocation, lsBLLError, True) = False Then
                                        UpdateErrors(dgvR, lsBLLError)
                                        blnOK = False
                                    Else
                                        UpdateDGVRStatus(dgvR, "Successfully Exported") 'success
                                    End If
                                ElseIf dgvR.Cells("lngenmRecipient").Value = ReportType.Employee Then
                                    If SendEmployeeReport(intFKCompanyChange, dgvR, strAttachmentLocation, lsBLLError, True) = False Then
                                        UpdateErrors(dgvR, lsBLLError)
                                        blnOK = False
                                    Else
                                        UpdateDGVRStatus(dgvR, "Successfully Exported") 'success
                                    End If
                                End If

                            End If
                        Case ReportAction.Portal
                            ' The same flush as in the print branch runs before portal delivery,
                            ' so an email batch never spans a portal row.
                            If mlsCompanyAttachmentLocations.Count > 0 Then
                                If EmailCompanyReports(dgvR, intFKCompanyChange, lsBLLError) = False Then
                                    UpdateErrors(dgvR, lsBLLError)
                                    blnOK = False
                                Else
                                    mlsCompanyAttachmentLocations = New List(Of CompanyPDFLocation)
                                End If
                            End If

                            If dgvR.Cells("lngenmRecipient").Value = ReportType.Company Then
                                If PortalCompanyReport(intFKCompanyChange, dgvR, lsBLLError) = False Then
                                    UpdateErrors(dgvR, lsBLLError)
                                    blnOK = False
                                Else
                                    UpdateDGVRStatus(dgvR, "Successfully Sent") 'success
                                End If

                            ElseIf dgvR.Cells("lngenmRecipient").Value = ReportType.All Then
                                If PortalCompanyReport(intFKCompanyChange, dgvR, lsBLLError) = False Then
                                    UpdateErrors(dgvR, lsBLLError)
                                    blnOK = False
                                Else
                                    UpdateDGVRStatus(dgvR, "Successfully Sent") 'success
                                End If

                                If PortalEmployeeReport(intFKCompanyChange, dgvR, lsBLLError) = False Then
                                    UpdateErrors(dgvR, lsBLLError)
                                    blnOK = False
                                Else
                                    UpdateDGVRStatus(dgvR, "Successfully Sent") 'success
                                End If
                            ElseIf dgvR.Cells("lngenmRecipient").Value = ReportType.Employee Then
                                If PortalEmployeeReport(intFKCompanyChange, dgvR, lsBLLError) = False Then
                                    UpdateErrors(dgvR, lsBLLError)
                                    blnOK = False
                                Else
                                    UpdateDGVRStatus(dgvR, "Successfully Sent") 'success
                                End If
                            End If
                            ' Unlike the email branch, the portal branch updates the tracked
                            ' company whatever the outcome of the portal calls.
                            intFKCompanyChange = dgvR.Cells("lngFKCompany").Value
                    End Select
                    ' On the last row, any attachments still pending are sent. This is the only
                    ' send for a batch collected by email rows at the end of the grid, and a
                    ' failure is shown on that last row.
                    If intReportNumber = dgvAutomatedReports.Rows.Count And mlsCompanyAttachmentLocations.Count > 0 Then
                        If EmailCompanyReports(dgvR, intFKCompanyChange, lsBLLError) = False Then
                            UpdateErrors(dgvR, lsBLLError)
                            blnOK = False

                        End If
                    End If
                Catch ex As NoDataFoundException
                    'There are no employee for selection to print
                    UpdateDGVRStatus(dgvR, "No Data for Selection")
                    ' Each of these handlers marks only the current row as failed and sets blnOK
                    ' to False. The loop then continues with the next row.
                    blnOK = False
                Catch nsEx As NotSupportedException
                    UpdateDGVRStatus(dgvR, "Invalid folder or file name")
                    blnOK = False
                Catch ex As Exception
                    UpdateDGVRStatus(dgvR, "An unhandled exception has occurred")
                    blnOK = False
                End Try
            Next

            ' The failure path shows the panel with the collected messages and makes the details
            ' link visible. The success path leaves the visibility of the details link unchanged.
            If blnOK = False Then
                'Need to display error message label with link to details here
                Dim pnlNotificationPanel As New clsNotificationPanel(pnlNotification, lblNotificationDescription, lnkNotificationDetails, lnkClose, pnlContainer)
                lsBLLError.Add(New clsBLLMessage("Temp Message", VALRAVAN.clsEnum.enmMessageType.Error))
                pnlNotificationPanel.Show("A failure occured, please review the results.", lsBLLError)
                lnkNotificationDetails.Visible = True
            Else
                'show success message
                Dim pnlNotificationPanel As New clsNotificationPanel(pnlNotification, lblNotificationDescription, lnkNotificationDetails, lnkClose, pnlContainer)
                pnlNotificationPanel.Show("All reports successfully completed.", lsBLLError)

            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Sends every pending attachment path to the company's email address in one message. It
    ''' returns False when the company row is missing, the subject or body is invalid, the address
    ''' is empty, or the attachments do not all belong to intFKCompany. Of these cases only the last
    ''' one adds a message here. After an exception it writes an audit record, displays the error
    ''' and returns the default False.
    ''' </summary>
    Private Function EmailCompanyReports(vdgvR As DataGridViewRow, intFKCompany As Integer, ByRef rlsBLL As List(Of clsBLLMessage)) As Boolean
        Dim clsCompany As New clsCompany
        Dim tblCompany As New dstCompany.tblCompanyDataTable
        Dim rowCompany As dstCompany.tblCompanyRow
        Dim email As New clsEmail
        Dim clsSelectionReport As New clsSelectionEmailReport
        Dim strEmailSubject As String = ""
        Dim strEmailBody As String = ""
        Dim strAttachmentLocationExport As String = ""
        Dim strEmailMessageType As String = ""
        Dim lsFilePaths As List(Of String)
        Dim clsEmailMessage As New clsEmailMessage

        Try
            'Load Company Info
            clsSelectionReport.strUserDisplayName = gobjGlobalData.CurrentUser.DisplayName
            ' The start period comes from the combo text through an implicit conversion to
            ' Integer. Text that cannot be converted throws, and the Catch block handles it.
            clsSelectionReport.intStartPeriod = cboStart.Text
            clsSelectionReport.intFKCompany = intFKCompany
            clsSelectionReport.strReportName = vdgvR.Cells("strReportName").Value
            clsSelectionReport.enmPayFrequency = DerivePayFrequency("")
            ' The message type and body are read by reference for the company recipient and the
            ' global automated reports feature. The placeholders are then replaced from
            ' clsSelectionReport, so the selection must be filled in before this call.
            clsEmailMessage.GetEmailMessageByFeatureAndRecipient(GalneRen.Payroll.Enums.Recipient.Company, GalneRen.Payroll.Enums.EmailFunction.GlobalAutomatedReports, intFKCompany, strEmailMessageType, strEmailBody)
            email.ProcessEmailPlaceholders(True, clsSelectionReport, strEmailMessageType, strEmailBody)

            ' The company row is loaded only after the body has been prepared, and the first
            ' returned row is used.
            If clsCompany.GetCompanyRow(intFKCompany, tblCompany) Then
                rowCompany = tblCompany.Rows(0)
            Else
                Return False
            End If

            If Not CheckEmailSubjectAndMessageIsValid(strEmailMessageType, strEmailBody, rowCompany.strCompanyName, rlsBLL) Then
                Return False
            End If

            ' An empty address returns False without adding a message. The caller's UpdateErrors
            ' then shows an older message or the generic failure text.
            If rowCompany.strEmailAddress = "" Then
                Return False
            End If

            ' Checks that every pending attachment was collected for intFKCompany before any file
            ' is sent.
            If Not AreCompanyReportsAllRelatedToCompany(intFKCompany, mlsCompanyAttachmentLocations) Then
                rlsBLL.Add(New clsBLLMessage("An error has occurred while determining the attachment recipients", VALRAVAN.clsEnum.enmMessageType.Error))
                Return False
            Else
                ' The pending entries are converted to plain paths, and the result of SendEmail
                ' becomes the return value. The fifth argument is built from the report name, for
                ' example "Automated Reports - Company Payslip".
                lsFilePaths = CompanyPDFLocation.ConvertCollectionOfPathsToList(mlsCompanyAttachmentLocations)
                Return email.SendEmail(intFKCompany, strEmailMessageType, strEmailBody, rowCompany.strEmailAddress, "Automated Reports - Company " & clsSelectionReport.strReportName, rlsBLL, lsFilePaths)
            End If
        Catch ex As Exception
            ' The audit record takes the company key from the grid row rather than from
            ' intFKCompany, and it includes the exception message.
            InsertAuditRecord(vdgvR.Cells("lngFKCompany").Value, 0, "Email Action - Automated Reports - Company Error Emailing " & clsSelectionReport.strReportName & " - " & ex.Message, "", "", gobjGlobalData.CurrentUser.UserName, False)
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

End Class
