Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' The report runner. A menu item fills a clsReportValues (which report, company, employee,
''' periods, grouping, preview, print or PDF export) and hands it to InitReport; the reports of the
''' report library go through RunReportDll with a DataSet. Both look the report up in the Report
''' table (its query and report file), fetch its data with the selection of the run and hand it to
''' the report engine: Crystal, or the report viewer for SSRS reports, or BriteLix for the HMRC
''' remittance.
''' </summary>
Module modReports

    Private Const mstr_MODULE_NAME As String = "modReports"

    ''' <summary>The data of the last report query built with BuildRecordset.</summary>
    Public mrstReportData As ADODB.Recordset

#Region "Report numbers"

    ' The report numbers (Report.ReportNumber) that the menus name. Where the program does not name
    ' a report's number elsewhere, the entry takes a number from 901 up, which the Report table
    ' of an installation must hold for that report.

    Public Enum qgReportsEnum
        qgrepStatPaySummary = 901
        qgEOYSummaryReports = 902
        qgrepEYUTotals = 903
        qgrepIrregularPaymentSummary = 904
        qgrepAutoEnrolmentStaging = 905
        qgrepAutoEnrolmentEmployeeAssessment = 203
        qgrepGeneralNoticeLetter1 = 906
        qgrepLetter1Postponement = 907
        qgerpLetter216thBirthday = 908
        qgrepLetter1NonPostponement = 909
        qgrepLetter2NonPostponement = 910
        qgrepLetter3NonPostponement = 911
        qgrepAELetter4 = 912
        qgrepEOYValidation = 943
    End Enum

    Public Enum ENUMReports
        PaySpreadSheet = 1
        P11ComboExport = 12
        PayslipsSummary = 64
        PensionSummary = 86
        NewEmployees = 99
        EmployeeCostSpreadsheet = 913
        JobCostingChecking = 914
        PensionContributions = 915
        ReportBacsAuthorisation = 916
        DepartmentalCostings = 917
        DepartmentalCostingSummary = 918
        DepartmentalCostingTotals = 919
        DetailedHolidayCredits = 920
        EmployeeAddressList = 921
        EmployeeCostReport = 922
        EmployeeDetailList = 923
        HolidayCreditsSummary = 924
        PayslipsSummary0 = 925
        UserDefined = 926
    End Enum

    Public Enum eReports
        eqP60PSeal = 162
        eqPendingFBI = 927
        eqRejectedFBI = 928
        eqAcknowledgementsMulticompany = 929
        eqAcceptedFBIsMulticompany = 930
        eqTransmissionFailures = 931
        eqP6sEnabled = 932
        eqP45sFailedDueToWrongData = 933
        eqImportedSL2SSP = 934
        eqYTDUnpaid = 935
        eqYTDCD222Unpaid = 936
    End Enum

    Public Enum qgReportId
        qg_RTIFullPaymentSubmissionsFPS = 191
        qg_RTIEmployerPaymentSubmissionsEPS = 192
        qg_DEOExport = 937
        qg_LLAndTCDateCheck = 938
        qg_QuarterlyTaxBill = 939
    End Enum

    Public Enum enmReportID
        rpt133Payroll_NICategory = 133
        rpt218Payroll_Spreadsheet = 218
    End Enum

    Public Enum SelnoTorEnumReportList1819
        RTISelfDeclareStatus = 940
        RTIFPSSubmissionDetail = 941
    End Enum

    ''' <summary>How a company's documents are delivered; NotSet until the company chooses.</summary>
    Public Enum SelnoTorEnumDeliveryOptions
        NotSet = 0
    End Enum

#End Region

