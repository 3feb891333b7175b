' Looks up and migrates payroll data between a source and a target data layer, reached through the
' shared globals gobjQTACBLSource and gobjQTACBLTarget. It checks whether a bank sort code is
' already used, saves a registration record and reads back its key, and opens a SqlConnection. It
' also finds the first pay date for a pay frequency and copies a company's automated report rows
' into the target. GetPayDate calls ReturnPayDateFor4Weekly for 4-weekly calendars. Most functions
' use On Error GoTo handlers that re-raise the error, naming the procedure as its source when the
' source was the application title.
Partial Module modProcessing

    ''' <summary>
    ''' Returns True when no tblluBank row matches, and False when one does. On a match the caller's
    ''' robjLuBank is replaced, through ByRef, by a new object filled from the first matching row.
    ''' The caller can then show or use the bank that already holds the code.
    ''' </summary>
    Public Function IsLUBankRecordUnique(ByRef robjLuBank As CYRITO.clsLUBank) As Boolean

        'Purpose : This function checks if there exists any other LU Bank with the same Sort Code

        On Error GoTo ErrHandler

        Dim strSQL As String
        Dim objRecordset As ADODB.Recordset
        Dim blnResult As Boolean

        ' True is the default, so the valid-code branch returns True when its select call reports
        ' failure.
        IsLUBankRecordUnique = True

        strSQL = "select * from tblluBank " & _
         "where strBankSortCode = '" & robjLuBank.BankSortCode & "'"

        ' Or evaluates all three tests, and VB compares a Nothing string as equal to "", so a
        ' Nothing sort code takes this branch without error. A code such as "AB12" fails IsNumeric
        ' and also lands here.
        If robjLuBank.BankSortCode Is Nothing Or robjLuBank.BankSortCode = "" Or IsNumeric(robjLuBank.BankSortCode) = False Then

            ' In this branch a failed select leaves the result False, unlike the valid-code
            ' branch.
            IsLUBankRecordUnique = False

            ' An invalid code is treated as "no sort code", so the check searches for rows whose
            ' sort code is null instead of the code given.
            strSQL = "select * from tblluBank " & _
         "where strBankSortCode is null"

            objRecordset = New ADODB.Recordset

            If gobjQTACBLTarget.TorteTecSelectRecordset(strSQL, objRecordset, 1) = True Then

                ' BOF and EOF both True means the recordset is empty, so no other bank holds the
                ' code.
                If objRecordset.BOF = True And objRecordset.EOF = True Then

                    IsLUBankRecordUnique = True

                Else

                    objRecordset.MoveFirst()

                    ' A new object is built rather than reusing the caller's, so the caller loses
                    ' its pending values. BankSortCode is not read from the row here because the
                    ' matched row's sort code is null.
                    robjLuBank = New CYRITO.clsLUBank

                    robjLuBank.PKLUBank = objRecordset.Fields("lngPKLUBank").Value
                    robjLuBank.SortOrder = objRecordset.Fields("lngSortOrder").Value
                    robjLuBank.Modifiable = objRecordset.Fields("blnModifiable").Value
                    robjLuBank.BankName = objRecordset.Fields("strBankName").Value
                    robjLuBank.BankBranch = objRecordset.Fields("strBankBranch").Value

                    IsLUBankRecordUnique = False

                End If
            End If

        Else

            strSQL = "select * from tblluBank " & _
            "where strBankSortCode = '" & robjLuBank.BankSortCode & "'"

            objRecordset = New ADODB.Recordset

            If gobjQTACBLTarget.TorteTecSelectRecordset(strSQL, objRecordset, 1) = True Then

                If objRecordset.BOF = True And objRecordset.EOF = True Then

                    IsLUBankRecordUnique = True

                Else

                    ' Only the first matching row is used, even if several banks share the code.
                    objRecordset.MoveFirst()

                    robjLuBank = New CYRITO.clsLUBank

                    robjLuBank.PKLUBank = objRecordset.Fields("lngPKLUBank").Value
                    robjLuBank.SortOrder = objRecordset.Fields("lngSortOrder").Value
                    robjLuBank.Modifiable = objRecordset.Fields("blnModifiable").Value
                    robjLuBank.BankName = objRecordset.Fields("strBankName").Value
                    ' Unlike the null-code branch, the sort code is copied back from the matched
                    ' row.
                    robjLuBank.BankSortCode = objRecordset.Fields("strBankSortCode").Value
                    robjLuBank.BankBranch = objRecordset.Fields("strBankBranch").Value

                    IsLUBankRecordUnique = False

                End If
            Else
                ' This exits past TidyUpAndExit with the default True from the start of the
                ' function.
                Exit Function

            End If
        End If

' The recordset is closed only when it exists and its State has the adStateOpen bit set. Closing a
' recordset that never opened would raise an error.
TidyUpAndExit:
        If Not objRecordset Is Nothing Then
            If (objRecordset.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then objRecordset.Close()
        End If
        Exit Function

ErrHandler:

        Const cstrProcName As String = "modProcessing.IsLUBankRecordUnique"

        Dim lngErrNo As Long
        Dim strErrDesc As String

        ' Number and description are saved first so that they pass unchanged to Raise after Source
        ' is rewritten.
        lngErrNo = Err.Number
        strErrDesc = Err.Description

        With Err
            ' A database error whose text contains "Unclosed quotation mark" is not re-raised. The
            ' function returns whatever result was set before the error: True from the start, or
            ' False in the invalid-code branch.
            If Err.Description.Contains("Unclosed quotation mark") = True Then

                Exit Function

            End If
        End With
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = cstrProcName
            .Raise(lngErrNo, .Source, strErrDesc)
        End With
        Exit Function

    End Function

    ''' <summary>
    ''' Saves the record through the target layer, logs the outcome with the agent ID, then reads
    ''' the latest FBIRegistration back to learn its key. It returns True only when both the update
    ''' and the read-back succeed.
    ''' </summary>
    Public Function UpdateFBIRegistrationRecord(ByRef robjFBIRegistration As QTAC1718BLEOY.clsFBIRegistration) As Boolean
        'Purpose : This function saves the FBI Registration record which has been migrated
        'Inputs  : robjFBIRegistration - clsFBIRegistration object
        'Returns : True or False
        'Notes   : Using the clsQTACBL component

        On Error GoTo ErrHandler

        Dim objFBIRegistrations As QTAC1718BLEOY.clsFBIRegistrations

        UpdateFBIRegistrationRecord = gobjQTACBLTarget.TorteTecUpdateEntity("FBIRegistration", robjFBIRegistration)
        ' The log entry records the update result before the read-back can change the return
        ' value.
        WriteToFile("Update FBI Registration", UpdateFBIRegistrationRecord, "[Agent ID: " & robjFBIRegistration.AgentID & "]")

        If UpdateFBIRegistrationRecord = True Then
            ' Get latest record inserted
            objFBIRegistrations = New QTAC1718BLEOY.clsFBIRegistrations
            ' The read-back reuses the return value, so a failed select turns an earlier
            ' successful update into False.
            UpdateFBIRegistrationRecord = gobjQTACBLTarget.TorteTecSelectEntityLatest("FBIRegistration", _
             CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.gintTorteTecSelectAll, objFBIRegistrations)
            If UpdateFBIRegistrationRecord = True Then
                ' Item(1) of the "latest" selection is taken as the record just written, and its
                ' key is copied into the caller's object through ByRef.
                robjFBIRegistration.PKFBIRegistration = objFBIRegistrations.Item(1).PKFBIRegistration
                objFBIRegistrations.Clear()
            End If

            objFBIRegistrations = Nothing

        End If

