' Builds and exports one automated report per call, and holds the helpers that place, name and
' password-protect the output file. ProcessReport loads the company row and fills the shared
' gobjReportValues object. It draws on the parameters object and on the form's pay frequency radio
' buttons and start and end period combo boxes. It then derives the export folder and file name
' and hands off to one of four runners chosen by report id and engine. The folder comes from
' ReturnExportPDFLocation, which joins ReturnExportRootFolderPath and ReturnExportFolderStructure.
' ProtectPDF and ConvertAndProtectCSV later apply a company or employee email password to the
' produced file, and the button handlers drive the wizard.
Option Explicit On
Option Infer Off

Imports VALRAVAN


Partial Friend Class frmGlobalAutomatedReportsProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one report for the company in objProcessReportParameters and returns whether it ran. It
    ''' returns False when the company row cannot be loaded or the chosen runner reports failure.
    ''' The full path of the file it expects to produce is passed back through
    ''' rstrPDFExportLocation. Messages that the remittance branch raises are appended to
    ''' rlsBLLError. The global gobjReportValues is rebuilt at the start and set to Nothing before a
    ''' normal return. Any exception is rethrown to the caller.
    ''' </summary>
    Private Function ProcessReport(ByVal objProcessReportParameters As clsProcessReportParameters, ByRef rstrPDFExportLocation As String, ByRef rlsBLLError As List(Of clsBLLMessage)) As Boolean
        Dim blnPrintPreview As Boolean
        ' Starts True and is overwritten by whichever runner is chosen, or set False when the
        ' company lookup fails; this is the function's return value.
        Dim blnRunReport As Boolean = True
        Dim objPayFrequencys As CYRITO.clsLUPayFrequencys
        Dim objReportDeptDivLocs As CYRITO.clsReportDeptDivLocs
        Dim objReportDeptDivLoc As CYRITO.clsReportDeptDivLoc
        Dim objReports As CYRITO.clsReports
        Dim objCompanyRow As IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow
        Dim objEmployeeRow As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow
        ' An empty dataset handed to RunReportDll in the remittance engine branch.
        Dim dstReport As DataSet = New DataSet()
        Dim lngBacIndex As Integer
        Dim lstrCompanyPKs As String
        Dim lstrPayFrequency As String = ""
        Dim strCompanyPDFExportLocation As String = ""
        Dim strPDFFileName As String = ""
        Dim strPayFrequencyAbbreviation As String = ""
        Dim strReportName As String = ""
        Dim strEployeeNameAndStaffNumber As String = ""
        Dim strClientNumber As String = ""
        Dim strGroupLevels As String = ""
        Dim objBLLCompany As New VALRAVAN.clsCompany
        Dim dtblCompany As New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        Dim objBLLEmployee As New VALRAVAN.clsEmployee
        Dim dtblEmployee As New IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable
        Dim objBLLPayFrequency As CYRITO.clsLUPayFrequency
        Dim objBLLPayrollGroup As New VALRAVAN.clsPayrollGroup
        Dim objBLLMessage As New List(Of clsBLLMessage)
        Dim lstMessage As New List(Of GalneRen.Generic.clsMessage)

        ' PDF
        Dim lstMessages As List(Of GalneRen.Generic.clsMessage)

        ' HMRC Report Properties
        Dim enmAction As GalneRen.Reports.Enums.ReportAction

        Dim objHMRCRemittance As BriteLix.clsMain
        Dim objSelection As GalneRen.Payroll.clsSelectionIRRemittance
        Dim objPrinterSettings As System.Drawing.Printing.PrinterSettings

        Try
            ' The no-data flag on the global data is cleared at the start of every run.
            gobjGlobalData.NoDataForReport = False

            ' Every later step reads objCompanyRow, so nothing below runs unless the company row
            ' is found.
            If objBLLCompany.GetCompanyRow(objProcessReportParameters.lngPKCompany, dtblCompany) Then
                objCompanyRow = CType(dtblCompany.Rows(0), IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)

                ' Set up the gobjReportValues object
                gobjReportValues = New clsReportValues
                With gobjReportValues
                    .Export = objProcessReportParameters.blnExport
                    ' Export and ExportPDF both follow the single blnExport parameter.
                    .ExportPDF = objProcessReportParameters.blnExport
                    .AutomatedReports = True
                    .ReportId = objProcessReportParameters.lngReportId

                    .CompanyId = objProcessReportParameters.lngPKCompany
                    ' EmployeeId is only set for a positive employee key; otherwise it keeps the
                    ' default of the new object.
                    If objProcessReportParameters.lngPKEmployee > 0 Then
                        .EmployeeId = objProcessReportParameters.lngPKEmployee
                    End If

                    .CompanyName = objCompanyRow.strCompanyName
                    ' blnPrintPreview is never assigned in this method, so the Boolean default
                    ' False is what gets stored.
                    .PrintPreview = blnPrintPreview
                    .ExcludeAlreadyEmailed = False
                    .IncAlreadyPrinted = True

                    ' Zero is the starting value, replaced by the parameter's payroll group only
                    ' when the company uses payroll groups for distribution and the run is
                    ' restricted to that group.
                    .FKPayrollGroup = 0

                    ' Options
                    If objCompanyRow.blnUsePayrollGroupsForReportDistribution Then
                        If objProcessReportParameters.blnRestrictToEmployeesWithinPayrollGroup Then
                            .FKPayrollGroup = objProcessReportParameters.lngFKPayrollGroup
                        End If
                    End If

                    ' The selection code is built only for the VisualFoxPro engine, and never for
                    ' report id 195.
                    If objProcessReportParameters.lngenmReportEngine = GalneRen.Reports.Enums.ReportEngine.VisualFoxPro And objProcessReportParameters.lngReportId <> 195 Then
                        .SelectionCode = BuildReportSelectionCode()
                    End If

                    'new auto variables*************************************
                    Dim colReportDeptDivLocs As CYRITO.clsReportDeptDivLocs

                    colReportDeptDivLocs = New CYRITO.clsReportDeptDivLocs

                    .PKDivision = objProcessReportParameters.lngFKDivision
                    .PKDepartment = objProcessReportParameters.lngFKDepartment
                    .PKLocation = objProcessReportParameters.lngFKLocation
                    ' Loads the dept/div/loc rows linked to this report; the group levels are
                    ' copied only when one of those rows belongs to the current company.
                    If gobjCYRITO.TorteTecSelectEntityByFK("ReportDeptDivLoc", "Report", objProcessReportParameters.lngReportId, colReportDeptDivLocs) Then
                        For Each objReportDeptDivLoc In colReportDeptDivLocs.CollectionObj
                            If objReportDeptDivLoc.FKCompany = objProcessReportParameters.lngPKCompany Then
                                .GroupByLvl1 = CStr(colReportDeptDivLocs.Item(1).LevelCbo1)
                                .GroupByLvl2 = CStr(colReportDeptDivLocs.Item(1).LevelCbo2)
                                .GroupByLvl3 = CStr(colReportDeptDivLocs.Item(1).LevelCbo3)
                            End If
                        Next
                    End If

                    'end of new auto variables**************************
                    ' select payfrequency
                    DerivePayFrequency(lstrPayFrequency)

                    ' Every report except rpt133Payroll_NICategory gets the pay frequency text.
                    If Not .ReportId = enmReportID.rpt133Payroll_NICategory Then
                        .PayFrequency = lstrPayFrequency
                    End If

                    ' A year-to-date run always starts at period 1; otherwise the start is parsed
                    ' from cboStart. CInt throws on non-numeric text, which reaches the caller
                    ' through the rethrow.
                    If (objProcessReportParameters.blnYTD = True) Then
                        .TaxPeriodStart = 1
                    Else
                        .TaxPeriodStart = CInt(cboStart.Text)
                    End If
                    .TaxPeriodEnd = CInt(cboEnd.Text)

                    ' Leavers are excluded only for report id 172.
                    If objProcessReportParameters.lngReportId = 172 Then
                        .IncLeavers = False
                    Else
                        .IncLeavers = True
                    End If


                End With

                ' Applies only when the selection code contains the text "09" anywhere.
                If InStr(gObjReportValues.SelectionCode, "09") > 0 Then
                    objReports = New CYRITO.clsReports


                    ' Finds the report by its number, then the company's dept/div/loc settings for
                    ' that report's primary key.
                    If gobjCYRITO.TorteTecSelectEntityBylng("Report", "ReportNumber", gObjReportValues.ReportId, objReports) = True Then

                        objReportDeptDivLocs = New CYRITO.clsReportDeptDivLocs
                        If gobjCYRITO.TorteTecSelectReportDeptDivLocByReportCompany(objProcessReportParameters.lngPKCompany, CInt(objReports.Item(1).PKReport), objReportDeptDivLocs) = True Then

                            ' Level codes 0 to 3 map to Company, Department, Division and
                            ' Location; any other code leaves the level unchanged.
                            Select Case objReportDeptDivLocs.Item(1).LevelCbo1
                                Case 0
                                    gObjReportValues.GroupByLvl1 = "Company"
                                Case 1
                                    gObjReportValues.GroupByLvl1 = "Department"
                                Case 2
                                    gObjReportValues.GroupByLvl1 = "Division"
                                Case 3
                                    gObjReportValues.GroupByLvl1 = "Location"
                            End Select

                            Select Case objReportDeptDivLocs.Item(1).LevelCbo2
                                Case 0
                                    gObjReportValues.GroupByLvl2 = "Company"
                                Case 1
                                    gObjReportValues.GroupByLvl2 = "Department"
                                Case 2
                                    gObjReportValues.GroupByLvl2 = "Division"
                                Case 3
                                    gObjReportValues.GroupByLvl2 = "Location"
                            End Select

                            Select Case objReportDeptDivLocs.Item(1).LevelCbo3
                                Case 0
                                    gObjReportValues.GroupByLvl3 = "Company"
                                Case 1
                                    gObjReportValues.GroupByLvl3 = "Department"
                                Case 2
                                    gObjReportValues.GroupByLvl3 = "Division"
                                Case 3
                                    gObjReportValues.GroupByLvl3 = "Location"
                            End Select
                        End If
                    End If
                End If

                ' BACs
                If objProcessReportParameters.lngReportId = 82 Then
                    ' Export All BACS To a Single File
                    lngBacIndex = 1
                    ' Get the selected company PKs for the BACS report
                    lstrCompanyPKs = CStr(objProcessReportParameters.lngPKCompany)
                    ' Assign the company PKs to the multiple companies reporting value
                    gObjReportValues.MultipleCompanies = lstrCompanyPKs
                    ' BACS uses index 1 with the single company key as the company list, matching
                    ' MultipleCompanies above.
                    SetUpBacsArray(lngBacIndex, lstrCompanyPKs)
                End If

                ' Set up Grouping
                ' first group
                If objProcessReportParameters.strLevel1 = "" Then
                    gObjReportValues.GroupByLvl1 = "Company"
                Else
                    gObjReportValues.GroupByLvl1 = objProcessReportParameters.strLevel1
                End If

                ' second group
                If objProcessReportParameters.strLevel2 = "" Then
                    gObjReportValues.GroupByLvl2 = "Company"
                Else
                    gObjReportValues.GroupByLvl2 = objProcessReportParameters.strLevel2
                End If

                ' third group
                If objProcessReportParameters.strLevel3 = "" Then
                    gObjReportValues.GroupByLvl3 = "Company"
                Else
                    gObjReportValues.GroupByLvl3 = objProcessReportParameters.strLevel3
                End If

                ' pdf monthly etc
                ReturnPayFreqAbriviationFromEnum(DerivePayFrequency(), strPayFrequencyAbbreviation)
                ' The folder path ends with a backslash, so the file name is simply appended to it
                ' below.
                strCompanyPDFExportLocation = ReturnExportPDFLocation(objCompanyRow.strCompanyName, strPayFrequencyAbbreviation)

                GetReportName(gObjReportValues.ReportId, strReportName)

                VALRAVAN.clsEmployee.GetEmployeeNameandStaffNumber(objProcessReportParameters.lngPKEmployee, strEployeeNameAndStaffNumber, strClientNumber)

                ' Joins the non-empty levels with hyphens, stopping at the first empty one. Level1
                ' "Division", Level2 "Department" and Level3 "" give "Division-Department". An
                ' empty Level1 gives "" even when Level2 is set.
                If Not objProcessReportParameters.strLevel1 = "" Then
                    strGroupLevels = objProcessReportParameters.strLevel1
                    If Not objProcessReportParameters.strLevel2 = "" Then
                        strGroupLevels = strGroupLevels & "-" & objProcessReportParameters.strLevel2
                        If Not objProcessReportParameters.strLevel3 = "" Then
                            strGroupLevels = strGroupLevels & "-" & objProcessReportParameters.strLevel3
                        End If
                    End If
                End If

                ' Strips the type prefixes from the dept/div/loc description before it goes into
                ' the file name, so "Division - North" becomes "North". This changes the caller's
                ' parameters object as well.
                objProcessReportParameters.strDivDepLoc = objProcessReportParameters.strDivDepLoc.Replace("Division - ", "")
                objProcessReportParameters.strDivDepLoc = objProcessReportParameters.strDivDepLoc.Replace("Department - ", "")
                objProcessReportParameters.strDivDepLoc = objProcessReportParameters.strDivDepLoc.Replace("Location - ", "")



                ' The file name is built from company, employee, report, pay frequency, period
                ' range, dept/div/loc, group levels and payroll group, so two runs that differ in
                ' any of these write different files.
                strPDFFileName = VALRAVAN.Classes.Functions.clsReport.GetPDFFileName(objCompanyRow.lngPKCompany, objCompanyRow.strClientNumber, objCompanyRow.strCompanyName, objProcessReportParameters.lngPKEmployee, strEployeeNameAndStaffNumber,
                                                      strClientNumber, gObjReportValues.ReportId,
                                                      CType(DerivePayFrequency(), GalneRen.Payroll.Enums.PayFrequency), CType((gObjReportValues.TaxPeriodStart), String),
                                                      CType((gObjReportValues.TaxPeriodEnd), String), objProcessReportParameters.strDivDepLoc,
                                                      strGroupLevels, objProcessReportParameters.strPayrollGroup)

                ' check for existence of location
                Call GalneRen.Generic.clsIO.CheckAndCreateDirectory(strCompanyPDFExportLocation, lstMessage)
                ' The same full path goes back to the caller and into ExportPDFPath, so the report
                ' writes exactly where the caller will later look.
                rstrPDFExportLocation = strCompanyPDFExportLocation & strPDFFileName
                gObjReportValues.ExportPDFPath = strCompanyPDFExportLocation & strPDFFileName

                lstMessages = New List(Of GalneRen.Generic.clsMessage)
                Call GalneRen.Generic.clsIO.CheckAndCreateDirectory(strCompanyPDFExportLocation, lstMessages)
                gObjReportValues.AutomatedReports = True

                ' Every report except id 24 is flagged as a global report.
                If gObjReportValues.ReportId <> 24 Then
                    gObjReportValues.GlobalReport = True
                End If

                ' The pay spreadsheet has its own writer. The returned path swaps ".pdf" for
                ' ".csv", and the writer gets the bare name. "a.pdf" becomes "a.csv" for the
                ' caller and "a" for BuildPaySpreadsheet.
                If objProcessReportParameters.lngReportId = enmReportID.rpt218Payroll_Spreadsheet Then

                    rstrPDFExportLocation = strCompanyPDFExportLocation & strPDFFileName.Replace(".pdf", ".csv")

                    strPDFFileName = strPDFFileName.Replace(".pdf", "")

                    BuildPaySpreadsheet(strCompanyPDFExportLocation, strPDFFileName, objProcessReportParameters.lngPKCompany, objCompanyRow.strCompanyName)
                Else
                    ' This branch covers the InfraGisticsRemittance engine and report id 195. The
                    ' global AutomatedReports flag is set True just before RunReportDll and reset
                    ' to False right after it returns.
                    If objProcessReportParameters.lngenmReportEngine = GalneRen.Reports.Enums.ReportEngine.InfraGisticsRemittance Or objProcessReportParameters.lngReportId = 195 Then
                        gobjGlobalData.AutomatedReports = True
                        blnRunReport = RunReportDll(objProcessReportParameters.lngReportId, dstReport, False, Nothing)
                        gobjGlobalData.AutomatedReports = False
                    ElseIf objProcessReportParameters.lngReportId = 2001 Then
                        objHMRCRemittance = New BriteLix.clsMain
                        objSelection = New GalneRen.Payroll.clsSelectionIRRemittance
                        objPrinterSettings = New System.Drawing.Printing.PrinterSettings

                        enmAction = New GalneRen.Reports.Enums.ReportAction

                        ' The selection takes the pay frequency and the period range from the
                        ' form, not from gobjReportValues. Here the start period is always
                        ' cboStart, even for a YTD run.
                        objSelection.enmPayFrequency = CType(DerivePayFrequency(), GalneRen.Payroll.Enums.PayFrequency)
                        objSelection.intFKCompany = objProcessReportParameters.lngPKCompany
                        objSelection.strCompanyPKs = objProcessReportParameters.lngPKCompany.ToString
                        objSelection.intStartPayPeriod = CInt(cboStart.Text)
                        objSelection.intEndPayPeriod = CInt(cboEnd.Text)
                        objSelection.intReportID = CType((2001), GalneRen.Reports.Enums.ReportID)
                        objSelection.intFKUser = CInt(gobjGlobalData.CurrentUser.PKUser)
                        ' Export folder and file name are the same two parts that were joined into
                        ' rstrPDFExportLocation, which lets the existence check below confirm the
                        ' output.
                        objSelection.strExportPath = strCompanyPDFExportLocation
                        objSelection.strExportFileName = strPDFFileName

                        If objProcessReportParameters.blnExport Then
                            enmAction = GalneRen.Reports.Enums.ReportAction.Export
                        Else
                            enmAction = GalneRen.Reports.Enums.ReportAction.Preview
                        End If

                        'Export the report only
                        blnRunReport = objHMRCRemittance.RunSilentReport(GalneRen.Reports.Enums.ReportAction.Export, objSelection, objPrinterSettings, objBLLMessage)

                        ' Success of the silent run is also judged by the file being on disk. A
                        ' missing file adds a critical message and returns False even if the run
                        ' reported success.
                        If Not System.IO.File.Exists(rstrPDFExportLocation) Then
                            rlsBLLError.Add(New clsBLLMessage("Failed to Send. " & rstrPDFExportLocation & " does not exist.", clsEnum.enmMessageType.Critical))
                            blnRunReport = False
                        End If

                        objHMRCRemittance = Nothing
                    Else
                        ' All other reports go through InitReport with the values prepared above.
                        blnRunReport = InitReport(gObjReportValues, Nothing)
                    End If

                End If
            Else
                blnRunReport = False
            End If

            ' The payslip flag and the global report values are reset only on this normal path,
            ' after the chosen runner has finished.
            mblnPayslipReport = False

            gObjReportValues = Nothing
        Catch ex As Exception
            Throw
        End Try

        Return blnRunReport

    End Function

    ''' <summary>
    ''' Password-protects an existing PDF with the email password of a company, when
    ''' vblnCompanyPassword is True, or of an employee. vlngPK is read as that company's or that
    ''' employee's key. It returns False only when the path does not have a pdf extension. A missing
    ''' row or a blank password leaves the file unprotected but still returns True.
    ''' </summary>
    Private Function ProtectPDF(ByVal vblnCompanyPassword As Boolean, ByVal vstrPDFLocation As String, ByVal vlngPK As Integer) As Boolean

        If Not GalneRen.Generic.clsIO.IsFileNameMatchingFileExtension(vstrPDFLocation, "pdf") Then
            Return False
        End If

        Dim lblnSuccess As Boolean = True

        Dim objCompanyRow As IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow
        Dim objEmployeeRow As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow
        Dim dtblCompany As IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        Dim dtblEmployee As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable
        Dim objCompany As New VALRAVAN.clsCompany
        Dim objEmail As VALDEVEL.Email.clsEmail
        Dim objEmployee As New VALRAVAN.clsEmployee

        dtblCompany = New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        dtblEmployee = New IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable
        objEmail = New VALDEVEL.Email.clsEmail

        Try


            ' Only the first row returned for the key is used.
            If vblnCompanyPassword Then
                objCompany.GetCompanyRow(vlngPK, dtblCompany)
                If dtblCompany.Rows.Count > 0 Then
                    objCompanyRow = CType(dtblCompany.Rows(0), IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)
                    If objCompanyRow.strEmailPassword <> "" Then
                        objEmail.PasswordProtectPDF(vstrPDFLocation, objCompanyRow.strEmailPassword)
                    End If
                End If
            Else
                objEmployee.GetEmployeeRow(vlngPK, dtblEmployee)
                If dtblEmployee.Rows.Count > 0 Then
                    objEmployeeRow = CType(dtblEmployee.Rows(0), IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow)
                    If objEmployeeRow.strEmailPassword <> "" Then
                        objEmail.PasswordProtectPDF(vstrPDFLocation, objEmployeeRow.strEmailPassword)
                    End If
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return lblnSuccess

    End Function

    ''' <summary>
    ''' Result example: root "C:\Reports\" plus structure "Acme\ab3\" gives "C:\Reports\Acme\ab3\".
    ''' The company name passes into the path unchanged.
    ''' </summary>
    Private Function ReturnExportPDFLocation(ByVal strCompanyName As String, ByVal strPayFrequencyAbbreviation As String) As String
        ' derives the export pdf file location from
        ' configuration data and selection data
        Dim strPDFExportLocation As String = ""
        Dim strPDFExportRootFolderPath As String = ""
        Dim strPDFExportFolderStructure As String = ""

        Try

            ' The root is always backslash-terminated and the structure is either empty or
            ' backslash-terminated, so plain concatenation yields a folder path ending in a
            ' backslash.
            strPDFExportRootFolderPath = ReturnExportRootFolderPath()
            strPDFExportFolderStructure = ReturnExportFolderStructure(strCompanyName, strPayFrequencyAbbreviation)
            strPDFExportLocation = strPDFExportRootFolderPath & strPDFExportFolderStructure

        Catch ex As Exception
            Throw ex
        End Try

        Return strPDFExportLocation

    End Function

    ''' <summary>
    ''' Uses the configured automated reports path when it is non-blank and exists. Otherwise it
    ''' falls back to a PDF folder under the application's directory. Either way the result ends
    ''' with a backslash.
    ''' </summary>
    Private Function ReturnExportRootFolderPath() As String

        Dim strReturnExportRootFolderPath As String = ""

        Try

            ' Or evaluates both sides, so Directory.Exists is also called for a blank path. It
            ' returns False there, and the fallback is taken in both cases.
            If gobjGlobalData.CurrentConfiguration.AutomatedReportsPDFFilePath.Trim.Length = 0 _
                Or Not IO.Directory.Exists(gobjGlobalData.CurrentConfiguration.AutomatedReportsPDFFilePath) Then
                strReturnExportRootFolderPath = My.Application.Info.DirectoryPath & "\PDF\"
            Else
                strReturnExportRootFolderPath = gobjGlobalData.CurrentConfiguration.AutomatedReportsPDFFilePath & "\"
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return strReturnExportRootFolderPath

    End Function

    ''' <summary>
    ''' Checks the configured export root before processing. A blank setting is accepted because
    ''' ReturnExportRootFolderPath then falls back to the application folder. A non-blank path that
    ''' does not exist adds a critical message to rlsBLLError and returns False.
    ''' </summary>
    Private Function ValidateExportRootFolderPath(ByRef rlsBLLError As List(Of clsBLLMessage)) As Boolean

        If gobjGlobalData.CurrentConfiguration.AutomatedReportsPDFFilePath.Trim.Length = 0 Then
            Return True
        End If

        Dim lblnSuccess As Boolean = True
        Dim objBLLMessage As New VALRAVAN.clsBLLMessage

        Try

            If Not IO.Directory.Exists(gobjGlobalData.CurrentConfiguration.AutomatedReportsPDFFilePath) Then
                objBLLMessage.MessageDescription = "Automated reports PDF file path in system options is invalid."
                objBLLMessage.MessageType = VALRAVAN.clsEnum.enmMessageType.Critical
                rlsBLLError.Add(objBLLMessage)
                lblnSuccess = False
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return lblnSuccess

    End Function


    ''' <summary>
    ''' Returns the subfolder below the export root. It is non-empty only for the
    ''' CompanyNamePayFrequencyPayPeriodMRUReport setting. For that setting, company "Acme",
    ''' abbreviation "ab" and start period "3" give "Acme\ab3\"; for any other setting it returns
    ''' "", so files land directly in the root.
    ''' </summary>
    Private Function ReturnExportFolderStructure(ByVal strCompanyName As String, ByVal strPayFrequencyAbbreviation As String) As String

        Dim strReturnExportFolderStructure As String = ""

        Try
            If gobjGlobalData.CurrentConfiguration.enmAutomatedReportsExportFolderStructure = enmAutomatedReportsExportFolderStructure.CompanyNamePayFrequencyPayPeriodMRUReport Then
                strReturnExportFolderStructure = strCompanyName & "\" & strPayFrequencyAbbreviation & cboStart.Text & "\"

            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return strReturnExportFolderStructure

    End Function

    ''' <summary>
    ''' Converts a CSV to a password-protected XLSX alongside it, using the company or employee
    ''' email password as in ProtectPDF. "x.csv" becomes "x.xlsx". rstrXLSXLocation is only assigned
    ''' when a password exists, so otherwise the caller's value is left as it was. The function
    ''' returns True unless an exception is rethrown.
    ''' </summary>
    Private Function ConvertAndProtectCSV(ByVal vblnCompanyPassword As Boolean, ByVal vstrCSVLocation As String, ByRef rstrXLSXLocation As String, ByVal vlngPK As Integer) As Boolean

        Dim lblnSuccess As Boolean = True
        Dim objCompanyRow As IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow
        Dim objEmployeeRow As IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow
        Dim objBLLCompany As New VALRAVAN.clsCompany
        Dim dtblCompany As New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        Dim objBLLEmployee As New VALRAVAN.clsEmployee
        Dim dtblEmployee As New IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable
        Dim objEmail As New VALDEVEL.Email.clsEmail

        Dim strXLSXLocation As String = ""

        Try
            ' Replace changes every ".csv" in the path, not only a trailing one.
            strXLSXLocation = vstrCSVLocation.Replace(".csv", ".xlsx")

            If vblnCompanyPassword Then
                objBLLCompany.GetCompanyRow(vlngPK, dtblCompany)
                If dtblCompany.Rows.Count > 0 Then
                    objCompanyRow = CType(dtblCompany.Rows(0), IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow)
                    If objCompanyRow.strEmailPassword <> "" Then
                        VALRAVAN.clsExport.ConvertCSVToXLSX(vstrCSVLocation, strXLSXLocation, objCompanyRow.strEmailPassword)
                        rstrXLSXLocation = strXLSXLocation
                    End If
                End If
            Else
                objBLLEmployee.GetEmployeeRow(vlngPK, dtblEmployee)
                If dtblEmployee.Rows.Count > 0 Then
                    objEmployeeRow = CType(dtblEmployee.Rows(0), IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow)
                    If objEmployeeRow.strEmailPassword <> "" Then
                        VALRAVAN.clsExport.ConvertCSVToXLSX(vstrCSVLocation, strXLSXLocation, objEmployeeRow.strEmailPassword)
                        rstrXLSXLocation = strXLSXLocation
                    End If
                End If
            End If


        Catch ex As Exception
            Throw ex
        End Try


        Return lblnSuccess

    End Function

    ''' <summary>
    ''' Writes the status text into the row's "strStatus" cell. A grid without that column makes the
    ''' Cells lookup throw, and the exception is rethrown. Otherwise it returns True.
    ''' </summary>
    Private Function UpdateDGVRStatus(ByVal vdgvR As DataGridViewRow, ByVal vstrStatus As String) As Boolean

        Dim lblnSuccess As Boolean = True

        Try
            vdgvR.Cells("strStatus").Value = vstrStatus
        Catch ex As Exception
            Throw ex
        End Try

        Return lblnSuccess

    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' The wizard is moved with argument 1 for Next and 2 for Back.
        NavigateWizard(1)
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        NavigateWizard(2)
    End Sub


    ''' <summary>
    ''' Maps the pay frequency radio buttons to the PayFrequency enum, checked in the order weekly,
    ''' 2-weekly, 4-weekly. When none of those three is checked the result is Monthly, so a value is
    ''' always returned. The matching display text goes to the optional ByRef argument.
    ''' </summary>
    Private Function DerivePayFrequency(Optional ByRef rstrPayFrequency As String = "") As Integer

        Try

            If radWeekly.Checked = True Then
                DerivePayFrequency = GalneRen.Payroll.Enums.PayFrequency.PayFrequencyWeekly
                rstrPayFrequency = "Weekly"
            ElseIf radTwoWeekly.Checked = True Then
                DerivePayFrequency = GalneRen.Payroll.Enums.PayFrequency.PayFrequency2Weekly
                rstrPayFrequency = "2-weekly"
            ElseIf radFourWeekly.Checked = True Then
                DerivePayFrequency = GalneRen.Payroll.Enums.PayFrequency.PayFrequency4Weekly
                rstrPayFrequency = "4-weekly"
            Else
                DerivePayFrequency = GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly
                rstrPayFrequency = "Monthly"
            End If

        Catch ex As Exception
            ' An exception is shown to the user rather than rethrown, and the function then
            ' returns the Integer default of 0.
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

    Private Sub btnProcessReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessReports.Click
        ' Processing itself happens in ProcessAutomatedReports, which is invoked when the button
        ' is clicked.
        ProcessAutomatedReports()
    End Sub

End Class
