' Builds and runs SQL on the mcnnTorteTec connection to update configuration, company,
' pension-fund and employee rows, and to read unused sections and polling companies. Every method
' follows one pattern. It creates an ADODB command with the TimeDelay timeout on mcnnTorteTec,
' composes the command text or names a stored procedure, hands the command to mobjQtacDA and then
' releases its local objects. The update methods pass the row count back through their ByRef
' argument and return True only when the mobjQtacDA call returns True and at least one row
' changed. The read methods copy the returned recordset into the caller's collection, and every
' method shares one error handler that labels the error with its own name.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen

Partial Public Class clsQTACBL



    ''' <summary>
    ''' Writes one group of tblConfiguration columns, chosen by
    ''' venmConfigurationUpdateFieldDescription, from the matching properties of vobjConfiguration;
    ''' the other columns are left unchanged.
    ''' </summary>
    Public Function TorteTecUpdateConfiguration(ByRef vobjConfiguration As clsConfiguration, _
    ByVal venmConfigurationUpdateFieldDescription As enmConfigurationUpdateFields, _
                    ByRef rlngRecordsAffected As Integer) As Boolean

        ' Used only by the error handler to label errors raised inside this method.
        Const mcstrFunctionName As String = "TorteTecUpdateConfiguration"

        Dim strSQL As String = ""
        On Error GoTo ErrLabel

        Dim comTemp As ADODB.Command = New ADODB.Command
        comTemp.CommandTimeout = TimeDelay

        With comTemp
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText

            ' Each Case builds only the SET list for its group, and the UPDATE prefix is added
            ' after the Select. An enum value with no Case leaves strSQL empty, so the command
            ' text ends right after SET.
            Select Case venmConfigurationUpdateFieldDescription

                Case enmConfigurationUpdateFields.configupdateDemoEndDate
                    ' In .NET custom date formats the "/" stands for the current culture's date
                    ' separator, so the literal sent depends on the culture. The hyphen format
                    ' used for the RTI date further down is always literal.
                    strSQL = "dtmDemoEndDate = '" & vobjConfiguration.DemoEndDate.ToString("yyyy/MM/dd") & "'"

                Case enmConfigurationUpdateFields.configupdateTaxBillInProgress

                    ' Booleans are written as the bit literals 1 and 0; for example, a True
                    ' TaxBillInProgress gives "blnTaxBillInProgress = 1".
                    strSQL = "blnTaxBillInProgress = " & CStr(IIf(vobjConfiguration.TaxBillInProgress = True, "1", "0"))

                Case enmConfigurationUpdateFields.configupdateDateLastArchived
                    strSQL = "dtmDateLastArchived = '" & vobjConfiguration.DateLastArchived.ToString("yyyy/MM/dd") & "'"

                Case enmConfigurationUpdateFields.configupdateMAMUTConnectionString

                    ' Single quotes inside each text value are doubled so that the value stays one
                    ' SQL string literal; for example, O'Neil becomes 'O''Neil'. The numeric
                    ' database ID is appended without quotes.
                    strSQL = "strMAMUTIniLocation = '" & Replace(vobjConfiguration.MAMUTIniLocation, "'", "''") & "', " & _
                            "strMAMUTServerName = '" & Replace(vobjConfiguration.MAMUTServerName, "'", "''") & "', " & _
                            "strMAMUTInstanceName = '" & Replace(vobjConfiguration.MAMUTInstanceName, "'", "''") & "', " & _
                            "lngMAMUTSystemDatabaseID = " & vobjConfiguration.MAMUTSystemDatabaseID

                Case enmConfigurationUpdateFields.configupdateSageJournalPath

                    strSQL = "strSageJournalPath = '" & Replace(vobjConfiguration.SageJournalPath, "'", "''") & "'"

                Case enmConfigurationUpdateFields.configupdateUmbrellaCompany
                    strSQL = "blnUmbrellaCompany = " & CStr(IIf(vobjConfiguration.UmbrellaCompany = True, "1", "0"))

                Case enmConfigurationUpdateFields.configupdateDesktopServerAddress

                    ' All six connection settings are written together in one statement, so a
                    ' partly filled vobjConfiguration still overwrites every one of these columns.
                    strSQL = "strUserName = '" & Replace(vobjConfiguration.UserName, "'", "''") & "', " & _
                                "strPassword = '" & Replace(vobjConfiguration.Password, "'", "''") & "', " & _
                                "strDomain = '" & Replace(vobjConfiguration.Domain, "'", "''") & "', " & _
                                "strIPAddress = '" & Replace(vobjConfiguration.IPAddress, "'", "''") & "', " & _
                                "strServer = '" & Replace(vobjConfiguration.Server, "'", "''") & "', " & _
                                "lngPortNumber = " & CStr(vobjConfiguration.PortNumber)

                Case enmConfigurationUpdateFields.configupdateSuppressMessages
                    strSQL = "blnSuppressOrderMessage = " & CStr(IIf(vobjConfiguration.SuppressOrderMessage = True, "1", "0")) & _
                        ", " & "blnSuppressEOYMessage = " & CStr(IIf(vobjConfiguration.SuppressEOYMessage = True, "1", "0"))

                Case enmConfigurationUpdateFields.configupdatePayrollLiteDemo
                    strSQL = "blnPayrollLiteDemo = " & CStr(IIf(vobjConfiguration.PayrollLiteDemo = True, "1", "0"))


                Case enmConfigurationUpdateFields.configupdateSubmitters

                    ' The submission flag and the submitting user key are written together, so one
                    ' call both sets the flag and records which user the row points to.
                    strSQL = "blnSubmissionInProgress = " & CStr(IIf(vobjConfiguration.SubmissionInProgress = True, "1", "0")) & _
                                ", " & "lngFKUserOfSubmitter = " & vobjConfiguration.FKUserOfSubmitter

                Case enmConfigurationUpdateFields.configupdateCMECExportPath

                    strSQL = "strCMECExportPath = '" & Replace(vobjConfiguration.CMECExportPath, "'", "''") & "'"

                Case enmConfigurationUpdateFields.configupdateRTIQuerySubmissionsDate

                    strSQL = "dtmRTIQuerySubmissionsDate = '" & Format(vobjConfiguration.RTIQuerySubmissionsDate, "yyyy-MM-dd") & "'"

                Case enmConfigurationUpdateFields.configupdateReportTimeDelay

                    ' This group writes every remaining setting in one statement. Each fragment
                    ' except the last ends with ", " so the pieces join into one valid SET list,
                    ' and any column added here must keep that rule.
                    strSQL = "lngReportTimeDelay = " & CStr(vobjConfiguration.ReportTimeDelay) & ", "
                    strSQL = strSQL & "blnWinDefPrinter = " & CStr(IIf(vobjConfiguration.WinDefPrinter = True, "1", "0")) & ", "
                    strSQL = strSQL & "blnThreePartP45Stat = " & CStr(IIf(vobjConfiguration.ThreePartP45Stat = True, "1", "0")) & ", "
                    strSQL = strSQL & "blnNoParallelRun = " & CStr(IIf(vobjConfiguration.NoParallelRun = True, "1", "0")) & ", "
                    strSQL = strSQL & "blnCompRefInCompCbo = " & CStr(IIf(vobjConfiguration.CompRefInCompCbo = True, "1", "0")) & ", "
                    strSQL = strSQL & "blnLeaveClosed = " & CStr(IIf(vobjConfiguration.LeaveClosed = True, "1", "0")) & ", "
                    strSQL = strSQL & "blnFBINoDelay = " & CStr(IIf(vobjConfiguration.FBINoDelay = True, "1", "0")) & ", "
                    strSQL = strSQL & "blnRTICompression = " & CStr(IIf(vobjConfiguration.RTICompression = True, "1", "0")) & ", "
                    strSQL = strSQL & "blnAutoAllocateFunding = " & CStr(IIf(vobjConfiguration.AutoAllocateFunding = True, "1", "0")) & ", "
                    strSQL = strSQL & "blnAutoAdjustForStatutoryFunding = " & CStr(IIf(vobjConfiguration.AutoAdjustForStatutoryFunding = True, "1", "0")) & ", "
                    strSQL = strSQL & "blnDoNotAdjustEffectiveDates = " & CStr(IIf(vobjConfiguration.DoNotAdjustEffectiveDates = True, "1", "0")) & ", "
                    strSQL = strSQL & "blnHourlyNetCalculations = " & CStr(IIf(vobjConfiguration.HourlyNetCalculations = True, "1", "0")) & ", "
                    strSQL = strSQL & "blnPasswordEmployeePayslips = " & CStr(IIf(vobjConfiguration.PasswordEmployeePayslips = True, "1", "0")) & ", "
                    strSQL = strSQL & "blnPasswordP32Reports = " & CStr(IIf(vobjConfiguration.PasswordP32Reports = True, "1", "0")) & ", "
                    strSQL = strSQL & "strEPayslipFolderPath = '" & Replace(vobjConfiguration.EPayslipFolderPath, "'", "''") & "', "
                    strSQL = strSQL & "strPayslipEmailSubject = '" & Replace(vobjConfiguration.PayslipEmailSubject, "'", "''") & "', "
                    strSQL = strSQL & "strEP60FolderPath = '" & Replace(vobjConfiguration.EP60FolderPath, "'", "''") & "', "
                    strSQL = strSQL & "strEP60EmailSubject = '" & Replace(vobjConfiguration.EP60EmailSubject, "'", "''") & "', "
                    strSQL = strSQL & "strEP45EmailSubject = '" & Replace(vobjConfiguration.EP45EmailSubject, "'", "''") & "', "
                    strSQL = strSQL & "strP32EmailSubject = '" & Replace(vobjConfiguration.P32EmailSubject, "'", "''") & "', "
                    strSQL = strSQL & "strEP45FolderPath = '" & Replace(vobjConfiguration.EP45FolderPath, "'", "''") & "', "
                    strSQL = strSQL & "strP32FolderPath = '" & Replace(vobjConfiguration.P32FolderPath, "'", "''") & "', "
                    strSQL = strSQL & "strPdfPayslipFilePath = '" & Replace(vobjConfiguration.PdfPayslipFilePath, "'", "''") & "', "
                    strSQL = strSQL & "strAutomatedReportsPDFFilePath = '" & Replace(vobjConfiguration.AutomatedReportsPDFFilePath, "'", "''") & "', "
                    strSQL = strSQL & "blnUseBureauEmailMessage = " & CStr(IIf(vobjConfiguration.UseBureauEmailMessage = True, "1", "0")) & ", "
                    strSQL = strSQL & "strEPayslipPDFFilenameFormat = '" & Replace(vobjConfiguration.EPayslipPDFFilenameFormat, "'", "''") & "', "
                    strSQL = strSQL & "strEP45PDFFilenameFormat = '" & Replace(vobjConfiguration.EP45PDFFilenameFormat, "'", "''") & "', "
                    strSQL = strSQL & "strEP32PDFFilenameFormat = '" & Replace(vobjConfiguration.EP32PDFFilenameFormat, "'", "''") & "', "
                    strSQL = strSQL & "strEP60PDFFilenameFormat = '" & Replace(vobjConfiguration.EP60PDFFilenameFormat, "'", "''") & "', "
                    strSQL = strSQL & "strOtherReportsPDFFilenameFormat = '" & Replace(vobjConfiguration.OtherReportsPDFFilenameFormat, "'", "''") & "', "
                    strSQL = strSQL & "lngMinimumPasswordLength = " & CStr(vobjConfiguration.MinimumPasswordLength) & ", "
                    ' The enum-typed properties are written as their numeric values via CStr.
                    strSQL = strSQL & "lngenmPasswordPolicy = " & CStr(vobjConfiguration.enmPasswordPolicy) & ", "
                    strSQL = strSQL & "lngenmPasswordChangeFrequency = " & CStr(vobjConfiguration.enmPasswordChangeFrequency) & ", "
                    strSQL = strSQL & "lngenmAutomatedReportsExportFolderStructure = " & CStr(vobjConfiguration.enmAutomatedReportsExportFolderStructure) & ", "
                    strSQL = strSQL & "lngenmLockControls = " & CStr(vobjConfiguration.enmLockControls)


            End Select

            ' The statement has no WHERE clause, so it applies to every row in tblConfiguration.
            .CommandText = "UPDATE tblConfiguration SET " & strSQL

        End With

        Dim rsTemp As ADODB.Recordset = New ADODB.Recordset

        ' The affected-row count comes back through rlngRecordsAffected, which is also the
        ' caller's ByRef argument.
        TorteTecUpdateConfiguration = mobjQtacDA.QtacExecuteCommand(comTemp, rlngRecordsAffected, "")

        comTemp = Nothing
        rsTemp = Nothing

        ' A command that runs but matches no rows is still reported as False, so True means at
        ' least one row changed.
        If rlngRecordsAffected = 0 Then
            TorteTecUpdateConfiguration = False
        End If

        Exit Function

' Errors whose Source matches the application title, compared without regard to case, are
' relabelled "clsQTACBL." plus the method name. Errors from any other source keep their own
' Source. Either way the same number and description are raised again to the caller.
ErrLabel:
        With Err
                    If UCase(.Source) = UCase(My.Application.Info.Title) Then
                        .Source = "clsQTACBL." & mcstrFunctionName
                    End If
                    .Raise(.Number, .Source, .Description)
                End With
    End Function

    ''' <summary>
    ''' Sets blnHMRCPaymentQuarterly to vintHMRCPaymentQuarterly for the open companies of one
    ''' section, and returns False when no such company exists.
    ''' </summary>
    Public Function TorteTecUpdateCompanyHMRCPaymentQuarterly(ByVal vlngFKSection As Integer, _
                                                    ByVal vintHMRCPaymentQuarterly As Integer, _
                                                    ByRef rlngRecordsAffected As Integer) As Boolean

        Const mcstrFunctionName As String = "TorteTecUpdateCompanyHMRCPaymentQuarterly"

        Dim strSQL As String
        On Error GoTo ErrLabel

        Dim comTemp As ADODB.Command
        comTemp = New ADODB.Command
        comTemp.CommandTimeout = TimeDelay

        With comTemp
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText
            ' The integer goes into the SQL unquoted, and the blnClosed = 0 filter leaves closed
            ' companies in the section untouched.
            strSQL = "UPDATE tblCompany SET tblCompany.blnHMRCPaymentQuarterly = " _
                        & vintHMRCPaymentQuarterly & "  WHERE tblCompany.lngFKSection = " & _
                        vlngFKSection & " and tblCompany.blnClosed = 0 "
            .CommandText = strSQL

        End With

        Dim rsTemp As ADODB.Recordset
        rsTemp = New ADODB.Recordset

        TorteTecUpdateCompanyHMRCPaymentQuarterly = mobjQtacDA.QtacExecuteCommand(comTemp, rlngRecordsAffected, "")

        comTemp = Nothing
        rsTemp = Nothing

        If rlngRecordsAffected = 0 Then
            TorteTecUpdateCompanyHMRCPaymentQuarterly = False
        End If

        Exit Function

ErrLabel:
        With Err
                    If UCase(.Source) = UCase(My.Application.Info.Title) Then
                        .Source = "clsQTACBL." & mcstrFunctionName
                    End If
                    .Raise(.Number, .Source, .Description)
                End With
    End Function

    ''' <summary>
    ''' Sets blnSalaryExchange on every tblEmployeePensionFund row whose lngFKPensionFund equals
    ''' vlngPKPensionFund, so one call can change many employees' rows.
    ''' </summary>
    Public Function TorteTecUpdateEmpPenFundSalaryExchange(ByVal vlngPKPensionFund As Integer, _
                                            ByVal vblnSalaryExchange As Boolean, _
                                            ByRef rlngRecordsAffected As Integer) As Boolean

        Const mcstrFunctionName As String = "TorteTecUpdateEmpPenFundSalaryExchange"

        Dim strSQL As String
        On Error GoTo ErrLabel

        Dim comTemp As ADODB.Command
        comTemp = New ADODB.Command
        comTemp.CommandTimeout = TimeDelay

        With comTemp
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText

            ' Joining the Boolean into the string renders it as the text True or False inside
            ' quotes, unlike the 1/0 literals used in TorteTecUpdateConfiguration.
            strSQL = "UPDATE tblEmployeePensionFund SET tblEmployeePensionFund.blnSalaryExchange = '" _
                    & vblnSalaryExchange & "' WHERE tblEmployeePensionFund.lngFKPensionFund = " _
                    & vlngPKPensionFund
            .CommandText = strSQL

        End With

        Dim rsTemp As ADODB.Recordset
        rsTemp = New ADODB.Recordset

        TorteTecUpdateEmpPenFundSalaryExchange = mobjQtacDA.QtacExecuteCommand(comTemp, rlngRecordsAffected, "")

        comTemp = Nothing
        rsTemp = Nothing

        If rlngRecordsAffected = 0 Then
            TorteTecUpdateEmpPenFundSalaryExchange = False
        End If

        Exit Function

ErrLabel:
        With Err
                    If UCase(.Source) = UCase(My.Application.Info.Title) Then
                        .Source = "clsQTACBL." & mcstrFunctionName
                    End If
                    .Raise(.Number, .Source, .Description)
                End With
    End Function

    ''' <summary>
    ''' Writes vstrOption into strNormalHoursWorked for the employees of one company. Division,
    ''' location and department each narrow the set further, but only when a positive key is passed.
    ''' </summary>
    Public Function TorteTecUpdateNormalHoursWorked(ByVal vstrOption As String, _
                                                ByVal vlngCompanyPK As Integer, _
                                                ByVal vlngFKDepartment As Integer, _
                                                ByVal vlngFKDivision As Integer, _
                                                ByVal vlngFKLocation As Integer, _
                                                ByRef rlngRecordsAffected As Integer) As Boolean

        Const mcstrFunctionName As String = "TorteTecUpdateNormalHoursWorked"

        Dim strSQL As String

        On Error GoTo ErrLabel

        Dim comTemp As ADODB.Command = New ADODB.Command
        comTemp.CommandTimeout = TimeDelay

        With comTemp
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText
            ' Quotes in vstrOption are doubled so the value stays one string literal; here "+"
            ' joins two strings, so it acts as plain concatenation.
            strSQL = "UPDATE tblEmployee SET tblEmployee.strNormalHoursWorked = '" & Replace(vstrOption, "'", "''") + _
                         "' WHERE tblEmployee.lngFKCompany = " & vlngCompanyPK
            ' A zero or negative key means no filter on that level. For example, passing 0 for
            ' division and location and 7 for department updates the whole company's employees in
            ' department 7.
            If vlngFKDivision > 0 Then
                strSQL = strSQL & "and  tblEmployee.lngFKDivision = " & vlngFKDivision
            End If
            If vlngFKLocation > 0 Then
                strSQL = strSQL & "and  tblEmployee.lngFKLocation = " & vlngFKLocation
            End If
            If vlngFKDepartment > 0 Then
                strSQL = strSQL & "and tblEmployee.lngFKDepartment = " & vlngFKDepartment
            End If
            .CommandText = strSQL
        End With
        Dim rsTemp As ADODB.Recordset = New ADODB.Recordset
        TorteTecUpdateNormalHoursWorked = mobjQtacDA.QtacExecuteCommand(comTemp, rlngRecordsAffected, "")

        comTemp = Nothing
        rsTemp = Nothing

        If rlngRecordsAffected = 0 Then
            TorteTecUpdateNormalHoursWorked = False
        End If

        Exit Function

ErrLabel:
        With Err
                    If UCase(.Source) = UCase(My.Application.Info.Title) Then
                        .Source = "clsQTACBL." & mcstrFunctionName
                    End If
                    .Raise(.Number, .Source, .Description)
                End With
    End Function

    ''' <summary>
    ''' Returns the modifiable sections that no company uses yet, copied into rcolSections.
    ''' </summary>
    Public Function TorteTecSelectUnusuedSections(ByRef rcolSections As clsSections) As Boolean

        Const mcstrFunctionName As String = "TorteTecSelectUnusuedSections"

        Dim strSQL As String

        On Error GoTo ErrLabel

        Dim comTemp As ADODB.Command = New ADODB.Command
        comTemp.CommandTimeout = TimeDelay

        With comTemp
            .ActiveConnection = mcnnTorteTec
            .CommandType = CommandTypeEnum.adCmdText

            ' With the LEFT JOIN, a section that no company references gets a NULL lngFKSection,
            ' so the Is Null test keeps only unused sections. blnModifiable = 1 further limits
            ' them to modifiable ones.
            strSQL = "SELECT tblSection.lngPKSection, tblSection.strSection FROM tblSection LEFT JOIN tblCompany ON tblSection.lngPKSection = " & _
            "tblCompany.lngFKSection WHERE (tblCompany.lngFKSection) Is Null and blnModifiable = 1"

            .CommandText = strSQL

        End With

        Dim rsTemp As ADODB.Recordset

        rsTemp = New ADODB.Recordset
        rsTemp.LockType = LockTypeEnum.adLockReadOnly

        TorteTecSelectUnusuedSections = mobjQtacDA.QtacGetRecordset(comTemp, rsTemp, 1)

        ' The copy runs only when the query succeeded, and its own result becomes the method's
        ' result.
        If TorteTecSelectUnusuedSections = True Then
            TorteTecSelectUnusuedSections = CopyRstToCollForSection(rsTemp, rcolSections)
        End If

        comTemp = Nothing
        rsTemp = Nothing

        Exit Function