TidyUpAndExit:
        Exit Function

ErrHandler:
        Const cstrProcName As String = "modProcessing.UpdateFBIRegistrationRecord"

        Dim lngErrNo As Long
        Dim strErrDesc As String

        lngErrNo = Err.Number
        strErrDesc = Err.Description

        With Err
            ' This handler compares Source with gobjGlobalData.ApplicationTitle, not
            ' My.Application.Info.Title as some other handlers here do.
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = cstrProcName
            .Raise(lngErrNo, .Source, strErrDesc)
        End With
        Exit Function

    End Function

    ''' <summary>
    ''' Builds a connection string on the given rcnn and opens it, returning True only if Open
    ''' succeeds. Any exception, including one from a Nothing rcnn or a bad server name, is caught
    ''' and reported only as False.
    ''' </summary>
    Function Connect(ByRef rcnn As SqlClient.SqlConnection, ByVal vblnUseSQLServerAuthentication As Boolean, ByVal vstrDataSource As String, ByVal vstrDatabase As String, ByVal vstrUserID As String) As Boolean

        'Purpose : This function connects to a SQL Server database
        'Inputs  : Connection object, Boolean (SQL Server Authentication), Data source, Database.
        'Outputs : Boolean (Connected successfully True/False)

        Dim strConnection As String = ""
        Dim strPassword As String = ""


        Connect = False

        strPassword = "<password>"

        Try
            ' An empty user ID is replaced with "sa". This matters only for SQL Server
            ' authentication, because the Windows-authentication string leaves the user ID out.
            If vstrUserID = "" Then
                vstrUserID = "sa"
            End If
            With rcnn
                If vblnUseSQLServerAuthentication Then
                    ' With SQL Server authentication the user ID and strPassword are embedded. For
                    ' example, source "SRV", database "Pay" and user "sa" give "Data
                    ' Source=SRV;Initial Catalog=Pay;User
                    ' Id=sa;Password=...;Trusted_Connection=False".
                    strConnection = "Data Source=" & vstrDataSource & ";Initial Catalog=" & vstrDatabase & ";User Id=" & vstrUserID & ";Password=" & strPassword & ";Trusted_Connection=False"
                Else
                    ' Without SQL Server authentication the current Windows identity is used, for
                    ' example "Data Source=SRV;Initial Catalog=Pay;Trusted_Connection=True".
                    strConnection = "Data Source=" & vstrDataSource & ";Initial Catalog=" & vstrDatabase & ";Trusted_Connection=True"
                End If
                .ConnectionString = strConnection
                .Open()
                Connect = True
            End With
        Catch ex As Exception
            Connect = False
        Finally

        End Try

    End Function

    Public Function ReturnCompanyPensionDetails(ByRef rstrNESTEmployerRef As String, ByRef rlngFKAEGroup As Long,
                                                ByRef rlngFKPaymentSource As Long, ByVal vlngPKCompany As Long,
                                                vlngSourcePKPensionFund As Long, ByVal vblnNest As Boolean,
                                                ByRef rblnMigrateAEGroupAndPaySource As Boolean) As Boolean

        On Error GoTo ErrHandler

        Const cstrProcName As String = "modProcessing.ReturnCompanyPensionDetails"

        Exit Function

ErrHandler:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = cstrProcName
            .Raise(.Number, .Source, .Description)
        End With
        Exit Function

    End Function

    ''' <summary>
    ''' Returns the pay date of the first period for the given pay frequency. The date comes from
    ''' the company's own calendar when a company key is given, or from the tax-year period tables
    ''' when the key is -1. When no period matches, the result stays DateNotDefined().
    ''' </summary>
    Public Function GetPayDate(ByVal vlngTargetPKCompany As Long, ByVal vlngTargetPKLUPayFrequency As Long,
                               ByVal vlngFKLUTaxYear As Integer) As Date

        'Purpose : This function returns the pay date for the specified company

        On Error GoTo ErrHandler

        Const cstrProcName As String = "modProcessing.GetPayDate"

        Dim colCompanyMonths As CYRITO.clsCompanyMonths
        Dim objCompanyMonth As CYRITO.clsCompanyMonth
        Dim colCompanyFourWeeks As CYRITO.clsCompanyFourWeeks
        Dim objCompanyFourWeek As CYRITO.clsCompanyFourWeek
        Dim colCompanyTwoWeeks As CYRITO.clsCompanyTwoWeeks
        Dim objCompanyTwoWeek As CYRITO.clsCompanyTwoWeek
        Dim colCompanyWeeks As CYRITO.clsCompanyWeeks
        Dim objCompanyWeek As CYRITO.clsCompanyWeek
        Dim blnOK As Boolean
        Dim intPeriodNumber As Integer
        Dim strPayFrequency As String = ""
        Dim colPeriodMonths As CYRITO.clsPeriodMonths
        Dim objPeriodMonth As CYRITO.clsPeriodMonth
        Dim colPeriodWeeks As CYRITO.clsPeriodWeeks
        Dim objPeriodWeek As CYRITO.clsPeriodWeek
        Dim colLUPayFrequencys As CYRITO.clsLUPayFrequencys
        Dim dtmPayDate As Date

        dtmPayDate = DateNotDefined()

        'Pay frequency

        colLUPayFrequencys = New CYRITO.clsLUPayFrequencys
        ' The frequency lookup's success flag is not checked, and the first item's PayFrequency
        ' text drives every branch below.
        blnOK = gobjQTACBLTarget.TorteTecSelectEntity("LUPayFrequency", vlngTargetPKLUPayFrequency, colLUPayFrequencys)

        strPayFrequency = colLUPayFrequencys(1).PayFrequency

        ' The first period of each frequency: week 1, 2 or 4, or month 1 (Monthly), 3 (Quarterly),
        ' 6 (Half-Yearly) or 12 (Annual).
        Select Case strPayFrequency
            Case "Weekly", "Monthly"
                intPeriodNumber = 1
            Case "2-weekly"
                intPeriodNumber = 2
            Case "Quarterly"
                intPeriodNumber = 3
            Case "4-weekly"
                intPeriodNumber = 4
            Case "Half-Yearly"
                intPeriodNumber = 6
            Case "Annual"
                intPeriodNumber = 12
        End Select

        ' A company key of -1 or an empty frequency text sends the lookup to the tax-year tables.
        ' An empty text there falls to the monthly Case Else.
        If vlngTargetPKCompany <> -1 And strPayFrequency <> "" Then

            Select Case strPayFrequency
                Case "Weekly"

                    'get company pay period
                    colCompanyWeeks = New CYRITO.clsCompanyWeeks
                    blnOK = gobjQTACBLTarget.TorteTecSelectCompanyWeeksForCompany(vlngTargetPKCompany, colCompanyWeeks)
                    If blnOK = True Then
                        ' The first week numbered 1 wins, and the loop stops there.
                        For Each objCompanyWeek In colCompanyWeeks.CollectionObj
                            If objCompanyWeek.WeekNumber = intPeriodNumber Then
                                dtmPayDate = objCompanyWeek.PayDate
                                Exit For
                            End If
                        Next objCompanyWeek
                    End If

                Case "2-weekly"


                    'get company pay period
                    colCompanyTwoWeeks = New CYRITO.clsCompanyTwoWeeks
                    blnOK = gobjQTACBLTarget.TorteTecSelectCompanyTwoWeeksForCompany(vlngTargetPKCompany, colCompanyTwoWeeks)
                    If blnOK = True Then
                        For Each objCompanyTwoWeek In colCompanyTwoWeeks.CollectionObj
                            If objCompanyTwoWeek.WeekNumber = intPeriodNumber Then
                                dtmPayDate = objCompanyTwoWeek.PayDate
                                Exit For
                            End If
                        Next objCompanyTwoWeek

                        ' When week 2 has no usable date, at or before the default-value check
                        ' date, week 3 is tried next. For example, if week 2 is missing, week 3's
                        ' pay date is returned.
                        If dtmPayDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                            For Each objCompanyTwoWeek In colCompanyTwoWeeks.CollectionObj
                                If objCompanyTwoWeek.WeekNumber = intPeriodNumber + 1 Then
                                    dtmPayDate = objCompanyTwoWeek.PayDate
                                    Exit For
                                End If
                            Next objCompanyTwoWeek
                        End If
                    End If

                Case "4-weekly"


                    'get company pay period
                    colCompanyFourWeeks = New CYRITO.clsCompanyFourWeeks
                    blnOK = gobjQTACBLTarget.TorteTecSelectCompanyFourWeeksForCompany(vlngTargetPKCompany, colCompanyFourWeeks)
                    If blnOK = True Then

                        ' The 4-weekly search tries weeks 4, 5, 6 and 7 in turn and stops at the
                        ' first date after the check date. If all four miss, the result is
                        ' dtm_DEFAULT_VALUE_SETTING from the last call, not DateNotDefined().
                        dtmPayDate = ReturnPayDateFor4Weekly(intPeriodNumber, colCompanyFourWeeks)

                        If dtmPayDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                            dtmPayDate = ReturnPayDateFor4Weekly(intPeriodNumber + 1, colCompanyFourWeeks)
                            If dtmPayDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                dtmPayDate = ReturnPayDateFor4Weekly(intPeriodNumber + 2, colCompanyFourWeeks)
                                If dtmPayDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                                    dtmPayDate = ReturnPayDateFor4Weekly(intPeriodNumber + 3, colCompanyFourWeeks)
                                End If
                            End If
                        End If
                    End If

                ' This branch covers Monthly, Quarterly, Half-Yearly, Annual and any other text,
                ' matching month numbers 1, 3, 6 or 12. Unknown text matches month 0.
                Case Else

                    'get company pay period
                    colCompanyMonths = New CYRITO.clsCompanyMonths
                    blnOK = gobjQTACBLTarget.TorteTecSelectCompanyMonthsForCompany(vlngTargetPKCompany, colCompanyMonths)
                    If blnOK = True Then
                        For Each objCompanyMonth In colCompanyMonths.CollectionObj
                            If objCompanyMonth.MonthNumber = intPeriodNumber Then
                                dtmPayDate = objCompanyMonth.PayDate
                                Exit For
                            End If
                        Next objCompanyMonth
                    End If

            End Select
        Else
            Select Case strPayFrequency

                ' Without a company, all weekly frequencies read the tax year's period weeks.
                ' Unlike the company branch, there is no fallback to later weeks, so 4-weekly
                ' checks week 4 only.
                Case "Weekly", "2-weekly", "4-weekly"

                    ' Get Period Weeks
                    colPeriodWeeks = New CYRITO.clsPeriodWeeks
                    blnOK = gobjQTACBLTarget.TorteTecSelectPeriodWeeksForTaxYear(vlngFKLUTaxYear, colPeriodWeeks)
                    If blnOK = True Then
                        For Each objPeriodWeek In colPeriodWeeks.CollectionObj
                            If objPeriodWeek.WeekNumber = intPeriodNumber Then
                                dtmPayDate = objPeriodWeek.PayDate
                                Exit For
                            End If
                        Next objPeriodWeek
                    End If

                Case Else

                    ' Get Period Months
                    colPeriodMonths = New CYRITO.clsPeriodMonths
                    blnOK = gobjQTACBLTarget.TorteTecSelectPeriodMonthsForTaxYear(vlngFKLUTaxYear, colPeriodMonths)
                    If blnOK = True Then
                        For Each objPeriodMonth In colPeriodMonths.CollectionObj
                            If objPeriodMonth.MonthNumber = intPeriodNumber Then
                                dtmPayDate = objPeriodMonth.PayDate
                                Exit For
                            End If
                        Next objPeriodMonth
                    End If

            End Select
        End If

        ' The return value is set only here, so an error raised earlier leaves the function
        ' without assigning it.
        GetPayDate = dtmPayDate

