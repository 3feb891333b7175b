' Reads every column of one table named by the caller, applies an optional filter and sort order,
' and copies the rows into a collection the caller supplies. The SQL is built as text, with the
' entity name after a "tbl" prefix. Only the pension scheme type lookup is filtered, on two bit
' columns chosen by two Boolean flags. The class-level data-access object then runs the command,
' and the lower-cased entity name picks a type-specific copy routine, with a generic all-fields
' copy for any name not listed. The Boolean result reports both the fetch and the copy, while
' runtime errors are re-raised to the caller rather than returned as False.
Option Strict Off
Option Explicit On

Imports GalneRen.SharedModule
Imports GALNETECDA
Imports ADODB

'UPGRADE_NOTE: Object rcolEntities may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
Partial Public Class clsQTACBL
#Region "TorteTecObtainEntities"
	
    ''' <summary>Fill a collection from the TorteTec database.</summary>
    ''' <param name="vstrEntityType">one of the TorteTec table names.</param>
    ''' <param name="vlngFields">an enumeration specifying which fields are to be returned.</param>
    ''' <param name="rcolEntities">the collection object to fill.</param>
    ''' <param name="vblnCriterion1">optional boolean used for lookup criteria in lookup tables.</param>
    ''' <param name="vblnCriterion2">optional boolean used for lookup criteria in lookup tables.</param>
    ''' <returns>TRUE for success, FALSE for failure.</returns>
    Public Function TorteTecSelectEntitiesLookup(ByVal vstrEntityType As String, ByVal vlngFields As TorteTecFieldSelectionEnum, ByRef rcolEntities As Object, Optional ByVal vblnCriterion1 As Boolean = False, Optional ByVal vblnCriterion2 As Boolean = False) As Boolean
        'Fill a collection from the TorteTec database relevant
        'to the required lookup table type.

        'Error handling setup
        On Error GoTo PROC_ERR

        ' Holds the fetch result first and is then overwritten by the copy result, so True at the
        ' end means both the query and the copy succeeded.
        Dim blnOK As Boolean
        ' A new ADO command is made on each call, so no command state carries over between
        ' lookups.
        Dim cmd As New Command
        Dim rstEntity As ADODB.Recordset
        ' Built in three stages: the base SELECT, then an optional WHERE for the pension scheme
        ' type table, then an optional ORDER BY, which always comes after any WHERE.
        Dim strSQL As String

        ' The timeout comes from the shared TimeDelay value, so every lookup waits the same length
        ' of time before ADO gives up on the query.
        cmd.CommandTimeout = TimeDelay

        With cmd
            ' The query runs on the class-level connection, so it uses whatever that field holds
            ' when this method is called.
            .ActiveConnection = mcnnTorteTec
            ' Marked as text because strSQL is a literal SQL statement and not a stored procedure
            ' or table name.
            .CommandType = CommandTypeEnum.adCmdText

            'select the look up type
            strSQL = "SELECT * FROM tbl" & vstrEntityType


            ' Only the pension scheme type table gets a WHERE clause here; for every other name
            ' the statement stays unfiltered apart from the sort added below.
            Select Case vstrEntityType
                Case "LUPensionSchemeType"

                    'set clause for bit fields
                    Select Case True
                        ' Select Case True takes the first case that evaluates True, and the four
                        ' cases cover every combination of the two flags, so exactly one filter is
                        ' appended. With both flags False, only rows where neither bit column is
                        ' set are returned.
                        Case Not vblnCriterion1 And Not vblnCriterion2
                            strSQL = strSQL & " WHERE blnMainPension = 0"
                            strSQL = strSQL & " AND blnAdditionalPension = 0"
                        ' Only the main pension bit is tested here, so rows with both bits set are
                        ' also returned; for example, flags (True, False) yield "WHERE
                        ' blnMainPension = 1" and include a row with both columns equal to 1.
                        Case vblnCriterion1 And Not vblnCriterion2
                            strSQL = strSQL & " WHERE blnMainPension = 1"
                        ' This mirrors the previous case: only the additional pension bit is
                        ' tested, and the main pension column is not constrained.
                        Case Not vblnCriterion1 And vblnCriterion2
                            strSQL = strSQL & " WHERE blnAdditionalPension = 1"
                        ' Both flags set require both bit columns to be 1. Rows with only one of
                        ' them set are excluded.
                        Case vblnCriterion1 And vblnCriterion2
                            strSQL = strSQL & " WHERE blnMainPension = 1"
                            strSQL = strSQL & " AND blnAdditionalPension = 1"
                    End Select
                ' Other tables are left without a WHERE clause, so every row in the table is read.
                Case Else

            End Select

            'add order by
            If vstrEntityType <> "LUAEODeduction" And vstrEntityType <> "LUAEOIssuingBody" Then
                ' The two AEO lookup tables get no ORDER BY and come back in whatever order the
                ' database returns. LUNICode is sorted by its code string, and every other table
                ' is sorted by lngSortOrder. A table without that column would make the query fail
                ' and send control to PROC_ERR.
                If (vstrEntityType = "LUNICode") Then
                    ' With the pension filter this gives, for example, "SELECT * FROM
                    ' tblLUPensionSchemeType WHERE blnMainPension = 1 ORDER BY lngSortOrder ASC".
                    strSQL = strSQL & " ORDER BY strNICode ASC"
                Else
                    strSQL = strSQL & " ORDER BY lngSortOrder ASC"
                End If
            End If

            ' The command text is set only after every clause has been appended, so the command
            ' always carries the complete statement.
            .CommandText = strSQL
        End With


        'set Up the recordset object
        rstEntity = New ADODB.Recordset
        ' The lock type is set before the recordset is handed to the data-access object. The rows
        ' are only read and copied, never written back.
        rstEntity.LockType = LockTypeEnum.adLockReadOnly

        'run the command
        blnOK = mobjQtacDA.QtacGetRecordset(cmd, rstEntity, 1)

        ' The command is no longer needed once the recordset has been filled, so the local
        ' reference is released here.
        cmd = Nothing

        ' If the fetch reports failure, this method adds nothing to rcolEntities and returns
        ' False.
        If blnOK Then
            'put the data into the collection
            Select Case LCase(vstrEntityType)
                ' The lower-cased name is matched against lower-case labels, so "LUBank" and
                ' "lubank" both reach the LUBank copy routine. In a VB Select Case only the first
                ' matching Case runs.
                Case "additiondeduction"
                    blnOK = CopyRstToCollForAdditionDeduction(rstEntity, rcolEntities)
                Case "aecontact"
                    blnOK = CopyRstToCollForAEContact(rstEntity, rcolEntities)
                Case "aegroup"
                    blnOK = CopyRstToCollForAEGroup(rstEntity, rcolEntities)
                Case "autoenrolhistory"
                    blnOK = CopyRstToCollForAutoEnrolHistory(rstEntity, rcolEntities)
                Case "audit"
                    blnOK = CopyRstToCollForAudit(rstEntity, rcolEntities)
                Case "autoenrolhistory"
                    blnOK = CopyRstToCollForAutoEnrolHistory(rstEntity, rcolEntities)
                Case "bankaccount"
                    blnOK = CopyRstToCollForBankAccount(rstEntity, rcolEntities)
                Case "batchnumber"
                    blnOK = CopyRstToCollForBatchNumber(rstEntity, rcolEntities)
                Case "beneficiary"
                    blnOK = CopyRstToCollForBeneficiary(rstEntity, rcolEntities)
                Case "cismonthlyreturn"
                    blnOK = CopyRstToCollForCISMonthlyReturn(rstEntity, rcolEntities)
                Case "company"
                    blnOK = CopyRstToCollForCompany(rstEntity, rcolEntities)
                Case "companyextension"
                    blnOK = CopyRstToCollForCompanyExtension(rstEntity, rcolEntities)
                Case "companyfourweek"
                    blnOK = CopyRstToCollForCompanyFourWeek(rstEntity, rcolEntities)
                Case "companyindex"
                    blnOK = CopyRstToCollForCompanyIndex(rstEntity, rcolEntities)
                Case "companylink"
                    blnOK = CopyRstToCollForCompanyLink(rstEntity, rcolEntities)
                Case "companymonth"
                    blnOK = CopyRstToCollForCompanyMonth(rstEntity, rcolEntities)
                Case "companystandardgl"
                    blnOK = CopyRstToCollForCompanyStandardGL(rstEntity, rcolEntities)
                Case "companytwoweek"
                    blnOK = CopyRstToCollForCompanyTwoWeek(rstEntity, rcolEntities)
                Case "companyweek"
                    blnOK = CopyRstToCollForCompanyWeek(rstEntity, rcolEntities)
                Case "configuration"
                    blnOK = CopyRstToCollForConfiguration(rstEntity, rcolEntities)
                Case "contact"
                    blnOK = CopyRstToCollForContact(rstEntity, rcolEntities)
                Case "defaultcompany"
                    blnOK = CopyRstToCollForDefaultCompany(rstEntity, rcolEntities)
                Case "defaultusermanagement"
                    blnOK = CopyRstToCollForDefaultUserManagement(rstEntity, rcolEntities)
                Case "department"
                    blnOK = CopyRstToCollForDepartment(rstEntity, rcolEntities)
                Case "departmentcosting"
                    blnOK = CopyRstToCollForDepartmentCosting(rstEntity, rcolEntities)
                Case "division"
                    blnOK = CopyRstToCollForDivision(rstEntity, rcolEntities)
                Case "employee"
                    blnOK = CopyRstToCollForEmployee(rstEntity, rcolEntities)
                Case "employeeadditiondeduction"
                    blnOK = CopyRstToCollForEmployeeAdditionDeduction(rstEntity, rcolEntities)
                Case "employeeaeo"
                    blnOK = CopyRstToCollForEmployeeAEO(rstEntity, rcolEntities)
                Case "employeebf"
                    blnOK = CopyRstToCollForEmployeeBF(rstEntity, rcolEntities)
                Case "employeebfni"
                    blnOK = CopyRstToCollForEmployeeBFNI(rstEntity, rcolEntities)
                Case "employeepensionfund"
                    blnOK = CopyRstToCollForEmployeePensionFund(rstEntity, rcolEntities)
                Case "employeesap"
                    blnOK = CopyRstToCollForEmployeeSAP(rstEntity, rcolEntities)
                Case "employeesmp"
                    blnOK = CopyRstToCollForEmployeeSMP(rstEntity, rcolEntities)
                Case "employeespp"
                    blnOK = CopyRstToCollForEmployeeSPP(rstEntity, rcolEntities)
                Case "endofyearpayaeo"
                    blnOK = CopyRstToCollForEndOfYearPayAEO(rstEntity, rcolEntities)
                Case "eoytotal"
                    blnOK = CopyRstToCollForEOYTotal(rstEntity, rcolEntities)
                Case "eoyvalidation"
                    blnOK = CopyRstToCollForEOYValidation(rstEntity, rcolEntities)
                Case "errorlog"
                    blnOK = CopyRstToCollForErrorLog(rstEntity, rcolEntities)
                Case "fbiregistration"
                    blnOK = CopyRstToCollForFBIRegistration(rstEntity, rcolEntities)
                Case "generalledger"
                    blnOK = CopyRstToCollForGeneralLedger(rstEntity, rcolEntities)
                Case "invoice"
                    blnOK = CopyRstToCollForInvoice(rstEntity, rcolEntities)
                Case "irremittanceexcludect"
                    blnOK = CopyRstToCollForIRRemittanceExcludeCT(rstEntity, rcolEntities)
                Case "lastyearpay"
                    blnOK = CopyRstToCollForLastYearPay(rstEntity, rcolEntities)
                Case "location"
                    blnOK = CopyRstToCollForLocation(rstEntity, rcolEntities)
                Case "luaeo"
                    blnOK = CopyRstToCollForLUAEO(rstEntity, rcolEntities)
                Case "luaeodeduction"
                    blnOK = CopyRstToCollForLUAEODeduction(rstEntity, rcolEntities)
                Case "luaeoissuingbody"
                    blnOK = CopyRstToCollForLUAEOIssuingBody(rstEntity, rcolEntities)
                Case "lubacsfileformat"
                    blnOK = CopyRstToCollForLUBACSFileFormat(rstEntity, rcolEntities)
                Case "lubank"
                    blnOK = CopyRstToCollForLUBank(rstEntity, rcolEntities)
                Case "lunicode"
                    blnOK = CopyRstToCollForLUNICode(rstEntity, rcolEntities)
                Case "lupayfrequency"
                    blnOK = CopyRstToCollForLUPayFrequency(rstEntity, rcolEntities)
                Case "lupaymentmethod"
                    blnOK = CopyRstToCollForLUPaymentMethod(rstEntity, rcolEntities)
                Case "lupayrollstatus"
                    blnOK = CopyRstToCollForLUPayrollStatus(rstEntity, rcolEntities)
                Case "lupensionschemetype"
                    ' The filtered pension rows reach their own copy routine, so the WHERE clause
                    ' built above only narrows which rows that routine receives.
                    blnOK = CopyRstToCollForLUPensionSchemeType(rstEntity, rcolEntities)
                Case "lusender"
                    blnOK = CopyRstToCollForLUSender(rstEntity, rcolEntities)
                Case "lutaxyear"
                    blnOK = CopyRstToCollForLUTaxYear(rstEntity, rcolEntities)
                Case "lutitle"
                    blnOK = CopyRstToCollForLUTitle(rstEntity, rcolEntities)
                Case "luvpdbname"
                    blnOK = CopyRstToCollForLUVPDBName(rstEntity, rcolEntities)
                Case "p35detail"
                    blnOK = CopyRstToCollForP35Detail(rstEntity, rcolEntities)
                Case "p38a"
                    blnOK = CopyRstToCollForP38A(rstEntity, rcolEntities)
                Case "p38acorrelationid"
                    blnOK = CopyRstToCollForP38ACorrelationID(rstEntity, rcolEntities)
                Case "p46declaration"
                    blnOK = CopyRstToCollForP46Declaration(rstEntity, rcolEntities)
                Case "p46expatdeclaration"
                    blnOK = CopyRstToCollForP46ExPatDeclaration(rstEntity, rcolEntities)
                Case "pay"
                    blnOK = CopyRstToCollForPay(rstEntity, rcolEntities)
                Case "payabsence"
                    blnOK = CopyRstToCollForPayAbsence(rstEntity, rcolEntities)
                Case "payadditiondeduction"
                    blnOK = CopyRstToCollForPayAdditionDeduction(rstEntity, rcolEntities)
                Case "payaeo"
                    blnOK = CopyRstToCollForPayAEO(rstEntity, rcolEntities)
                Case "payhistory"
                    blnOK = CopyRstToCollForPayHistory(rstEntity, rcolEntities)
                Case "payholiday"
                    blnOK = CopyRstToCollForPayHoliday(rstEntity, rcolEntities)
                Case "payni"
                    blnOK = CopyRstToCollForPayNI(rstEntity, rcolEntities)
                Case "paypensionfund"
                    blnOK = CopyRstToCollForPayPensionFund(rstEntity, rcolEntities)
                Case "paysap"
                    blnOK = CopyRstToCollForPaySAP(rstEntity, rcolEntities)
                Case "paysick"
                    blnOK = CopyRstToCollForPaySick(rstEntity, rcolEntities)
                Case "paysmp"
                    blnOK = CopyRstToCollForPaySMP(rstEntity, rcolEntities)
                Case "payspp"
                    blnOK = CopyRstToCollForPaySPP(rstEntity, rcolEntities)
                Case "paytaxcredit"
                    blnOK = CopyRstToCollForPayTaxCredit(rstEntity, rcolEntities)
                Case "pensionfund"
                    blnOK = CopyRstToCollForPensionFund(rstEntity, rcolEntities)
                Case "periodmonth"
                    blnOK = CopyRstToCollForPeriodMonth(rstEntity, rcolEntities)
                Case "periodweek"
                    blnOK = CopyRstToCollForPeriodWeek(rstEntity, rcolEntities)
                Case "personalrep"
                    blnOK = CopyRstToCollForPersonalRep(rstEntity, rcolEntities)
                Case "previousemployment"
                    blnOK = CopyRstToCollForPreviousEmployment(rstEntity, rcolEntities)
                Case "printer"
                    blnOK = CopyRstToCollForPrinter(rstEntity, rcolEntities)
                Case "printerreport"
                    blnOK = CopyRstToCollForPrinterReport(rstEntity, rcolEntities)
                Case "registration"
                    blnOK = CopyRstToCollForRegistration(rstEntity, rcolEntities)
                Case "report"
                    blnOK = CopyRstToCollForReport(rstEntity, rcolEntities)
                Case "reportdeptdivloc"
                    blnOK = CopyRstToCollForReportDeptDivLoc(rstEntity, rcolEntities)
                Case "reportimportanomaly"
                    blnOK = CopyRstToCollForReportImportAnomaly(rstEntity, rcolEntities)
                Case "reportirremittance"
                    blnOK = CopyRstToCollForReportIRRemittance(rstEntity, rcolEntities)
                Case "reportpayanomaly"
                    blnOK = CopyRstToCollForReportPayAnomaly(rstEntity, rcolEntities)
                Case "section"
                    blnOK = CopyRstToCollForSection(rstEntity, rcolEntities)
                Case "submission"
                    blnOK = CopyRstToCollForSubmission(rstEntity, rcolEntities)
                Case "taxcredit"
                    blnOK = CopyRstToCollForTaxCredit(rstEntity, rcolEntities)
                Case "taxdistrict"
                    blnOK = CopyRstToCollForTaxDistrict(rstEntity, rcolEntities)
                Case "tempbatchinput"
                    blnOK = CopyRstToCollForTempBatchInput(rstEntity, rcolEntities)
                Case "tempbulkempaddded"
                    blnOK = CopyRstToCollForTempBulkEmpAddDed(rstEntity, rcolEntities)
                Case "tempbulkpayment"
                    blnOK = CopyRstToCollForTempBulkPayment(rstEntity, rcolEntities)
                Case "tempglcode"
                    blnOK = CopyRstToCollForTempGLCode(rstEntity, rcolEntities)
                Case "tempholmaint"
                    blnOK = CopyRstToCollForTempHolMaint(rstEntity, rcolEntities)
                Case "temptaxcodeuplift"
                    blnOK = CopyRstToCollForTempTaxCodeUplift(rstEntity, rcolEntities)
                Case "user"
                    blnOK = CopyRstToCollForUser(rstEntity, rcolEntities)
                Case "usercompany"
                    blnOK = CopyRstToCollForUserCompany(rstEntity, rcolEntities)
                Case "useremployee"
                    blnOK = CopyRstToCollForUserEmployee(rstEntity, rcolEntities)
                Case "variant"
                    blnOK = CopyRstToCollForVariant(rstEntity, rcolEntities)
                    'QTAC-1816
                Case Else
                    ' Any entity name without its own case falls back to a generic copy that is
                    ' asked for all fields, so new tables can be read without adding a case here.
                    blnOK = CopyGenericRstToColl(rstEntity, TorteTecFieldSelectionEnum.qgFieldsAll, rcolEntities)
            End Select

        End If

        ' The local recordset reference is released after the copy, on both the success and the
        ' failure path.
        rstEntity = Nothing
        ' The return value is the last value of blnOK, from the copy routine if the fetch
        ' succeeded and from the fetch otherwise.
        TorteTecSelectEntitiesLookup = blnOK

PROC_EXIT:    'Cleanup and exit procedure
        ' This exit keeps the normal path from falling through into the error handler below.
        Exit Function

' Control reaches this handler from any runtime error raised after On Error GoTo, including SQL
' failures and errors inside the copy routines.
PROC_ERR: 'Error handler
        With Err
            ' Only errors whose source is this application's own title are relabelled with this
            ' method's name. Errors from ADO or other components keep their original source, so
            ' the caller can still see where they came from.
            If (UCase(.Source) = UCase(My.Application.Info.Title)) Then
                .Source = "clsQTACBL.TorteTecSelectEntitiesLookup"
            End If

            'Raise the error
            .Raise(Err.Number, Source:=.Source, Description:=.Description)
        End With
    End Function

#End Region

End Class
