' Uploads report output to a portal for rows of the form's automated-report grid, one grid row per
' call. PortalCompanyReport runs one company-level report. PortalEmployeeReport loads the
' employees in scope through GetEmployeesForProcessing and sends each one down a P45, P60 or PDF
' path chosen by report number. The company and employee PDF paths fill a
' clsProcessReportParameters from the row's cells, run ProcessReport to write a file, pass it to
' ProtectPDF, read its bytes into a Report and submit it, updating the row through
' UpdateDGVRStatus. Errors are collected in the caller's message list, while caught exceptions are
' shown to the user.
Imports GALNETEC.modEnums
Imports VALRAVAN
Imports TelreNia
Imports GalneRen
Imports GalneRen.Payroll
Imports GalneRen.Reports
Imports VALDEVEL.Digitise
Imports VALDEVEL.Email
Imports CyteFen

Partial Friend Class frmGlobalAutomatedReportsProcess
    Inherits Form

#Region " Private Variables "

#End Region

#Region "Functions"

    ''' <summary>
    ''' Puts a Portal Report into the Database
    ''' </summary>
    Private Function PortalCompanyReport(ByVal vintLastCoPK As Integer,
                                         ByVal vdgvR As DataGridViewRow,
                                         ByRef rlsBLLError As List(Of clsBLLMessage)) As Boolean

        ' The result starts True and is set False on each failure path; every early Return and the
        ' Catch block also give False.
        Dim blnRes As Boolean = True
        Dim dstCompany As IXVENOR.Datasets.Standard.dstCompany
        Dim drCompany As IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow
        Dim drPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
        Dim dtCompany As IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        Dim dtPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim enmPayFreq As Integer
        Dim enmReportStage As GalneRen.Portal.Enums.ReportStage
        Dim intReportId As Integer
        Dim lstReport As List(Of VALRAVAN.Classes.WebAPI.Standard.Report)
        Dim blnMessage As New clsBLLMessage
        Dim objBLLCompany As clsCompany
        Dim objEmail As New VALDEVEL.Email.clsEmail
        Dim objPartSelection As New clsSelectionEmailReport
        Dim objPayrollGroup As clsPayrollGroup
        Dim objPortal As CyteFen.clsPortalReport
        Dim objReport As VALRAVAN.Classes.WebAPI.Standard.Report
        Dim objSync As CyteFen.Complex.Sync
        Dim strEmail As String
        Dim strPayFreq As String = ""
        Dim strReportDestination As String = ""
        Dim strReportName As String = ""
        objPortal = New CyteFen.clsPortalReport
        objBLLCompany = New VALRAVAN.clsCompany
        dtCompany = New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        objReport = New VALRAVAN.Classes.WebAPI.Standard.Report
        lstReport = New List(Of VALRAVAN.Classes.WebAPI.Standard.Report)
        objPayrollGroup = New VALRAVAN.clsPayrollGroup
        dtPayrollGroup = New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim strPayrollGroupName As String = ""
        objSync = New CyteFen.Complex.Sync
        Try
            ' The payroll group name is optional: if the lookup fails, strPayrollGroupName stays
            ' empty and is still passed as the report's payroll group text. Rows(0) is read only
            ' after the lookup returns True.
            If (objPayrollGroup.GetPayrollGroupRow(CInt(vdgvR.Cells("lngPKPayrollGroup").Value), dtPayrollGroup) = True) Then
                drPayrollGroup = CType(dtPayrollGroup.Rows(0), IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow)
                strPayrollGroupName = drPayrollGroup.strPayrollGroupName
            End If
            ' GetPayslipType supplies intReportId from the row's report number, company and
            ' action. The same id is used for ProcessReport and for the uploaded Report.
            GetPayslipType(vdgvR.Cells("lngReportNumber").Value,
                           CInt(vdgvR.Cells("lngFKCompany").Value),
                           CInt(vdgvR.Cells("lngEnumAction").Value),
                           intReportId)

            ' CheckForCompanyChange gets the previous company key and the row, and runs before the
            ' sync decision. Any messages it produces go to rlsBLLError.
            CheckForCompanyChange(vintLastCoPK, vdgvR, rlsBLLError)
            ' Sync runs for the first grid row, or when this row's company differs from the
            ' previous row's company. Consecutive rows for one company therefore sync once.
            ' Example: rows for companies 5, 5, 7 sync at index 0 and again at the row for 7. Or
            ' evaluates both sides, and the comparison relies on implicit conversion of the cell
            ' value.
            If vintLastCoPK <> vdgvR.Cells("lngFKCompany").Value Or vdgvR.Index = 0 Then
                UpdateDGVRStatus(vdgvR, "Syncing Company...")
                ' Only API version 1 uploads pending records here. Version 2 checks for pending
                ' dependencies later, through the payload's
                ' HasDependenciesRequiringSynchronisation.
                If gobjGlobalData.APIVersion = 1 Then
                    Dim blnSyncSuccess As Boolean = objSync.UploadAllRecordsRequiringSynchronisationByCompany(vdgvR.Cells("lngFKCompany").Value, False,
                                                                                                                  gobjGlobalData.CurrentUser.PKUser, rlsBLLError)
                    ' A failed sync returns at once without changing the row status. Any details
                    ' are whatever the sync call put into rlsBLLError.
                    If blnSyncSuccess = False Then
                        Return False
                    End If
                End If
            End If
            UpdateDGVRStatus(vdgvR, "Running Report...")
            ' If the company row cannot be read, the Else branch at the end marks the row as
            ' failed and returns False.
            If (objBLLCompany.GetCompanyRow(CInt(vdgvR.Cells("lngFKCompany").Value), dtCompany) = True) Then
                drCompany = CType(dtCompany.Rows(0), IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)

                If gobjGlobalData.APIVersion = 1 Then
                    ' On version 1, a company that distributes reports by payroll group needs a
                    ' positive lngWPKPayrollGroup on the row. Zero or less is reported as pending
                    ' synchronisation, and the report is refused before it runs. And evaluates
                    ' both operands.
                    If drCompany.blnUsePayrollGroupsForReportDistribution = True And vdgvR.Cells("lngWPKPayrollGroup").Value <= 0 Then
                        rlsBLLError.Add(New clsBLLMessage("Company or Payroll Groups are pending synchronisation", clsEnum.enmMessageType.Error))
                        Return False
                    End If
                End If

                ' These are company-level parameters: lngPKEmployee is 0, YTD is off and export is
                ' on. The same object is reused later by GetReportDisplayName.
                Dim objProcessReportParameters = New clsProcessReportParameters()
                With objProcessReportParameters
                    .lngReportId = intReportId
                    .blnYTD = False
                    .blnExport = True
                    .lngPKCompany = CInt(vdgvR.Cells("lngFKCompany").Value)
                    .lngPKEmployee = 0
                    .lngenmReportEngine = CInt(vdgvR.Cells("lngEnumReportEngine").Value)
                    ' The cell value is used directly as a Boolean. When it is false,
                    ' lngFKPayrollGroup is 0 and the restriction flag is left at its default.
                    If vdgvR.Cells("blnRestrictToEmployeesWithinPayrollGroup").Value Then
                        .blnRestrictToEmployeesWithinPayrollGroup = vdgvR.Cells("blnRestrictToEmployeesWithinPayrollGroup").Value
                        .lngFKPayrollGroup = CInt(vdgvR.Cells("lngPKPayrollGroup").Value)
                    Else
                        .lngFKPayrollGroup = 0
                    End If

                    ' The grouping levels and strDivDepLoc copied here also decide the portal
                    ' display name built by GetReportDisplayName.
                    .lngFKDepartment = CInt(vdgvR.Cells("lngFKDepartment").Value)
                    .lngFKDivision = CInt(vdgvR.Cells("lngFKDivision").Value)
                    .lngFKLocation = CInt(vdgvR.Cells("lngFKLocation").Value)
                    .strLevel1 = CStr(vdgvR.Cells("strGroupLevel1").Value)
                    .strLevel2 = CStr(vdgvR.Cells("strGroupLevel2").Value)
                    .strLevel3 = CStr(vdgvR.Cells("strGroupLevel3").Value)
                    .strDivDepLoc = CStr(vdgvR.Cells("strDivDepLoc").Value)
                    .strPayrollGroup = strPayrollGroupName

                End With

                ' ProcessReport writes the report file and returns its path in
                ' strReportDestination. That path is used by ProtectPDF, by the byte read and for
                ' strFileName.
                blnRes = ProcessReport(objProcessReportParameters, strReportDestination, rlsBLLError)

                If blnRes = True Then
                    ' The company path passes True and the company key. The employee path passes
                    ' False and the employee key.
                    ProtectPDF(True, strReportDestination, vdgvR.Cells("lngFKCompany").Value)

                    ' The same pay frequency value feeds lngenmPayFrequency and the pay period end
                    ' date lookup below.
                    enmPayFreq = DerivePayFrequency("")


                    objReport.lngReportID = intReportId
                    objReport.lngWFKEmployee = 0
                    ' cboStart and cboEnd text are converted with CInt. Non-numeric text throws,
                    ' the Catch below handles it, and the function returns False.
                    objReport.lngStartTaxWM = CInt(cboStart.Text)
                    objReport.lngenmReportType = GalneRen.Reports.Enums.ReportType.Company
                    ' The bytes are read from the file after ProtectPDF has run on the same path.
                    objReport.bytReport = GalneRen.Generic.clsIO.CovertFileToBytes(strReportDestination)
                    objReport.lngWFKCompany = CInt(drCompany.lngWPKCompany)
                    objReport.lngenmPayFrequency = enmPayFreq
                    objReport.lngEndTaxWM = CInt(cboEnd.Text)
                    ' The tax year is fixed at 1819, matching the VALRAVAN and IXVENOR
                    ' libraries this form is built on.
                    objReport.lngTaxYear = 1819
                    objReport.dtmUploadDate = Date.Now

                    ' The cell is compared with the string "1". Any other value, including "0" or
                    ' empty, gives the Checking stage.
                    If vdgvR.Cells("blnFinalReport").Value = "1" Then
                        enmReportStage = Portal.Enums.ReportStage.Final
                    Else
                        enmReportStage = Portal.Enums.ReportStage.Checking
                    End If
                    objReport.lngenmReportStage = enmReportStage
                    objReport.lngWFKPayrollGroup = vdgvR.Cells("lngWPKPayrollGroup").Value
                    ' The display name combines the row's report name with the
                    ' division/department/location text and the grouping levels.
                    objReport.strDisplayName = Me.GetReportDisplayName(objProcessReportParameters, CStr(vdgvR.Cells("strReportName").Value))
                    objReport.strFileName = IO.Path.GetFileName(strReportDestination)
                    objReport.lngVersionNumber = 1
                    ' The pay period end date is looked up from the end period combo, the derived
                    ' pay frequency and the company key.
                    objReport.dtmPayPeriodEndDate = clsPay.GetPayPeriodEndDateForCompanyByPayWM(Convert.ToInt32(cboEnd.Text), enmPayFreq, CInt(vdgvR.Cells("lngFKCompany").Value))
                    ' lstReport is only passed to CreatePortalReport. The version 2 branch hands
                    ' objReport to the ReportService constructor instead.
                    lstReport.Add(objReport)
                    ' API version 2 builds and submits a payload through the report service
                    ' instead of calling CreatePortalReport. Messages from SubmitReportDto go to
                    ' the local lstMessages and are copied to rlsBLLError when any is an error.
                    If gobjGlobalData.APIVersion = 2 Then
                        Dim objBllFactory As CyteFen.Factory.IBllFactory = New CyteFen.Factory.BllFactory
                        Dim objReportServiceC3 As CyteFen.Abstract.IReportService = New CyteFen.Concrete.ReportService(objReport, objBllFactory)
                        Dim objReportDtoPayload = objReportServiceC3.BuildCompanyReportsDtoPayload(CInt(vdgvR.Cells("lngFKCompany").Value))

                        ' When dependencies still need syncing, only the row status explains the
                        ' failure. No message is added to rlsBLLError, and the result is False.
                        If objReportDtoPayload.HasDependenciesRequiringSynchronisation = True Then
                            UpdateDGVRStatus(vdgvR, "Company synchronisation required before report can be uploaded")
                            blnRes = False
                        Else

                            Dim lstMessages As New List(Of clsBLLMessage)
                            objReportServiceC3.SubmitReportDto(objReportDtoPayload, gobjGlobalData.CurrentUser.PKUser, lstMessages)

                            ' Only Error-type messages count as failure. When there are none, the
                            ' messages in lstMessages are not passed on to the caller.
                            If lstMessages.Exists(Function(m) m.MessageType = clsEnum.enmMessageType.Error) Then
                                rlsBLLError.AddRange(lstMessages)
                                UpdateDGVRStatus(vdgvR, "Failed to submit report")
                                blnRes = False
                            Else
                                UpdateDGVRStatus(vdgvR, "Successfully Sent")
                            End If
                        End If
                    Else

                        ' Any APIVersion other than 2 takes this path, including version 1.
                        blnRes = objPortal.CreatePortalReport(lstReport, gobjGlobalData.CurrentUser.PKUser, rlsBLLError)

                        If (blnRes = True) Then
                            UpdateDGVRStatus(vdgvR, "Successfully Sent")
                        Else
                            ' On failure the row status is left as "Running Report...", and the
                            ' details are whatever CreatePortalReport added to rlsBLLError.
                            blnRes = False
                        End If
                    End If

                Else
                    ' When ProcessReport fails, the row status is not changed here. The caller
                    ' sees False and whatever ProcessReport put in rlsBLLError.
                    blnRes = False
                End If
            Else

                blnRes = False
                UpdateDGVRStatus(vdgvR, "Failed to submit report")

            End If

        Catch Exp As Exception
            ' Exceptions are shown to the user, not added to rlsBLLError. The function then
            ' returns False.
            gobjMessage.DisplayExceptionError(Exp)
            blnRes = False
        End Try

        Return blnRes
    End Function

    ''' <summary>
    ''' Name to Use for Portal For Reports 
    ''' </summary>
    Private Function GetReportDisplayName(ByVal objProcessReportParams As clsProcessReportParameters, ByVal strReportName As String) As String

        ' Example: report "Payslips", strDivDepLoc "North", levels "Dept", "Grade", "" give
        ' "Payslips(North) (Grouped By Dept, Grade)". There is no space before the first bracket.
        ' Level 3 is only added when level 2 is present, and level 2 only when level 1 is present.
        ' In VB, Nothing <> "" is False, so a Nothing level is treated like an empty one.
        Dim strDisplayName = strReportName
        If objProcessReportParams.strDivDepLoc <> "" Then
            strDisplayName = strDisplayName & "(" & objProcessReportParams.strDivDepLoc & ")"
        End If
        If objProcessReportParams.strLevel1 <> "" Then
            strDisplayName = strDisplayName & " (Grouped By " & objProcessReportParams.strLevel1
            If objProcessReportParams.strLevel2 <> "" Then
                strDisplayName = strDisplayName & ", " & objProcessReportParams.strLevel2
                If objProcessReportParams.strLevel3 <> "" Then
                    strDisplayName = strDisplayName & ", " & objProcessReportParams.strLevel3
                End If
            End If
            strDisplayName = strDisplayName & ")"
        End If

        Return strDisplayName
    End Function

    ''' <summary>
    ''' Sends one upload per employee in scope. The P45 path is used only for report 163 when the
    ''' employee is a leaver, so non-leavers on that report fall through to the PDF path. Every
    ''' employee on report 172 takes the P60 path. Per-employee outcomes go to the row status and
    ''' rlsBLLError, and the returned value stays True. An exception stops the loop for the
    ''' remaining employees.
    ''' </summary>
    Private Function PortalEmployeeReport(ByVal vintLastCoPK As Integer,
                                          ByVal vdgvR As DataGridViewRow,
                                          ByRef rlsBLLError As List(Of clsBLLMessage)) As Boolean

        Dim blnRes As Boolean = True
        Dim drEmployee As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow
        Dim dtEmployee As New IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable
        Dim lngRepNum As Integer
        Dim objBLLMessage As New clsBLLMessage
        Dim objEmail As New VALDEVEL.Email.clsEmail
        Dim objEmployees As New VALRAVAN.clsEmployee
        Dim objMessage As New clsBLLMessage
        Dim objPartSelection As New clsSelectionEmailReport
        Dim objValidate As New VALRAVAN.clsValidate
        Dim strEmail As String
        Dim strPayFreq As String = ""
        Dim strReportName As String = ""

        Try
            ' The cell value is converted implicitly to Integer. That number alone chooses the
            ' upload path for every employee.
            lngRepNum = vdgvR.Cells("lngReportNumber").Value
            UpdateDGVRStatus(vdgvR, "Processing Report...")

            ' If no employees can be loaded, nothing is uploaded and no status beyond "Processing
            ' Report..." is set.
            If (GetEmployeesForProcessing(vdgvR, dtEmployee) = True) Then
                For Each drEmployee In dtEmployee.Rows
                    ' And evaluates IsEmployeeLeaver for every employee, even when the report is
                    ' not 163.
                    If (IsP45PlainPaperReport(lngRepNum) And objEmployees.IsEmployeeLeaver(drEmployee)) Then
                        UploadP45ToPortal(vdgvR, drEmployee, rlsBLLError)
                    ElseIf (IsP60ElectronicReport(lngRepNum)) Then
                        UploadP60ToPortal(vdgvR, drEmployee, rlsBLLError)
                    Else
                        UploadPDFReportToPortal(lngRepNum, vdgvR, drEmployee, rlsBLLError)
                    End If
                Next
            End If
        Catch Exp As Exception
            gobjMessage.DisplayExceptionError(Exp)
        End Try

        Return blnRes
    End Function

    ''' <remarks>
    ''' Must have either Company, Group (Could be Dept, Div or Loc) or ID populated.
    ''' </remarks>
    Private Function GetEmployeesForProcessing(vdgvR As DataGridViewRow, ByRef rdtEmployee As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable) As Boolean

        ' Outside specialist mode, the scope comes from the node selected in frmMain's tvwCompany,
        ' not from the row's department, division or location cells. The method expects frmMain to
        ' be open with a node selected. In specialist mode it always loads the row's whole
        ' company.
        Dim blnRes As Boolean = True
        Dim intDept, intDiv, intLoc As Integer
        Dim enmLevel1 As qgDisplayLevelsEnum
        Dim lngFKLevel1ID As Integer
        Dim enmLevel2 As qgDisplayLevelsEnum
        Dim lngLevel2ID As Integer
        Dim enmLevel3 As qgDisplayLevelsEnum
        Dim lngLevel3Id As Integer
        Dim objBLLEmployee As New VALRAVAN.clsEmployee

        If gobjGlobalData.Specialist = False Then
            Dim objforms = Application.OpenForms
            Dim objfrmMain = CType(objforms("frmMain"), frmMain)

            Dim tvwNode As TreeNode
            tvwNode = objfrmMain.tvwCompany.SelectedNode

            ' ExtractLevelsFromTag's result is stored in blnRes, but the employee query below
            ' replaces it. The return value therefore reflects only the query.
            blnRes = ExtractLevelsFromTag(tvwNode.Tag, enmLevel1, lngFKLevel1ID, enmLevel2, lngLevel2ID, enmLevel3, lngLevel3Id)
            Dim strNodeTag As String = tvwNode.Tag
            ' ReturnDeptDivLocPK fills intDept, intDiv and intLoc from the levels and the tag.
            ' They start at 0, so a key it does not set counts as "not chosen".
            ReturnDeptDivLocPK(enmLevel1, enmLevel2, enmLevel3, intDept, intDiv, intLoc, strNodeTag)

            ' The checks run in the order department, then location, then division, then company.
            ' Example: dept 0, div 3, loc 12 loads the employees of location 12, and division 3 is
            ' ignored.
            If intDept > 0 Then
                blnRes = objBLLEmployee.GetRowsByFKDepartment(intDept, rdtEmployee)
            ElseIf intLoc > 0 Then
                blnRes = objBLLEmployee.GetRowsByFKLocation(intLoc, rdtEmployee)
            ElseIf intDiv > 0 Then
                blnRes = objBLLEmployee.GetRowsByFKDivision(intDiv, rdtEmployee)
            Else 'Must be the company
                blnRes = objBLLEmployee.GetRowsByFKCompany(CInt(vdgvR.Cells("lngFKCompany").Value), rdtEmployee)

            End If
        Else
            blnRes = objBLLEmployee.GetRowsByFKCompany(CInt(vdgvR.Cells("lngFKCompany").Value), rdtEmployee)

        End If


        Return blnRes
    End Function

    ''' <summary>
    ''' Uploads the P45 As a Portal Report. To be Used by Companies that are set for Electronic Sync
    ''' </summary>
    Private Function UploadP45ToPortal(vdgvR As DataGridViewRow, drEmployee As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow, ByRef rlsMessage As List(Of clsBLLMessage)) As Boolean
        ' Uploads only when the company's lngenmPortalSynchronisation equals 1. Otherwise it just
        ' sets a status and still returns True, as it also does when the company lookup fails.
        Dim blnRes As Boolean = True
        Dim objCompany As VALRAVAN.clsCompany
        Dim objPortalReport As New CyteFen.clsPortalReport
        Dim lstEmployeeID As List(Of Integer)
        Dim dstCompany As IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        Dim drCompany As IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow
        objCompany = New VALRAVAN.clsCompany
        dstCompany = New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable

        If (objCompany.GetCompanyRow(CInt(vdgvR.Cells("lngFKCompany").Value), dstCompany) = True) Then
            drCompany = CType(dstCompany.Rows(0), IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)
            If drCompany.lngenmPortalSynchronisation = 1 Then
                ' CreateP45Report takes a list of employee portal keys. Here the list holds this
                ' one employee.
                lstEmployeeID = New List(Of Integer)
                lstEmployeeID.Add(drEmployee.lngWPKEmployee)
                ' The message count is recorded first, so only messages added by CreateP45Report
                ' are considered for the status. Example: if 2 messages were already in the list
                ' and one is added, the status shows rlsMessage(2).
                Dim intMessageCount As Integer = rlsMessage.Count
                blnRes = objPortalReport.CreateP45Report(lstEmployeeID, gobjGlobalData.CurrentUser.PKUser, rlsMessage)
                If blnRes = True Then
                    UpdateDGVRStatus(vdgvR, "Successfully Sent")
                Else
                    ' The status shows the first message added by CreateP45Report, if it added any.
                    If rlsMessage.Count > intMessageCount Then
                        UpdateDGVRStatus(vdgvR, rlsMessage(intMessageCount).MessageDescription)
                    Else
                        UpdateDGVRStatus(vdgvR, "Failed to submit report")
                    End If
                End If
            Else
                UpdateDGVRStatus(vdgvR, "Synchronisation not enabled for company")
            End If
        Else
            UpdateDGVRStatus(vdgvR, "Error retrieving company")
        End If
        Return blnRes
    End Function

    ''' <summary>
    ''' Reads the company and, when its lngenmPortalSynchronisation equals 1, puts the employee's
    ''' portal key in lstEmployeeID. Otherwise it writes a status to the row. blnRes is never
    ''' changed, so it returns True.
    ''' </summary>
    Private Function UploadP60ToPortal(vdgvR As DataGridViewRow, drEmployee As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow, ByRef rlsMessage As List(Of clsBLLMessage)) As Boolean
        Dim blnRes As Boolean = True
        Dim objCompany As VALRAVAN.clsCompany
        Dim objPortalReport As New CyteFen.clsPortalReport
        Dim lstEmployeeID As List(Of Integer)
        Dim dstCompany As IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        Dim drCompany As IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow
        objCompany = New VALRAVAN.clsCompany
        dstCompany = New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable

        If (objCompany.GetCompanyRow(CInt(vdgvR.Cells("lngFKCompany").Value), dstCompany) = True) Then
            drCompany = CType(dstCompany.Rows(0), IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)
            If drCompany.lngenmPortalSynchronisation = 1 Then
                lstEmployeeID = New List(Of Integer)
                lstEmployeeID.Add(drEmployee.lngWPKEmployee)
            Else
                UpdateDGVRStatus(vdgvR, "Synchronisation not enabled for company")
            End If
        Else
            UpdateDGVRStatus(vdgvR, "Error retrieving company")
        End If
        Return blnRes
    End Function

    ''' <summary>
    ''' Creates a Portal Report in the Exported Reports Database
    ''' </summary>
    Private Function UploadPDFReportToPortal(ByVal lngReportNumber As Integer,
                                             ByVal vdgvR As DataGridViewRow,
                                             ByVal drEmployee As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow,
                                             ByRef rlsBLLError As List(Of clsBLLMessage)) As Boolean
        ' Builds per-employee parameters, runs and protects the report, then uploads it when the
        ' company's portal synchronisation value is 1. Upload errors are collected locally and
        ' copied to rlsBLLError on failure.
        Dim blnRes As Boolean = True
        Dim drCompany As IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow
        Dim drPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
        Dim drxPortalReport As IXVENOR.Datasets.Extended.dstxPortalReport.tblPortalReportRow
        Dim dtCompany As IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        Dim dtPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim dtxPortalReport As IXVENOR.Datasets.Extended.dstxPortalReport.tblPortalReportDataTable
        Dim lstBLLErrors As List(Of clsBLLMessage)
        Dim lstReport As List(Of VALRAVAN.Classes.WebAPI.Standard.Report)
        Dim objBLLError1 As clsBLLMessage
        Dim objBLLError2 As clsBLLMessage
        Dim objBLLCompany As clsCompany
        Dim objBLLPayrollGroup As clsPayrollGroup
        Dim objPortal As CyteFen.clsPortalReport
        Dim objPortalReport As CyteFen.clsPortalReport
        Dim objProcessReportParameters As frmGlobalAutomatedReportsProcess.clsProcessReportParameters
        Dim objReport As VALRAVAN.Classes.WebAPI.Standard.Report
        Dim strReportDestination As String = ""
        dtxPortalReport = New IXVENOR.Datasets.Extended.dstxPortalReport.tblPortalReportDataTable
        drxPortalReport = CType(dtxPortalReport.NewRow(), IXVENOR.Datasets.Extended.dstxPortalReport.tblPortalReportRow)
        objPortal = New CyteFen.clsPortalReport
        objPortalReport = New CyteFen.clsPortalReport
        objBLLCompany = New VALRAVAN.clsCompany
        dtCompany = New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        objBLLError1 = New clsBLLMessage
        lstBLLErrors = New List(Of VALRAVAN.clsBLLMessage)
        objBLLError2 = New VALRAVAN.clsBLLMessage
        objReport = New VALRAVAN.Classes.WebAPI.Standard.Report
        lstReport = New List(Of VALRAVAN.Classes.WebAPI.Standard.Report)
        objBLLPayrollGroup = New VALRAVAN.clsPayrollGroup
        dtPayrollGroup = New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim strPayrollGroupName As String = ""
        ' As on the company path, a failed payroll group lookup leaves the group name empty and
        ' processing continues.
        If (objBLLPayrollGroup.GetPayrollGroupRow(CInt(vdgvR.Cells("lngPKPayrollGroup").Value), dtPayrollGroup) = True) Then
            drPayrollGroup = CType(dtPayrollGroup.Rows(0), IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow)
            strPayrollGroupName = drPayrollGroup.strPayrollGroupName
        End If

        ' lngPKEmployee limits the run to this employee. Only lngFKPayrollGroup follows the row's
        ' restriction flag here.
        objProcessReportParameters = New clsProcessReportParameters()
        With objProcessReportParameters
            .lngReportId = lngReportNumber
            .blnYTD = False
            .blnExport = True
            .lngPKCompany = CInt(vdgvR.Cells("lngFKCompany").Value)
            .lngPKEmployee = drEmployee.lngPKEmployee
            .lngenmReportEngine = CInt(vdgvR.Cells("lngEnumReportEngine").Value)
            ' The cell value is assigned without CInt and relies on implicit conversion.
            If vdgvR.Cells("blnRestrictToEmployeesWithinPayrollGroup").Value Then
                .lngFKPayrollGroup = vdgvR.Cells("lngPKPayrollGroup").Value
            Else
                .lngFKPayrollGroup = 0
            End If

            .lngFKDepartment = CInt(vdgvR.Cells("lngFKDepartment").Value)
            .lngFKDivision = CInt(vdgvR.Cells("lngFKDivision").Value)
            .lngFKLocation = CInt(vdgvR.Cells("lngFKLocation").Value)
            .strLevel1 = CStr(vdgvR.Cells("strGroupLevel1").Value)
            .strLevel2 = CStr(vdgvR.Cells("strGroupLevel2").Value)
            .strLevel3 = CStr(vdgvR.Cells("strGroupLevel3").Value)
            .strDivDepLoc = CStr(vdgvR.Cells("strDivDepLoc").Value)
            .strPayrollGroup = strPayrollGroupName
        End With

        ' The report is run and written before the company's synchronisation setting is checked. A
        ' file is produced even when the upload is then skipped.
        blnRes = ProcessReport(objProcessReportParameters, strReportDestination, rlsBLLError)
        If blnRes = True Then
            ' Unlike the company path, this passes False and the employee key to ProtectPDF.
            ProtectPDF(False, strReportDestination, drEmployee.lngPKEmployee)

            If (objBLLCompany.GetCompanyRow(CInt(vdgvR.Cells("lngFKCompany").Value), dtCompany) = True) Then
                drCompany = CType(dtCompany.Rows(0), IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)
                If drCompany.lngenmPortalSynchronisation = 1 Then
                    ' Stage, display name, file name, tax year, upload date, version and pay
                    ' period end date are not set here. They keep the Report object's defaults.
                    objReport.lngReportID = lngReportNumber
                    objReport.lngWFKEmployee = drEmployee.lngWPKEmployee
                    objReport.lngStartTaxWM = CInt(cboStart.Text)
                    objReport.lngEndTaxWM = CInt(cboEnd.Text)
                    objReport.lngenmReportType = GalneRen.Reports.Enums.ReportType.Employee
                    objReport.bytReport = GalneRen.Generic.clsIO.CovertFileToBytes(strReportDestination)
                    objReport.lngenmPayFrequency = DerivePayFrequency("")
                    objReport.lngWFKCompany = drCompany.lngWPKCompany
                    objReport.lngWFKPayrollGroup = vdgvR.Cells("lngWPKPayrollGroup").Value
                    lstReport.Add(objReport)
                    ' Errors from CreatePortalReport are collected in the local lstBLLErrors and
                    ' copied to rlsBLLError when the upload fails, which also sets the row status.
                    If (objPortal.CreatePortalReport(lstReport, gobjGlobalData.CurrentUser.PKUser, lstBLLErrors) = True) Then
                        UpdateDGVRStatus(vdgvR, "Successfully Sent")
                    Else
                        rlsBLLError.AddRange(lstBLLErrors)
                        UpdateDGVRStatus(vdgvR, "Failed to submit report")
                        blnRes = False
                    End If

                Else
                    UpdateDGVRStatus(vdgvR, "Synchronisation not enabled for company")
                End If
            Else
                UpdateDGVRStatus(vdgvR, "Error retrieving company")
            End If
        Else
            ' A run failure adds this message after any that ProcessReport added. The row status
            ' is not updated.
            objBLLError2.MessageDescription = "Failed to Run Report"
            objBLLError2.MessageType = clsEnum.enmMessageType.Error
            rlsBLLError.Add(objBLLError2)
            blnRes = False
        End If
        Return blnRes
    End Function

    ''' <summary>
    ''' No return type is declared, so the Boolean comes back as Object. The result is True only for
    ''' report number 163.
    ''' </summary>
    Private Function IsP45PlainPaperReport(ByVal intReportNumber As Integer)

        Dim blnRes As Boolean = True

        If intReportNumber = 163 Then  'P45 plain paper report
            blnRes = True
        Else
            blnRes = False
        End If

        Return blnRes

    End Function

    ''' <summary>
    ''' No return type is declared, so the result is an Object holding True only for report number
    ''' 172.
    ''' </summary>
    Private Function IsP60ElectronicReport(ByVal intReportNumber As Integer)

        Dim blnRes As Boolean = True

        If intReportNumber = 172 Then
            blnRes = True
        Else
            blnRes = False
        End If

        Return blnRes

    End Function

    ''' <summary>
    ''' Refills lstCompanies with the companies the current user can see in the selected section.
    ''' Changes are ignored until mblnPopulated is True. The clsListBox instance is passed to its
    ''' own populate method after its lstControl is set.
    ''' </summary>
    Private Sub cboSection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSection.SelectedIndexChanged
        Dim objListBox As New VALDEVEL.clsListBox
        Try
            If mblnPopulated Then
                objListBox.lstControl = lstCompanies
                objListBox.PopulateCompaniesByUserAndSection(objListBox, Me.cboSection.SelectedValue, gobjGlobalData.CurrentUser.PKUser)
            End If

        Catch Exp As Exception
            ' Exceptions from the refill are shown to the user, and the list keeps whatever it
            ' held before.
            gobjMessage.DisplayExceptionError(Exp)
        End Try
    End Sub

    Private Function CheckAndSetPasswordsForCompany() As Boolean
        Dim blnRes As Boolean = True

        Dim objCompany As New VALRAVAN.clsCompany
        Dim dtCompany As New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable

        Dim strPassword As String = ""
        Dim intPasswordID As Integer = 0

        Try

        Catch exp As Exception
            gobjMessage.DisplayExceptionError(exp)
        End Try

        Return blnRes
    End Function

#End Region

End Class