' Reached only by falling through after the result is set. It drops the local references.
TidyUpAndExit:
        If Not objCompanyMonth Is Nothing Then
            objCompanyMonth = Nothing
        End If
        If Not colCompanyMonths Is Nothing Then
            colCompanyMonths = Nothing
        End If
        If Not objCompanyWeek Is Nothing Then
            objCompanyWeek = Nothing
        End If
        If Not colCompanyWeeks Is Nothing Then
            colCompanyWeeks = Nothing
        End If
        If Not objCompanyTwoWeek Is Nothing Then
            objCompanyTwoWeek = Nothing
        End If
        If Not colCompanyTwoWeeks Is Nothing Then
            colCompanyTwoWeeks = Nothing
        End If
        If Not objCompanyFourWeek Is Nothing Then
            objCompanyFourWeek = Nothing
        End If
        If Not colCompanyFourWeeks Is Nothing Then
            colCompanyFourWeeks = Nothing
        End If
        If Not colPeriodMonths Is Nothing Then
            colPeriodMonths = Nothing
        End If
        If Not objPeriodMonth Is Nothing Then
            objPeriodMonth = Nothing
        End If
        If Not colPeriodWeeks Is Nothing Then
            colPeriodWeeks = Nothing
        End If
        If Not objPeriodWeek Is Nothing Then
            objPeriodWeek = Nothing
        End If

        Exit Function

