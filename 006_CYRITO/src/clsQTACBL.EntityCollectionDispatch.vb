' Turns an ADODB recordset into entity objects, choosing the copy routine from a type name given
' as text. The name is lowercased and compared against a fixed set of keys. Each key is tied to
' one CopyRstToCollFor routine on this same class, and that routine's Boolean is returned
' unchanged. A name outside the set goes to CopyGenericRstToColl with the all-fields selection.
' The chosen routine gets the caller's own recordset and collection variables, because both are
' passed by reference at each level, and errors are re-raised to the caller with a tagged source.
Imports ADODB
Imports GALNETECDA
Imports GalneRen


Partial Public Class clsQTACBL
#Region "Functions"

    '---------------------------------------------------------------------------------------
    ' Procedure : ReturnCollectionOfEntities
    ' DateTime  : 19/01/2006
    ' Purpose   : Copies the recordset into the entity collection that matches the given
    '             entity type. Unknown entity types are copied generically.
    '---------------------------------------------------------------------------------------
    '
    Public Function ReturnCollectionOfEntities( _
            ByVal vstrEntityType As String, _
            ByRef rstTorteTec As ADODB.Recordset, _
            ByRef rcolEntities As Object) _
            As Boolean

        ' Set before the Select so that any runtime error during the dispatch reaches
        ' ProcedureError rather than the caller directly. This includes an error that a copy
        ' routine does not handle itself.
        On Error GoTo ProcedureError

        ' LCase makes the match ignore case only, so "BankAccount", "BANKACCOUNT" and
        ' "bankaccount" all become "bankaccount" and reach the bank account routine. Spelling is
        ' otherwise exact: a name with a space, an underscore or a plural form matches no key and
        ' falls through to the generic copy at the end. Each "Case Is = key" is a plain equality
        ' test, and only the first Case that matches is run.
        Select Case LCase(vstrEntityType)
            ' Every branch follows the same pattern. It hands the unchanged recordset and
            ' collection to one type-specific routine and stores that routine's Boolean as the
            ' function result. The collection is typed Object here, so the kind of collection it
            ' must be is decided by the routine that receives it, not by this dispatcher.
            Case Is = "additiondeduction"
                ReturnCollectionOfEntities = Me.CopyRstToCollForAdditionDeduction(rstTorteTec, rcolEntities)

            ' The keys are listed roughly alphabetically, but order has no effect on which routine
            ' runs, because each test is an exact whole-string comparison. A new key can go
            ' anywhere in the list, though a key listed twice would only ever reach its first
            ' routine.
            Case Is = "aecontact"
                ReturnCollectionOfEntities = Me.CopyRstToCollForAEContact(rstTorteTec, rcolEntities)

            Case Is = "aegroup"
                ReturnCollectionOfEntities = Me.CopyRstToCollForAEGroup(rstTorteTec, rcolEntities)

            Case Is = "audit"
                ReturnCollectionOfEntities = Me.CopyRstToCollForAudit(rstTorteTec, rcolEntities)

            Case Is = "autoenrolhistory"
                ReturnCollectionOfEntities = Me.CopyRstToCollForAutoEnrolHistory(rstTorteTec, rcolEntities)

            Case Is = "averageweeklyearnings"
                ReturnCollectionOfEntities = Me.CopyRstToCollForAverageWeeklyEarnings(rstTorteTec, rcolEntities)

            Case Is = "bankaccount"
                ReturnCollectionOfEntities = Me.CopyRstToCollForBankAccount(rstTorteTec, rcolEntities)

            Case Is = "batchnumber"
                ReturnCollectionOfEntities = Me.CopyRstToCollForBatchNumber(rstTorteTec, rcolEntities)

            Case Is = "beneficiary"
                ReturnCollectionOfEntities = Me.CopyRstToCollForBeneficiary(rstTorteTec, rcolEntities)

            Case Is = "beneficiarytype"
                ReturnCollectionOfEntities = Me.CopyRstToCollForBeneficiaryType(rstTorteTec, rcolEntities)

            Case Is = "cismonthlyreturn"
                ReturnCollectionOfEntities = Me.CopyRstToCollForCISMonthlyReturn(rstTorteTec, rcolEntities)

            ' "company" is matched as a whole string, not as a prefix. So "CompanyLink" becomes
            ' "companylink", skips this case and reaches its own branch below. The same holds for
            ' every key that is the start of a longer key, such as "pay", "employee", "user" and
            ' "report".
            Case Is = "company"
                ReturnCollectionOfEntities = Me.CopyRstToCollForCompany(rstTorteTec, rcolEntities)

            Case Is = "companyaeletters"
                ReturnCollectionOfEntities = Me.CopyRstToCollForCompanyAELetters(rstTorteTec, rcolEntities)

            Case Is = "companyextension"
                ReturnCollectionOfEntities = Me.CopyRstToCollForCompanyExtension(rstTorteTec, rcolEntities)

            Case Is = "companyfourweek"
                ReturnCollectionOfEntities = Me.CopyRstToCollForCompanyFourWeek(rstTorteTec, rcolEntities)

            Case Is = "companyindex"
                ReturnCollectionOfEntities = Me.CopyRstToCollForCompanyIndex(rstTorteTec, rcolEntities)

            Case Is = "companylink"
                ReturnCollectionOfEntities = Me.CopyRstToCollForCompanyLink(rstTorteTec, rcolEntities)

            Case Is = "companymonth"
                ReturnCollectionOfEntities = Me.CopyRstToCollForCompanyMonth(rstTorteTec, rcolEntities)

            Case Is = "companystandardgl"
                ReturnCollectionOfEntities = Me.CopyRstToCollForCompanyStandardGL(rstTorteTec, rcolEntities)

            Case Is = "companytwoweek"
                ReturnCollectionOfEntities = Me.CopyRstToCollForCompanyTwoWeek(rstTorteTec, rcolEntities)

            Case Is = "companyweek"
                ReturnCollectionOfEntities = Me.CopyRstToCollForCompanyWeek(rstTorteTec, rcolEntities)

            Case Is = "configuration"
                ReturnCollectionOfEntities = Me.CopyRstToCollForConfiguration(rstTorteTec, rcolEntities)

            Case Is = "contact"
                ReturnCollectionOfEntities = Me.CopyRstToCollForContact(rstTorteTec, rcolEntities)

            Case Is = "credential"
                ReturnCollectionOfEntities = Me.CopyRstToCollForCredential(rstTorteTec, rcolEntities)

            Case Is = "defaultcompany"
                ReturnCollectionOfEntities = Me.CopyRstToCollForDefaultCompany(rstTorteTec, rcolEntities)

            Case Is = "defaultusermanagement"
                ReturnCollectionOfEntities = Me.CopyRstToCollForDefaultUserManagement(rstTorteTec, rcolEntities)

            Case Is = "department"
                ReturnCollectionOfEntities = Me.CopyRstToCollForDepartment(rstTorteTec, rcolEntities)

            Case Is = "departmentcosting"
                ReturnCollectionOfEntities = Me.CopyRstToCollForDepartmentCosting(rstTorteTec, rcolEntities)

            Case Is = "division"
                ReturnCollectionOfEntities = Me.CopyRstToCollForDivision(rstTorteTec, rcolEntities)

            ' The employee keys that follow each select a separate routine. For example,
            ' "EmployeeSMP" lowercases to "employeesmp" and runs only the SMP copy, never this
            ' plain employee copy.
            Case Is = "employee"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEmployee(rstTorteTec, rcolEntities)

            Case Is = "employeeadditiondeduction"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEmployeeAdditionDeduction(rstTorteTec, rcolEntities)

            Case Is = "employeeaeo"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEmployeeAEO(rstTorteTec, rcolEntities)

            Case Is = "employeebf"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEmployeeBF(rstTorteTec, rcolEntities)

            Case Is = "employeebfni"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEmployeeBFNI(rstTorteTec, rcolEntities)

            Case Is = "employeepensionfund"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEmployeePensionFund(rstTorteTec, rcolEntities)

            Case Is = "employeesap"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEmployeeSAP(rstTorteTec, rcolEntities)

            Case Is = "employeesmp"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEmployeeSMP(rstTorteTec, rcolEntities)

            Case Is = "employeespp"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEmployeeSPP(rstTorteTec, rcolEntities)

            Case Is = "endofyearpayaeo"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEndOfYearPayAEO(rstTorteTec, rcolEntities)

            Case Is = "eoytotal"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEOYTotal(rstTorteTec, rcolEntities)

            Case Is = "eoyvalidation"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEOYValidation(rstTorteTec, rcolEntities)

            Case Is = "errorlog"
                ReturnCollectionOfEntities = Me.CopyRstToCollForErrorLog(rstTorteTec, rcolEntities)

            Case Is = "eyu"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEYU(rstTorteTec, rcolEntities)

            Case Is = "eyuni"
                ReturnCollectionOfEntities = Me.CopyRstToCollForEYUNI(rstTorteTec, rcolEntities)

            Case Is = "fbiregistration"
                ReturnCollectionOfEntities = Me.CopyRstToCollForFBIRegistration(rstTorteTec, rcolEntities)

            Case Is = "generalledger"
                ReturnCollectionOfEntities = Me.CopyRstToCollForGeneralLedger(rstTorteTec, rcolEntities)

            Case Is = "invoice"
                ReturnCollectionOfEntities = Me.CopyRstToCollForInvoice(rstTorteTec, rcolEntities)

            Case Is = "irremittanceexcludect"
                ReturnCollectionOfEntities = Me.CopyRstToCollForIRRemittanceExcludeCT(rstTorteTec, rcolEntities)

            Case Is = "lastyearpay"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLastYearPay(rstTorteTec, rcolEntities)

            Case Is = "location"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLocation(rstTorteTec, rcolEntities)

            ' Most keys are the routine's name suffix in lowercase; for example,
            ' "lubacsfileformat" calls CopyRstToCollForLUBACSFileFormat. Supporting another type
            ' therefore means adding both a lowercase key here and a routine it calls; a routine
            ' alone is never reached by name.
            Case Is = "luaeo"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUAEO(rstTorteTec, rcolEntities)

            Case Is = "luaeodeduction"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUAEODeduction(rstTorteTec, rcolEntities)

            Case Is = "luaeoissuingbody"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUAEOIssuingBody(rstTorteTec, rcolEntities)

            Case Is = "lubacsfileformat"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUBACSFileFormat(rstTorteTec, rcolEntities)

            Case Is = "lubank"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUBank(rstTorteTec, rcolEntities)

            Case Is = "lunicode"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUNICode(rstTorteTec, rcolEntities)

            Case Is = "lupayfrequency"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUPayFrequency(rstTorteTec, rcolEntities)

            Case Is = "lupaymentmethod"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUPaymentMethod(rstTorteTec, rcolEntities)

            Case Is = "lupayrollstatus"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUPayrollStatus(rstTorteTec, rcolEntities)

            Case Is = "lupensionschemetype"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUPensionSchemeType(rstTorteTec, rcolEntities)

            Case Is = "lusender"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUSender(rstTorteTec, rcolEntities)

            Case Is = "lutaxyear"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUTaxYear(rstTorteTec, rcolEntities)

            Case Is = "lutitle"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUTitle(rstTorteTec, rcolEntities)

            Case Is = "luvpdbname"
                ReturnCollectionOfEntities = Me.CopyRstToCollForLUVPDBName(rstTorteTec, rcolEntities)

            Case Is = "p35detail"
                ReturnCollectionOfEntities = Me.CopyRstToCollForP35Detail(rstTorteTec, rcolEntities)

            Case Is = "p38a"
                ReturnCollectionOfEntities = Me.CopyRstToCollForP38A(rstTorteTec, rcolEntities)

            Case Is = "p38acorrelationid"
                ReturnCollectionOfEntities = Me.CopyRstToCollForP38ACorrelationID(rstTorteTec, rcolEntities)

            Case Is = "p46declaration"
                ReturnCollectionOfEntities = Me.CopyRstToCollForP46Declaration(rstTorteTec, rcolEntities)

            Case Is = "p46expatdeclaration"
                ReturnCollectionOfEntities = Me.CopyRstToCollForP46ExPatDeclaration(rstTorteTec, rcolEntities)

            Case Is = "partnerdetails"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPartnerDetails(rstTorteTec, rcolEntities)

            ' The dispatcher adds no check on the returned value. If CopyRstToCollForPay returns
            ' False without raising an error, False reaches the caller. The recordset variable is
            ' still cleared afterwards, because clearing depends only on control reaching the line
            ' after End Select.
            Case Is = "pay"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPay(rstTorteTec, rcolEntities)

            Case Is = "payabsence"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPayAbsence(rstTorteTec, rcolEntities)

            Case Is = "payadditiondeduction"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPayAdditionDeduction(rstTorteTec, rcolEntities)

            Case Is = "payaeo"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPayAEO(rstTorteTec, rcolEntities)

            Case Is = "payhistory"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPayHistory(rstTorteTec, rcolEntities)

            Case Is = "payholiday"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPayHoliday(rstTorteTec, rcolEntities)

            Case Is = "payni"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPayNI(rstTorteTec, rcolEntities)

            Case Is = "paypensionfund"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPayPensionFund(rstTorteTec, rcolEntities)

            Case Is = "paysap"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPaySAP(rstTorteTec, rcolEntities)

            Case Is = "paysick"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPaySick(rstTorteTec, rcolEntities)

            Case Is = "paysmp"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPaySMP(rstTorteTec, rcolEntities)

            Case Is = "payspp"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPaySPP(rstTorteTec, rcolEntities)

            Case Is = "paytaxcredit"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPayTaxCredit(rstTorteTec, rcolEntities)

            Case Is = "paysharedpl"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPaySharedPL(rstTorteTec, rcolEntities)

            Case Is = "paymentsource"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPaymentSource(rstTorteTec, rcolEntities)

            Case Is = "pensionexport"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPensionExport(rstTorteTec, rcolEntities)

            Case Is = "pensionexportdetail"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPensionExportDetail(rstTorteTec, rcolEntities)

            Case Is = "pensionexportfield"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPensionExportField(rstTorteTec, rcolEntities)

            Case Is = "pensionexportgroup"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPensionExportGroup(rstTorteTec, rcolEntities)

            Case Is = "pensionfund"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPensionFund(rstTorteTec, rcolEntities)

            Case Is = "periodmonth"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPeriodMonth(rstTorteTec, rcolEntities)

            Case Is = "periodweek"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPeriodWeek(rstTorteTec, rcolEntities)

            Case Is = "personalrep"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPersonalRep(rstTorteTec, rcolEntities)

            Case Is = "previousemployment"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPreviousEmployment(rstTorteTec, rcolEntities)

            Case Is = "printer"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPrinter(rstTorteTec, rcolEntities)

            Case Is = "printerreport"
                ReturnCollectionOfEntities = Me.CopyRstToCollForPrinterReport(rstTorteTec, rcolEntities)

            Case Is = "registration"
                ReturnCollectionOfEntities = Me.CopyRstToCollForRegistration(rstTorteTec, rcolEntities)

            ' A worked case of the whole-string rule: "ReportMessageLink" lowercases to
            ' "reportmessagelink" and matches only its own branch, not "report" or
            ' "reportmessage", even though both are leading parts of it.
            Case Is = "report"
                ReturnCollectionOfEntities = Me.CopyRstToCollForReport(rstTorteTec, rcolEntities)

            Case Is = "reportdeptdivloc"
                ReturnCollectionOfEntities = Me.CopyRstToCollForReportDeptDivLoc(rstTorteTec, rcolEntities)

            Case Is = "reportepspayrollstatus"
                ReturnCollectionOfEntities = Me.CopyRstToCollForReportEPSPayrollStatus(rstTorteTec, rcolEntities)

            Case Is = "reportfpssubmission"
                ReturnCollectionOfEntities = Me.CopyRstToCollForReportFPSSubmission(rstTorteTec, rcolEntities)

            Case Is = "reportimportanomaly"
                ReturnCollectionOfEntities = Me.CopyRstToCollForReportImportAnomaly(rstTorteTec, rcolEntities)

            Case Is = "reportirremittance"
                ReturnCollectionOfEntities = Me.CopyRstToCollForReportIRRemittance(rstTorteTec, rcolEntities)

            Case Is = "reportmessage"
                ReturnCollectionOfEntities = Me.CopyRstToCollForReportMessage(rstTorteTec, rcolEntities)

            Case Is = "reportmessagelink"
                ReturnCollectionOfEntities = Me.CopyRstToCollForReportMessageLink(rstTorteTec, rcolEntities)

            Case Is = "reportpayanomaly"
                ReturnCollectionOfEntities = Me.CopyRstToCollForReportPayAnomaly(rstTorteTec, rcolEntities)

            Case Is = "rtidetails"
                ReturnCollectionOfEntities = Me.CopyRstToCollForRTIDetails(rstTorteTec, rcolEntities)

            Case Is = "rtilog"
                ReturnCollectionOfEntities = Me.CopyRstToCollForRTILog(rstTorteTec, rcolEntities)

            Case Is = "section"
                ReturnCollectionOfEntities = Me.CopyRstToCollForSection(rstTorteTec, rcolEntities)

            Case Is = "submission"
                ReturnCollectionOfEntities = Me.CopyRstToCollForSubmission(rstTorteTec, rcolEntities)

            Case Is = "taxcredit"
                ReturnCollectionOfEntities = Me.CopyRstToCollForTaxCredit(rstTorteTec, rcolEntities)

            Case Is = "taxdistrict"
                ReturnCollectionOfEntities = Me.CopyRstToCollForTaxDistrict(rstTorteTec, rcolEntities)

            ' The keys starting with "temp" are dispatched in exactly the same way as the others.
            ' Nothing in this procedure treats them differently, so any handling particular to
            ' them lives in the routine that is called.
            Case Is = "tempbatchinput"
                ReturnCollectionOfEntities = Me.CopyRstToCollForTempBatchInput(rstTorteTec, rcolEntities)

            Case Is = "tempbulkempaddded"
                ReturnCollectionOfEntities = Me.CopyRstToCollForTempBulkEmpAddDed(rstTorteTec, rcolEntities)

            Case Is = "tempbulkpayment"
                ReturnCollectionOfEntities = Me.CopyRstToCollForTempBulkPayment(rstTorteTec, rcolEntities)

            Case Is = "tempglcode"
                ReturnCollectionOfEntities = Me.CopyRstToCollForTempGLCode(rstTorteTec, rcolEntities)

            Case Is = "tempholmaint"
                ReturnCollectionOfEntities = Me.CopyRstToCollForTempHolMaint(rstTorteTec, rcolEntities)

            Case Is = "tempp14p60ni"
                ReturnCollectionOfEntities = Me.CopyRstToCollForTempP14P60NI(rstTorteTec, rcolEntities)

            Case Is = "temppayslipadditions"
                ReturnCollectionOfEntities = Me.CopyRstToCollForTempPayslipAdditions(rstTorteTec, rcolEntities)

            Case Is = "temppayslipdeductions"
                ReturnCollectionOfEntities = Me.CopyRstToCollForTempPayslipDeductions(rstTorteTec, rcolEntities)

            Case Is = "temppayslippensions"
                ReturnCollectionOfEntities = Me.CopyRstToCollForTempPayslipPensions(rstTorteTec, rcolEntities)

            Case Is = "temptaxcodeuplift"
                ReturnCollectionOfEntities = Me.CopyRstToCollForTempTaxCodeUplift(rstTorteTec, rcolEntities)

            Case Is = "user"
                ReturnCollectionOfEntities = Me.CopyRstToCollForUser(rstTorteTec, rcolEntities)

            Case Is = "usercompany"
                ReturnCollectionOfEntities = Me.CopyRstToCollForUserCompany(rstTorteTec, rcolEntities)

            Case Is = "useremployee"
                ReturnCollectionOfEntities = Me.CopyRstToCollForUserEmployee(rstTorteTec, rcolEntities)

            Case Is = "variant"
                ReturnCollectionOfEntities = Me.CopyRstToCollForVariant(rstTorteTec, rcolEntities)

            ' Reached by any name not in the list, including a misspelt one, so an unknown type
            ' raises no error here. Unlike the typed routines above, CopyGenericRstToColl is also
            ' given TorteTecFieldSelectionEnum.qgFieldsAll. Its Boolean is returned just as theirs
            ' is, and the recordset is then cleared as for a known type.
            Case Else
                ReturnCollectionOfEntities = Me.CopyGenericRstToColl(rstTorteTec, TorteTecFieldSelectionEnum.qgFieldsAll, rcolEntities)

        End Select

        ' Release the temp recordset (no longer needed)
        rstTorteTec = Nothing

        ' This point is reached only when a copy routine returned normally. Because rstTorteTec is
        ' ByRef, the line above clears the caller's own variable, not just a local copy. Callers
        ' must not touch that variable after a successful call. If an error occurs, control skips
        ' past the clearing line, so the caller's reference is left as it was.
        Exit Function

' Reached from any runtime error raised after On Error was set. The function result does not
' matter on this path, because the handler ends by raising the error again.
ProcedureError:

        ' Err returns the current error object. objErr is kept so that its source can be rewritten
        ' before re-raising, while Err.Number and Err.Description below still supply the pending
        ' error's own values.
        Dim objErr As ErrObject = Err
        ' The comparison ignores case. A source equal to the application title names only the
        ' program, so it is replaced with this class and procedure name. Any other source, such as
        ' one already rewritten by a routine deeper in the call, is left alone so that the
        ' innermost named origin reaches the caller.
        If UCase(objErr.Source) = UCase(My.Application.Info.Title) Then
            ' Example: with an application title of "App" and an error source of "APP", UCase
            ' turns both into "APP", they match, and the source becomes this procedure's name; a
            ' source of "ADODB.Recordset" would not match and would be kept.
            objErr.Source = "clsQTACBL.ReturnCollectionOfEntities"
        End If
        ' An error raised inside an active handler is not caught by this procedure's own handler.
        ' It therefore travels to the caller with its original number and description and the
        ' possibly rewritten source.
        objErr.Raise(Err.Number, objErr.Source, Err.Description)
        objErr = Nothing
        Exit Function

    End Function

#End Region

End Class
