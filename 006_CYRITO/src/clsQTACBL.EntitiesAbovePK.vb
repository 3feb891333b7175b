' Reads every row of one entity's table whose primary key is greater than a given value, then
' hands those rows to a per-entity copy routine that fills the caller's collection. The entity
' type name drives everything. It is spliced into both the table name and the key column name, and
' its lower-cased form picks which CopyRstToCollFor helper converts the recordset. Data moves from
' the class connection mcnnTorteTec through a text command into a read-only recordset filled by
' mobjQtacDA.QtacGetRecordset. It then leaves through the ByRef collection argument, and any error
' along that path is re-raised with a procedure-qualified source.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True only when the fetch reports rows and the chosen copy helper then succeeds. When
    ''' the fetch reports nothing, no helper runs, rcolEntities is left as passed in, and False is
    ''' returned. For example, vstrEntityType "PayHistory" with vlngPK 100 reads the rows of
    ''' tblPayHistory whose lngPKPayHistory is above 100 and routes them through
    ''' CopyRstToCollForPayHistory.
    ''' </summary>
    Function TorteTecSelectEntitiesAbovePK(ByVal vstrEntityType As String, ByVal vlngFields As TorteTecFieldSelectionEnum, ByRef rcolEntities As Object, ByVal vlngPK As Integer) As Boolean

        ' Any runtime error, including one raised inside a copy helper, jumps to ProcError and is
        ' re-raised, so the function never returns False because of an error.
        On Error GoTo ProcError

        Dim strCriteria As String
        Dim blnFound As Boolean
        Dim rsData As ADODB.Recordset
        Dim cmdData As ADODB.Command

        cmdData = New ADODB.Command
        ' The query is bounded by the class's TimeDelay value rather than the ADO default command
        ' timeout.
        cmdData.CommandTimeout = TimeDelay

        With cmdData
            ' The command runs on the class-level connection mcnnTorteTec, and this function
            ' neither opens nor closes it.
            .ActiveConnection = mcnnTorteTec
            .CommandType = ADODB.CommandTypeEnum.adCmdText
            ' Each ] in the entity name is doubled so the name stays inside its bracketed
            ' identifier. The same escaped name builds both the table (tbl prefix) and the key
            ' column (lngPK prefix), so any table reached here must follow that naming pair.
            ' vlngPK is an Integer and is appended as a bare number. For example, "Employee" and
            ' 42 give SELECT * FROM [tblEmployee] WHERE [lngPKEmployee] >42. The comparison is
            ' strict, so the row whose key equals vlngPK is excluded, and with no ORDER BY the row
            ' order is left to the database.
            strCriteria = "SELECT * FROM [tbl" & Replace(vstrEntityType, "]", "]]") & "] WHERE [lngPK" & Replace(vstrEntityType, "]", "]]") & "] >" & vlngPK
            .CommandText = strCriteria
        End With

        rsData = New ADODB.Recordset
        ' The read-only lock is set before QtacGetRecordset receives the recordset, since the rows
        ' are only read and copied out.
        rsData.LockType = ADODB.LockTypeEnum.adLockReadOnly

        ' QtacGetRecordset receives the prepared command and the empty recordset. Its Boolean
        ' result gates the copy step below, so a False here skips every helper.
        blnFound = mobjQtacDA.QtacGetRecordset(cmdData, rsData, 1)

        ' The command is released once the recordset has been obtained, and only rsData is used
        ' from here on.
        cmdData = Nothing

        If blnFound Then
            ' Matching on LCase$ makes the dispatch case-insensitive, while the SQL above keeps
            ' the caller's casing. The helper's result overwrites the fetch result in blnFound, so
            ' a helper failure makes the function return False even though rows were read.
            Select Case LCase$(vstrEntityType)
                Case "additiondeduction"
                    blnFound = CopyRstToCollForAdditionDeduction(rsData, rcolEntities)
                Case "aecontact"
                    blnFound = CopyRstToCollForAEContact(rsData, rcolEntities)
                Case "aegroup"
                    blnFound = CopyRstToCollForAEGroup(rsData, rcolEntities)
                Case "autoenrolhistory"
                    blnFound = CopyRstToCollForAutoEnrolHistory(rsData, rcolEntities)
                Case "audit"
                    blnFound = CopyRstToCollForAudit(rsData, rcolEntities)
                Case "bankaccount"
                    blnFound = CopyRstToCollForBankAccount(rsData, rcolEntities)
                Case "batchnumber"
                    blnFound = CopyRstToCollForBatchNumber(rsData, rcolEntities)
                Case "beneficiary"
                    blnFound = CopyRstToCollForBeneficiary(rsData, rcolEntities)
                Case "cismonthlyreturn"
                    blnFound = CopyRstToCollForCISMonthlyReturn(rsData, rcolEntities)
                Case "company"
                    blnFound = CopyRstToCollForCompany(rsData, rcolEntities)
                Case "companyextension"
                    blnFound = CopyRstToCollForCompanyExtension(rsData, rcolEntities)
                Case "companyfourweek"
                    blnFound = CopyRstToCollForCompanyFourWeek(rsData, rcolEntities)
                Case "companyindex"
                    blnFound = CopyRstToCollForCompanyIndex(rsData, rcolEntities)
                Case "companylink"
                    blnFound = CopyRstToCollForCompanyLink(rsData, rcolEntities)
                Case "companymonth"
                    blnFound = CopyRstToCollForCompanyMonth(rsData, rcolEntities)
                Case "companystandardgl"
                    blnFound = CopyRstToCollForCompanyStandardGL(rsData, rcolEntities)
                Case "companytwoweek"
                    blnFound = CopyRstToCollForCompanyTwoWeek(rsData, rcolEntities)
                Case "companyweek"
                    blnFound = CopyRstToCollForCompanyWeek(rsData, rcolEntities)
                Case "configuration"
                    blnFound = CopyRstToCollForConfiguration(rsData, rcolEntities)
                Case "contact"
                    blnFound = CopyRstToCollForContact(rsData, rcolEntities)
                Case "defaultcompany"
                    blnFound = CopyRstToCollForDefaultCompany(rsData, rcolEntities)
                Case "defaultusermanagement"
                    blnFound = CopyRstToCollForDefaultUserManagement(rsData, rcolEntities)
                Case "department"
                    blnFound = CopyRstToCollForDepartment(rsData, rcolEntities)
                Case "departmentcosting"
                    blnFound = CopyRstToCollForDepartmentCosting(rsData, rcolEntities)
                Case "division"
                    blnFound = CopyRstToCollForDivision(rsData, rcolEntities)
                Case "employee"
                    blnFound = CopyRstToCollForEmployee(rsData, rcolEntities)
                Case "employeeadditiondeduction"
                    blnFound = CopyRstToCollForEmployeeAdditionDeduction(rsData, rcolEntities)
                Case "employeeaeo"
                    blnFound = CopyRstToCollForEmployeeAEO(rsData, rcolEntities)
                Case "employeebf"
                    blnFound = CopyRstToCollForEmployeeBF(rsData, rcolEntities)
                Case "employeebfni"
                    blnFound = CopyRstToCollForEmployeeBFNI(rsData, rcolEntities)
                Case "employeepensionfund"
                    blnFound = CopyRstToCollForEmployeePensionFund(rsData, rcolEntities)
                Case "employeesap"
                    blnFound = CopyRstToCollForEmployeeSAP(rsData, rcolEntities)
                Case "employeesmp"
                    blnFound = CopyRstToCollForEmployeeSMP(rsData, rcolEntities)
                Case "employeespp"
                    blnFound = CopyRstToCollForEmployeeSPP(rsData, rcolEntities)
                Case "endofyearpayaeo"
                    blnFound = CopyRstToCollForEndOfYearPayAEO(rsData, rcolEntities)
                Case "eoytotal"
                    blnFound = CopyRstToCollForEOYTotal(rsData, rcolEntities)
                Case "eoyvalidation"
                    blnFound = CopyRstToCollForEOYValidation(rsData, rcolEntities)
                Case "errorlog"
                    blnFound = CopyRstToCollForErrorLog(rsData, rcolEntities)
                Case "fbiregistration"
                    blnFound = CopyRstToCollForFBIRegistration(rsData, rcolEntities)
                Case "generalledger"
                    blnFound = CopyRstToCollForGeneralLedger(rsData, rcolEntities)
                Case "invoice"
                    blnFound = CopyRstToCollForInvoice(rsData, rcolEntities)
                Case "irremittanceexcludect"
                    blnFound = CopyRstToCollForIRRemittanceExcludeCT(rsData, rcolEntities)
                Case "lastyearpay"
                    blnFound = CopyRstToCollForLastYearPay(rsData, rcolEntities)
                Case "location"
                    blnFound = CopyRstToCollForLocation(rsData, rcolEntities)
                Case "luaeo"
                    blnFound = CopyRstToCollForLUAEO(rsData, rcolEntities)
                Case "luaeodeduction"
                    blnFound = CopyRstToCollForLUAEODeduction(rsData, rcolEntities)
                Case "luaeoissuingbody"
                    blnFound = CopyRstToCollForLUAEOIssuingBody(rsData, rcolEntities)
                Case "lubacsfileformat"
                    blnFound = CopyRstToCollForLUBACSFileFormat(rsData, rcolEntities)
                Case "lubank"
                    blnFound = CopyRstToCollForLUBank(rsData, rcolEntities)
                Case "lunicode"
                    blnFound = CopyRstToCollForLUNICode(rsData, rcolEntities)
                Case "lupayfrequency"
                    blnFound = CopyRstToCollForLUPayFrequency(rsData, rcolEntities)
                Case "lupaymentmethod"
                    blnFound = CopyRstToCollForLUPaymentMethod(rsData, rcolEntities)
                Case "lupayrollstatus"
                    blnFound = CopyRstToCollForLUPayrollStatus(rsData, rcolEntities)
                Case "lupensionschemetype"
                    blnFound = CopyRstToCollForLUPensionSchemeType(rsData, rcolEntities)
                Case "lusender"
                    blnFound = CopyRstToCollForLUSender(rsData, rcolEntities)
                Case "lutaxyear"
                    blnFound = CopyRstToCollForLUTaxYear(rsData, rcolEntities)
                Case "lutitle"
                    blnFound = CopyRstToCollForLUTitle(rsData, rcolEntities)
                Case "luvpdbname"
                    blnFound = CopyRstToCollForLUVPDBName(rsData, rcolEntities)
                Case "p35detail"
                    blnFound = CopyRstToCollForP35Detail(rsData, rcolEntities)
                Case "p38a"
                    blnFound = CopyRstToCollForP38A(rsData, rcolEntities)
                Case "p38acorrelationid"
                    blnFound = CopyRstToCollForP38ACorrelationID(rsData, rcolEntities)
                Case "p46declaration"
                    blnFound = CopyRstToCollForP46Declaration(rsData, rcolEntities)
                Case "p46expatdeclaration"
                    blnFound = CopyRstToCollForP46ExPatDeclaration(rsData, rcolEntities)
                Case "pay"
                    blnFound = CopyRstToCollForPay(rsData, rcolEntities)
                Case "payabsence"
                    blnFound = CopyRstToCollForPayAbsence(rsData, rcolEntities)
                Case "payadditiondeduction"
                    blnFound = CopyRstToCollForPayAdditionDeduction(rsData, rcolEntities)
                Case "payaeo"
                    blnFound = CopyRstToCollForPayAEO(rsData, rcolEntities)
                Case "payhistory"
                    blnFound = CopyRstToCollForPayHistory(rsData, rcolEntities)
                Case "payholiday"
                    blnFound = CopyRstToCollForPayHoliday(rsData, rcolEntities)
                Case "payni"
                    blnFound = CopyRstToCollForPayNI(rsData, rcolEntities)
                Case "paypensionfund"
                    blnFound = CopyRstToCollForPayPensionFund(rsData, rcolEntities)
                Case "paysap"
                    blnFound = CopyRstToCollForPaySAP(rsData, rcolEntities)
                Case "paysick"
                    blnFound = CopyRstToCollForPaySick(rsData, rcolEntities)
                Case "paysmp"
                    blnFound = CopyRstToCollForPaySMP(rsData, rcolEntities)
                Case "payspp"
                    blnFound = CopyRstToCollForPaySPP(rsData, rcolEntities)
                Case "paytaxcredit"
                    blnFound = CopyRstToCollForPayTaxCredit(rsData, rcolEntities)
                Case "pensionfund"
                    blnFound = CopyRstToCollForPensionFund(rsData, rcolEntities)
                Case "periodmonth"
                    blnFound = CopyRstToCollForPeriodMonth(rsData, rcolEntities)
                Case "periodweek"
                    blnFound = CopyRstToCollForPeriodWeek(rsData, rcolEntities)
                Case "personalrep"
                    blnFound = CopyRstToCollForPersonalRep(rsData, rcolEntities)
                Case "previousemployment"
                    blnFound = CopyRstToCollForPreviousEmployment(rsData, rcolEntities)
                Case "printer"
                    blnFound = CopyRstToCollForPrinter(rsData, rcolEntities)
                Case "printerreport"
                    blnFound = CopyRstToCollForPrinterReport(rsData, rcolEntities)
                Case "registration"
                    blnFound = CopyRstToCollForRegistration(rsData, rcolEntities)
                Case "report"
                    blnFound = CopyRstToCollForReport(rsData, rcolEntities)
                Case "reportdeptdivloc"
                    blnFound = CopyRstToCollForReportDeptDivLoc(rsData, rcolEntities)
                Case "reportimportanomaly"
                    blnFound = CopyRstToCollForReportImportAnomaly(rsData, rcolEntities)
                Case "reportirremittance"
                    blnFound = CopyRstToCollForReportIRRemittance(rsData, rcolEntities)
                Case "reportpayanomaly"
                    blnFound = CopyRstToCollForReportPayAnomaly(rsData, rcolEntities)
                Case "section"
                    blnFound = CopyRstToCollForSection(rsData, rcolEntities)
                Case "submission"
                    blnFound = CopyRstToCollForSubmission(rsData, rcolEntities)
                Case "taxcredit"
                    blnFound = CopyRstToCollForTaxCredit(rsData, rcolEntities)
                Case "taxdistrict"
                    blnFound = CopyRstToCollForTaxDistrict(rsData, rcolEntities)
                Case "tempbatchinput"
                    blnFound = CopyRstToCollForTempBatchInput(rsData, rcolEntities)
                Case "tempbulkempaddded"
                    blnFound = CopyRstToCollForTempBulkEmpAddDed(rsData, rcolEntities)
                Case "tempbulkpayment"
                    blnFound = CopyRstToCollForTempBulkPayment(rsData, rcolEntities)
                Case "tempglcode"
                    blnFound = CopyRstToCollForTempGLCode(rsData, rcolEntities)
                Case "tempholmaint"
                    blnFound = CopyRstToCollForTempHolMaint(rsData, rcolEntities)
                Case "temptaxcodeuplift"
                    blnFound = CopyRstToCollForTempTaxCodeUplift(rsData, rcolEntities)
                Case "user"
                    blnFound = CopyRstToCollForUser(rsData, rcolEntities)
                Case "usercompany"
                    blnFound = CopyRstToCollForUserCompany(rsData, rcolEntities)
                Case "useremployee"
                    blnFound = CopyRstToCollForUserEmployee(rsData, rcolEntities)
                Case "variant"
                    blnFound = CopyRstToCollForVariant(rsData, rcolEntities)
                ' Entity names not in the list still work if their tbl/lngPK table exists. The
                ' generic copier handles them and is asked for all fields through qgFieldsAll.
                Case Else
                    blnFound = CopyGenericRstToColl(rsData, TorteTecFieldSelectionEnum.qgFieldsAll, rcolEntities)
            End Select
        End If

        ' The local recordset reference is dropped after its rows have been copied into
        ' rcolEntities. This line is not reached when an error jumps to ProcError.
        rsData = Nothing

        ' On this path blnFound holds either False from the fetch or the copy helper's result.
        TorteTecSelectEntitiesAbovePK = blnFound
        Exit Function

ProcError:

        With Err
            ' Only an error whose Source equals the application title, compared
            ' case-insensitively, gets its Source replaced with this procedure's qualified name.
            ' Errors already tagged by another component keep their origin.
            If UCase$(.Source) = UCase$(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecSelectEntitiesAbovePK"
            End If
            ' Re-raising keeps the original error number and description, so callers see the same
            ' error as if it had not been trapped, apart from a possibly rewritten Source.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
