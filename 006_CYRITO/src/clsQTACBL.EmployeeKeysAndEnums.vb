' Looks up employees for a company through ADODB commands and declares the option enums shared
' across clsQTACBL. Each query method builds a Command on the class's mcnnTorteTec connection with
' the TimeDelay timeout. It then lets mobjQtacDA.QtacGetRecordset fill a read-only Recordset, and
' either copies every row into the caller's collection or reads the first lngPKEmployee, returning
' 0 when nothing matches. Every error handler re-raises the original number and description,
' stamping a clsQTACBL-prefixed Source only when Source still equals the application title. Most
' enums give several alias names to a small set of distinct values.
Imports GALNETECDA

Partial Public Class clsQTACBL

    ' Please note that all methods which are commented as ADO in this source code were  
    '   introduced prior to methods being converted to ADO.Net methods. These methods are
    '   artefacts of the conversion process and are ready for deletion when time permits.

    Private Function AppendEmployeePayFrequencyLastQueryParams(ByRef rcmdTorteTec As ADODB.Command, _
                                                               vobjEmployeePayFrequencyLast As clsEmployeePayFrequencyLast) As Boolean

        ' new 24th August 2005 to contain new parameters, created primarily for 
        ' ADO.net conversion on 7th June 2006

        On Error GoTo AppendEmployeePayFrequencyLastQueryParams_Error

        ' ADO binds Command parameters by position unless NamedParameters is set, so these two
        ' integer inputs must be appended in the order the query declares them.
        With rcmdTorteTec
            .Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                vobjEmployeePayFrequencyLast.FKEmployee))
            .Parameters.Append(.CreateParameter("lngFKLUPayFrequency:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                vobjEmployeePayFrequencyLast.FKLUPayFrequency))

        End With

        ' This is reached only if both appends succeed; any failure jumps to the handler, which
        ' re-raises, so callers never get False back.
        AppendEmployeePayFrequencyLastQueryParams = True

        Exit Function

AppendEmployeePayFrequencyLastQueryParams_Error:
        With Err
            ' Source equals the application title when the error came from this assembly without a
            ' more specific source. Only then is it replaced, so a source set deeper in the call
            ' chain survives, and the re-raise keeps the original number and description.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.AppendEmployeePayFrequencyLastQueryParams"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Fills rcolEmployeeList from the stored query qrySelectEmployeesForCompanyMainFieldsNoLeavers
    ''' for one company. When QtacGetRecordset reports failure, the result is False, the copy is
    ''' skipped and the collection is left as passed in. Otherwise the result is whatever
    ''' CopyEmployeesForCompanyRstToColl returns.
    ''' </summary>
    Public Function TorteTecSelectEmployeesForCompanyMainFieldsNoLeavers(vlngFKCompany As Integer, _
                                                                      ByRef rcolEmployeeList As clsEmployeesForCompanys) As Boolean

        On Error GoTo TorteTecSelectEmployeesForCompanyMainFieldsNoLeavers_Error

        TorteTecSelectEmployeesForCompanyMainFieldsNoLeavers = False

        Dim cmdTorteTec As ADODB.Command
        Dim rstTorteTec As ADODB.Recordset

        rstTorteTec = New ADODB.Recordset
        With rstTorteTec
            ' The cursor location comes from the class-wide property, and a keyset cursor with a
            ' read-only lock lets the copy routine move through rows it cannot change.
            .CursorLocation = Me.CursorLocationProperty
            .CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
        End With

        cmdTorteTec = New ADODB.Command

        cmdTorteTec.CommandTimeout = TimeDelay
        With cmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandText = "qrySelectEmployeesForCompanyMainFieldsNoLeavers"
            .CommandType = ADODB.CommandTypeEnum.adCmdStoredProc

            .Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, _
                                                ADODB.ParameterDirectionEnum.adParamInput, , _
                                                vlngFKCompany))
        End With

        TorteTecSelectEmployeesForCompanyMainFieldsNoLeavers = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstTorteTec, 1)

        If TorteTecSelectEmployeesForCompanyMainFieldsNoLeavers Then
            ' The display level is fixed at qgDisplayLevelNone, value 0 in qgDisplayLevelsEnum.
            TorteTecSelectEmployeesForCompanyMainFieldsNoLeavers = _
                CopyEmployeesForCompanyRstToColl(rstTorteTec, rcolEmployeeList, qgDisplayLevelsEnum.qgDisplayLevelNone)
        End If
        cmdTorteTec = Nothing
        rstTorteTec = Nothing

        Exit Function

