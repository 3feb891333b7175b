' Holds the main window's menu handlers for RTI (Real Time Information) submissions, HMRC
' payments, journal exports, NetSuite import and export, and report launching. Most handlers only
' build parameters and pass them to shared helpers such as RunReportDll, InitReport or GlobalRTI,
' or open a modal form, and their errors are turned into message boxes. Database access goes
' through gobjCYRITO for recordsets and entities and through mcnnSQLQGold for direct SQL Server
' calls. Shared state comes from gobjGlobalData (current company, employee and configuration),
' which several handlers read and cboTaxYear_SelectedIndexChanged writes.
Imports GALNETEC.modGeneric
Imports GALNETEC.modDeclarations
Imports GALNETEC.modPayroll
Imports GALNETEC.modMain
Imports GALNETEC.modRTI
Imports GALNETEC.modSSP
Imports GALNETEC.modReports
Imports GALNETEC.modImportData
Imports GALNETEC.modSage
Imports GovGateway

Imports System.Data.SqlClient
Imports GALNETEC.modRecordSets


Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True as soon as one tblEmployee row for gobjGlobalData.CurrentCompany has
    ''' lngLastPayStatus 3. It returns False when no row matches or the select fails. The result is
    ''' typed Object, so callers get a boxed Boolean.
    ''' </summary>
    Public Function RTIAtLeastOneEmployeeIsClosed(ByVal vlngFKCompany As Long) As Object

        Dim rsTmp As ADODB.Recordset
        Dim strSQL As String = ""

        On Error GoTo RTIAtLeastOneEmployeeIsClosed_Error

        ' Defaults to False, so an error raised before the assignment below leaves the function
        ' returning False after the error message.
        RTIAtLeastOneEmployeeIsClosed = False

        rsTmp = New ADODB.Recordset
        ' The company key is read from gobjGlobalData.CurrentCompany rather than from the
        ' parameter.
        strSQL = "Select * from tblEmployee where tblEmployee.lngFKCompany = " & CStr(gobjGlobalData.CurrentCompany.PKCompany) & " and tblEmployee.lngLastPayStatus = " & 3

        If gobjCYRITO.TorteTecSelectRecordset(strSQL, rsTmp, 1) Then
            ' A recordset positioned at both BOF and EOF holds no rows, so True is set only when
            ' at least one employee matches.
            If (rsTmp.BOF And rsTmp.EOF) Then
            Else
                RTIAtLeastOneEmployeeIsClosed = True
            End If
        End If


        rsTmp = Nothing

        Exit Function

RTIAtLeastOneEmployeeIsClosed_Error:

        ' Err.Source is only rewritten when it is GALNETEC, so errors raised by other components
        ' keep their own source. Errors from this application get tagged with the name of the
        ' method that failed.
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI." & System.Reflection.MethodInfo.GetCurrentMethod.Name
        DisplayErrorMessage(Err)

    End Function

    ''' <summary>
    ''' Opens the HMRC card payment web page with the shell "open" verb, so it appears in the
    ''' default browser rather than inside the application.
    ''' </summary>
    Private Sub PayHMRCByCreditCardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PayHMRCByCreditCardToolStripMenuItem.Click

        On Error GoTo mnuCompany_Click_Error

        ' The last argument, 1, is the show-window command passed to ShellExecute. No working
        ' directory or parameters are supplied.
        ShellExecute(Me.Handle.ToInt32, "open", "http://www.billpayment.co.uk/HMRC", vbNullString, "", 1)

        Exit Sub

mnuCompany_Click_Error:

        ' The source label names mnuCompany_Click rather than this handler, so error messages from
        ' here show that name.
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuCompany_Click"
        DisplayErrorMessage(Err)

    End Sub

    Private Sub _mnuCompany_24_Click(sender As Object, e As System.EventArgs) Handles _mnuCompany_24.Click

        'mnuCompany(24)_Click

    End Sub

    ''' <summary>
    ''' Hands the FPS option to GlobalRTI with no second argument. The EPS handler below differs
    ''' only in the option it passes.
    ''' </summary>
    Private Sub FPSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFBIGlobalRTIFPS.Click

        GlobalRTI(qgGlobalRTIOptions.FPS, Nothing)

    End Sub

    Private Sub mnuFBIGlobalRTIEPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFBIGlobalRTIEPS.Click

        GlobalRTI(qgGlobalRTIOptions.EPS, Nothing)

    End Sub

    ''' <summary>
    ''' Runs the stored procedure qryImportNSPayCSV on the shared mcnnSQLQGold connection. Any
    ''' exception is shown in a message box rather than passed on.
    ''' </summary>
    Private Sub ImportFromNetsuiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportFromNetsuiteToolStripMenuItem.Click

        ' Create a SqlCommand to execute the stored proc
        Dim objSelectCommand As New SqlCommand

        Dim intNumberOfRowsAffected As Integer

        Try

            ' If the first setup attempt fails, the code connects to the database and then sets up
            ' the connection again. The second result is not checked, so a connection that still
            ' fails shows up later as an exception from ExecuteNonQuery.
            If SetUpSQLConnection() = False Then
                SQLConnectToDB()
                SetUpSQLConnection()
            End If

            ' Set the command to use the current connection 
            objSelectCommand.Connection = mcnnSQLQGold

            ' Set the commandtype to Store Procedure
            objSelectCommand.CommandType = CommandType.StoredProcedure

            ' Set the command to execute the stored procedure
            objSelectCommand.CommandText = "qryImportNSPayCSV"

            ' Execute the stored proc 
            intNumberOfRowsAffected = objSelectCommand.ExecuteNonQuery()

            ' Exit SQL

            mcnnSQLQGold.Close()

            objSelectCommand.Dispose()
            objSelectCommand = Nothing

        Catch Ex As Exception
            MsgBox("ImportFromNetsuiteToolStripMenuItem_Click " & Ex.Message)
        Finally
            ' The Finally block runs on success and on failure, so the shared connection is closed
            ' after every attempt. Closing an already closed SqlConnection and disposing a command
            ' twice are both harmless in ADO.NET.
            If mcnnSQLQGold IsNot Nothing Then mcnnSQLQGold.Close()
            If objSelectCommand IsNot Nothing Then objSelectCommand.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Builds a command line from the database settings in datafiles\payroll.ini and starts
    ''' Netsuite\qtacnsexp.bat under the application folder. The batch file is launched and left
    ''' running; this handler neither waits for it nor reads its exit code.
    ''' </summary>
    Private Sub ExportToNetsuiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToNetsuiteToolStripMenuItem.Click

        Dim objSelectCommand As New SqlCommand

        Dim blnSucceeded As Boolean

        Dim strSQLServerDatasource As String = ""
        Dim strSQLServerDatabase As String = ""
        Dim strSQLServerParameters As String

        Dim strSQLServerUser As String = ""

        Dim ps As ProcessStartInfo
        Dim myprocess As Process

        Try

            ' Each GetINIFileString result overwrites blnSucceeded and none is checked. A missing
            ' key leaves its string as it was initialised.
            blnSucceeded = modGeneric.GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "Datasource", strSQLServerDatasource)
            blnSucceeded = modGeneric.GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "DatabaseName", strSQLServerDatabase)

            blnSucceeded = modGeneric.GetINIFileString(My.Application.Info.DirectoryPath & "\datafiles\payroll.ini", "Database", "UserID", strSQLServerUser)

            ' Strips a .mdf extension with a case-insensitive compare, so "Payroll.MDF" becomes
            ' "Payroll". A name without the extension is left unchanged.
            strSQLServerDatabase = Replace(strSQLServerDatabase, ".mdf", "", Compare:=CompareMethod.Text)

            ' An empty UserID in the INI file falls back to the sa login.
            If strSQLServerUser = "" Then strSQLServerUser = "sa"

            ' The arguments are, in order: the quoted datasource, the quoted database name, the
            ' user, the password argument, the quoted Netsuite output folder, and today's date
            ' formatted as yyyy-MM-dd. The batch file depends on this positional order.
            strSQLServerParameters = """" & strSQLServerDatasource & """ """ & strSQLServerDatabase & """ " & strSQLServerUser & " YOUR_SQL_PASSWORD """ & My.Application.Info.DirectoryPath & "\Netsuite\"" " & Format(Today, "yyyy-MM-dd")
            ps = New System.Diagnostics.ProcessStartInfo()
            ps.FileName = My.Application.Info.DirectoryPath & "\Netsuite\qtacnsexp.bat"
            ps.Arguments = strSQLServerParameters
            myprocess = Process.Start(ps)

        Catch Ex As Exception
            MsgBox("ExportToNetsuiteToolStripMenuItem_Click " & Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps a value in double quotes, so abc becomes "abc". Quotes already inside the value are
    ''' not escaped.
    ''' </summary>
    Private Function GetQuotedArgument(ByVal argument As String) As String
        Return String.Format("{0}{1}{0}", """", argument)
    End Function

    ''' <summary>
    ''' Runs report 187 through RunReportDll with an empty DataSet and False as the third argument.
    ''' Most report handlers below follow the same pattern and differ only in the report id.
    ''' </summary>
    Private Sub RTILogReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RTILogReportToolStripMenuItem.Click

        Dim rsReport As New DataSet

        Try

            RunReportDll(187, rsReport, False, Nothing)

        Catch Ex As Exception
            MsgBox("RTILogReportToolStripMenuItem_Click " & Ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the journal export form modally. ExportStatutory is set to False before the form is
    ''' shown, so the form sees the value as soon as it loads.
    ''' </summary>
    Private Sub ExportPayrollJournalsToMBSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportPayrollJournalsToMBSToolStripMenuItem.Click

        Dim frmFRMAMUTJournalExport As frmMAMUTJournalExport

        Try

            frmFRMAMUTJournalExport = New frmMAMUTJournalExport()

            With frmFRMAMUTJournalExport
                .ExportStatutory = False
                .ShowDialog()
            End With

            frmFRMAMUTJournalExport = Nothing

        Catch Ex As Exception
            MsgBox("ExportPayrollJournalsToMBSToolStripMenuItem_Click " & Ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the Sage journal export form modally. The handler continues only after the user closes
    ''' the form.
    ''' </summary>
    Private Sub ExportJournalsToSage50AccountsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportJournalsToSage50AccountsToolStripMenuItem.Click

        Dim frmFRMSageJournalExport As frmSageJournalExport

        Try

            frmFRMSageJournalExport = New frmSageJournalExport()

            With frmFRMSageJournalExport
                .ShowDialog()
            End With

            frmFRMSageJournalExport = Nothing

        Catch Ex As Exception
            MsgBox("ExportJournalsToSage50AccountsToolStripMenuItem_Click " & Ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs report 189 with the same empty-DataSet pattern as the other report handlers.
    ''' </summary>
    Private Sub AutoEnrolmentHistoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoEnrolmentHistoryToolStripMenuItem.Click

        Dim rsReport As New DataSet

        Try

            RunReportDll(189, rsReport, False, Nothing)

        Catch Ex As Exception
            MsgBox("AutoEnrolmentHistoryToolStripMenuItem_Click " & Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Goes through InitReport with a clsReportValues object instead of calling RunReportDll
    ''' directly. GlobalReport is set to True and ExceptionReport is left unset.
    ''' </summary>
    Private Sub HMRCPaymentsExportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HMRCPaymentsExportToolStripMenuItem.Click

        Try

            Dim objReportParams As clsReportValues

            objReportParams = New clsReportValues

            With objReportParams
                .GlobalReport = True
                .ReportId = 190

            End With

            InitReport(objReportParams, Nothing)

            objReportParams = Nothing

        Catch Ex As Exception
            MsgBox("HMRCPaymentsExportToolStripMenuItem_Click " & Ex.Message)
        End Try

    End Sub

    Private Sub optCyneTec_CheckedChanged(sender As Object, e As EventArgs) Handles optCyneTec.CheckedChanged

    End Sub

    ''' <summary>
    ''' Opens the display preferences form only when the user can view at least one company.
    ''' Otherwise it explains that a company must be defined first.
    ''' </summary>
    Private Sub UserOptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserOptionsToolStripMenuItem.Click

        Dim blnCompanies As Boolean
        Dim colCompanys As CYRITO.clsCompanys

        Dim frmDisplayPreferences As frmDisplayPreferences

        Try

            colCompanys = New CYRITO.clsCompanys
            blnCompanies = ReturnCompaniesUserCanView(colCompanys)

            ' The decision rests on the size of the collection filled by
            ' ReturnCompaniesUserCanView, not on the Boolean that call returns.
            If colCompanys.Count > 0 Then

                frmDisplayPreferences = New frmDisplayPreferences
                With frmDisplayPreferences
                    .ShowDialog()
                End With
                frmDisplayPreferences = Nothing

            Else
                DisplayInformationMessage("No Companies have been defined" & vbNewLine & vbNewLine & "User Options can only be entered once a Company has been defined")
            End If

        Catch Ex As Exception
            MsgBox("UserOptionsToolStripMenuItem_Click " & Ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the bulk HMRC payment frequency form modally and calls Close once ShowDialog returns.
    ''' </summary>
    Private Sub SetHMRCPaymentFrequencyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetHMRCPaymentFrequencyToolStripMenuItem.Click

        Try

            Dim frmBulkHMRCPayFrequency As frmBulkHMRCPayFrequency

            frmBulkHMRCPayFrequency = New frmBulkHMRCPayFrequency

            With frmBulkHMRCPayFrequency
                .ShowDialog()
                .Close()
            End With

            frmBulkHMRCPayFrequency = Nothing

        Catch Ex As Exception
            MsgBox("SetHMRCPaymentFrequency_Menu_Item " & Ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Does nothing when RTI is disabled in the current configuration. When it is enabled, the
    ''' information message appears only if QuerySubmisssionStatusForAllCompanies returns 0.
    ''' </summary>
    Private Sub mnuFBIGlobalRTIQuerySubmissionStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFBIGlobalRTIQuerySubmissionStatus.Click
        If gobjGlobalData.CurrentConfiguration.RTIEnabled Then
            If QuerySubmisssionStatusForAllCompanies() = 0 Then
                DisplayInformationMessage("There are no outstanding pending RTI submissions")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wraps HMRCPayrollIDToStaffNumber so that exceptions it does not catch itself still end in a
    ''' message box.
    ''' </summary>
    Private Sub mnuHMRCPayrollIDToStaffNumber_Click(sender As Object, e As EventArgs) Handles mnuHMRCPayrollIDToStaffNumber.Click

        Try

            HMRCPayrollIDToStaffNumber()

        Catch Ex As Exception
            MsgBox("mnuHMRCPayrollIDToStaffNumber_Click " & Ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sets each employee's HMRC payroll ID (IRPRNumber) to their staff number, across the company
    ''' of the current employee. Before assigning, it checks whether another employee in that
    ''' company already holds the staff number as a payroll ID. On a clash the user is asked for a
    ''' replacement value. Example: if employee B's payroll ID is "001" and employee A's staff
    ''' number is "001", A triggers the prompt.
    ''' </summary>
    Private Sub HMRCPayrollIDToStaffNumber()

        Dim lngUpdates As Integer

        Dim colEmployees As New CYRITO.clsEmployees, objEmployee As CYRITO.clsEmployee = New CYRITO.clsEmployee

        Dim strNewIRID As String

        Dim strSQL As String = ""

        Dim rsEmployees As New ADODB.Recordset

        Dim blnSuccess As Boolean

        Try

            ' Employees are loaded by gobjGlobalData.CurrentEmployee.FKCompany, so a current
            ' employee must be set. The success flag is not checked; a failed load leaves the
            ' collection empty, and the loop then reports 0 records updated.
            blnSuccess = gobjCYRITO.TorteTecSelectEntityByFK("Employee", "Company", CInt(gobjGlobalData.CurrentEmployee.FKCompany), colEmployees, "")

            For Each objEmployee In colEmployees.CollectionObj
                With objEmployee

                    ' Keeps the previous payroll ID in OldIRPRNo. An empty one is stored as the
                    ' literal "BLANK", so later code can tell it apart from an unset value.
                    If .IRPRNumber.Length > 0 Then
                        .OldIRPRNo = .IRPRNumber
                    Else
                        .OldIRPRNo = "BLANK"
                    End If

                    ' Single quotes in the staff number are doubled, so O'Neil becomes O''Neil and
                    ' stays inside the SQL literal. Excluding lngPKEmployee stops an employee from
                    ' clashing with their own row.
                    strSQL = "Select strIRPRNumber from tblemployee where strIRPRNumber = '" & Replace(.StaffNo, "'", "''") & "' and lngFkCompany = " & objEmployee.FKCompany & " and lngPKEmployee <> " & .PKEmployee

                    If gobjCYRITO.TorteTecSelectRecordset(strSQL, rsEmployees, ADODB.LockTypeEnum.adLockReadOnly) Then

                        ' A match means another employee already uses this staff number as a
                        ' payroll ID. The user is then prompted, with the staff number offered as
                        ' the default.
                        If rsEmployees.RecordCount > 0 Then

                            strNewIRID = InputBox("Employee " & .StaffNo & "  " & .Forenames & " " & .Surname & " does not have a unique staff number." & vbNewLine & vbNewLine & "Please enter a revised value for HMRC Payroll ID.", "HMRC Payroll ID", .StaffNo)

                            ' Cancelling the InputBox or clearing it returns an empty string,
                            ' which leaves the existing payroll ID in place. A value the user
                            ' enters is not counted in lngUpdates.
                            If strNewIRID.Length > 0 Then
                                .IRPRNumber = strNewIRID
                            End If

                        Else
                            ' No clash was found, so the staff number becomes the payroll ID and
                            ' the change is counted.
                            .IRPRNumber = .StaffNo
                            lngUpdates = lngUpdates + 1
                        End If

                    Else
                        ' If the duplicate check itself fails, the staff number is assigned
                        ' without checking and still counted.
                        .IRPRNumber = .StaffNo
                        lngUpdates = lngUpdates + 1
                    End If

                    ' Saves every employee, including those whose payroll ID did not change and
                    ' those where the prompt was cancelled. The save result is not checked.
                    blnSuccess = gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee)

                End With
            Next objEmployee

            ' The count covers only automatic assignments, so it can be lower than the number of
            ' employees saved.
            MsgBox(lngUpdates & " records updated", MsgBoxStyle.Information, "HMRC Payroll ID")

        Catch Ex As Exception
            MsgBox("mnuHMRCPayrollIDToStaffNumber_Click " & Ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Runs report 191, and the EPS submissions handler below runs report 192, both with the same
    ''' empty-DataSet pattern.
    ''' </summary>
    Private Sub mnuReportsRTISubmissions_Click(sender As Object, e As EventArgs) Handles mnuReportsRTISubmissions.Click
        Dim rsReport As New DataSet
        Try
            RunReportDll(191, rsReport, False, Nothing)
        Catch Ex As Exception
            MsgBox("mnuReportsRTISubmissions_Click " & Ex.Message)
        End Try
    End Sub

    Private Sub mnuReportRTIEPSSubmissions_Click(sender As Object, e As EventArgs) Handles mnuReportRTIEPSSubmissions.Click
        Dim rsReport As New DataSet
        Try
            RunReportDll(192, rsReport, False, Nothing)
        Catch Ex As Exception
            MsgBox("mnuReportsRTIEPSSubmissions_Click " & Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' BuildReportEPSPayrollStatus is called first. Report 193 runs only if that call returns
    ''' without throwing; otherwise the Catch shows the message and the report is skipped.
    ''' </summary>
    Private Sub mnuAdminEPSPayrollStatusReport_Click(sender As Object, e As EventArgs) Handles mnuAdminEPSPayrollStatusReport.Click
        Dim rsReport As New DataSet
        Try
            BuildReportEPSPayrollStatus()

            RunReportDll(193, rsReport, False, Nothing)

        Catch Ex As Exception
            MsgBox("mnuAdminEPSPayrollStatusReport_Click " & Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the global exception report 140 through InitReport. The next four handlers are
    ''' identical apart from the report id (141, 142, 143 and 166), and all of them label errors
    ''' with mnuProTaxCodeException.
    ''' </summary>
    Private Overloads Sub mnuProTaxCodeException_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProTaxCodeException.Click

        Dim objReportParams As clsReportValues

        On Error GoTo mnuProTaxCodeException_Click_Error

        objReportParams = New clsReportValues
        With objReportParams
            .GlobalReport = True
            ' ExceptionReport is set alongside GlobalReport, which sets these reports apart from
            ' the HMRC payments export, where only GlobalReport is set.
            .ExceptionReport = True
            .ReportId = 140
        End With

        InitReport(objReportParams, Nothing)

        objReportParams = Nothing

        Exit Sub

mnuProTaxCodeException_Click_Error:

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuProTaxCodeException"
        DisplayErrorMessage(Err)

    End Sub

    Private Sub _mnuGlobalExceptionReports_2_Click(sender As Object, e As EventArgs) Handles _mnuGlobalExceptionReports_2.Click

        Dim objReportParams As clsReportValues

        On Error GoTo mnuProTaxCodeException_Click_Error

        objReportParams = New clsReportValues
        With objReportParams
            .GlobalReport = True
            .ExceptionReport = True
            .ReportId = 141
        End With

        InitReport(objReportParams, Nothing)

        objReportParams = Nothing

        Exit Sub

mnuProTaxCodeException_Click_Error:

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuProTaxCodeException"
        DisplayErrorMessage(Err)

    End Sub

    Private Sub _mnuGlobalExceptionReports_3_Click(sender As Object, e As EventArgs) Handles _mnuGlobalExceptionReports_3.Click

        Dim objReportParams As clsReportValues

        On Error GoTo mnuProTaxCodeException_Click_Error

        objReportParams = New clsReportValues
        With objReportParams
            .GlobalReport = True
            .ExceptionReport = True
            .ReportId = 142
        End With

        InitReport(objReportParams, Nothing)

        objReportParams = Nothing

        Exit Sub

mnuProTaxCodeException_Click_Error:

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuProTaxCodeException"
        DisplayErrorMessage(Err)

    End Sub

    Private Sub _mnuGlobalExceptionReports_4_Click(sender As Object, e As EventArgs) Handles _mnuGlobalExceptionReports_4.Click

        Dim objReportParams As clsReportValues

        On Error GoTo mnuProTaxCodeException_Click_Error

        objReportParams = New clsReportValues
        With objReportParams
            .GlobalReport = True
            .ExceptionReport = True
            .ReportId = 143
        End With

        InitReport(objReportParams, Nothing)

        objReportParams = Nothing

        Exit Sub

mnuProTaxCodeException_Click_Error:

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuProTaxCodeException"
        DisplayErrorMessage(Err)

    End Sub

    Private Sub _mnuGlobalExceptionReports_5_Click(sender As Object, e As EventArgs) Handles _mnuGlobalExceptionReports_5.Click

        Dim objReportParams As clsReportValues

        On Error GoTo mnuProTaxCodeException_Click_Error

        objReportParams = New clsReportValues
        With objReportParams
            .GlobalReport = True
            .ExceptionReport = True
            .ReportId = 166
        End With

        InitReport(objReportParams, Nothing)

        objReportParams = Nothing

        Exit Sub

mnuProTaxCodeException_Click_Error:

        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMDI.mnuProTaxCodeException"
        DisplayErrorMessage(Err)

    End Sub

    ''' <summary>
    ''' Runs report 194 with the same empty-DataSet pattern as the other report handlers.
    ''' </summary>
    Private Sub EmployeeNVRStatusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmployeeNVRStatusToolStripMenuItem.Click

        Dim rsReport As New DataSet

        Try

            RunReportDll(194, rsReport, False, Nothing)

        Catch Ex As Exception
            MsgBox("EmployeeNVRStatusToolStripMenuItem_Click " & Ex.Message)
        End Try

    End Sub

    Private Sub _mnuAdmin_25_Click(sender As Object, e As EventArgs) Handles _mnuAdmin_25.Click

        'mnuAdmin(25)_Click

    End Sub

    ''' <summary>
    ''' Passes the menu click to mnuAdminEmailMessageMaintenanceClick. That method holds all the
    ''' logic.
    ''' </summary>
    Private Sub EmailMessageMaintenanceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminEmailMessageMaintenance.Click
        mnuAdminEmailMessageMaintenanceClick()
    End Sub

    ''' <summary>
    ''' Recomputes gobjGlobalData.STGreaterThanPT whenever the tax year selection changes, using the
    ''' QPAYE1819 PAYEX calculator.
    ''' </summary>
    Private Sub cboTaxYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTaxYear.SelectedIndexChanged

        Dim objPAYE As QPAYE1819.PAYEX

        Try

            ' The Populated check skips the work while the combo box is still being filled,
            ' because SelectedIndexChanged also fires during loading.
            If Populated Then

                objPAYE = New QPAYE1819.PAYEX

                With objPAYE

                    ' The tax year is the first four characters of the combo text, so "2018/19"
                    ' gives "2018".
                    .TaxYear = LeftString(cboTaxYear.Text, 4)

                    .PAYErr = 32767

                    .PayDate = 1

                    .PAYErr = 32767

                    ' NIC runs the National Insurance calculation. Afterwards the code reads
                    ' PAYErr for any error and the threshold flag for the result.
                    .NIC()

                    ' A non-zero PAYErr after NIC is raised as an error carrying that code. The
                    ' Catch below then shows it, and STGreaterThanPT keeps its previous value.
                    If .PAYErr <> 0 Then
                        Err.Raise(vbObjectError + 1, "frmMDI.cboTaxYear_SelectedIndexChanged", "Error " & .PAYErr & " occurred in PAYE1819.DLL")
                    End If

                    ' Stores whether the NI secondary threshold exceeds the primary threshold for
                    ' the selected year, for other code to read through gobjGlobalData.
                    gobjGlobalData.STGreaterThanPT = .NISecondaryThresholdGreaterThanPrimaryThreshold

                End With

                objPAYE = Nothing

            End If

        Catch Ex As Exception
            MsgBox("cboTaxYear_SelectedIndexChanged " & Ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs report 196 with True as the third RunReportDll argument, where most other report
    ''' handlers here pass False.
    ''' </summary>
    Private Sub FPSSubmissionsDueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FPSSubmissionsDueToolStripMenuItem.Click

        Dim rsReport As New DataSet

        Try

            RunReportDll(196, rsReport, True, Nothing)

        Catch Ex As Exception
            MsgBox("FPSSubmissionsDueToolStripMenuItem_Click " & Ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Report 198 is reached from three menu items. This one and the next pass False, and
    ''' EOYDeclarationsToolStripMenuItem2 passes True. All three label errors with the
    ''' EOYDeclarationsToolStripMenuItem1 name.
    ''' </summary>
    Private Sub EOYDeclarationsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EOYDeclarationsToolStripMenuItem1.Click

        Dim rsReport As New DataSet

        Try

            RunReportDll(198, rsReport, False, Nothing)

        Catch Ex As Exception
            MsgBox("EOYDeclarationsToolStripMenuItem1_Click " & Ex.Message)
        End Try

    End Sub

    Private Sub EOYDeclarationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EOYDeclarationsToolStripMenuItem.Click

        Dim rsReport As New DataSet

        Try

            RunReportDll(198, rsReport, False, Nothing)

        Catch Ex As Exception
            MsgBox("EOYDeclarationsToolStripMenuItem1_Click " & Ex.Message)
        End Try

    End Sub

    Private Sub EOYDeclarationsToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EOYDeclarationsToolStripMenuItem2.Click

        Dim rsReport As New DataSet

        Try

            RunReportDll(198, rsReport, True, Nothing)

        Catch Ex As Exception
            MsgBox("EOYDeclarationsToolStripMenuItem1_Click " & Ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' EYU runs only after ValidateEYU returns True. Any exception from either call is shown in a
    ''' message box.
    ''' </summary>
    Private Sub EarlierYearUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EarlierYearUpdateToolStripMenuItem.Click

        Try

            If ValidateEYU() Then
                EYU()
            End If

        Catch Ex As Exception
            MsgBox("EarlierYearUpdateToolStripMenuItem_Click " & Ex.Message)
        End Try

    End Sub

    Private Sub _mnuEmployeeMaintenance_2_Click(sender As Object, e As EventArgs) Handles _mnuEmployeeMaintenance_2.Click

        'mnuEmployeeMaintenance(2)_Click

    End Sub

End Class