#Region "Running a report"

    ''' <summary>
    ''' Runs the report vobjReportValues names with the selection it holds: the values become the
    ''' current run's (gObjReportValues), the report's query is read with the conditions of its
    ''' selection codes (SelectionCode, or those BuildReportSelectionCode gives) and the data goes
    ''' to the report engine. vobjSelection is the selection made in My Activities, if any.
    ''' Returns False when the report is not set up or its data cannot be read.
    ''' </summary>
    Public Function InitReport(ByVal vobjReportValues As clsReportValues, Optional ByVal vobjSelection As Object = Nothing) As Boolean
        Dim objReport As CYRITO.clsReport = Nothing

        On Error GoTo ErrHandler

        gObjReportValues = vobjReportValues
        If vobjSelection IsNot Nothing Then
            vobjReportValues.SelectionActivity = True
            vobjReportValues.SelectionActivityObject = vobjSelection
        End If
        If vobjReportValues.SSRS Then Return InitReportSSRS(vobjReportValues, vobjSelection)

        If vobjReportValues.SelectionCode = "" Then vobjReportValues.SelectionCode = BuildReportSelectionCode()
        If Not FindReport(vobjReportValues.ReportId, objReport) Then Return False
        vobjReportValues.ReportName = objReport.ReportName

        If Not BuildRecordset(objReport.QueryName, True) Then Return False
        Return ShowReport(objReport, RecordsetToDataSet(mrstReportData, objReport.QueryName))

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = mstr_MODULE_NAME & ".InitReport"
        DisplayErrorMessage(Err)
        Return False
    End Function

    ''' <summary>
    ''' Runs an SSRS report: these read their settings from the current run's values, so they are
    ''' set before the report library runs it.
    ''' </summary>
    Public Function InitReportSSRS(ByVal vobjReportValues As clsReportValues, Optional ByVal vobjSelection As Object = Nothing) As Boolean
        Dim dstReport As New DataSet

        vobjReportValues.SSRS = True
        gObjReportValues = vobjReportValues
        Return RunReportDll(vobjReportValues.ReportId, dstReport, vobjReportValues.GlobalReport, vobjSelection)
    End Function

    ''' <summary>
    ''' Runs report vintReportID of the report library. The data comes in rdstReport when the
    ''' caller has built it; an empty DataSet is filled from the report's query with the selection
    ''' of the current run and handed back to the caller. The HMRC remittance goes to BriteLix.
    ''' </summary>
    Public Function RunReportDll(ByVal vintReportID As Integer, ByRef rdstReport As DataSet, Optional ByVal vblnGlobalReport As Boolean = False, Optional ByVal vobjSelection As Object = Nothing) As Boolean
        Dim objReport As CYRITO.clsReport = Nothing

        On Error GoTo ErrHandler

        If vintReportID = GalneRen.Reports.Enums.ReportID.HMRCRemittance Then Return RunHMRCRemittanceReport()

        If gObjReportValues Is Nothing Then gObjReportValues = New clsReportValues
        gObjReportValues.ReportId = vintReportID
        gObjReportValues.GlobalReport = vblnGlobalReport
        If vobjSelection IsNot Nothing AndAlso Not TypeOf vobjSelection Is String Then
            gObjReportValues.SelectionActivity = True
            gObjReportValues.SelectionActivityObject = vobjSelection
        End If

        If gObjReportValues.SelectionCode = "" Then gObjReportValues.SelectionCode = BuildReportSelectionCode()
        If Not FindReport(vintReportID, objReport) Then Return False
        gObjReportValues.ReportName = objReport.ReportName

        If rdstReport Is Nothing Then rdstReport = New DataSet
        If rdstReport.Tables.Count = 0 Then
            If Not BuildRecordset(objReport.QueryName, Not vblnGlobalReport) Then Return False
            rdstReport = RecordsetToDataSet(mrstReportData, objReport.QueryName)
        End If
        Return ShowReport(objReport, rdstReport)

ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = mstr_MODULE_NAME & ".RunReportDll"
        DisplayErrorMessage(Err)
        Return False
    End Function

    ''' <summary>
    ''' Runs a report for the employee chosen in the tree (the employee pop-up menu): the current
    ''' company and employee.
    ''' </summary>
    Public Function OutputEmployeeReport(ByVal vintReportID As Integer) As Boolean
        Dim objReportValues As New clsReportValues

        With objReportValues
            .ReportId = vintReportID
            .CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            .EmployeeId = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
            .IncLeavers = True
            ' The P60 run chooses between Crystal and SSRS on the shared values before this call.
            If gObjReportValues IsNot Nothing Then .SSRS = gObjReportValues.SSRS
        End With
        Return InitReport(objReportValues, Nothing)
    End Function

    ''' <summary>
    ''' Reads query vstrQueryName into mrstReportData, with the conditions of the selection codes
    ''' of the current run when vblnApplySelection is set.
    ''' </summary>
    Public Function BuildRecordset(ByVal vstrQueryName As String, Optional ByVal vblnApplySelection As Boolean = True) As Boolean
        Dim strSQL As String
        Dim strWhere As String = ""
        Dim strGroup As String = ""

        strSQL = GetSQL(vstrQueryName, mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)
        If strSQL = "" Then strSQL = "SELECT * FROM " & vstrQueryName
        If vblnApplySelection Then
            RemoveSQLClause(strGroup, strSQL, "GROUP BY")
            For Each strCode As String In Split(gObjReportValues.SelectionCode, ",")
                If Trim(strCode) <> "" Then BuildWhereSQL(strWhere, Trim(strCode), strSQL)
            Next
        End If

        mrstReportData = New ADODB.Recordset
        Return gobjCYRITO.TorteTecSelectRecordset(strSQL & strWhere & strGroup, mrstReportData, ADODB.LockTypeEnum.adLockReadOnly)
    End Function

    ''' <summary>
    ''' The selection codes (see BuildWhereSQL) that the values of the current run call for, comma
    ''' separated: the employee or company, the tax year and periods, the pay frequency and, when
    ''' grouping levels are chosen, 09.
    ''' </summary>
    Public Function BuildReportSelectionCode() As String
        Dim colCodes As New List(Of String)

        With gObjReportValues
            If .EmployeeId > 0 Then colCodes.Add("01")
            If .CompanyId > 0 And Not .MultiCompany Then colCodes.Add("02")
            If .TaxPeriodStart > 0 Then
                colCodes.Add("18")
                colCodes.Add("03")
            End If
            If .PayFrequency <> "" Then colCodes.Add("06")
            If .GroupByLvl1 <> "" Or .GroupByLvl2 <> "" Or .GroupByLvl3 <> "" Then colCodes.Add("09")
        End With
        Return String.Join(",", colCodes)
    End Function

    ''' <summary>Returns in rstrReportName the name of report vintReportID; False when it is not set up.</summary>
    Public Function GetReportName(ByVal vintReportID As Integer, ByRef rstrReportName As String) As Boolean
        Dim objReport As CYRITO.clsReport = Nothing

        rstrReportName = ""
        If Not FindReport(vintReportID, objReport, False) Then Return False
        rstrReportName = objReport.ReportName
        Return True
    End Function

    ''' <summary>The text of a report category, as the report lists show it.</summary>
    Public Function GetReportCategoryFromEnum(ByVal venmCategory As modEnums.qgReportCategoryEnum) As String
        Select Case venmCategory
            Case modEnums.qgReportCategoryEnum.qgReportCategoryEmployee : Return "Employee"
            Case modEnums.qgReportCategoryEnum.qgReportCategoryCompany : Return "Company"
            Case modEnums.qgReportCategoryEnum.qgReportCategoryPension : Return "Pension"
            Case modEnums.qgReportCategoryEnum.qgReportCategoryCustom : Return "Custom"
            Case modEnums.qgReportCategoryEnum.qgReportCategoryUserDefined : Return "User Defined"
        End Select
        Return ""
    End Function

#End Region

#Region "HMRC remittance and year end"

    ''' <summary>
    ''' The HMRC remittance (P32) of the current company, run by BriteLix: it asks for the tax
    ''' months and shows the report.
    ''' </summary>
    Public Function RunHMRCRemittanceReport() As Boolean
        Dim objRemittance As New BriteLix.clsMain
        Return objRemittance.RunReportHMRCRemittance(HMRCRemittanceSelection())
    End Function

    ''' <summary>
    ''' Runs the HMRC remittance (P32) of the current company: shown for the user to choose the
    ''' months, or, when vblnSilent is set, exported for the current tax month without a question.
    ''' </summary>
    Public Function RunP32ReportWithSilentOption(ByVal vblnSilent As Boolean) As Boolean
        Dim objRemittance As New BriteLix.clsMain
        Dim objSelection As GalneRen.Payroll.clsSelectionIRRemittance
        Dim lsMessages As New List(Of VALRAVAN.clsBLLMessage)

        If Not vblnSilent Then Return RunHMRCRemittanceReport()
        objSelection = HMRCRemittanceSelection()
        objSelection.strExportPath = My.Application.Info.DirectoryPath & "\"
        objSelection.strExportFileName = "P32 " & objSelection.intFKCompany & ".pdf"
        Return objRemittance.RunSilentReport(GalneRen.Reports.Enums.ReportAction.Export, objSelection, New System.Drawing.Printing.PrinterSettings, lsMessages)
    End Function

    ''' <summary>The payment remittance advice for HMRC (PAYIR) of the current company.</summary>
    Public Sub RemittanceAdvicePAYIR()
        Dim objReportValues As New clsReportValues

        With objReportValues
            .ReportId = 82
            .CompanyId = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            .TaxPeriodStart = ReturnTaxMonthNoFromDate(gobjGlobalData.TALMEVIKSystemDate)
            .TaxPeriodEnd = .TaxPeriodStart
            .PrintPreview = True
        End With
        InitReport(objReportValues, Nothing)
    End Sub

    ''' <summary>The end of year declarations (P35) of one company, or of all when vblnLimitToSingleCompany is False.</summary>
    Public Sub PrintP35Report(ByVal vintPKCompany As Integer, ByVal vblnLimitToSingleCompany As Boolean)
        Dim objReportValues As New clsReportValues

        With objReportValues
            .ReportId = 32
            .CompanyId = vintPKCompany
            .MultiCompany = Not vblnLimitToSingleCompany
            .GlobalReport = Not vblnLimitToSingleCompany
            .PrintPreview = True
        End With
        InitReport(objReportValues, Nothing)
    End Sub

    ''' <summary>
    ''' The anomaly report of an import (report 50): vobjReportValues carries the batch and the
    ''' selection code of the import's anomaly rows; vfrmImport is the screen that ran the import.
    ''' </summary>
    Public Function RunImportAnomalyReport(ByVal vfrmImport As System.Windows.Forms.Form, ByVal vobjReportValues As clsReportValues) As Boolean
        vobjReportValues.ReportId = 50
        vobjReportValues.PrintPreview = True
        Return InitReport(vobjReportValues, Nothing)
    End Function

    ''' <summary>
    ''' True when the HMRC remittance (P32) of the current company has not been run for the last
    ''' completed tax month, whose end of year total row carries the run flag.
    ''' </summary>
    Public Function RunP32Report() As Boolean
        Dim colEOYTotals As New CYRITO.clsEOYTotals
        Dim intLastMonth As Integer = ReturnTaxMonthNoFromDate(gobjGlobalData.TALMEVIKSystemDate) - 1
        Dim i As Integer

        If intLastMonth < 1 Then Return False
        If gobjCYRITO.TorteTecSelectEntityByFK("EOYTotal", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), colEOYTotals) Then
            For i = 1 To colEOYTotals.Count
                If colEOYTotals.Item(i).MonthNumber = intLastMonth Then Return Not colEOYTotals.Item(i).P32ReportRun
            Next i
        End If
        Return False
    End Function

    ''' <summary>
    ''' Fills the EPS payroll status report table (report 193) afresh: one row for each company,
    ''' with the current tax month and the statutory recoveries, compensation, CIS deductions and
    ''' NIC holiday of its end of year totals up to that month.
    ''' </summary>
    Public Function BuildReportEPSPayrollStatus() As Boolean
        Dim objReportEPSPayrollStatus As New VALRAVAN.clsReportEPSPayrollStatus
        Dim objRow As IXVENOR.Lists.Table.ReportEPSPayrollStatus
        Dim colCompanies As New CYRITO.clsCompanys
        Dim colEOYTotals As CYRITO.clsEOYTotals
        Dim lsMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim intMonth As Integer = ReturnTaxMonthNoFromDate(gobjGlobalData.TALMEVIKSystemDate)
        Dim intPK As Integer
        Dim i, j As Integer

        If Not objReportEPSPayrollStatus.DeleteReportEPSPayrollStatusRows() Then Return False
        If Not SelectCompanyRecords(colCompanies) Then Return False
        For i = 1 To colCompanies.Count
            objRow = New IXVENOR.Lists.Table.ReportEPSPayrollStatus
            With objRow
                .lngFKCompany = CInt(colCompanies.Item(i).PKCompany)
                .lngFKUser = CInt(gobjGlobalData.CurrentUser.PKUser)
                .strCompanyName = colCompanies.Item(i).CompanyName
                .strClientNumber = colCompanies.Item(i).ClientNumber
                .lngMonth = intMonth
                colEOYTotals = New CYRITO.clsEOYTotals
                If gobjCYRITO.TorteTecSelectEntityByFK("EOYTotal", "Company", .lngFKCompany, colEOYTotals) Then
                    For j = 1 To colEOYTotals.Count
                        With colEOYTotals.Item(j)
                            If .MonthNumber <= intMonth Then
                                objRow.dblSSPRecoveryYTD += .SSPRecovery
                                objRow.dblSMPRecoveryYTD += .SMPRecovery
                                objRow.dblSMPCompYTD += .SMPNIComp
                                objRow.dblOSPPRecoveryYTD += .OSPPRecovery
                                objRow.dblOSPPCompYTD += .OSPPCompensation
                                objRow.dblASPPRecoveryYTD += .ASPPRecovery
                                objRow.dblASPPCompYTD += .ASPPCompensation
                                objRow.dblSAPRecoveryYTD += .SAPRecovery
                                objRow.dblSAPCompYTD += .SAPNIComp
                                objRow.dblSHPPRecoveryYTD += .ShPPRecovery
                                objRow.dblSHPPCompYTD += .ShPPCompensation
                                objRow.dblCISDeductionsYTD += .CISDeductions
                                objRow.dblNICHolidayYTD += .NICHoliday
                            End If
                        End With
                    Next j
                End If
            End With
            If Not objReportEPSPayrollStatus.InsertRow(objRow, intPK, lsMessages) Then Return False
        Next i
        Return True
    End Function

    Private Function HMRCRemittanceSelection() As GalneRen.Payroll.clsSelectionIRRemittance
        Dim objSelection As New GalneRen.Payroll.clsSelectionIRRemittance

        With objSelection
            .intFKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            .strCompanyPKs = CStr(.intFKCompany)
            .enmPayFrequency = GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly
            .intStartPayPeriod = ReturnTaxMonthNoFromDate(gobjGlobalData.TALMEVIKSystemDate)
            .intEndPayPeriod = .intStartPayPeriod
            .intReportID = GalneRen.Reports.Enums.ReportID.HMRCRemittance
            .intFKUser = CInt(gobjGlobalData.CurrentUser.PKUser)
        End With
        Return objSelection
    End Function