ErrLabel:
        With Err
                    If UCase(.Source) = UCase(My.Application.Info.Title) Then
                        .Source = "clsQTACBL." & mcstrFunctionName
                    End If
                    .Raise(.Number, .Source, .Description)
                End With
    End Function

    ''' <summary>
    ''' Fills rcolCompanyCollection with one "name,key" text entry per row of the
    ''' qrySelectPollingCompanies stored procedure. vblnClientCode chooses whether the client number
    ''' is used as the name.
    ''' </summary>
    Public Function TorteTecSelectPollingCompanies(ByRef rcolCompanyCollection As Collection, _
                                                ByVal vblnClientCode As Boolean) As Boolean

        Const mcstrFunctionName As String = "TorteTecSelectPollingCompanies"

        On Error GoTo ErrLabel

        Dim strCompanyName As String
        Dim comTemp As ADODB.Command
        Dim rstTemp As ADODB.Recordset

        rstTemp = New ADODB.Recordset
        ' A forward-only, read-only recordset is enough because the rows are read once, in order,
        ' and never changed.
        With rstTemp
            .CursorLocation = CursorLocationProperty
            .CursorType = CursorTypeEnum.adOpenForwardOnly
            .LockType = LockTypeEnum.adLockReadOnly
        End With

        comTemp = New ADODB.Command
        comTemp.CommandTimeout = TimeDelay

        With comTemp
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectPollingCompanies"
            .CommandType = CommandTypeEnum.adCmdStoredProc
        End With

        TorteTecSelectPollingCompanies = mobjQtacDA.QtacGetRecordset(comTemp, rstTemp, 1)

        If TorteTecSelectPollingCompanies = True Then

            ' The caller's collection is replaced only after a successful query. When the query
            ' fails, the collection passed in is left as it was.
            rcolCompanyCollection = New Collection

            With rstTemp
                ' BOF and EOF both True means no rows were returned. The method then returns
                ' False, and rcolCompanyCollection is left as a new empty collection.
                If .BOF And .EOF Then
                    TorteTecSelectPollingCompanies = False
                Else
                    .MoveFirst()
                    Do While Not .EOF

                        ' When client codes are wanted, strClientNumber is used, and
                        ' strCompanyName is the fallback for rows whose client number is empty.
                        If vblnClientCode = True Then
                            strCompanyName = .Fields("strClientNumber").Value

                            If Len(strCompanyName) = 0 Then
                                strCompanyName = .Fields("strCompanyName").Value
                            End If
                        Else
                            strCompanyName = .Fields("strCompanyName").Value
                        End If

                        ' Commas are removed from the name so that the only comma in each entry
                        ' separates the name from lngPKCompany; for example, "North, South" with
                        ' key 42 becomes "North South,42".
                        strCompanyName = Replace(strCompanyName, ",", "")
                        rcolCompanyCollection.Add(strCompanyName & "," & .Fields("lngPKCompany").Value)
                        .MoveNext()

                    Loop
                    ' Reaching this line means at least one entry was added, so the method reports
                    ' True.
                    TorteTecSelectPollingCompanies = True
                End If
            End With
        End If

        comTemp = Nothing
        rstTemp = Nothing

        Exit Function

ErrLabel:
        With Err
                    If UCase(.Source) = UCase(My.Application.Info.Title) Then
                        .Source = "clsQTACBL." & mcstrFunctionName
                    End If
                    .Raise(.Number, .Source, .Description)
                End With
    End Function

End Class
