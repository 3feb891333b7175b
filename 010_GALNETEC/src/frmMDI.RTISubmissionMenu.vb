' Menu and popup handlers of the main MDI window that start payroll reports, bulk updates, CSV
' import and export dialogs, and real-time tax submissions for the current company or employee.
' Most handlers read the shared gobjGlobalData for the current company, employee and
' configuration. They then call gobjCYRITO for database work or RunReportDll for a report, and
' often open a modal form. Three menu entries lead to SubmitFPSForEmployee, which checks filing
' credentials, opens the submission selection form and afterwards refreshes the company tree in
' frmMain. The quarterly tax bill uses a flag in the configuration record so two users do not run
' it at the same time. Errors reach the user through DisplayErrorMessage or a plain message box
' naming the handler.
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports GovGateway
Imports CYRITO
Imports GalneRen.GlobalVariables
Imports GalneRen.CommonFunctions
Imports GalneRen.GlobalEnums
Imports GalneRen.Misc
Imports GalneRen.CommonValidations
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Data.OleDb
Imports System.ServiceProcess
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.IO
Imports Microsoft.Office.Interop

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the DEO export only when the current company has a CMEC reference; otherwise it opens
    ''' company maintenance on the Tax/NI tab so one can be entered.
    ''' </summary>
    Private Sub CMECReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMECReportToolStripMenuItem.Click
        Dim lobjDS As New DataSet

        On Error GoTo ERROR_HANDLER

        Dim lfrmDEOExport As frmDEOExport

        ' The check is on length, so a reference made only of spaces passes and the export runs.
        If gobjGlobalData.CurrentCompany.CMECReference.Length = 0 Then
            Call DisplayValidationMessage("A company CMEC reference must be eneted to run this export.")

            Call mnuCompanyMaintenance(qgCompanyTabNumberEnum.qgTabTaxNI)
        Else


            ' RunReportDll fills lobjDS by reference; the export form opens only if the first
            ' table has rows, so an empty result shows nothing, and Tables(0) requires at least
            ' one table.
            Call RunReportDll(qgReportId.qg_DEOExport, lobjDS)

            If lobjDS IsNot Nothing Then
                If lobjDS.Tables(0).Rows.Count > 0 Then
                    ' Takes the default instance of frmDEOExport rather than a new one, so the
                    ' dataset is set on that shared instance before it is shown modally.
                    lfrmDEOExport = frmDEOExport
                    With lfrmDEOExport
                        .dsDatset = lobjDS
                        .ShowDialog()
                    End With
                    lfrmDEOExport = Nothing
                End If
            End If
            lobjDS = Nothing
        End If

L_NormalExit:
        Exit Sub

ERROR_HANDLER:
        ' Only an error whose Source is still the project's default name is relabelled with this
        ' handler's name; an error raised with its own Source keeps it, so the message still
        ' points to where it began.
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.CMECReportToolStripMenuItem_Click"
            End If
            Call DisplayErrorMessage(Err())
        End With
    End Sub

#Region "IR35"

#Region "HR Toolkit"

    ''' <summary>
    ''' Reuses the CSV employee import form in export mode; ExportHRToolkit is set before the modal
    ''' dialog opens, so the flag is in place while the form runs.
    ''' </summary>
    Private Sub mnuAdminExportHRToolkit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdminExportHRToolkit.Click
        Try
            Dim objCSVEmployeeImport As frmCSVEmployeeImport

            objCSVEmployeeImport = New frmCSVEmployeeImport

            With objCSVEmployeeImport
                .ExportHRToolkit = True
                .ShowDialog()
            End With


            ' The dialog is disposed once it returns; any exception is shown in a plain message
            ' box prefixed with the handler name rather than through DisplayErrorMessage.
            objCSVEmployeeImport.Dispose()
            objCSVEmployeeImport = Nothing

        Catch ex As Exception
            MsgBox("mnuAdminExportHRToolkit_Click " & ex.Message)
        End Try
    End Sub

#End Region