TorteTecSelectEmployeesForCompanyMainFieldsNoLeavers_Error:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.qrySelectEmployeesForCompanyMainFieldsNoLeavers"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Returns lngPKEmployee for the employee in lngFKCompany whose staff number matches, or 0 when
    ''' none does. Both sides are left-padded with zeros, cut to their last 14 characters and
    ''' upper-cased, so leading zeros and case are ignored. For example, "45" and a stored "0045"
    ''' both become "00000000000045" and match. Characters beyond the last 14 take no part, and if
    ''' several rows match, the first row returned is used.
    ''' </summary>
    Public Function TorteTecReturnEmployeePKFromStaffNumber(strStaffNumber As String, _
                                                         lngFKCompany As Integer) As Integer

        On Error GoTo TorteTecReturnEmployeePKFromStaffNumber_Error

        Dim cmdTorteTec As ADODB.Command
        Dim rstTorteTec As ADODB.Recordset
        Dim strTorteTec As String
        Dim blnOK As Boolean

        cmdTorteTec = New ADODB.Command
        cmdTorteTec.CommandTimeout = TimeDelay
        With cmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            ' The company key is an Integer, so concatenation yields plain digits; the staff
            ' number goes through the single ? placeholder.
            strTorteTec = "SELECT lngPKEmployee FROM tblEmployee WHERE lngFKCompany = " & lngFKCompany & " AND UPPER(RIGHT('00000000000000' + tblEmployee.strStaffNo,14)) = UPPER(RIGHT('00000000000000' + ?,14))"
            .CommandText = strTorteTec
            ' Math.Max keeps the declared size at least 1 so an empty staff number still gives a
            ' valid varchar parameter, and appending "" turns a Nothing string into an empty one.
            .Parameters.Append(.CreateParameter("strStaffNo", ADODB.DataTypeEnum.adVarChar, _
                                                ADODB.ParameterDirectionEnum.adParamInput, _
                                                Math.Max(Len(strStaffNumber), 1), strStaffNumber & ""))
        End With

        rstTorteTec = New ADODB.Recordset
        With rstTorteTec
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
            blnOK = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstTorteTec, 1)
        End With

        cmdTorteTec = Nothing

        ' EOF and BOF are both true only for an empty recordset, which is reported as 0.
        If Not (rstTorteTec.EOF And rstTorteTec.BOF) Then
            rstTorteTec.MoveFirst()
            TorteTecReturnEmployeePKFromStaffNumber = rstTorteTec.Fields("lngPKEmployee").Value
        Else
            TorteTecReturnEmployeePKFromStaffNumber = 0
        End If

        rstTorteTec = Nothing

        Exit Function

TorteTecReturnEmployeePKFromStaffNumber_Error:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecReturnEmployeePKFromStaffNumber"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

    ''' <summary>
    ''' Works like the staff-number lookup but on strIRPRNumber, matched exactly with no padding or
    ''' upper-casing. An empty number or a company key below 1 returns 0 before any command is built
    ''' or the handler is armed. VB compares Nothing equal to "", so a Nothing number also returns
    ''' 0.
    ''' </summary>
    Public Function TorteTecReturnEmployeePKFromIRPRNumber(strIRPRNumber As String, _
                                                        lngFKCompany As Integer) As Integer

        If strIRPRNumber = "" Then
            TorteTecReturnEmployeePKFromIRPRNumber = 0
            Exit Function
        ElseIf lngFKCompany < 1 Then
            TorteTecReturnEmployeePKFromIRPRNumber = 0
            Exit Function
        End If

        On Error GoTo TorteTecReturnEmployeePKFromIRPRNumber_Error

        Dim cmdTorteTec As ADODB.Command
        Dim rstTorteTec As ADODB.Recordset
        Dim strTorteTec As String
        Dim blnOK As Boolean

        cmdTorteTec = New ADODB.Command
        cmdTorteTec.CommandTimeout = TimeDelay
        With cmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            strTorteTec = "SELECT lngPKEmployee FROM tblEmployee WHERE lngFKCompany = " & lngFKCompany & " AND strIRPRNumber = ?"
            .CommandText = strTorteTec
            ' Len is at least 1 here because the guard above has already returned for an empty
            ' value.
            .Parameters.Append(.CreateParameter("strIRPRNumber", ADODB.DataTypeEnum.adVarChar, _
                                                ADODB.ParameterDirectionEnum.adParamInput, _
                                                Len(strIRPRNumber), strIRPRNumber))
        End With

        rstTorteTec = New ADODB.Recordset
        With rstTorteTec
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
            blnOK = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstTorteTec, 1)
        End With

        cmdTorteTec = Nothing

        If Not (rstTorteTec.EOF And rstTorteTec.BOF) Then
            rstTorteTec.MoveFirst()
            TorteTecReturnEmployeePKFromIRPRNumber = rstTorteTec.Fields("lngPKEmployee").Value
        Else
            TorteTecReturnEmployeePKFromIRPRNumber = 0
        End If

        rstTorteTec = Nothing

        Exit Function

TorteTecReturnEmployeePKFromIRPRNumber_Error:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecReturnEmployeePKFromIRPRNumber"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

    ''' <summary>
    ''' Mirrors the payroll-ID lookup on strNINumber: an exact match within the company, and 0 for
    ''' empty input, a company key below 1, or no row.
    ''' </summary>
    Public Function TorteTecReturnEmployeePKFromNINumber(strNINumber As String, _
                                                      lngFKCompany As Integer) As Integer

        If strNINumber = "" Then
            TorteTecReturnEmployeePKFromNINumber = 0
            Exit Function
        ElseIf lngFKCompany < 1 Then
            TorteTecReturnEmployeePKFromNINumber = 0
            Exit Function
        End If

        On Error GoTo TorteTecReturnEmployeePKFromNINumber_Error

        Dim cmdTorteTec As ADODB.Command
        Dim rstTorteTec As ADODB.Recordset
        Dim strTorteTec As String
        Dim blnOK As Boolean

        cmdTorteTec = New ADODB.Command
        cmdTorteTec.CommandTimeout = TimeDelay
        With cmdTorteTec
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            strTorteTec = "SELECT lngPKEmployee FROM tblEmployee WHERE lngFKCompany = " & lngFKCompany & " AND strNINumber = ?"
            .CommandText = strTorteTec
            .Parameters.Append(.CreateParameter("strNINumber", ADODB.DataTypeEnum.adVarChar, _
                                                ADODB.ParameterDirectionEnum.adParamInput, _
                                                Len(strNINumber), strNINumber))
        End With

        rstTorteTec = New ADODB.Recordset
        With rstTorteTec
            .LockType = ADODB.LockTypeEnum.adLockReadOnly
            blnOK = mobjQtacDA.QtacGetRecordset(cmdTorteTec, rstTorteTec, 1)
        End With

        cmdTorteTec = Nothing

        If Not (rstTorteTec.EOF And rstTorteTec.BOF) Then
            rstTorteTec.MoveFirst()
            TorteTecReturnEmployeePKFromNINumber = rstTorteTec.Fields("lngPKEmployee").Value
        Else
            TorteTecReturnEmployeePKFromNINumber = 0
        End If

        rstTorteTec = Nothing

        Exit Function

TorteTecReturnEmployeePKFromNINumber_Error:

        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecReturnEmployeePKFromNINumber"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

    ''' <summary>
    ''' Only three distinct values exist: qgFieldsKey 0, qgFieldsMain 1 and qgFieldsAll 2. Every
    ''' other name is an alias, so testing for FullTable or All means testing for 2.
    ''' </summary>
    Public Enum TorteTecFieldSelectionEnum
        qgFieldsKey
        qgFieldsMain
        qgFieldsAll
        qgRequiredFields = qgFieldsMain
        FullTable = qgFieldsAll
        qgSelectAll = qgFieldsAll
        qgSelectAllFields = qgFieldsAll
        ' Names the migration program (023) gives these selections.
        TORTETEC_NAME_FIELD_SELECTION = qgFieldsAll
        TORTETEC_ALL_FIELD_SELECTION = qgFieldsAll
        qgFieldSelectionAllFields = qgFieldsAll
        qgFieldSelectAll = qgFieldsAll
        qgAllFields = qgFieldsAll
        qgsngFieldsSpecified = qgFieldsAll
        gintTorteTecSelectAll = qgFieldsAll
        TorteTecSelectAllFields = qgFieldsAll
        TorteTecAllFields = qgFieldsAll
        FieldSelection_UserDefined1 = qgFieldsAll
        All = qgFieldsAll
        PrimaryKey = qgFieldsKey
        qgsDisplayPKOnly = qgFieldsKey
        TorteTecSelectKeyFields = qgFieldsKey
    End Enum

    ''' <summary>
    ''' Implicit numbering gives male 0 and female 1; the marital statuses below likewise run from
    ''' single 0 to divorced 3.
    ''' </summary>
    Public Enum TorteTecGenderEnum
        qgGenderMale
        qgGenderFemale
    End Enum

    Public Enum TorteTecMaritalStatusEnum
        qgMaritalSingle
        qgMaritalMarried
        qgMaritalWidowed
        qgMaritalDivorced
    End Enum

    ''' <summary>
    ''' The qlng names are aliases, so lock is 0 and unlock 1 under either name.
    ''' </summary>
    Public Enum TorteTecRecLockEnum
        qgRecordLock
        qgRecordUnlock
        qlngRecLock = qgRecordLock
        qlngRecUnlock = qgRecordUnlock
    End Enum

    ''' <summary>
    ''' None is -1, so the implicit values that follow start at 0: starts-with 0, equals 1, contains
    ''' 2, ends-with 3. The later names alias these four.
    ''' </summary>
    Public Enum TorteTecSearchComparison
        qgSearchComparisonNone = -1
        qgSearchComparisonStartsWith
        qgSearchComparisonEquals
        qgSearchComparisonContains
        qgSearchComparisonEndsWith
        qgStartsWith = qgSearchComparisonStartsWith
        qgSearchComparisonStarts = qgSearchComparisonStartsWith
        qgEqualTo = qgSearchComparisonEquals
        qgContains = qgSearchComparisonContains
        qgEndsWith = qgSearchComparisonEndsWith
        qgSearchComparisonEnds = qgSearchComparisonEndsWith
    End Enum

    ''' <summary>
    ''' After none at -1, fields run from surname 0 to CRN 12. qgSearchIRPRNumber is the same value
    ''' as qgSearchFieldPayrollID, 6, and inserting a member mid-list would shift every later value.
    ''' </summary>
    Public Enum TorteTecSearchField
        qgSearchFieldNone = -1
        qgSearchFieldSurname
        qgSearchFieldForenames
        qgSearchFieldTaxCode
        qgSearchFieldPostCode
        qgSearchFieldNINumber
        qgSearchFieldStaffNo
        qgSearchFieldPayrollID
        qgSearchFieldPayFrequency
        qgSearchFieldClientCode
        qgSearchFieldCompanyRef
        qgSearchFieldCompanyName
        qgSearchFieldTradingName
        qgSearchFieldCRN
        qgSearchSurname = qgSearchFieldSurname
        qgSearchForenames = qgSearchFieldForenames
        qgSearchTaxCode = qgSearchFieldTaxCode
        qgSearchPostCode = qgSearchFieldPostCode
        qgSearchNINo = qgSearchFieldNINumber
        qgSearchStaffNo = qgSearchFieldStaffNo
        qgSearchIRPRNumber = qgSearchFieldPayrollID
        qgSearchPayFrequency = qgSearchFieldPayFrequency
        qgSearchTradingName = qgSearchFieldTradingName
        qgSearchCompanyRegNumber = qgSearchFieldCRN
    End Enum

    ''' <summary>
    ''' Numbering starts at 1: staff number 1, staff name 2, tax period plus number 3, tax period
    ''' plus name 4. No member is 0, and the pay-book names alias 3 and 4.
    ''' </summary>
    Public Enum TorteTecSortEmployeeField
        qgSortStaffNumber = 1
        qgSortStaffName
        qgSortTaxPeriodPlusStaffNumber
        qgSortTaxPeriodPlusStaffName
        qgSortStaffNo = qgSortStaffNumber
        qgSortPayBookNo = qgSortTaxPeriodPlusStaffNumber
        qgSortPayBookName = qgSortTaxPeriodPlusStaffName
    End Enum

    ''' <summary>
    ''' Ascending is 0 and descending 1; every other name here equals ascending.
    ''' </summary>
    Public Enum TorteTecSortOrderEnum
        qgAscending
        qgDescending
        ' Names the migration program (023) gives these orders; it passes no order columns with them.
        qgsngSortAscending = qgAscending
        TorteTecNoSortOrder = qgAscending
        qgsSortNone = qgAscending
    End Enum

    ''' <summary>
    ''' None is 0 and the main members count up to SystemOptions 14. The configupdate names alias
    ''' them, sometimes under another subject: configupdateReportTimeDelay is SystemOptions (14).
    ''' Startup (13) has no alias.
    ''' </summary>
    Public Enum enmConfigurationUpdateFields
        None
        DemoEndDate
        TaxBillInProgress
        DateLastArchived
        MamutFields
        SageJournalExport
        Umbrella
        Proxysettings
        OrderMessages
        PayrollLiteDemo
        Submission
        DEOExport
        RTIQuerySubmissionData
        Startup
        SystemOptions
        configupdateDemoEndDate = DemoEndDate
        configupdateTaxBillInProgress = TaxBillInProgress
        configupdateDateLastArchived = DateLastArchived
        configupdateMAMUTConnectionString = MamutFields
        configupdateSageJournalPath = SageJournalExport
        configupdateUmbrellaCompany = Umbrella
        configupdateDesktopServerAddress = Proxysettings
        configupdateSuppressMessages = OrderMessages
        configupdatePayrollLiteDemo = PayrollLiteDemo
        configupdateSubmitters = Submission
        configupdateCMECExportPath = DEOExport
        configupdateRTIQuerySubmissionsDate = RTIQuerySubmissionData
        configupdateReportTimeDelay = SystemOptions
    End Enum

    ''' <summary>
    ''' All workers is 0, PAYE-only 1 and CIS-only 2; the employee and subcontractor names alias 1
    ''' and 2.
    ''' </summary>
    Public Enum enmEmployeeTypeSelection
        enmAllWorkers
        qenmPAYEOnly
        enmCISOnly
        enmEmployeesOnly = qenmPAYEOnly
        enmSubcontractorsOnly = enmCISOnly
    End Enum

    ''' <summary>
    ''' Values follow declaration order, Monthly 0 to FourWeekly 6, not period length, so Weekly is
    ''' 4. Reordering members would change the number behind each name.
    ''' </summary>
    Public Enum enmPayFrequency
        Monthly
        Quarterly
        HalfYearly
        Annually
        Weekly
        TwoWeekly
        FourWeekly
    End Enum

    ''' <summary>
    ''' The plural names alias division 1, department 2 and location 3.
    ''' </summary>
    Public Enum qgDisplayLevelsEnum
        qgDisplayLevelNone
        qgDisplayLevelDivision
        qgDisplayLevelDepartment
        qgDisplayLevelLocation
        qgDisplayLevelDivisions = qgDisplayLevelDivision
        qgDisplayLevelDepartments = qgDisplayLevelDepartment
        qgDisplayLevelLocations = qgDisplayLevelLocation
    End Enum

    Public Enum qgEmployeesForCompanySelectOptions
        qgSurnameAndOrForenames
        qgStaffNo
        qgNoCIS
        qgEmployeesForCompany = qgSurnameAndOrForenames
        qgEmployeesForCompanyStaffNo = qgStaffNo
        qgFlexibleRetirementEmployeesForCompany = qgNoCIS
    End Enum

    Public Enum qgFBIType
        qgFBIP451
        qgFBIP453
        qgFBIP46
        qgFBIWNU
        qgFBIFullandComplete
        qgFBIP38A
        qgFBIP14Part
        qgFBIP35Part
    End Enum

    ''' <summary>
    ''' The values are qgP46 0, ex-pat 1 and pension 2; the declaration names alias the first two.
    ''' </summary>
    Public Enum qgP46SelectOptions
        qgP46
        qgP46ExPat
        qgP46Pension
        qgP46Declaration = qgP46
        qgP46ExPatDeclaration = qgP46ExPat
    End Enum

End Class
