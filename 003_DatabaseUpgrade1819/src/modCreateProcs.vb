' Removes a long, fixed list of primary-key and foreign-key constraints from the database behind a
' caller-supplied SqlConnection, one ALTER TABLE … DROP CONSTRAINT statement at a time. A single
' SqlCommand is reused throughout; only its CommandText changes before each ExecuteNonQuery, and
' the statements run strictly in the written order. That order drops each foreign key named for a
' table ahead of that table's primary key. An unstructured On Error handler decides whether a
' failing drop is skipped or ends the run, and the Boolean result reports which of those happened.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Partial Module modCreateProcs

	''' <summary>
	''' Expects vcnn to be open already, since ExecuteNonQuery cannot run on a closed connection.
	''' Returns True when every statement either succeeded or failed with error number 5, and False
	''' when any other error stopped the sequence. Nothing here begins or commits a transaction, so
	''' drops completed before a stopping error stay in effect and the schema is left partly
	''' stripped. On a second run against the same database each statement targets a constraint that
	''' is already gone, so the outcome then depends entirely on the error number the handler sees.
	''' </summary>
	Public Function DROPConstraints(ByVal vcnn As SqlConnection) As Boolean
		' TO BE CALLED FROM PROGRAMS ONLY

		Dim strSQL As String
        Dim cmd As SqlCommand
        ' CreateCommand binds the command to vcnn, so every statement below runs on that
        ' connection, in its current database and with its permissions. Each ALTER TABLE needs the
        ' right to alter the table it names.
        cmd = vcnn.CreateCommand

		' The handler is armed only after the command has been created. A failure in
		' CreateCommand, such as vcnn being Nothing, is therefore not caught here and reaches the
		' caller as an exception rather than as a False result.
		On Error GoTo ERROR_HANDLER

        ' Marks CommandText as raw T-SQL rather than a stored-procedure name. Every statement
        ' below is a literal ALTER TABLE string with no parameters, and all of them rely on this
        ' setting.
        cmd.CommandType = CommandType.Text

		' The result is set before any statement runs because errors numbered 5 are resumed past
		' without touching it. For example, if dropping tblPaySPP_PK fails with number 5, control
		' moves on to the next drop and the function still ends True. True therefore means no
		' error of another number occurred, not that every constraint existed and was removed.
		DROPConstraints = True


		strSQL = " "
		' SQL Server refuses to drop a primary key while a foreign key still references it. Any
		' foreign key pointing at a table must therefore be gone before that table's _PK is
		' dropped. A table's own foreign keys need no such ordering against its own primary key,
		' which is why keys of the same table appear interleaved in any order.
		strSQL = "ALTER TABLE tblPaySPP DROP CONSTRAINT tblPaySPP_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPensionFund DROP CONSTRAINT tblPensionFund_FKGeneralLedger "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayTaxCredit DROP CONSTRAINT tblPayTaxCredit_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' The two period tables lose their keys named for tblLUTaxYear here, long before
        ' tblLUTaxYear_PK near the end. The keys with the same suffix on tblReportIRRemittance,
        ' tblIRRemittanceExcludeCT and tblPay are also dropped ahead of that primary key.
        strSQL = "ALTER TABLE tblPeriodMonth DROP CONSTRAINT tblPeriodMonth_FKLUTaxYear "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPeriodWeek DROP CONSTRAINT tblPeriodWeek_FKLUTaxYear "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPeriodMonth DROP CONSTRAINT tblPeriodMonth_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPersonalRep DROP CONSTRAINT tblPersonalRep_FKTitlePersonalRep "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPeriodWeek DROP CONSTRAINT tblPeriodWeek_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' This is one of the keys named for tblEmployee. The same suffix on tblTempBatchInput,
        ' tblTempP14P60NI, tblEmployeeAEO, the SAP, SMP and SPP employee tables,
        ' tblP46ExPatDeclaration and tblPay is also dropped before tblEmployee_PK, so that primary
        ' key is free to go.
        strSQL = "ALTER TABLE tblPersonalRep DROP CONSTRAINT tblPersonalRep_FKEmployee "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPersonalRep DROP CONSTRAINT tblPersonalRep_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' Goes ahead of tblTaxDistrict_PK, as does tblCompany_lngFKTaxDistrict further down. Both
        ' keys carrying the tax-district suffix are therefore removed before that primary key is
        ' dropped.
        strSQL = "ALTER TABLE tblPreviousEmployment DROP CONSTRAINT tblPreviousEmployment_FKTaxDistrict "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPreviousEmployment DROP CONSTRAINT tblPreviousEmployment_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' tblPrinterReport loses its keys named for tblPrinter and tblReport here. tblPrinter_PK
        ' and tblReport_PK come much later, after tblCompany_lngFKPayslipReport has also been
        ' dropped.
        strSQL = "ALTER TABLE tblPrinterReport DROP CONSTRAINT tblPrinterReport_FKPrinter "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPrinterReport DROP CONSTRAINT tblPrinterReport_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPrinterReport DROP CONSTRAINT tblPrinterReport_FKReport "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblRegistration DROP CONSTRAINT tblRegistration_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblReportDeptDivLoc DROP CONSTRAINT tblReportDeptDivLoc_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblReportDeptDivLoc DROP CONSTRAINT tblReportDeptDivLoc_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' Starts the keys ending in FKUser, which continue on tblReportPayAnomaly,
        ' tblUserEmployee, tblTempP14P60NI and the three temporary payslip tables. Each of them
        ' runs before tblUser_PK.
        strSQL = "ALTER TABLE tblReportImportAnomaly DROP CONSTRAINT tblReportImportAnomaly_FKUser "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblReportImportAnomaly DROP CONSTRAINT tblReportImportAnomaly_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblReportIRRemittance DROP CONSTRAINT tblReportIRRemittance_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblReportIRRemittance DROP CONSTRAINT tblReportIRRemittance_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblReportIRRemittance DROP CONSTRAINT tblReportIRRemittance_FKLUPayFrequency "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblReportPayAnomaly DROP CONSTRAINT tblReportPayAnomaly_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblReportIRRemittance DROP CONSTRAINT tblReportIRRemittance_FKLUTaxYear "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblSubmission DROP CONSTRAINT tblSubmission_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblReportPayAnomaly DROP CONSTRAINT tblReportPayAnomaly_FKUser "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTaxCredit DROP CONSTRAINT tblTaxCredit_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblSubmission DROP CONSTRAINT tblSubmission_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempBatchInput DROP CONSTRAINT tblTempBatchInput_FKEmployee "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempBatchInput DROP CONSTRAINT tblTempBatchInput_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' tblUser's own key named for a section is dropped here, and tblCompany_lngFKSection
        ' follows later. Both precede tblSection_PK, so no key with the section suffix is left
        ' when that primary key is dropped.
        strSQL = "ALTER TABLE tblUser DROP CONSTRAINT tblUser_FKCurrentSection "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempBulkEmpAddDed DROP CONSTRAINT tblTempBulkEmpAddDed_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' This is the first of many keys named for tblCompany; the same suffix also appears as
        ' lngFKCompany and as lowercase fkcompany. Every one of them, along with
        ' tblCompanyLink_FKCompanyLinkedTo, is dropped before tblCompany_PK.
        strSQL = "ALTER TABLE tblUserCompany DROP CONSTRAINT tblUserCompany_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempBulkPayment DROP CONSTRAINT tblTempBulkPayment_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempGLCode DROP CONSTRAINT tblTempGLCode_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblUserEmployee DROP CONSTRAINT tblUserEmployee_FKUser "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempHolMaint DROP CONSTRAINT tblTempHolMaint_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempP14P60NI DROP CONSTRAINT tblTempP14P60NI_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempP14P60NI DROP CONSTRAINT tblTempP14P60NI_FKEmployee "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempPayslipAdditions DROP CONSTRAINT tblTempPayslipAdditions_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempP14P60NI DROP CONSTRAINT tblTempP14P60NI_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempPayslipDeductions DROP CONSTRAINT tblTempPayslipDeductions_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempP14P60NI DROP CONSTRAINT tblTempP14P60NI_FKUser "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempPayslipPensions DROP CONSTRAINT tblTempPayslipPensions_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempPayslipAdditions DROP CONSTRAINT tblTempPayslipAdditions_FKUser "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempTaxCodeUplift DROP CONSTRAINT tblTempTaxCodeUplift_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' Keys ending in FKPay on the temporary payslip tables are dropped here. Together with
        ' those on tblPayAbsence, tblPayHoliday, tblPayNI, tblPayPensionFund, tblPaySAP,
        ' tblPaySick, tblPaySMP and tblPaySPP, they all precede tblPay_PK.
        strSQL = "ALTER TABLE tblTempPayslipAdditions DROP CONSTRAINT tblTempPayslipAdditions_FKPay "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempPayslipDeductions DROP CONSTRAINT tblTempPayslipDeductions_FKUser "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblUserCompany DROP CONSTRAINT tblUserCompany_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempPayslipDeductions DROP CONSTRAINT tblTempPayslipDeductions_FKPay "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblUserEmployee DROP CONSTRAINT tblUserEmployee_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempPayslipPensions DROP CONSTRAINT tblTempPayslipPensions_FKUser "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblUserReportPrinter DROP CONSTRAINT tblUserReportPrinter_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTempPayslipPensions DROP CONSTRAINT tblTempPayslipPensions_FKPay "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblVariant DROP CONSTRAINT tblVariant_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' tblCompany's outgoing keys carry an lngFK prefix and point toward bank account, contact,
        ' BACS file format, pay frequency, payslip report, section and tax district. Each is
        ' dropped before the primary key its name refers to.
        strSQL = "ALTER TABLE tblCompany DROP CONSTRAINT tblCompany_lngFKBankAccount "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompany DROP CONSTRAINT tblCompany_lngFKContact "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblAudit DROP CONSTRAINT tblAudit_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompany DROP CONSTRAINT tblCompany_lngFKLUBACSFileFormat "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompany DROP CONSTRAINT tblCompany_lngFKLUPayFrequency "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblBatchNumber DROP CONSTRAINT tblBatchNumber_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompany DROP CONSTRAINT tblCompany_lngFKPayslipReport "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompany DROP CONSTRAINT tblCompany_lngFKSection "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCISMonthlyReturn DROP CONSTRAINT tblCISMonthlyReturn_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompany DROP CONSTRAINT tblCompany_lngFKTaxDistrict "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' The company extension, four-week, index, link, month, standard GL, two-week and week
        ' tables each lose a key named for tblCompany and their own _PK. The order within each
        ' pair does not matter because neither key depends on the other.
        strSQL = "ALTER TABLE tblCompanyExtension DROP CONSTRAINT tblCompanyExtension_lngFKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyExtension DROP CONSTRAINT tblCompanyExtension_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyFourWeek DROP CONSTRAINT tblCompanyFourWeek_lngFKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyFourWeek DROP CONSTRAINT tblCompanyFourWeek_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyIndex DROP CONSTRAINT tblCompanyIndex_lngFKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyIndex DROP CONSTRAINT tblCompanyIndex_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyLink DROP CONSTRAINT tblCompanyLink_lngFKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyLink DROP CONSTRAINT tblCompanyLink_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' tblCompanyLink carries a second key named for the linked-to company. It must also be
        ' gone before tblCompany_PK, so it is dropped in this group rather than later.
        strSQL = "ALTER TABLE tblCompanyLink DROP CONSTRAINT tblCompanyLink_FKCompanyLinkedTo "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyMonth DROP CONSTRAINT tblCompanyMonth_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyMonth DROP CONSTRAINT tblCompanyMonth_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyStandardGL DROP CONSTRAINT tblCompanyStandardGL_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyStandardGL DROP CONSTRAINT tblCompanyStandardGL_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyTwoWeek DROP CONSTRAINT tblCompanyTwoWeek_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyTwoWeek DROP CONSTRAINT tblCompanyTwoWeek_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyWeek DROP CONSTRAINT tblCompanyWeek_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompanyWeek DROP CONSTRAINT tblCompanyWeek_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblConfiguration DROP CONSTRAINT tblConfiguration_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' tblDepartmentCosting_FKDepartment and, later, tblPay_FKDepartment are the keys named for
        ' tblDepartment. Both are removed before tblDepartment_PK.
        strSQL = "ALTER TABLE tblDepartmentCosting DROP CONSTRAINT tblDepartmentCosting_FKDepartment "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblDefaultCompany DROP CONSTRAINT tblDefaultCompany_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblDivision DROP CONSTRAINT tblDivision_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblDefaultUserManagement DROP CONSTRAINT tblDefaultUserManagement_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' tblEmployeeAdditionDeduction has keys named for addition/deduction, customer, payment
        ' method, bank account and billing rate. Each must be removed before the matching parent
        ' primary key further down, while its own _PK can be dropped at any point among them.
        strSQL = "ALTER TABLE tblEmployeeAdditionDeduction DROP CONSTRAINT tblEmployeeAdditionDeduction_FKAdditionDeduction "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeAdditionDeduction DROP CONSTRAINT tblEmployeeAdditionDeduction_FKCustomer "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblDepartmentCosting DROP CONSTRAINT tblDepartmentCosting_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeAdditionDeduction DROP CONSTRAINT tblEmployeeAdditionDeduction_FKLUPaymentMethod "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblDivision DROP CONSTRAINT tblDivision_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeAdditionDeduction DROP CONSTRAINT tblEmployeeAdditionDeduction_FKBankAccount "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeAdditionDeduction DROP CONSTRAINT tblEmployeeAdditionDeduction_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeAdditionDeduction DROP CONSTRAINT tblEmployeeAdditionDeduction_FKBillingRate "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeAEO DROP CONSTRAINT tblEmployeeAEO_FKEmployee "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' The lowercase fkcompany suffix must still match the constraint as stored. Under SQL
        ' Server's usual case-insensitive collation it does, but under a case-sensitive collation
        ' this statement would fail.
        strSQL = "ALTER TABLE tblAdditionDeduction DROP CONSTRAINT tblAdditionDeduction_fkcompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeBF DROP CONSTRAINT tblEmployeeBF_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeBFNI DROP CONSTRAINT tblEmployeeBFNI_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeePensionFund DROP CONSTRAINT tblEmployeePensionFund_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' Keys named for tblLUNICode, here and on tblPay later, go before tblLUNICode_PK. In the
        ' same way, tblEmployeePensionFund's key named for pension fund precedes
        ' tblPensionFund_PK.
        strSQL = "ALTER TABLE tblEmployeeBFNI DROP CONSTRAINT tblEmployeeBFNI_FKLUNICode "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeSAP DROP CONSTRAINT tblEmployeeSAP_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeePensionFund DROP CONSTRAINT tblEmployeePensionFund_FKPensionFund "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeSMP DROP CONSTRAINT tblEmployeeSMP_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' Precedes tblLUPensionSchemeType_PK, which is dropped a few statements later in this
        ' block.
        strSQL = "ALTER TABLE tblEmployeePensionFund DROP CONSTRAINT tblEmployeePensionFund_FKLUPensionSchemeType "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeSPP DROP CONSTRAINT tblEmployeeSPP_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEndOfYearPayAEO DROP CONSTRAINT tblEndOfYearPayAEO_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeSAP DROP CONSTRAINT tblEmployeeSAP_FKEmployee "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEOYTotal DROP CONSTRAINT tblEOYTotal_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeSMP DROP CONSTRAINT tblEmployeeSMP_FKEmployee "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEOYValidation DROP CONSTRAINT tblEOYValidation_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeSPP DROP CONSTRAINT tblEmployeeSPP_FKEmployee "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblErrorLog DROP CONSTRAINT tblErrorLog_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' This key is named for tblEmployeeAEO, whose primary key is dropped only near the end,
        ' after tblEmployeeAEO_FKLUAEO as well.
        strSQL = "ALTER TABLE tblEndOfYearPayAEO DROP CONSTRAINT tblEndOfYearPayAEO_FKEmployeeAEO "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblFBIRegistration DROP CONSTRAINT tblFBIRegistration_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEOYTotal DROP CONSTRAINT tblEOYTotal_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEOYValidation DROP CONSTRAINT tblEOYValidation_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' Precedes tblLUSender_PK. tblCompany_lngFKLUBACSFileFormat has likewise already gone
        ' before tblLUBACSFileFormat_PK runs below.
        strSQL = "ALTER TABLE tblFBIRegistration DROP CONSTRAINT tblFBIRegistration_FKLUSender "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblFBIRegistration DROP CONSTRAINT tblFBIRegistration_FKContact "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblIRRemittanceExcludeCT DROP CONSTRAINT tblIRRemittanceExcludeCT_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLastYearPay DROP CONSTRAINT tblLastYearPay_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLocation DROP CONSTRAINT tblLocation_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblIRRemittanceExcludeCT DROP CONSTRAINT tblIRRemittanceExcludeCT_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblIRRemittanceExcludeCT DROP CONSTRAINT tblIRRemittanceExcludeCT_FKLUPayFrequency "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUAEODeduction DROP CONSTRAINT tblLUAEODeduction_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblIRRemittanceExcludeCT DROP CONSTRAINT tblIRRemittanceExcludeCT_FKLUTaxYear "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUBACSFileFormat DROP CONSTRAINT tblLUBACSFileFormat_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLocation DROP CONSTRAINT tblLocation_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblP35Detail DROP CONSTRAINT tblP35Detail_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUPayrollStatus DROP CONSTRAINT tblLUPayrollStatus_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblP38A DROP CONSTRAINT tblP38A_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUPensionSchemeType DROP CONSTRAINT tblLUPensionSchemeType_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' Dropped before tblP38ACorrelationID_PK, which follows after tblP38A's own primary key.
        strSQL = "ALTER TABLE tblP38A DROP CONSTRAINT tblP38A_FKP38ACorrelationID "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUSender DROP CONSTRAINT tblLUSender_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblP46ExPatDeclaration DROP CONSTRAINT tblP46ExPatDeclaration_FKEmployee "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUTitle DROP CONSTRAINT tblLUTitle_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUVPDBName DROP CONSTRAINT tblLUVPDBName_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' tblPay's own outgoing keys for NI code, pay frequency, payment method, tax year,
        ' employee and department are dropped here. tblPay_PK waits until the FKPay keys on the
        ' pay child tables are gone too.
        strSQL = "ALTER TABLE tblPay DROP CONSTRAINT tblPay_FKLUNICode "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblNextInvoiceNumber DROP CONSTRAINT tblNextInvoiceNumber_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPay DROP CONSTRAINT tblPay_FKLUPayFrequency "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblNotifications DROP CONSTRAINT tblNotifications_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPay DROP CONSTRAINT tblPay_FKLUPaymentMethod "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblNotificationUpdate DROP CONSTRAINT tblNotificationUpdate_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPay DROP CONSTRAINT tblPay_FKLUTaxYear "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPay DROP CONSTRAINT tblPay_FKEmployee "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblP35Detail DROP CONSTRAINT tblP35Detail_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPay DROP CONSTRAINT tblPay_FKDepartment "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblP38A DROP CONSTRAINT tblP38A_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayAbsence DROP CONSTRAINT tblPayAbsence_FKPay "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblP38ACorrelationID DROP CONSTRAINT tblP38ACorrelationID_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' Keys on tblPayAdditionDeduction named for billing rate, customer, payment method, bank
        ' account and addition/deduction all precede the primary keys of those parents, which are
        ' dropped from the remaining block onward.
        strSQL = "ALTER TABLE tblPayAdditionDeduction DROP CONSTRAINT tblPayAdditionDeduction_FKBillingRate "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblP46Declaration DROP CONSTRAINT tblP46Declaration_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblP46ExPatDeclaration DROP CONSTRAINT tblP46ExPatDeclaration_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayAdditionDeduction DROP CONSTRAINT tblPayAdditionDeduction_FKCustomer "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayAdditionDeduction DROP CONSTRAINT tblPayAdditionDeduction_FKLUPaymentMethod "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayAbsence DROP CONSTRAINT tblPayAbsence_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayAdditionDeduction DROP CONSTRAINT tblPayAdditionDeduction_FKBankAccount "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayAdditionDeduction DROP CONSTRAINT tblPayAdditionDeduction_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayAdditionDeduction DROP CONSTRAINT tblPayAdditionDeduction_FKAdditionDeduction "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayAEO DROP CONSTRAINT tblPayAEO_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayHistory DROP CONSTRAINT tblPayHistory_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' Each pay child table loses its key ending in FKPay and its own _PK in this stretch.
        ' tblPayPensionFund also drops its key named for pension fund before tblPensionFund_PK
        ' below.
        strSQL = "ALTER TABLE tblPayPensionFund DROP CONSTRAINT tblPayPensionFund_FKPay "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayHoliday DROP CONSTRAINT tblPayHoliday_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayHoliday DROP CONSTRAINT tblPayHoliday_FKPay "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayPensionFund DROP CONSTRAINT tblPayPensionFund_FKPensionFund "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayNI DROP CONSTRAINT tblPayNI_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayNI DROP CONSTRAINT tblPayNI_FKPay "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPaySAP DROP CONSTRAINT tblPaySAP_FKPay "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPayPensionFund DROP CONSTRAINT tblPayPensionFund_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPaySick DROP CONSTRAINT tblPaySick_FKPay "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPaySAP DROP CONSTRAINT tblPaySAP_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPaySMP DROP CONSTRAINT tblPaySMP_FKPay "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPaySick DROP CONSTRAINT tblPaySick_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPaySPP DROP CONSTRAINT tblPaySPP_FKPay "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPaySMP DROP CONSTRAINT tblPaySMP_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPensionFund DROP CONSTRAINT tblPensionFund_FKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPensionFund DROP CONSTRAINT tblPensionFund_FKGeneralLedger "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblPensionFund DROP CONSTRAINT tblPensionFund_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' By this point every key in the sequence named for printer, report, section, tax district
        ' and user has been dropped, so these primary keys no longer have a referencing key from
        ' this list in the way.
        strSQL = "ALTER TABLE tblPrinter DROP CONSTRAINT tblPrinter_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblReport DROP CONSTRAINT tblReport_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblSection DROP CONSTRAINT tblSection_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblTaxDistrict DROP CONSTRAINT tblTaxDistrict_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblUser DROP CONSTRAINT tblUser_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' The last outgoing keys, for general ledger, bank, customer and company, are cleared
        ' here. This lets the primary-key wave that follows run against tables nothing in the list
        ' still references.
        strSQL = "ALTER TABLE tblAdditionDeduction DROP CONSTRAINT tblAdditionDeduction_lngFKGeneralLedger "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblBankAccount DROP CONSTRAINT tblBankAccount_lngFKLUBank "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblBillingRate DROP CONSTRAINT tblBillingRate_lngFKCustomer "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCISMonthlyReturn DROP CONSTRAINT tblCISMonthlyReturn_lngFKCompany "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblAdditionDeduction DROP CONSTRAINT tblAdditionDeduction_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblBankAccount DROP CONSTRAINT tblBankAccount_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblBillingRate DROP CONSTRAINT tblBillingRate_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCompany DROP CONSTRAINT tblCompany_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblContact DROP CONSTRAINT tblContact_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblCustomer DROP CONSTRAINT tblCustomer_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblDepartment DROP CONSTRAINT tblDepartment_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployee DROP CONSTRAINT tblEmployee_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' tblEmployeeAEO_FKLUAEO runs just before tblLUAEO_PK. tblLUAEO's own key named for the
        ' issuing body follows, so tblLUAEOIssuingBody_PK can be the final drop.
        strSQL = "ALTER TABLE tblEmployeeAEO DROP CONSTRAINT tblEmployeeAEO_FKLUAEO "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUAEO DROP CONSTRAINT tblLUAEO_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUNICode DROP CONSTRAINT tblLUNICode_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUPayFrequency DROP CONSTRAINT tblLUPayFrequency_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUAEO DROP CONSTRAINT tblLUAEO_FKLUAEOIssuingBody "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUPaymentMethod DROP CONSTRAINT tblLUPaymentMethod_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUTaxYear DROP CONSTRAINT tblLUTaxYear_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        ' tblPay_PK is dropped only after every FKPay key in the sequence and tblPay's own keys.
        ' tblGeneralLedger_PK below follows both keys named for general ledger.
        strSQL = "ALTER TABLE tblPay DROP CONSTRAINT tblPay_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblEmployeeAEO DROP CONSTRAINT tblEmployeeAEO_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUBank DROP CONSTRAINT tblLUBank_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblGeneralLedger DROP CONSTRAINT tblGeneralLedger_PK "
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        strSQL = "ALTER TABLE tblLUAEOIssuingBody DROP CONSTRAINT tblLUAEOIssuingBody_PK"
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()


        ' Reached only when no error other than number 5 occurred, so the True set at the start
        ' stands.
        DROPConstraints = True
        ' Without this exit, control would fall into ERROR_HANDLER with no error pending, show a
        ' message box and turn the result to False even though nothing failed.
        Exit Function

' Entered for any runtime error raised after the On Error statement, including exceptions thrown
' by ExecuteNonQuery.
ERROR_HANDLER:
        ' Error number 5 is treated as skippable. Resume Next continues at the statement after the
        ' one that failed, so the next drop still runs and the handler stays armed for later
        ' errors.
        If Err.Number = 5 Then Resume Next
        ' For any other number the description is shown in a modal message box, and an unattended
        ' caller waits here until someone closes it.
        MsgBox(Err.Description)
        ' The sequence stops at the failing statement. Later drops never run, earlier ones are not
        ' undone, and the caller receives False.
        DROPConstraints = False

	End Function

End Module