#End Region
#Region "Import HR Toolkit "
    ''' <summary>
    ''' Opens the same CSV employee import form as the HR Toolkit export, with ImportHRToolkit set
    ''' instead of ExportHRToolkit.
    ''' </summary>
    Private Sub mnuEmployeeImportHRToolkit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmployeeImportHRToolkit.Click
        Try
            Dim objCSVEmployeeImport As frmCSVEmployeeImport

            objCSVEmployeeImport = New frmCSVEmployeeImport

            With objCSVEmployeeImport
                .ImportHRToolkit = True
                .ShowDialog()
            End With


            ' Unlike the export handler, this one calls Close rather than Dispose after the modal
            ' dialog returns.
            objCSVEmployeeImport.Close()
            objCSVEmployeeImport = Nothing

        Catch ex As Exception
            MsgBox("mnuEmployeeImportHRToolkit_Click " & ex.Message)
        End Try
    End Sub


#End Region

    Private Sub NotifyNullReturnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyNullReturnToolStripMenuItem.Click
        On Error GoTo ERROR_HANDLER

        ' Opens the page through the Windows shell, so it appears in the user's default browser,
        ' with this window's handle passed as the owner.
        Call ShellExecute(Me.Handle.ToInt32, "open", "http://www.hmrc.gov.uk/tools/payinghmrc/no-monthly-payment.htm", Nothing, "", 0)

L_NormalExit:
        Exit Sub

