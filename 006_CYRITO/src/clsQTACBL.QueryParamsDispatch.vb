' Sends a request to add query parameters to an ADODB command to one per-type routine in
' clsQTACBL, chosen by a record-type name. The caller supplies the type name, the command and the
' record. AppendQueryParams lower-cases the name, runs the single matching routine with that same
' command and record, and returns True when it finishes. No class field is read or written here,
' so the command and record passed in are the only state the chosen routine is given. Any runtime
' error from that routine is caught once and raised again to the caller, with its source renamed
' only when it carries the application title.
Imports ADODB

Partial Public Class clsQTACBL
    ''' <summary>
    ''' Picks the parameter routine for vstrEntityType and passes it the command and record
    ''' unchanged. The record is typed Object, and this routine does not check that robjEntity is
    ''' the right kind of record for the named type.
    ''' </summary>
    Private Function AppendQueryParams(ByVal vstrEntityType As String, ByRef rcmdTorteTec As ADODB.Command, ByRef robjEntity As Object) As Boolean
        ' Any error raised by the routines called below goes to ErrHandler instead of stopping the
        ' program here.
        On Error GoTo ErrHandler

        ' Matching is on the lower-cased type name, so "Employee" and "EMPLOYEE" both reach the
        ' "employee" branch. Every Case label must be written in lower case or it can never match.
        ' Select Case runs only the first label that matches, so a label repeated further down is
        ' never reached.
        Select Case LCase(vstrEntityType)
            ' Each label is tested against the whole lower-cased name in the order written. For
            ' example, a caller passing "AdditionDeduction" gets "additiondeduction", which equals
            ' this first label, so only AppendAdditionDeductionQueryParams runs and no later label
            ' is tested.
            Case "additiondeduction"
                ' Call discards any value the routine returns. The result the caller of
                ' AppendQueryParams sees therefore depends only on whether an error is raised, not
                ' on anything the routine hands back.
                Call AppendAdditionDeductionQueryParams(rcmdTorteTec, robjEntity)
            Case "aecontact"
                Call AppendAEContactQueryParams(rcmdTorteTec, robjEntity)
            Case "aegroup"
                Call AppendAEGroupQueryParams(rcmdTorteTec, robjEntity)
            Case "audit"
                Call AppendAuditQueryParams(rcmdTorteTec, robjEntity)
            Case "autoenrolhistory"
                Call AppendAutoEnrolHistoryQueryParams(rcmdTorteTec, robjEntity)
            Case "companyautomatedreport"
                Call AppendCompanyAutomatedReportQueryParams(rcmdTorteTec, robjEntity)
            ' The labels are not kept in strict alphabetical order. Before adding a type, search
            ' the whole list for an existing label with that name, because the first copy is the
            ' one that runs.
            Case "averageweeklyearnings"
                ' v15.7
                Call AppendAverageWeeklyEarningsQueryParams(rcmdTorteTec, robjEntity)
            Case "bankaccount"
                Call AppendBankAccountQueryParams(rcmdTorteTec, robjEntity)
            Case "batchnumber"
                Call AppendBatchNumberQueryParams(rcmdTorteTec, robjEntity)
            Case "beneficiary"
                Call AppendBeneficiaryQueryParams(rcmdTorteTec, robjEntity)
            Case "beneficiarytype"
                Call AppendBeneficiaryTypeQueryParams(rcmdTorteTec, robjEntity)
            Case "cismonthlyreturn"
                Call AppendCISMonthlyReturnQueryParams(rcmdTorteTec, robjEntity)
            ' Matching is on the whole string, not by prefix. "company" reaches only this branch
            ' and never one of the longer "company..." labels below, and "CompanyWeek",
            ' "CompanyTwoWeek" and "CompanyFourWeek" each reach only their own label even though
            ' they share a stem.
            Case "company"
                Call AppendCompanyQueryParams(rcmdTorteTec, robjEntity)
            Case "companyaeletters"
                Call AppendCompanyAELettersQueryParams(rcmdTorteTec, robjEntity)
            Case "companyautomatedreport"
                Call AppendCompanyAutomatedReportQueryParams(rcmdTorteTec, robjEntity)
            Case "companyextension"
                Call AppendCompanyExtensionQueryParams(rcmdTorteTec, robjEntity)
            Case "companyindex"
                Call AppendCompanyIndexQueryParams(rcmdTorteTec, robjEntity)
            Case "companystandardgl"
                Call AppendCompanyStandardGLQueryParams(rcmdTorteTec, robjEntity)
            Case "companylink"
                Call AppendCompanyLinkQueryParams(rcmdTorteTec, robjEntity)
            Case "companymonth"
                Call AppendCompanyMonthQueryParams(rcmdTorteTec, robjEntity)
            Case "companyweek"
                Call AppendCompanyWeekQueryParams(rcmdTorteTec, robjEntity)
            Case "companytwoweek"
                Call AppendCompanyTwoWeekQueryParams(rcmdTorteTec, robjEntity)
            Case "companyfourweek"
                Call AppendCompanyFourWeekQueryParams(rcmdTorteTec, robjEntity)
            Case "configuration"
                Call AppendConfigurationQueryParams(rcmdTorteTec, robjEntity)
            Case "contact"
                Call AppendContactQueryParams(rcmdTorteTec, robjEntity)
            Case "credential"
                Call AppendCredentialQueryParams(rcmdTorteTec, robjEntity)
            Case "defaultusermanagement"
                Call AppendDefaultUserManagementQueryParams(rcmdTorteTec, robjEntity)
            Case "defaultcompany"
                Call AppendDefaultCompanyQueryParams(rcmdTorteTec, robjEntity)
            Case "department"
                Call AppendDepartmentQueryParams(rcmdTorteTec, robjEntity)
            Case "departmentcosting"
                Call AppendDepartmentCostingQueryParams(rcmdTorteTec, robjEntity)
            Case "division"
                Call AppendDivisionQueryParams(rcmdTorteTec, robjEntity)
            Case "employee"
                Call AppendEmployeeQueryParams(rcmdTorteTec, robjEntity)
            Case "employeeadditiondeduction"
                Call AppendEmployeeAdditionDeductionQueryParams(rcmdTorteTec, robjEntity)
            Case "employeeaeo"
                Call AppendEmployeeAEOQueryParams(rcmdTorteTec, robjEntity)
            ' "employeebf" and "employeebfni" are separate labels. For example, "EmployeeBFNI"
            ' lower-cases to "employeebfni", which is not equal to "employeebf", so it passes this
            ' label and runs AppendEmployeeBFNIQueryParams on the next one.
            Case "employeebf"
                Call AppendEmployeeBFQueryParams(rcmdTorteTec, robjEntity)
            Case "employeebfni"
                Call AppendEmployeeBFNIQueryParams(rcmdTorteTec, robjEntity)
            Case "employeepayfrequencybf"
                Call AppendEmployeePayFrequencyBFQueryParams(rcmdTorteTec, robjEntity)
            Case "employeepayfrequencycurr"
                Call AppendEmployeePayFrequencyCurrQueryParams(rcmdTorteTec, robjEntity)
            Case "employeepayfrequencylast"
                Call AppendEmployeePayFrequencyLastQueryParams(rcmdTorteTec, robjEntity)
            ' "employeepensionfund", "paypensionfund" and "pensionfund" are three labels with
            ' three routines, but the same robjEntity is handed on whichever one matches. The
            ' caller's type name must therefore name the kind of record it actually passes.
            Case "employeepensionfund"
                ' v15.4
                Call AppendEmployeePensionFundQueryParams(rcmdTorteTec, robjEntity)
            Case "employeesap"
                Call AppendEmployeeSAPQueryParams(rcmdTorteTec, robjEntity)
            Case "employeesharedpl"
                Call AppendEmployeeSharedPLQueryParams(rcmdTorteTec, robjEntity)
            Case "employeesmp"
                Call AppendEmployeeSMPQueryParams(rcmdTorteTec, robjEntity)
            Case "employeespp"
                Call AppendEmployeeSPPQueryParams(rcmdTorteTec, robjEntity)
            Case "eoytotal"
                Call AppendEOYTotalQueryParams(rcmdTorteTec, robjEntity)
            Case "eoyvalidation"
                Call AppendEOYValidationQueryParams(rcmdTorteTec, robjEntity)
            Case "fbiregistration"
                Call AppendFBIRegistrationQueryParams(rcmdTorteTec, robjEntity)
            Case "endofyearpayaeo"
                Call AppendEndOfYearPayAEOQueryParams(rcmdTorteTec, robjEntity)
            Case "eyu"
                Call AppendEYUQueryParams(rcmdTorteTec, robjEntity)
            Case "eyuni"
                Call AppendEYUNIQueryParams(rcmdTorteTec, robjEntity)
            Case "errorlog"
                Call AppendErrorLogQueryParams(rcmdTorteTec, robjEntity)
            Case "invoice"
                Call AppendInvoiceQueryParams(rcmdTorteTec, robjEntity)
            Case "irremittanceexcludect"
                Call AppendIRRemittanceExcludeCTQueryParams(rcmdTorteTec, robjEntity)
            Case "generalledger"
                Call AppendGeneralLedgerQueryParams(rcmdTorteTec, robjEntity)
            Case "lastyearpay"
                Call AppendLastYearPayQueryParams(rcmdTorteTec, robjEntity)
            Case "location"
                Call AppendLocationQueryParams(rcmdTorteTec, robjEntity)
            Case "luaeo"
                Call AppendLUAEOQueryParams(rcmdTorteTec, robjEntity)
            Case "luaeodeduction"
                Call AppendLUAEODeductionQueryParams(rcmdTorteTec, robjEntity)
            Case "luaeoissuingbody"
                Call AppendLUAEOIssuingBodyQueryParams(rcmdTorteTec, robjEntity)
            Case "lubacsfileformat"
                Call AppendLUBACSFileFormatQueryParams(rcmdTorteTec, robjEntity)
            Case "lubank"
                Call AppendLUBankQueryParams(rcmdTorteTec, robjEntity)
            Case "lunicode"
                Call AppendLUNICodeQueryParams(rcmdTorteTec, robjEntity)
            Case "lupayfrequency"
                Call AppendLUPayFrequencyQueryParams(rcmdTorteTec, robjEntity)
            Case "lupaymentmethod"
                Call AppendLUPaymentMethodQueryParams(rcmdTorteTec, robjEntity)
            Case "lupayrollstatus"
                Call AppendLUPayrollStatusQueryParams(rcmdTorteTec, robjEntity)
            Case "lupensionschemetype"
                Call AppendLUPensionSchemeTypeQueryParams(rcmdTorteTec, robjEntity)
            Case "lusender"
                Call AppendLUSenderQueryParams(rcmdTorteTec, robjEntity)
            Case "lutaxyear"
                Call AppendLUTaxYearQueryParams(rcmdTorteTec, robjEntity)
            Case "lutitle"
                Call AppendLUTitleQueryParams(rcmdTorteTec, robjEntity)
            Case "luvpdbname"
                Call AppendLUVPDBNameQueryParams(rcmdTorteTec, robjEntity)
            Case "p35detail"
                Call AppendP35DetailQueryParams(rcmdTorteTec, robjEntity)
            Case "p38a"
                ' v15.4
                Call AppendP38AQueryParams(rcmdTorteTec, robjEntity)
            Case "p38acorrelationid"
                ' v15.4
                Call AppendP38ACorrelationIDQueryParams(rcmdTorteTec, robjEntity)
            Case "p46declaration"
                Call AppendP46DeclarationQueryParams(rcmdTorteTec, robjEntity)
            Case "p46expatdeclaration"
                ' v8.3
                Call AppendP46ExPatDeclarationQueryParams(rcmdTorteTec, robjEntity)
            Case "partnerdetails"
                Call AppendPartnerDetailsQueryParams(rcmdTorteTec, robjEntity)
            ' Only the exact name "pay" comes here. Each of the many "pay..." names below, such as
            ' "payhistory" or "paysick", compares unequal to it and is matched by its own label
            ' further down.
            Case "pay"
                Call AppendPayQueryParams(rcmdTorteTec, robjEntity)
            Case "payabsence"
                ' v19.0
                Call AppendPayAbsenceQueryParams(rcmdTorteTec, robjEntity)
            Case "payhistory"
                Call AppendPayHistoryQueryParams(rcmdTorteTec, robjEntity)
            Case "payholiday"
                ' v17.0
                Call AppendPayHolidayQueryParams(rcmdTorteTec, robjEntity)
            Case "payni"
                Call AppendPayNIQueryParams(rcmdTorteTec, robjEntity)
            ' The label and the routine name differ here. Callers pass "payadditiondeduction" in
            ' any case, and the label alone decides the branch, so renaming the routine would not
            ' change what callers must pass.
            Case "payadditiondeduction"
                Call AppendPayAddDedQueryParams(rcmdTorteTec, robjEntity)
            Case "payaeo"
                Call AppendPayAEOQueryParams(rcmdTorteTec, robjEntity)
            Case "paymentsource"
                Call AppendPaymentSourceQueryParams(rcmdTorteTec, robjEntity)
            Case "paypensionfund"
                ' v15.4
                Call AppendPayPensionFundQueryParams(rcmdTorteTec, robjEntity)
            Case "paysap"
                Call AppendPaySAPQueryParams(rcmdTorteTec, robjEntity)
            Case "paysharedpl"
                ' v18.0
                Call AppendPaySharedPLQueryParams(rcmdTorteTec, robjEntity)
            Case "paysick"
                Call AppendPaySickQueryParams(rcmdTorteTec, robjEntity)
            Case "paysmp"
                Call AppendPaySMPQueryParams(rcmdTorteTec, robjEntity)
            Case "payspp"
                Call AppendPaySPPQueryParams(rcmdTorteTec, robjEntity)
            Case "paytaxcredit"
                Call AppendPayTaxCreditQueryParams(rcmdTorteTec, robjEntity)
            Case "pensionexport"
                Call AppendPensionExportQueryParams(rcmdTorteTec, robjEntity)
            Case "pensionexportdetail"
                Call AppendPensionExportDetailQueryParams(rcmdTorteTec, robjEntity)
            Case "pensionexportfield"
                Call AppendPensionExportFieldQueryParams(rcmdTorteTec, robjEntity)
            Case "pensionexportgroup"
                Call AppendPensionExportGroupQueryParams(rcmdTorteTec, robjEntity)
            Case "pensionfund"
                ' v15.4
                Call AppendPensionFundQueryParams(rcmdTorteTec, robjEntity)
            Case "periodmonth"
                Call AppendPeriodMonthQueryParams(rcmdTorteTec, robjEntity)
            Case "periodweek"
                Call AppendPeriodWeekQueryParams(rcmdTorteTec, robjEntity)
            Case "personalrep"
                Call AppendPersonalRepQueryParams(rcmdTorteTec, robjEntity)
            Case "previousemployment"
                Call AppendPreviousEmploymentQueryParams(rcmdTorteTec, robjEntity)
            Case "printer"
                Call AppendPrinterQueryParams(rcmdTorteTec, robjEntity)
            Case "printerreport"
                Call AppendPrinterReportQueryParams(rcmdTorteTec, robjEntity)
            Case "registration"
                Call AppendRegistrationQueryParams(rcmdTorteTec, robjEntity)
            Case "report"
                Call AppendReportQueryParams(rcmdTorteTec, robjEntity)
            Case "reportdeptdivloc"
                Call AppendReportDeptDivLocQueryParams(rcmdTorteTec, robjEntity)
            Case "reportfpssubmission"
                Call AppendReportFPSSubmissionQueryParams(rcmdTorteTec, robjEntity)
            Case "reportepspayrollstatus"
                Call AppendReportEPSPayrollStatusQueryParams(rcmdTorteTec, robjEntity)
            Case "reportimportanomaly"
                Call AppendReportImportAnomalyQueryParams(rcmdTorteTec, robjEntity)
            Case "reportirremittance"
                Call AppendReportIRRemittanceQueryParams(rcmdTorteTec, robjEntity)
            Case "reportmessage"
                Call AppendReportMessageQueryParams(rcmdTorteTec, robjEntity)
            Case "reportmessagelink"
                Call AppendReportMessageLinkQueryParams(rcmdTorteTec, robjEntity)
            Case "reportpayanomaly"
                Call AppendReportPayAnomalyQueryParams(rcmdTorteTec, robjEntity)
            Case "rtilog"
                Call AppendRTILogQueryParams(rcmdTorteTec, robjEntity)
            Case "rtidetails"
                Call AppendRTIDetailsQueryParams(rcmdTorteTec, robjEntity)
            Case "section"
                Call AppendSectionQueryParams(rcmdTorteTec, robjEntity)
            Case "submission"
                Call AppendSubmissionQueryParams(rcmdTorteTec, robjEntity)
            Case "taxcredit"
                Call AppendTaxCreditQueryParams(rcmdTorteTec, robjEntity)
            Case "taxdistrict"
                Call AppendTaxDistrictQueryParams(rcmdTorteTec, robjEntity)
            Case "tempbulkpayment"
                Call AppendTempBulkPaymentQueryParams(rcmdTorteTec, robjEntity)
            Case "tempbatchinput"
                Call AppendTempBatchInputQueryParams(rcmdTorteTec, robjEntity)
            ' The caller's lower-cased string must equal this label character for character,
            ' spelling included. A caller whose name differs by even one letter falls through to
            ' Case Else, and nothing is appended.
            Case "tempbulkempaddded"
                Call AppendTempBulkEmpAddDedQueryParams(rcmdTorteTec, robjEntity)
            Case "tempglcode"
                Call AppendTempGLCodeQueryParams(rcmdTorteTec, robjEntity)
            Case "tempholmaint"
                Call AppendTempHolMaintQueryParams(rcmdTorteTec, robjEntity)
            Case "tempp14p60ni"
                Call AppendTempP14P60NIQueryParams(rcmdTorteTec, robjEntity)
            Case "temppayslipadditions"
                Call AppendTempPayslipAdditionsQueryParams(rcmdTorteTec, robjEntity)
            Case "temppayslipdeductions"
                Call AppendTempPayslipDeductionsQueryParams(rcmdTorteTec, robjEntity)
            Case "temppayslippensions"
                Call AppendTempPayslipPensionsQueryParams(rcmdTorteTec, robjEntity)
            Case "temptaxcodeuplift"
                Call AppendTempTaxCodeUpliftQueryParams(rcmdTorteTec, robjEntity)
            ' Only the exact name "user" runs AppendUserQueryParams. "usercompany", "useremployee"
            ' and "userreportprinter" compare unequal to it and reach the labels that follow.
            Case "user"
                Call AppendUserQueryParams(rcmdTorteTec, robjEntity)
            Case "usercompany"
                Call AppendUserCompanyQueryParams(rcmdTorteTec, robjEntity)
            Case "useremployee"
                Call AppendUserEmployeeQueryParams(rcmdTorteTec, robjEntity)
            Case "userreportprinter"
                Call AppendUserReportPrinterQueryParams(rcmdTorteTec, robjEntity)
            Case "variant"
                Call AppendVariantQueryParams(rcmdTorteTec, robjEntity)
            ' An unknown or misspelt type name ends up here. Nothing is appended and no error is
            ' raised, and the function still returns True, so a caller cannot tell this from a
            ' handled type.
            Case Else
        End Select

        ' Reached only when the chosen routine, if there was one, finished without error.
        AppendQueryParams = True
        ' Without this exit, a successful run would fall through into ErrHandler and reach the
        ' Raise call even though nothing failed, so the function could not return normally.
        Exit Function

' Control arrives here from any runtime error in the Select block. That includes an error raised
' inside the chosen routine that the routine does not handle itself, which passes up to this
' active handler. Errors the routine handles on its own never arrive here.
ErrHandler:
        Dim udtError As ErrObject
        ' ErrObject is a class, so udtError refers to the same object Err returns rather than a
        ' copy. Setting udtError.Source below therefore also changes Err.Source, while Err.Number
        ' and Err.Description still hold the caught error's values when Raise is called.
        udtError = Err

        ' Only a source equal to the application title, compared without regard to case, is
        ' replaced. An error whose source names any other component, such as ADODB, keeps that
        ' name, so the caller can still see where it came from.
        If UCase(udtError.Source) = UCase(My.Application.Info.Title) Then
            ' The fixed routine name tells the caller that the failure came from appending query
            ' parameters. Without it, the caller would only see the application title.
            udtError.Source = "clsQTACBL.AppendQueryParams"
        End If
        ' Raising from inside the handler passes the error to the caller with its original number
        ' and description. So this function either returns True or raises; it never returns False.
        udtError.Raise(Err.Number, udtError.Source, Err.Description)
        udtError = Nothing

    End Function

End Class
