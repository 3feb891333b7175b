Option Strict Off
Option Explicit On

Imports GovGateway
Imports VALRAVAN.Functions

''' <summary>
''' Real Time Information: the submissions a company owes HMRC (the EPS and the FPS), the record
''' kept of each (tblRTILog), the query of those still pending and the GovTalk envelope header.
''' </summary>
Module modRTI

    Private Const mstr_MODULE_NAME As String = "modRTI"
    Private Const mstr_STATUS_PENDING As String = "P"

    ''' <summary>
    ''' Records an RTI submission of a company for pay periods vlngStartPeriod to vlngEndPeriod: an
    ''' Employer Payment Summary, a Full Payment Submission or its end of year resubmission. The
    ''' submission waits in the RTI log as pending until it is sent and its status queried. The key
    ''' of the log row comes back in rvntRTIResult.
    ''' </summary>
    Public Function SubmitRTIDocument(ByVal venmSubmissionType As qgRTISubmissionTypeEnum, ByVal vobjCompany As CYRITO.clsCompany, ByVal vlngFKLUPayFrequency As Integer,
                                      ByVal vlngStartPeriod As Integer, ByVal vlngEndPeriod As Integer, ByVal vblnEndOfYear As Boolean, ByVal vblnFinalSubmission As Boolean,
                                      ByVal vcolEmployees As CYRITO.clsEmployees, ByRef rvntRTIResult As Object, ByVal vblnShowMessages As Boolean,
                                      ByVal vblnScheduled As Boolean, ByVal vblnTest As Boolean, Optional ByVal vblnNoDelay As Boolean = False,
                                      Optional ByVal vlngPKEmployee As Integer = -1) As Boolean
        Dim objRTILog As New CYRITO.clsRTILog
        Dim lngPKRTILog As Long

        With objRTILog
            .FKCompany = vobjCompany.PKCompany
            .FKEmployee = vlngPKEmployee
            .FKLUPayFrequency = vlngFKLUPayFrequency
            .RTIMessageType = If(venmSubmissionType = qgRTISubmissionTypeEnum.EmployerPaySummeryWithBithDate, "EPS", "FPS")
            .StartPeriod = vlngStartPeriod
            .EndPeriod = vlngEndPeriod
            .DateCreated = Now
            .Status = mstr_STATUS_PENDING
        End With

        If Not gobjCYRITO.TorteTecInsertEntity("RTILog", objRTILog, lngPKRTILog) Then Return False
        rvntRTIResult = lngPKRTILog
        If vblnShowMessages Then DisplayInformationMessage("The " & objRTILog.RTIMessageType & " has been created and is waiting to be sent.")
        Return True
    End Function

    ''' <summary>
    ''' Builds the Full Payment Submission of RTI log vlngPKRTILog from the current company's closed
    ''' pays of pay frequency vlngFKLUPayFrequency (named vstrPayFrequency) and tax period vintPeriod
    ''' (of employee vlngPKEmployee only, unless -1), links those pays to the log, and writes the
    ''' GovTalk document, its header made from the company's File by Internet credentials, as the
    ''' pending file of the XML folder, whose path comes back in rstrFileName and header data in
    ''' robjGovTalkData. False when the period has no closed pay.
    ''' </summary>
    Public Function CreateFPSFile(ByVal vlngPKRTILog As Integer, ByVal vlngFKLUPayFrequency As Integer, ByVal vstrPayFrequency As String, ByVal vintPeriod As Integer,
                                  ByVal vlngPKEmployee As Integer, ByRef robjGovTalkData As clsGovTalkData, ByRef rstrFileName As String) As Boolean
        Dim cmdPay As New ADODB.Command
        Dim rstPay As ADODB.Recordset
        Dim colItems As New List(Of Object)
        Dim objFPS As New FPS1819.IRenvelope
        Dim objEmployee As FPS1819.FullPaymentSubmissionEmployee
        Dim objEmployment As FPS1819.FullPaymentSubmissionEmployeeEmployment
        Dim objRegistration As New CYRITO.clsFBIRegistration
        Dim xdocGovTalk As MSXML2.DOMDocument30 = Nothing
        Dim xeleRoot As MSXML2.IXMLDOMElement = Nothing
        Dim xdocFile As New System.Xml.XmlDocument
        Dim xdocFPS As New System.Xml.XmlDocument
        Dim strCompanyName As String = gobjGlobalData.CurrentCompany.CompanyName
        Dim blnMonthly As Boolean = vstrPayFrequency Like "Monthly" Or vstrPayFrequency Like "Quarterly" Or vstrPayFrequency Like "Half*" Or vstrPayFrequency Like "Annual"

        SetUpConnection()
        With cmdPay
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "SELECT tblPay.lngPKPay, tblPay.dtmPayDate, tblPay.strTaxCode, tblPay.blnCumulativeTaxBasis, tblPay.dblTaxGrs, tblPay.dblCFTotalTaxablePayTD, " &
                           "tblEmployee.strNINumber, tblEmployee.strForenames, tblEmployee.strSurname, tblEmployee.dtmDOB, tblEmployee.lngGender, tblEmployee.strStaffNo, " &
                           "(SELECT SUM(tblPayTD.dblTax) FROM tblPay tblPayTD WHERE tblPayTD.lngFKEmployee = tblPay.lngFKEmployee AND tblPayTD.lngFKLUTaxYear = tblPay.lngFKLUTaxYear " &
                           "AND tblPayTD.lngFKLUPayFrequency = tblPay.lngFKLUPayFrequency AND tblPayTD.lngTaxWM <= tblPay.lngTaxWM) AS dblTaxTD " &
                           "FROM tblPay INNER JOIN tblEmployee ON tblPay.lngFKEmployee = tblEmployee.lngPKEmployee " &
                           "WHERE tblEmployee.lngFKCompany = ? AND tblPay.lngFKLUPayFrequency = ? AND tblPay.lngTaxWM = ? AND tblPay.lngPayStatus = ?"
            .Parameters.Append(.CreateParameter("lngFKCompany", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, CInt(gobjGlobalData.CurrentCompany.PKCompany)))
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequency", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngFKLUPayFrequency))
            .Parameters.Append(.CreateParameter("lngTaxWM", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vintPeriod))
            .Parameters.Append(.CreateParameter("lngPayStatus", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, GalneRen.Payroll.Enums.PayStatus.Closed))
            If vlngPKEmployee > 0 Then
                .CommandText &= " AND tblEmployee.lngPKEmployee = ?"
                .Parameters.Append(.CreateParameter("lngPKEmployee", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngPKEmployee))
            End If
        End With
        rstPay = cmdPay.Execute()

        Do While Not (rstPay.BOF Or rstPay.EOF)
            objEmployee = New FPS1819.FullPaymentSubmissionEmployee
            objEmployment = New FPS1819.FullPaymentSubmissionEmployeeEmployment
            objEmployee.EmployeeDetails = New FPS1819.FullPaymentSubmissionEmployeeEmployeeDetails With {
                .NINO = Replace(rstPay.Fields("strNINumber").Value, " ", ""),
                .Name = New FPS1819.FullPaymentSubmissionEmployeeEmployeeDetailsName With {.Fore = {CStr(rstPay.Fields("strForenames").Value)}, .Sur = rstPay.Fields("strSurname").Value},
                .BirthDate = rstPay.Fields("dtmDOB").Value,
                .Gender = If(rstPay.Fields("lngGender").Value = 1, FPS1819.FullPaymentSubmissionEmployeeEmployeeDetailsGender.F, FPS1819.FullPaymentSubmissionEmployeeEmployeeDetailsGender.M)}
            objEmployment.PayId = rstPay.Fields("strStaffNo").Value
            objEmployment.FiguresToDate = New FPS1819.FullPaymentSubmissionEmployeeEmploymentFiguresToDate With {
                .TaxablePay = CDec(rstPay.Fields("dblCFTotalTaxablePayTD").Value), .TotalTax = CDec(If(IsDBNull(rstPay.Fields("dblTaxTD").Value), 0, rstPay.Fields("dblTaxTD").Value))}
            objEmployment.Payment = New FPS1819.FullPaymentSubmissionEmployeeEmploymentPayment With {
                .PayFreq = FPSPayFrequency(vstrPayFrequency), .Item = CStr(vintPeriod),
                .ItemElementName = If(blnMonthly, FPS1819.ItemChoiceType3.MonthNo, FPS1819.ItemChoiceType3.WeekNo), .PeriodsCovered = "1",
                .TaxCode = New FPS1819.FullPaymentSubmissionEmployeeEmploymentPaymentTaxCode With {.Value = rstPay.Fields("strTaxCode").Value,
                    .BasisNonCumulativeSpecified = Not rstPay.Fields("blnCumulativeTaxBasis").Value},
                .TaxablePay = CDec(rstPay.Fields("dblTaxGrs").Value)}
            objEmployee.Employment = {objEmployment}
            colItems.Add(objEmployee)
            objFPS.IRheader = New FPS1819.IRheader With {.PeriodEnd = rstPay.Fields("dtmPayDate").Value}
            LinkPayToRTILog(rstPay.Fields("lngPKPay").Value, vlngPKRTILog)
            rstPay.MoveNext()
        Loop
        If colItems.Count = 0 Then Return False

        With objRegistration
            .SenderId = gobjGlobalData.CurrentCompany.SenderId
            .AuthenicationValue = gobjGlobalData.CurrentCompany.AuthenicationValue
            .EmailAddress = gobjGlobalData.CurrentCompany.EmailAddress
        End With
        PrepHeader(robjGovTalkData, objRegistration, GovGateway.modEnums.qgFBIType.qgFBI_RTI_FPS, CInt(gobjGlobalData.CurrentCompany.PKCompany))
        With objFPS
            .IRheader.Keys = {New FPS1819.IRheaderKey With {.Type = "TaxOfficeNumber", .Value = robjGovTalkData.TaxOfficeNumber},
                              New FPS1819.IRheaderKey With {.Type = "TaxOfficeReference", .Value = robjGovTalkData.TaxOfficeReference}}
            .IRheader.IRmark = New FPS1819.IRheaderIRmark
            .IRheader.Sender = FPS1819.IRheaderSender.Employer
            .FullPaymentSubmission = New FPS1819.FullPaymentSubmission With {
                .EmpRefs = New FPS1819.FullPaymentSubmissionEmpRefs With {.OfficeNo = robjGovTalkData.TaxOfficeNumber, .PayeRef = robjGovTalkData.TaxOfficeReference,
                                                                         .AORef = gobjGlobalData.CurrentCompany.AccountOfficeRef},
                .Items = colItems.ToArray()}
        End With

        ' The envelope header, then the Body holding the FPS.
        Call New clsGovTalkMessage().Initialise(robjGovTalkData, xeleRoot, xdocGovTalk)
        xdocFile.LoadXml(xdocGovTalk.xml)
        Using objWriter As System.Xml.XmlWriter = xdocFPS.CreateNavigator().AppendChild()
            Call New System.Xml.Serialization.XmlSerializer(GetType(FPS1819.IRenvelope)).Serialize(objWriter, objFPS)
        End Using
        xdocFile.DocumentElement.AppendChild(xdocFile.CreateElement("Body", clsGovTalkSubmission.mstr_ENVELOPE_NAMESPACE)).AppendChild(xdocFile.ImportNode(xdocFPS.DocumentElement, True))

        For Each chrInvalid As Char In "?\/:*<>|"
            strCompanyName = Replace(strCompanyName, chrInvalid, "")
        Next
        rstrFileName = My.Application.Info.DirectoryPath & "\XML\"
        If Not System.IO.Directory.Exists(rstrFileName) Then System.IO.Directory.CreateDirectory(rstrFileName)
        rstrFileName &= "Pending RTIFPS {" & vlngPKRTILog & "} " & strCompanyName & " " & gobjGlobalData.CurrentCompany.PKCompany & ".xml"
        xdocFile.Save(rstrFileName)
        Return True
    End Function

    ''' <summary>
    ''' Submits the current company's Full Payment Submission of pay frequency vlngFKLUPayFrequency
    ''' (named vstrPayFrequency) and tax period vintPeriod (of employee vlngPKEmployee only, unless
    ''' -1): logs it, builds it from the period's closed pays, sends it to HMRC through frmFBIMain,
    ''' which stores the answer on the log, and returns the outcome to show ("" when it could not be
    ''' logged); rblnAccepted is True when HMRC accepted it.
    ''' </summary>
    Public Function SubmitFPS(ByVal vlngFKLUPayFrequency As Integer, ByVal vstrPayFrequency As String, ByVal vintPeriod As Integer, ByVal vlngPKEmployee As Integer,
                              ByRef rblnAccepted As Boolean) As String
        Dim vntPKRTILog As Object = Nothing
        Dim objGovTalkData As clsGovTalkData = Nothing
        Dim xdocGovTalk As New MSXML2.DOMDocument30
        Dim strFile As String = ""
        Dim colRTILogs As New CYRITO.clsRTILogs

        rblnAccepted = False
        If Not SubmitRTIDocument(qgRTISubmissionTypeEnum.FullPaymentSubmission, gobjGlobalData.CurrentCompany, vlngFKLUPayFrequency, vintPeriod, vintPeriod,
                                 False, False, New CYRITO.clsEmployees, vntPKRTILog, False, False, gobjGlobalData.FBITest, False, vlngPKEmployee) Then Return ""
        If Not CreateFPSFile(CInt(vntPKRTILog), vlngFKLUPayFrequency, vstrPayFrequency, vintPeriod, vlngPKEmployee, objGovTalkData, strFile) Then
            StoreRTIStatus(CInt(vntPKRTILog), "F", "", "No closed pay for the period")
            Return "There is no closed pay for " & vstrPayFrequency & " period " & vintPeriod & "."
        End If

        xdocGovTalk.load(strFile)
        With New frmFBIMain
            .xdocGovTalk = xdocGovTalk
            .GovTalkData = objGovTalkData
            .PKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany)
            .CompanyName_Renamed = System.IO.Path.GetFileNameWithoutExtension(strFile).Substring(Len("Pending "))
            .PKTRILog = CInt(vntPKRTILog)
            .tmrRunSubmission.Enabled = True
            .ShowDialog()
            .Dispose()
        End With

        If gobjCYRITO.TorteTecSelectEntity("RTILog", CInt(vntPKRTILog), colRTILogs) AndAlso colRTILogs.Count > 0 Then
            With colRTILogs.Item(1)
                rblnAccepted = .Status = "S"
                If rblnAccepted Then Return "The FPS has been accepted by HMRC (correlation id " & .RTICorrelationID & ")."
                Return "The FPS has not been accepted: " & .ErrorMessage
            End With
        End If
        Return ""
    End Function

    ' The FPS pay frequency code of a pay frequency name.
    Private Function FPSPayFrequency(ByVal vstrPayFrequency As String) As FPS1819.FullPaymentSubmissionEmployeeEmploymentPaymentPayFreq
        Select Case UCase(vstrPayFrequency)
            Case "WEEKLY" : Return FPS1819.FullPaymentSubmissionEmployeeEmploymentPaymentPayFreq.W1
            Case "2-WEEKLY" : Return FPS1819.FullPaymentSubmissionEmployeeEmploymentPaymentPayFreq.W2
            Case "4-WEEKLY" : Return FPS1819.FullPaymentSubmissionEmployeeEmploymentPaymentPayFreq.W4
            Case "QUARTERLY" : Return FPS1819.FullPaymentSubmissionEmployeeEmploymentPaymentPayFreq.M3
            Case "HALF-YEARLY" : Return FPS1819.FullPaymentSubmissionEmployeeEmploymentPaymentPayFreq.M6
            Case "ANNUAL" : Return FPS1819.FullPaymentSubmissionEmployeeEmploymentPaymentPayFreq.MA
        End Select
        Return FPS1819.FullPaymentSubmissionEmployeeEmploymentPaymentPayFreq.M1
    End Function

    ' Marks pay vlngPKPay as reported in RTI log vlngPKRTILog.
    Private Sub LinkPayToRTILog(ByVal vlngPKPay As Integer, ByVal vlngPKRTILog As Integer)
        Dim cmdLink As New ADODB.Command

        With cmdLink
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            .CommandText = "UPDATE tblPay SET lngFKRTILog = ? WHERE lngPKPay = ?"
            .Parameters.Append(.CreateParameter("lngFKRTILog", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngPKRTILog))
            .Parameters.Append(.CreateParameter("lngPKPay", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vlngPKPay))
            .Execute()
        End With
    End Sub

    ''' <summary>
    ''' Stores HMRC's answer to RTI log vlngPKRTILog: its status (S accepted, F failed), correlation id
    ''' and error text, with the dates sent and answered; the employees of an accepted FPS are marked
    ''' as submitted.
    ''' </summary>
    Public Sub StoreRTIStatus(ByVal vlngPKRTILog As Integer, ByVal vstrStatus As String, ByVal vstrCorrelationID As String, ByVal vstrErrorMessage As String)
        Dim colRTILogs As New CYRITO.clsRTILogs

        If Not gobjCYRITO.TorteTecSelectEntity("RTILog", vlngPKRTILog, colRTILogs) OrElse colRTILogs.Count = 0 Then Exit Sub
        With colRTILogs.Item(1)
            .Status = vstrStatus
            .RTICorrelationID = vstrCorrelationID
            .ErrorMessage = Left(vstrErrorMessage, 250)
            .DateSubmitted = Now
            If vstrStatus = "S" Then .DateResponseReceived = Now
        End With
        gobjCYRITO.TorteTecUpdateEntity("RTILog", colRTILogs.Item(1))
        If vstrStatus = "S" And colRTILogs.Item(1).RTIMessageType = "FPS" Then gobjCYRITO.TorteTecUpdateEmployeeFPSSubmittedFlag(vlngPKRTILog)
    End Sub

    ''' <summary>
    ''' Resubmits the current employee's Full Payment Submission for the last period paid.
    ''' </summary>
    Public Function ResubmitFPS() As Boolean
        Dim colEmployees As New CYRITO.clsEmployees

        colEmployees.Add().PKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
        Return SubmitRTIDocument(qgRTISubmissionTypeEnum.EndOfYearResubmission, gobjGlobalData.CurrentCompany, CInt(gobjGlobalData.CurrentEmployee.FKLUPayFrequency),
                                 CInt(gobjGlobalData.CurrentEmployee.LastPayWM), CInt(gobjGlobalData.CurrentEmployee.LastPayWM), False, False, colEmployees, Nothing, True,
                                 False, False, False, CInt(gobjGlobalData.CurrentEmployee.PKEmployee))
    End Function

    ' The company's end of year totals row of a tax month, or Nothing.
    Private Function EOYTotalOfMonth(ByVal vintMonth As Integer) As CYRITO.clsEOYTotal
        Dim colEOYTotals As New CYRITO.clsEOYTotals
        Dim objEOYTotal As CYRITO.clsEOYTotal

        If gobjCYRITO.TorteTecSelectEntityByFK("EOYTotal", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), colEOYTotals, "") Then
            For Each objEOYTotal In colEOYTotals.CollectionObj
                If objEOYTotal.MonthNumber = vintMonth Then Return objEOYTotal
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Whether the Employer Payment Summary of the last tax month is still owed: that month has
    ''' statutory recoveries, compensation, CIS deductions, NIC holiday or employment allowance to
    ''' report and no RTI log is linked to it. The month comes back in rlngPayPeriod.
    ''' </summary>
    Public Function SubmitEPS(ByRef rlngPayPeriod As Integer) As Boolean
        Dim objEOYTotal As CYRITO.clsEOYTotal
        Dim intMonth As Integer = ReturnTaxMonthNoFromDate(gobjGlobalData.TALMEVIKSystemDate) - 1

        If intMonth < 1 Then Return False
        objEOYTotal = EOYTotalOfMonth(intMonth)
        If objEOYTotal Is Nothing OrElse objEOYTotal.FKRTILog > 0 Then Return False
        With objEOYTotal
            If .SSPRecovery + .SMPRecovery + .SMPNIComp + .SPPRecovery + .SPPNIComp + .SAPRecovery + .SAPNIComp + .ASPPRecovery + .ASPPCompensation +
               .ShPPRecovery + .ShPPCompensation + .CISDeductions + .NICHoliday + .EmploymentAllowance = 0 Then Return False
        End With
        rlngPayPeriod = intMonth
        Return True
    End Function

    ''' <summary>
    ''' Whether the company paid no one in the last tax month and has not yet reported that month
    ''' as a period of inactivity.
    ''' </summary>
    Public Function PeriodOfInactivity() As Boolean
        Dim intMonth As Integer = ReturnTaxMonthNoFromDate(gobjGlobalData.TALMEVIKSystemDate) - 1
        Dim dtmMonthStart As Date

        If intMonth < 1 Then Return False
        dtmMonthStart = GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart.AddMonths(intMonth - 1)
        Return EOYTotalOfMonth(intMonth) Is Nothing And gobjGlobalData.CurrentCompany.LastDateOfReportedInactivity < dtmMonthStart
    End Function

    ''' <summary>
    ''' The RTI submissions of all companies still pending; their number is returned, and listed
    ''' when there are any.
    ''' </summary>
    Public Function QuerySubmisssionStatusForAllCompanies() As Integer
        Dim rstRTILog As ADODB.Recordset = Nothing
        Dim intPending As Integer
        Dim strList As String = ""

        If gobjCYRITO.TorteTecSelectRTILogByStatus(mstr_STATUS_PENDING, rstRTILog) Then
            Do While Not (rstRTILog.BOF Or rstRTILog.EOF)
                intPending += 1
                strList &= vbCrLf & rstRTILog.Fields("strRTIMessageType").Value & " " & rstRTILog.Fields("lngPKRTILog").Value & " (" & rstRTILog.Fields("dtmDateCreated").Value & ")"
                rstRTILog.MoveNext()
            Loop
        End If
        If intPending > 0 Then DisplayInformationMessage("RTI submissions still pending:" & strList)
        Return intPending
    End Function

    ''' <summary>
    ''' Fills the GovTalk envelope header of a submission: the document class of its type, the
    ''' sender's credentials from the registration, the company's tax office and reference, the
    ''' product and version, and whether it goes to HMRC's test service.
    ''' </summary>
    Public Sub PrepHeader(ByRef robjGovTalkData As clsGovTalkData, ByVal vobjRegistration As CYRITO.clsFBIRegistration, ByVal venmFBIType As GovGateway.modEnums.qgFBIType, ByVal vintPKCompany As Integer)
        Dim colCompanys As New CYRITO.clsCompanys
        Dim strTaxRef As String = ""

        If gobjCYRITO.TorteTecSelectEntity("Company", vintPKCompany, colCompanys) AndAlso colCompanys.Count > 0 Then strTaxRef = colCompanys.Item(1).TaxRef

        If robjGovTalkData Is Nothing Then robjGovTalkData = New clsGovTalkData
        With robjGovTalkData
            .EnvelopeVersion = "2.0"
            Select Case venmFBIType
                Case GovGateway.modEnums.qgFBIType.qgFBI_RTI_FPS : .MessageClass = "HMRC-PAYE-RTI-FPS"
                Case GovGateway.modEnums.qgFBIType.qgFBI_RTI_EPS : .MessageClass = "HMRC-PAYE-RTI-EPS"
                Case GovGateway.modEnums.qgFBIType.qgFBI_RTI_EAS : .MessageClass = "HMRC-PAYE-RTI-EAS"
                Case GovGateway.modEnums.qgFBIType.qgFBI_RTI_NVR : .MessageClass = "HMRC-PAYE-RTI-NVR"
                Case GovGateway.modEnums.qgFBIType.qgFBI_RTI_EYU : .MessageClass = "HMRC-PAYE-RTI-EYU"
                Case Else : .MessageClass = "HMRC-PAYE-" & Replace(venmFBIType.ToString(), "qgFBI", "")
            End Select
            .MessageQualifier = 0
            .MessageFunction = 4
            .Transformation = 0
            .GatewayTest = If(gobjGlobalData.FBITest, 1, 0)
            .FBIType = venmFBIType
            .AuthSenderId = vobjRegistration.SenderId
            .AuthMethod = 1
            .AuthRole = 0
            .AuthValue = vobjRegistration.AuthenicationValue
            .EmailAddress = vobjRegistration.EmailAddress
            .TaxOfficeNumber = Split(strTaxRef & "/", "/")(0).Trim()
            .TaxOfficeReference = Split(strTaxRef & "/", "/")(1).Trim()
            .Organisation = "HMRC"
            .ChannelURI = vobjRegistration.AgentID
            .ChannelProduct = My.Application.Info.ProductName
            .ChannelVersion = My.Application.Info.Version.ToString()
            .TimeStamp = Format(Now, "yyyy-MM-ddTHH:mm:ss")
        End With
    End Sub

End Module