ERROR_HANDLER:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuHelpOnlineSupport"
            End If
            Call DisplayErrorMessage(Err())
        End With
    End Sub

    Private Sub _mnuFBI_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuFBI_10.Click

    End Sub

    Private Sub _mnuProReports_21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mnuProReports_21.Click

    End Sub

    Private Sub LToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LToolStripMenuItem.Click

        Call mnuBureauReportsLeftEmployeesList()
    End Sub

    ''' <summary>
    ''' Delegates to the shared HMRC payments routine.
    ''' </summary>
    Private Sub HMRCPaymentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HMRCPaymentsToolStripMenuItem.Click
        Call mnuHMRCPayments()
    End Sub

#Region "Irregular Payment"

    ''' <summary>
    ''' Applies the irregular payment update to every employee under the node selected in frmMain's
    ''' company tree: the whole company for a node named with the prefix Com, or one department,
    ''' division or location for a node named with the prefix Level.
    ''' </summary>
    Private Sub SetIrregularPaymentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetIrregularPaymentToolStripMenuItem.Click
        Dim lfrmMain As frmMain
        Dim lngAnswer As Long
        Dim lngDeptFKValue As qgDisplayLevelsEnum
        Dim lngDivFKValue As qgDisplayLevelsEnum
        Dim lngLocFKValue As qgDisplayLevelsEnum
        Dim lngDeptValue As Integer = -1
        Dim lngDivValue As Integer = -1
        Dim lngLocValue As Integer = -1
        Dim lngDeptFKId As Integer
        Dim lngDivFKId As Integer
        Dim lngLocFKId As Integer
        Dim lngRecsAffected As Long
        Dim ctlFormCollection As FormCollection
        Dim lngFKId As Long
        Dim strCannotDeleteEntity As String
        Dim lstr_WarningMessage As String

        Dim tntSelected As TreeNode
        Dim strTextField As String
        Dim strNewName As String
        Dim intStartPos As Integer
        Dim strEntityText As String
        Dim strMessage As String
        Dim lblnOK As Boolean
        Dim strCompanyName As String
        Dim vdtTCDate As Date
        Dim strTag As String = ""

        On Error GoTo ERROR_HANDLER

        ' frmMain is looked up by name among the open forms; if it is not open, lfrmMain is
        ' Nothing and the next member access raises an error handled at ERROR_HANDLER.
        ctlFormCollection = Application.OpenForms

        lfrmMain = ctlFormCollection("frmMain")


        lblnOK = False
        strEntityText = ""
        strNewName = ""
        strTextField = ""

        ' The prefix of the selected node's Name decides the scope; with no node selected,
        ' SelectedNode is Nothing and the error handler takes over.
        If LeftString(lfrmMain.tvwCompany.SelectedNode.Name, 3) = "Com" Then

            'Create message and display to the user.
            strMessage = "Do you want to update all employees in company " & gobjGlobalData.CurrentCompany.CompanyName & "?"
            lngAnswer = MsgBox(strMessage, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)

            If lngAnswer = MsgBoxResult.Yes Then
                ' The three level arguments are still at their initial -1 here, and the number of
                ' changed rows comes back through lngRecsAffected.
                lblnOK = gobjCYRITO.TorteTecUpdateIrregularPayment(gobjGlobalData.CurrentCompany.PKCompany, lngDeptValue, lngDivValue, lngLocValue, lngRecsAffected)
            End If

        ElseIf LeftString(lfrmMain.tvwCompany.SelectedNode.Name, 5) = "Level" Then
            tntSelected = lfrmMain.tvwCompany.SelectedNode

            ' Drops the root part of the tree path for the prompt: for FullPath
            ' Company\Sales\North, InStr finds the first backslash at position 8 and Mid returns
            ' Sales\North.
            intStartPos = InStr(1, tntSelected.FullPath, "\")
            strNewName = Mid(tntSelected.FullPath, intStartPos + 1)
            'Create message and display to the user.
            strMessage = "Do you want to update all employees in " & strNewName & "?"
            lngAnswer = MsgBox(strMessage, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)


            If lngAnswer = MsgBoxResult.Yes Then
                lblnOK = ExtractLevelsFromTag(tntSelected.Tag, lngDeptFKValue, lngDeptValue, lngDivFKValue, lngDivValue, lngLocFKValue, lngLocValue)

                ' The key variables start at -1 before ReturnDeptDivLocPK fills them from the
                ' level types and the tag, so any level it does not set is passed on as -1.
                lngDeptFKId = -1
                lngDivFKId = -1
                lngLocFKId = -1

                strTag = tntSelected.Tag
                Call ReturnDeptDivLocPK(lngDeptFKValue, lngDivFKValue, lngLocFKValue, lngDeptFKId, lngDivFKId, lngLocFKId, strTag)

                lblnOK = gobjCYRITO.TorteTecUpdateIrregularPayment(gobjGlobalData.CurrentCompany.PKCompany, lngDeptFKId, lngDivFKId, lngLocFKId, lngRecsAffected)


            End If
        Else
            Call DisplayInformationMessage("You must select a company or Department/Division/Location in the treeview.")
        End If


        ' Reached from every branch, including a No answer or a node of another kind; then
        ' lngRecsAffected is still 0 and 0 records updated is shown, while exactly 1 gets the
        ' singular wording.
        If lngRecsAffected = 1 Then
            Call DisplayInformationMessage(lngRecsAffected & " record updated.")
        Else
            Call DisplayInformationMessage(lngRecsAffected & " records updated.")
        End If

        lfrmMain = Nothing

L_NormalExit:
        Exit Sub

' This handler displays the error to the user.
ERROR_HANDLER:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI." & "SetIrregularPaymentToolStripMenuItem_Click"
            End If
            Call DisplayErrorMessage(Err())
        End With
    End Sub
#End Region

#Region "UpdateSection and TCDate"

    ''' <summary>
    ''' Marks the companies in the current company's section as RTI enabled after a confirmation
    ''' that names the section.
    ''' </summary>
    Private Sub SetCompaniesToRTIEnabledToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetCompaniesToRTIEnabledToolStripMenuItem.Click
        On Error GoTo ERROR_HANDLER

        Dim lngRecsAffected As Long
        Dim lblnOK As Boolean
        Dim vcolSections As clsSections
        Dim strMessage As String
        Dim lngAnswer As Long


        Dim strCompanyName As String
        Dim lngFKId As Long

        Dim intTaxYear As Integer

        Dim blnEntitiesToUpdate As Boolean

        Dim strEntity As String

        Dim strEntityStatus As String

        Dim intCount As Integer

        lblnOK = False

        'Check that there is a Section
        vcolSections = New clsSections

        ' Loads the section by its key into vcolSections; the Item(1) read below needs the lookup
        ' to have returned at least one section, as the collection is indexed from 1.
        lblnOK = gobjCYRITO.TorteTecSelectEntity("Section", gobjGlobalData.CurrentCompany.FKSection, vcolSections)

        'Create message and display to the user.
        strMessage = "Do you want to update all companies in Section " & vcolSections.Item(1).Section & "?"
        lngAnswer = MsgBox(strMessage, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)

        If lngAnswer = MsgBoxResult.Yes Then
            ' Updates by section key, not by company, so every company sharing this FKSection is
            ' changed; the count comes back through lngRecsAffected and is reported even after a
            ' No answer.
            lblnOK = gobjCYRITO.TorteTecUpdateCompanyRTIEnabled(gobjGlobalData.CurrentCompany.FKSection, lngRecsAffected)
        End If

        If lngRecsAffected = 1 Then
            Call DisplayInformationMessage(lngRecsAffected & " record updated.")
        Else
            Call DisplayInformationMessage(lngRecsAffected & " records updated.")
        End If


L_NormalExit:
        Exit Sub

ERROR_HANDLER:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI." & "ProcessHoliday"
            End If
            Call DisplayErrorMessage(Err())
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Opens the bulk hours worked dialog modally and closes it when it returns.
    ''' </summary>
    Private Sub SetNumberOfNormalHoursWorkedToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                                ByVal e As System.EventArgs) _
                                                                Handles _
                                                                SetNumberOfNormalHoursWorkedToolStripMenuItem.Click
        Try
            Dim lfrmBulkEmpHoursWorked As frmBulkEmpHoursWorked

            lfrmBulkEmpHoursWorked = New frmBulkEmpHoursWorked

            lfrmBulkEmpHoursWorked.ShowDialog()
            lfrmBulkEmpHoursWorked.Close()
            lfrmBulkEmpHoursWorked = Nothing
        Catch ex As Exception
            MsgBox("SetNumberOfNormalHoursWorkedToolStripMenuItem_Click " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Runs the LL and TC date check report; the dataset is passed in but not read afterwards here.
    ''' </summary>
    Private Sub mnuRTIDataCheckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRTIDataCheckToolStripMenuItem.Click
        Dim lObjDS As New DataSet
        Try
            RunReportDll(qgReportId.qg_LLAndTCDateCheck, lObjDS)
        Catch ex As Exception
            MsgBox("mnuRTIDataCheckToolStripMenuItem_Click " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the pay spreadsheet limited to the current employee.
    ''' </summary>
    Private Sub mnuPopupPaySpreadsheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupPaySpreadsheet.Click
        Dim lfrmForm As frmPaySpreadsheet

        On Error GoTo ERROR_HANDLER

        ' gObjReportValues is shared state; a fresh instance is created so nothing from an earlier
        ' report remains, then report id 1 and the current company and employee keys are set
        ' before the dialog opens.
        gObjReportValues = New clsReportValues

        gObjReportValues.ReportId = 1

        gObjReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany

        gObjReportValues.EmployeeId = gobjGlobalData.CurrentEmployee.PKEmployee

        lfrmForm = New frmPaySpreadsheet

        With lfrmForm
            .EmployeeOnly = True
            .ShowDialog()
        End With

        lfrmForm = Nothing

L_NormalExit:
        Exit Sub

ERROR_HANDLER:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.mnuPopupPaySpreadsheet_Click"
            End If
            Call DisplayErrorMessage(Err())
        End With

    End Sub

#Region "Status Reports"

    ''' <summary>
    ''' Runs the FPS submissions status report.
    ''' </summary>
    Private Sub mnuStatusRTIFullPaymentSubmissionsFPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStatusRTIFullPaymentSubmissionsFPS.Click
        Dim lObjDS As New DataSet
        Try
            RunReportDll(qgReportId.qg_RTIFullPaymentSubmissionsFPS, lObjDS)
        Catch ex As Exception
            MsgBox("mnuStatusRTIFullPaymentSubmissionsFPS_Click " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the EPS submissions status report.
    ''' </summary>
    Private Sub mnuStatusRTIEmployerPaymentSubmissionsEPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStatusRTIEmployerPaymentSubmissionsEPS.Click
        Dim lObjDS As New DataSet
        Try
            RunReportDll(qgReportId.qg_RTIEmployerPaymentSubmissionsEPS, lObjDS)
        Catch ex As Exception
            MsgBox("mnuStatusRTIEmployerPaymentSubmissionsEPS_Click " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Submit RTI"
    ''' <summary>
    ''' Company-wide FPS submission: needs both a sender id and a non-blank authentication value,
    ''' else the company form opens on its FBI tab so they can be entered.
    ''' </summary>
    Private Sub mnuCompanySubmitRTIFPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCompanySubmitRTIFPS.Click
        Dim blnOK As Boolean
        Dim blnFBIUnavailable As Boolean = False

        Dim lfrmFPSSelection As frmFPSSelection
        Dim lfrmCompany As frmCompany
        Dim lfrmFBI As frmFBI
        Dim lcolFBI_Reg As clsFBIRegistrations

        Try
            ' SenderId is compared as it stands while the authentication value is trimmed, so a
            ' sender id of spaces counts as present but an authentication value of spaces does
            ' not.
            If gobjGlobalData.CurrentCompany.SenderId = "" _
               Or gobjGlobalData.CurrentCompany.AuthenicationValue.Trim = "" Then
                blnFBIUnavailable = True
            End If

            If blnFBIUnavailable = True Then

                Call DisplayWarningMessage(gobjGlobalData.CurrentCompany.CompanyName & " File by Internet (FBI) User ID and Password are missing.")

                gobjGlobalData.CompanyTab = qgCompanyTabNumberEnum.qgTabFBI

                lfrmCompany = New frmCompany
                lfrmCompany.ShowDialog(Me)
                lfrmCompany = Nothing
            Else

                ' FBIType is global state set before the selection form opens; unlike
                ' SubmitFPSForEmployee, this path sets no EmployeeFPS flag and leaves the test
                ' settings as they are.
                gobjGlobalData.FBIType = qgFBIType.qgFBI_RTI_FPS

                lfrmFPSSelection = New frmFPSSelection

                lfrmFPSSelection.ShowDialog(Me)
                lfrmFPSSelection = Nothing

            End If


        Catch ex As Exception
            ' Inside Catch, Err() reflects the caught exception, so the same Source relabelling is
            ' applied, with the method name taken by reflection.
            With Err()
                blnOK = (UCase(.Source) = "GALNETEC")
                If blnOK Then .Source = "frmMDI." & System.Reflection.MethodBase.GetCurrentMethod().Name
                Call DisplayErrorMessage(Err())
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Entry point from the employee menu; the work is in SubmitFPSForEmployee, which the two popup
    ''' submit items also call.
    ''' </summary>
    Private Sub mnuEmployeeSubmitRTI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmployeeSubmitRTI.Click
        Try
            Call SubmitFPSForEmployee()
        Catch ex As Exception
            With Err()
                If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI." & System.Reflection.MethodBase.GetCurrentMethod().Name
                Call DisplayErrorMessage(Err())
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Submits the FPS for the current employee: checks FBI credentials as the company handler
    ''' does, stops if all the employee's pay records are submitted, picks the test or live setting,
    ''' opens the selection form in employee mode and refreshes the company tree when the submission
    ''' set FPSSubmitted.
    ''' </summary>
    Private Sub SubmitFPSForEmployee()
        Dim blnOK As Boolean
        Dim lfrmMain As frmMain
        Dim ctlFormCollection As FormCollection

        Dim lfrmFPSSelection As frmFPSSelection
        Dim lfrmCompany As frmCompany
        Dim lfrmFBI As frmFBI
        Dim lcolFBI_Reg As clsFBIRegistrations
        Dim lngAmendmentCount As Long
        Dim lngTotalAmendmentAmount As Long

        Dim lblnFPSExists As Boolean

        Try
            If gobjGlobalData.CurrentCompany.SenderId = "" _
               Or gobjGlobalData.CurrentCompany.AuthenicationValue.Trim = "" Then

                Call DisplayWarningMessage(gobjGlobalData.CurrentCompany.CompanyName & " File by Internet (FBI) User ID and Password are missing.")

                gobjGlobalData.CompanyTab = qgCompanyTabNumberEnum.qgTabFBI

                lfrmCompany = New frmCompany
                lfrmCompany.ShowDialog(Me)
                lfrmCompany = Nothing
            Else
                ' Exit Sub inside Try leaves at once, so no form opens for an employee whose
                ' FPSSubmitted is already set.
                If gobjGlobalData.CurrentEmployee.FPSSubmitted Then
                    Call DisplayInformationMessage("All pay records for this employee have been submitted")

                    Exit Sub
                End If

                gobjGlobalData.FBIType = qgFBIType.qgFBI_RTI_FPS

                ' The test endpoint is chosen only when that developer folder exists on this
                ' machine; otherwise FBITest is cleared so an earlier test setting does not carry
                ' over to a live submission.
                If System.IO.Directory.Exists("C:\TALMEVIK Developer") Then
                    gobjGlobalData.TestWebsite = "https://test-transaction-engine.tax.service.gov.uk/submission"
                    gobjGlobalData.FBITest = True
                Else
                    gobjGlobalData.FBITest = False
                End If


                lfrmFPSSelection = New frmFPSSelection

                lfrmFPSSelection.EmployeeFPS = True
                lfrmFPSSelection.ShowDialog(Me)
                lfrmFPSSelection = Nothing

                ' FPSSubmitted is read again after the dialog; if it is now set, frmMain's tree is
                ' rebuilt for the current company so the new state is shown.
                If gobjGlobalData.CurrentEmployee.FPSSubmitted Then
                    ctlFormCollection = Application.OpenForms
                    lfrmMain = ctlFormCollection("frmMain")

                    Call lfrmMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)

                End If

            End If


        Catch ex As Exception
            With Err()
                blnOK = (UCase(.Source) = "GALNETEC")
                If blnOK Then .Source = "frmMDI." & System.Reflection.MethodBase.GetCurrentMethod().Name
                Call DisplayErrorMessage(Err())
            End With
        End Try

    End Sub
    Private Sub mnuPopupEmployeeSubmitRTI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupEmployeeSubmitRTI.Click
        Try
            Call SubmitFPSForEmployee()
        Catch ex As Exception
            With Err()
                If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI." & System.Reflection.MethodBase.GetCurrentMethod().Name
                Call DisplayErrorMessage(Err())
            End With
        End Try

    End Sub


    Private Sub mnuPopupEmployee_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuPopupEmployee.Opening

    End Sub

    ''' <summary>
    ''' Same employee submission as the menu and the other popup item.
    ''' </summary>
    Private Sub mnuPopupSubmitRTI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupSubmitRTI.Click
        Try
            Call SubmitFPSForEmployee()
        Catch ex As Exception
            With Err()
                If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI." & System.Reflection.MethodBase.GetCurrentMethod().Name
                Call DisplayErrorMessage(Err())
            End With
        End Try

    End Sub


#End Region

#Region "PAYE (Print P60)"
    ''' <summary>
    ''' Marks the shared report values as a global report and passes that flag to ElectronicP60;
    ''' gObjReportValues must already exist, as it is not created here.
    ''' </summary>
    Private Sub ElectronicP60ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElectronicP60ToolStripMenuItem2.Click

        On Error GoTo ERROR_HANDLER
        gObjReportValues.GlobalReport = True
        Call ElectronicP60(gObjReportValues.GlobalReport)


L_NormalExit:
        Exit Sub

ERROR_HANDLER:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.ElectronicP60"
            End If
            Call DisplayErrorMessage(Err())
        End With

    End Sub
#End Region


    ''' <summary>
    ''' Returns True when every employee of the company has a last pay status of 3 or of 0 or below,
    ''' found by comparing three COUNT queries on tblemployee.
    ''' </summary>
    Private Function RTIAllEmployeesAreClosedorUnpaid(ByVal vlngFKCompany As Long)
        Dim lblnResult As Boolean
        Dim lrecADO As ADODB.Recordset
        Dim lstrSQL As String = ""

        Dim lintTotalNo As Integer
        Dim lintCountClosed As Integer
        Dim lintCountUnPaid As Integer

        Try
            lrecADO = New ADODB.Recordset

            ' Each query runs on a new Recordset; if a query fails or returns no row, its count
            ' stays 0.
            lstrSQL = "select count(*) as RecordCount from tblemployee where lngfkcompany = " & vlngFKCompany
            If gobjCYRITO.TorteTecSelectRecordset(lstrSQL, lrecADO) Then
                If Not (lrecADO.BOF And lrecADO.EOF) Then
                    lintTotalNo = lrecADO.Fields("RecordCount").Value
                End If
            End If


            lrecADO = Nothing
            lrecADO = New ADODB.Recordset

            lstrSQL = "select count(*) as RecordCount from tblemployee where lngfkcompany = " & vlngFKCompany & " and lnglastpaystatus = 3"

            If gobjCYRITO.TorteTecSelectRecordset(lstrSQL, lrecADO) Then
                If Not (lrecADO.BOF And lrecADO.EOF) Then
                    lintCountClosed = lrecADO.Fields("RecordCount").Value
                End If
            End If

            lrecADO = Nothing
            lrecADO = New ADODB.Recordset

            lstrSQL = "select count(*) as RecordCount from tblemployee where lngfkcompany = " & vlngFKCompany & " and lnglastpaystatus <= 0"

            If gobjCYRITO.TorteTecSelectRecordset(lstrSQL, lrecADO) Then
                If Not (lrecADO.BOF And lrecADO.EOF) Then
                    lintCountUnPaid = lrecADO.Fields("RecordCount").Value
                End If
            End If
            lrecADO = Nothing

            ' The two counts cannot overlap (3 against 0 or below), so equality means no employee
            ' has any other status: 10 employees with 4 at 3 and 6 at 0 or below gives True, while
            ' 4 and 5 leave one employee elsewhere and give False. A company with no employees
            ' gives 0 = 0 + 0, so True.
            If lintTotalNo = (lintCountClosed + lintCountUnPaid) Then
                lblnResult = True
            Else
                lblnResult = False
            End If

        Catch ex As Exception
            With Err()
                If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI." & System.Reflection.MethodBase.GetCurrentMethod().Name
                Call DisplayErrorMessage(Err())
            End With
        Finally
            ' Assigned in Finally, so after a caught error the function still returns, with
            ' lblnResult at its default False unless it was already set.
            RTIAllEmployeesAreClosedorUnpaid = lblnResult
        End Try

    End Function

    ''' <summary>
    ''' Runs the same LL and TC date check report as the RTI data check menu item.
    ''' </summary>
    Private Sub mnuFBIRTIDataCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFBIRTIDataCheck.Click
        Dim lObjDS As New DataSet
        Try
            RunReportDll(qgReportId.qg_LLAndTCDateCheck, lObjDS)
        Catch ex As Exception
            MsgBox("mnuFBIRTIDataCheck_Click " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the quarterly tax bill report guarded by the TaxBillInProgress flag in the first
    ''' configuration record, which serves as a lock seen by every user of the database.
    ''' </summary>
    Private Sub QuarterlyTaxReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuarterlyTaxReportToolStripMenuItem.Click
        Dim lobjDS As New DataSet
        Dim rtn As Integer = 0
        Try
            Dim lcolConfigs As New clsConfigurations
            Dim lrcfgConfig As New clsConfiguration

            'Retrieve configuration
            gobjCYRITO.TorteTecSelectEntities("Configuration", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, lcolConfigs)

            ' Item(1) takes the first configuration in the collection, which is indexed from 1, so
            ' at least one configuration row must exist.
            lrcfgConfig = lcolConfigs.Item(1)

            If lrcfgConfig.TaxBillInProgress = False Then
                lrcfgConfig.TaxBillInProgress = True
                ' Only the TaxBillInProgress field is written, so the lock is claimed without
                ' rewriting the rest of the configuration; the in-memory CurrentConfiguration is
                ' replaced only if one is already loaded.
                gobjCYRITO.TorteTecUpdateConfiguration(lrcfgConfig, clsQTACBL.enmConfigurationUpdateFields.TaxBillInProgress, rtn)
                If Not gobjGlobalData.CurrentConfiguration Is Nothing Then
                    gobjGlobalData.CurrentConfiguration = lrcfgConfig
                End If

                RunReportDll(qgReportId.qg_QuarterlyTaxBill, lobjDS, True)

                'Reset the tax bill in progress indicator
                gobjCYRITO.TorteTecSelectEntities("Configuration", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, lcolConfigs)
                lrcfgConfig = lcolConfigs.Item(1)
                lrcfgConfig.TaxBillInProgress = False
                gobjCYRITO.TorteTecUpdateEntity("Configuration", lrcfgConfig)

            Else
                ' A set flag blocks the run; the message tells the user how to clear a flag left
                ' set when no tax bill is actually running.
                DisplayWarningMessage("Another user is currently in the process of running a Quarterly Tax Bill." & System.Environment.NewLine & _
                                      System.Environment.NewLine & _
                                      "If this is not the case, log all users out of the application and use the Unlock All Records feature within the Admin menu.")

            End If

        Catch ex As Exception
            MsgBox("QuarterlyTaxReportToolStripMenuItem_Click " & ex.Message)
        End Try
    End Sub
End Class