#End Region

#Region "End of year totals and validation"

    ''' <summary>The statutory pay recoveries BuildStatPaymentsRS read: one row for each pay date.</summary>
    Public mrstStatPayments As ADODB.Recordset

    ' The tax months BuildStatPaymentsRS read; BuildColEOYTotals sets their totals afresh.
    Private mintStatMonthStart As Integer
    Private mintStatMonthEnd As Integer

    ' The recovery columns of the statutory payments query, in the order BuildColEOYTotals stores them.
    Private ReadOnly mstrRecoveryFields() As String = {"SumOfdblSMPReclaim", "SumOfdblOSPPReclaim", "SumOfdblSAPReclaim", "SumOfdblSharedPLReclaim"}

    ''' <summary>
    ''' Reads into mrstStatPayments the statutory maternity, paternity, adoption and shared parental
    ''' pay recovered on company vlngPKCompany's closed pays of the tax months TaxPeriodStart to
    ''' TaxPeriodEnd of the tax year of vobjReportValues, summed for each pay date; the caller of the
    ''' year end totals screen (vblnEOYTotalForm) reads the same figures. Call SetUpConnection first.
    ''' </summary>
    Public Function BuildStatPaymentsRS(ByVal vobjReportValues As clsReportValues, ByVal vblnEOYTotalForm As Boolean, ByVal vlngPKCompany As Integer) As Boolean
        Dim cmdStatPayments As New ADODB.Command
        Dim dtmYearStart As New Date(vobjReportValues.TaxYear, 4, 6)

        mintStatMonthStart = vobjReportValues.TaxPeriodStart
        mintStatMonthEnd = vobjReportValues.TaxPeriodEnd
        With cmdStatPayments
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "SELECT tblPay.dtmPayDate, SUM(tblPay.dblSMPReclaim) AS SumOfdblSMPReclaim, SUM(tblPay.dblOSPPReclaim) AS SumOfdblOSPPReclaim, " &
                           "SUM(tblPay.dblSAPReclaim) AS SumOfdblSAPReclaim, SUM(tblPay.dblSharedPLReclaim) AS SumOfdblSharedPLReclaim " &
                           "FROM tblPay INNER JOIN tblEmployee ON tblPay.lngFKEmployee = tblEmployee.lngPKEmployee " &
                           "WHERE tblEmployee.lngFKCompany = ? AND tblPay.lngPayStatus = ? AND tblPay.dtmPayDate >= ? AND tblPay.dtmPayDate < ? " &
                           "GROUP BY tblPay.dtmPayDate"
            .Parameters.Append(.CreateParameter("lngFKCompany", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngPKCompany))
            .Parameters.Append(.CreateParameter("lngPayStatus", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, GalneRen.Payroll.Enums.PayStatus.Closed))
            .Parameters.Append(.CreateParameter("dtmFrom", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, dtmYearStart.AddMonths(mintStatMonthStart - 1)))
            .Parameters.Append(.CreateParameter("dtmTo", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, dtmYearStart.AddMonths(mintStatMonthEnd)))
        End With
        mrstStatPayments = cmdStatPayments.Execute()
        Return mrstStatPayments IsNot Nothing
    End Function

    ''' <summary>
    ''' Fills rcolEOYTotals with company vlngPKCompany's end of year totals, one for each tax month,
    ''' and sets the SMP, OSPP, SAP and ShPP recoveries of the months BuildStatPaymentsRS read to the
    ''' recoveries of those months' pays, rounded up to the penny as the HMRC remittance rounds them
    ''' (a month with neither pays nor a totals row gets none); a month whose figures are set is no
    ''' longer linked to an RTI submission.
    ''' </summary>
    Public Function BuildColEOYTotals(ByRef rcolEOYTotals As CYRITO.clsEOYTotals, ByVal vlngPKCompany As Integer) As Boolean
        Dim dblRecovery(12, 3) As Double
        Dim objEOYTotal As CYRITO.clsEOYTotal
        Dim intMonth, intField As Integer
        Dim blnAny As Boolean

        Do While Not (mrstStatPayments.BOF Or mrstStatPayments.EOF)
            intMonth = ReturnTaxMonthNoFromDate(mrstStatPayments.Fields("dtmPayDate").Value)
            For intField = 0 To 3
                If Not IsDBNull(mrstStatPayments.Fields(mstrRecoveryFields(intField)).Value) Then dblRecovery(intMonth, intField) += mrstStatPayments.Fields(mstrRecoveryFields(intField)).Value
            Next intField
            mrstStatPayments.MoveNext()
        Loop

        rcolEOYTotals = New CYRITO.clsEOYTotals
        gobjCYRITO.TorteTecSelectEntityByFK("EOYTotal", "Company", vlngPKCompany, rcolEOYTotals, "")
        For intMonth = mintStatMonthStart To mintStatMonthEnd
            objEOYTotal = Nothing
            For Each objMonth As CYRITO.clsEOYTotal In rcolEOYTotals.CollectionObj
                If objMonth.MonthNumber = intMonth Then objEOYTotal = objMonth
            Next
            blnAny = False
            For intField = 0 To 3
                dblRecovery(intMonth, intField) = Math.Ceiling(dblRecovery(intMonth, intField) * 100) / 100
                blnAny = blnAny Or dblRecovery(intMonth, intField) <> 0
            Next intField
            If objEOYTotal Is Nothing And blnAny Then
                objEOYTotal = rcolEOYTotals.Add()
                objEOYTotal.FKCompany = vlngPKCompany
                objEOYTotal.MonthNumber = intMonth
            End If
            If objEOYTotal IsNot Nothing Then
                With objEOYTotal
                    .SMPRecovery = dblRecovery(intMonth, 0)
                    .OSPPRecovery = dblRecovery(intMonth, 1)
                    .SAPRecovery = dblRecovery(intMonth, 2)
                    .ShPPRecovery = dblRecovery(intMonth, 3)
                    .FKRTILog = 0
                End With
            End If
        Next intMonth
        Return True
    End Function

    ''' <summary>
    ''' Saves the end of year totals of company vlngPKCompany through the business layer: a month
    ''' that has its row is updated, a new month is inserted and takes its key. False when a save fails.
    ''' </summary>
    Public Function UpdateInsertStatutoryValues(ByRef rcolEOYTotals As CYRITO.clsEOYTotals, ByVal vlngPKCompany As Integer) As Boolean
        Dim lngPKEOYTotal As Long

        UpdateInsertStatutoryValues = True
        For Each objEOYTotal As CYRITO.clsEOYTotal In rcolEOYTotals.CollectionObj
            objEOYTotal.FKCompany = vlngPKCompany
            If objEOYTotal.PKEOYTotal > 0 Then
                If Not gobjCYRITO.TorteTecUpdateEntity("EOYTotal", objEOYTotal) Then UpdateInsertStatutoryValues = False
            ElseIf gobjCYRITO.TorteTecInsertEntity("EOYTotal", objEOYTotal, lngPKEOYTotal) Then
                objEOYTotal.PKEOYTotal = lngPKEOYTotal
            Else
                UpdateInsertStatutoryValues = False
            End If
        Next
    End Function

    ''' <summary>
    ''' Checks the employees of company vlngFKCompany that TorteTecSelectEmployeesForCompany selects
    ''' with these arguments for the end of year submission: an NI number given in a wrong form and a
    ''' tax code that is not a PAYE code are each written as an EOY validation row of the company
    ''' (the company's earlier rows are removed first). Unless vblnSilent, the EOY validation report
    ''' is run, or the user told there is nothing to correct. True when nothing was found.
    ''' </summary>
    Public Function EOYValidationReport(ByVal vlngFKCompany As Integer, ByVal vblnQPayMode As Boolean, ByVal vlngPKUser As Integer,
                                        ByVal vlngWhereLevel1Field As qgDisplayLevelsEnum, ByVal vlngWhereLevel1Value As Integer,
                                        ByVal vlngWhereLevel2Field As qgDisplayLevelsEnum, ByVal vlngWhereLevel2Value As Integer,
                                        ByVal vlngWhereLevel3Field As qgDisplayLevelsEnum, ByVal vlngWhereLevel3Value As Integer,
                                        ByRef rlngPKSubmission As Long, ByVal vblnSilent As Boolean) As Boolean
        Dim colEmployeeList As New CYRITO.clsEmployeesForCompanys
        Dim colEmployees As CYRITO.clsEmployees
        Dim colValidations As New CYRITO.clsEOYValidations
        Dim colOldValidations As New CYRITO.clsEOYValidations
        Dim objReportValues As clsReportValues
        Dim strNINumber As String

        If gobjCYRITO.TorteTecSelectEntityByFK("EOYValidation", "Company", vlngFKCompany, colOldValidations, "") Then
            For Each objOld As CYRITO.clsEOYValidation In colOldValidations.CollectionObj
                gobjCYRITO.TorteTecDeleteEntity("EOYValidation", objOld)
            Next
        End If

        gobjCYRITO.TorteTecSelectEmployeesForCompany(vlngFKCompany, vblnQPayMode, colEmployeeList, vlngPKUser, CYRITO.clsQTACBL.TorteTecSortEmployeeField.qgSortStaffName, True,
                                                     CYRITO.clsQTACBL.TorteTecSearchField.qgSearchFieldNone, CYRITO.clsQTACBL.TorteTecSearchComparison.qgSearchComparisonNone, "",
                                                     vlngWhereLevel1Field, vlngWhereLevel1Value, vlngWhereLevel2Field, vlngWhereLevel2Value, vlngWhereLevel3Field, vlngWhereLevel3Value)
        For Each objListed As CYRITO.clsEmployeesForCompany In colEmployeeList.CollectionObj
            colEmployees = New CYRITO.clsEmployees
            strNINumber = ""
            If gobjCYRITO.TorteTecSelectEntity("Employee", CInt(objListed.PKEmployee), colEmployees) AndAlso colEmployees.Count > 0 Then strNINumber = Trim(colEmployees.Item(1).NINumber & "")
            If strNINumber <> "" And Not IsValidNINumber(strNINumber) Then AddEOYValidation(colValidations, vlngFKCompany, objListed, "Invalid NI number " & strNINumber)
            If Not IsValidTaxCode(objListed.CurTaxCode) Then AddEOYValidation(colValidations, vlngFKCompany, objListed, "Invalid tax code " & objListed.CurTaxCode)
        Next

        For Each objValidation As CYRITO.clsEOYValidation In colValidations.CollectionObj
            gobjCYRITO.TorteTecInsertEntity("EOYValidation", objValidation)
        Next

        If Not vblnSilent Then
            If colValidations.Count = 0 Then
                DisplayInformationMessage("No end of year validation errors were found.")
            Else
                objReportValues = New clsReportValues
                objReportValues.CompanyId = vlngFKCompany
                objReportValues.ReportId = qgReportsEnum.qgrepEOYValidation
                InitReport(objReportValues, Nothing)
            End If
        End If
        Return colValidations.Count = 0
    End Function

    Private Sub AddEOYValidation(ByVal vcolValidations As CYRITO.clsEOYValidations, ByVal vlngFKCompany As Integer, ByVal vobjEmployee As CYRITO.clsEmployeesForCompany, ByVal vstrDescription As String)
        With vcolValidations.Add()
            .FKCompany = vlngFKCompany
            .Description = vstrDescription
            .EmployeeName = Trim(vobjEmployee.Forenames & " " & vobjEmployee.Surname)
            .EmployeeStaffNo = vobjEmployee.StaffNo
            .PayPeriod = vobjEmployee.LastPayWM
        End With
    End Sub

#End Region

#Region "Report engine"

    ''' <summary>
    ''' Finds report vintReportID in the Report table. A missing report is reported to the user
    ''' unless vblnWarn is False.
    ''' </summary>
    Private Function FindReport(ByVal vintReportID As Integer, ByRef robjReport As CYRITO.clsReport, Optional ByVal vblnWarn As Boolean = True) As Boolean
        Dim colReports As New CYRITO.clsReports
        Dim i As Integer

        If SelectReportRecords(colReports) Then
            For i = 1 To colReports.Count
                If colReports.Item(i).ReportNumber = vintReportID Then
                    robjReport = colReports.Item(i)
                    Return True
                End If
            Next i
        End If
        If vblnWarn Then DisplayWarningMessage("Report " & vintReportID & " is not set up in this payroll database.")
        Return False
    End Function

    ''' <summary>The rows of a recordset as the one table of a DataSet, for the report engine.</summary>
    Public Function RecordsetToDataSet(ByVal vrstData As ADODB.Recordset, ByVal vstrTableName As String) As DataSet
        Dim dstReport As New DataSet
        Dim dtbReport As DataTable = dstReport.Tables.Add(vstrTableName)
        Dim objValues() As Object
        Dim i As Integer

        For i = 0 To vrstData.Fields.Count - 1
            dtbReport.Columns.Add(vrstData.Fields(i).Name)
        Next i
        If vrstData.BOF And vrstData.EOF Then Return dstReport
        vrstData.MoveFirst()
        Do While Not vrstData.EOF
            ReDim objValues(vrstData.Fields.Count - 1)
            For i = 0 To vrstData.Fields.Count - 1
                objValues(i) = vrstData.Fields(i).Value
            Next i
            dtbReport.Rows.Add(objValues)
            vrstData.MoveNext()
        Loop
        Return dstReport
    End Function

    ''' <summary>
    ''' Hands the data to the report's layout (Datafiles\rpt\ReportFileName) and shows, prints or
    ''' exports it as the current run asks: a PDF export when ExportPDF is set, the viewer for a
    ''' preview, otherwise the printer. Nothing is shown while the reports are hidden.
    ''' </summary>
    Private Function ShowReport(ByVal vobjReport As CYRITO.clsReport, ByVal vdstReport As DataSet) As Boolean
        Dim strPath As String = My.Application.Info.DirectoryPath & "\Datafiles\rpt\" & vobjReport.ReportFileName
        Dim objDocument As ReportDocument
        Dim objViewer As frmReportViewer

        If gObjReportValues.SSRS Then
            objViewer = New frmReportViewer
            objViewer.ShowSSRS(strPath, vdstReport)
            If Not gobjGlobalData.HideReports Then objViewer.Show()
            Return True
        End If

        objDocument = New ReportDocument
        objDocument.Load(strPath)
        objDocument.SetDataSource(vdstReport)
        If gObjReportValues.ExportPDF Then
            objDocument.ExportToDisk(ExportFormatType.PortableDocFormat, ExportFileName(vobjReport))
        ElseIf gObjReportValues.PrintPreview Or Not gObjReportValues.Export Then
            frmReportViewer.Text = vobjReport.ReportName
            frmReportViewer.crvReport.ReportSource = objDocument
            If Not gobjGlobalData.HideReports Then frmReportViewer.Show()
        Else
            objDocument.PrintToPrinter(1, False, 0, 0)
        End If
        Return True
    End Function

    Private Function ExportFileName(ByVal vobjReport As CYRITO.clsReport) As String
        Dim strFolder As String = gObjReportValues.ExportPDFPath

        If strFolder = "" Then strFolder = My.Application.Info.DirectoryPath & "\"
        If System.IO.Path.HasExtension(strFolder) Then Return strFolder
        If Right(strFolder, 1) <> "\" Then strFolder &= "\"
        Return strFolder & vobjReport.ReportName & " " & gObjReportValues.CompanyId & ".pdf"
    End Function

#End Region

End Module

''' <summary>
''' Report numbers the menus name through this list; the EYU totals and irregular payment entries
''' are also named on their own.
''' </summary>
Module qtacenumReports
    Public Const BenefitsInKindDetail As Integer = 942
    Public Const rptUpliftedAE As Integer = 221
    Public Const rptEYUTotals As Integer = modReports.qgReportsEnum.qgrepEYUTotals
    Public Const rptIrregularPayment As Integer = modReports.qgReportsEnum.qgrepIrregularPaymentSummary
End Module