ErrHandler:

        With Err
            ' The error is re-raised with its own number and description, and Source is renamed to
            ' this procedure when it was the application title.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = cstrProcName
            .Raise(.Number, .Source, .Description)
        End With
        Exit Function

    End Function

    ''' <summary>
    ''' Scans the collection in order and returns the PayDate of the first entry whose WeekNumber
    ''' equals vlngPayWm. It returns dtm_DEFAULT_VALUE_SETTING when no entry matches, which
    ''' GetPayDate's check-date test treats as "not found".
    ''' </summary>
    Public Function ReturnPayDateFor4Weekly(ByVal vlngPayWm As Integer, ByVal colCompanyFourWeeks As CYRITO.clsCompanyFourWeeks) As Date

        'Purpose : This function returns the specified pay date for 4 weekly payroll

        On Error GoTo ErrHandler

        Const cstrProcName As String = "modProcessing.ReturnPayDateFor4Weekly"

        Dim objCompanyFourWeek As CYRITO.clsCompanyFourWeek
        Dim dtmPayDate As Date

        ' The default stays in place for an empty collection or a week number with no entry.
        dtmPayDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

        'get company pay period
        For Each objCompanyFourWeek In colCompanyFourWeeks.CollectionObj
            If objCompanyFourWeek.WeekNumber = vlngPayWm Then
                dtmPayDate = objCompanyFourWeek.PayDate
                Exit For
            End If
        Next objCompanyFourWeek

        ReturnPayDateFor4Weekly = dtmPayDate

        Exit Function

ErrHandler:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = cstrProcName
            .Raise(.Number, .Source, .Description)
        End With
        Exit Function

    End Function

    ''' <summary>
    ''' Copies every CompanyAutomatedReport row of the source company into the target company,
    ''' resolving a target payroll group for each. Rows are inserted one at a time through
    ''' modTarget. The Boolean result reports the overall outcome.
    ''' </summary>
    Public Function ProcessCompanyAutomatedReport(ByVal vlngTargetPKCompany As Integer, ByVal vlngSourcePKCompany As Integer) As Boolean

        'Purpose : This function migrates the CompanyAutomatedReport record for the Company specified.

        On Error GoTo ErrHandler

        Const cstrProcName As String = "modProcessing.ProcessCompanyAutomatedReport"

        Dim lngSourcePKPayrollGroup As Integer
        Dim intTargetPKPayrollGroup As Integer
        Dim objCompanyAutomatedReport As QTAC1718BLEOY.clsCompanyAutomatedReport
        Dim colCompanyAutomatedReports As QTAC1718BLEOY.clsCompanyAutomatedReports
        Dim blnOK As Boolean
        ' One target object is reused for every source row. Each pass overwrites it through
        ' CopySourceToTargetCompanyAutomatedReport and the assignments below before the insert.
        Dim objTargetCompanyAutomatedReport As New CYRITO.clsCompanyAutomatedReport
        Dim objTargetCompanyAutomatedReports As New CYRITO.clsCompanyAutomatedReports
        Dim blnMigrated As Boolean = False
        Dim blnInsertFailed As Boolean = False
        Dim dtblTarget As New System.Data.DataTable
        Dim objTargetMetaData As New VALRAVAN.clsMetaData
        Dim objSourceCompanyAutomatedReportDataSet As DORVAVO.Datasets.Standard.dstCompanyAutomatedReport.tblCompanyAutomatedReportDataTable
        Dim objSourceCompanyAutomatedReport As BRASAVEL.clsCompanyAutomatedReport
        Dim objTargetPayrollGroup As VALRAVAN.clsPayrollGroup
        Dim objTargetPayrollGroupDataSet As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable

        ' No source rows are read unless the target metadata provides tblCompanyAutomatedReport.
        If objTargetMetaData.GetTable(dtblTarget, "tblCompanyAutomatedReport") Then

            colCompanyAutomatedReports = New QTAC1718BLEOY.clsCompanyAutomatedReports
            blnOK = gobjQTACBLSource.TorteTecSelectEntityByFK("CompanyAutomatedReport", "Company", vlngSourcePKCompany, colCompanyAutomatedReports, "")

            ' This call's result replaces the source select's result in blnOK, and the target rows
            ' it fetches are not read later in this function.
            blnOK = gobjQTACBLTarget.TorteTecSelectEntityByFK("CompanyAutomatedReport", "Company", vlngTargetPKCompany, objTargetCompanyAutomatedReports, "")

            If colCompanyAutomatedReports.Count > 0 Then

                For Each objCompanyAutomatedReport In colCompanyAutomatedReports.CollectionObj

                    modCopyClass.CopySourceToTargetCompanyAutomatedReport(objCompanyAutomatedReport, objTargetCompanyAutomatedReport)

                    ' Lookup FKs by migrated reconciliation
                    objTargetCompanyAutomatedReport.FKCompany = vlngTargetPKCompany

                    ' lngSourcePKPayrollGroup is reset for each row, so a row whose lookup is
                    ' skipped or finds nothing uses 0.
                    lngSourcePKPayrollGroup = 0
                    intTargetPKPayrollGroup = 0
                    ' The source row is re-read for its payroll group only when
                    ' IsSourceVersionAvailable(2018, 187) holds. Otherwise the source key stays at
                    ' the 0 set just above.
                    If IsSourceVersionAvailable(2018, 187) Then
                        objSourceCompanyAutomatedReport = New BRASAVEL.clsCompanyAutomatedReport
                        objSourceCompanyAutomatedReportDataSet = New DORVAVO.Datasets.Standard.dstCompanyAutomatedReport.tblCompanyAutomatedReportDataTable
                        If objSourceCompanyAutomatedReport.GetCompanyAutomatedReportRow(objCompanyAutomatedReport.PKCompanyAutomatedReport, objSourceCompanyAutomatedReportDataSet) Then

                            ' Only the first row returned for the report key supplies the source
                            ' payroll group key.
                            lngSourcePKPayrollGroup = objSourceCompanyAutomatedReportDataSet(0).lngFKPayrollGroup

                        End If
                        objSourceCompanyAutomatedReportDataSet.Dispose()
                    End If

                    ' With the source at version (2018, 185), the source payroll group is mapped
                    ' to its target key. Otherwise the target company's "None" payroll group is
                    ' used. intTargetPKPayrollGroup stays 0 when neither
                    ' lookup sets it.
                    If IsSourceVersionAvailable(2018, 185) Then
                        ' When version (2018, 185) is available but (2018, 187) is not, the
                        ' mapping is asked to resolve a source key of 0.
                        IdentifyTargetPayrollGroupPK(lngSourcePKPayrollGroup, intTargetPKPayrollGroup, vlngTargetPKCompany)
                    Else
                        objTargetPayrollGroup = New VALRAVAN.clsPayrollGroup
                        objTargetPayrollGroupDataSet = New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
                        ' The first row of the company's "None" payroll group supplies the key. If
                        ' that lookup fails, the key stays 0.
                        If objTargetPayrollGroup.GetNoneByFKCompany(vlngTargetPKCompany, objTargetPayrollGroupDataSet) Then
                            intTargetPKPayrollGroup = objTargetPayrollGroupDataSet(0).lngPKPayrollGroup
                        End If
                    End If
                    objTargetCompanyAutomatedReport.FKPayrollGroup = intTargetPKPayrollGroup

                    ' Insert Company Automated Report
                    blnOK = modTarget.InsertCompanyAutomatedReportRecord(objTargetCompanyAutomatedReport)
                    ' A failed insert marks the whole run as failed, but the loop still goes on to
                    ' insert the remaining rows.
                    If blnOK = False Then blnInsertFailed = True

                Next

            End If

        End If

        ' This is False if any insert failed, else the result of the last insert. With no source
        ' rows it is the result of the target select, and it is False when the metadata lookup fails.
        ProcessCompanyAutomatedReport = blnOK And Not blnInsertFailed

TidyUpAndExit:

        ' The local references are released after the result has been set.
        If Not objCompanyAutomatedReport Is Nothing Then
            objCompanyAutomatedReport = Nothing
        End If
        If Not colCompanyAutomatedReports Is Nothing Then
            colCompanyAutomatedReports = Nothing
        End If
        If Not objTargetCompanyAutomatedReport Is Nothing Then
            objTargetCompanyAutomatedReport = Nothing
        End If

        Exit Function

ErrHandler:

        With Err
            ' This handler compares Source with gobjGlobalData.ApplicationTitle before renaming it
            ' to this procedure and re-raising.
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = cstrProcName
            .Raise(.Number, .Source, .Description)
        End With
        Exit Function

    End Function

End Module
