Imports System.Data.SqlClient

Partial Module modCreateProcs

  ''' <summary>
  ''' Creates the indexes on the columns the stored procedures look rows up by, one SQL text each. The first error is shown through DisplayError and
  ''' stops the rest; the result is then False.
  ''' </summary>
  Public Function CreateIndexes(ByVal vcnn As SqlConnection) As Boolean
    Return ExecuteScripts(vcnn, gstrIndexes, "CreateIndexes")
  End Function

  ''' <summary>
  ''' Creates the qry stored procedures the ADO data layer (CYRITO) calls, one SQL text each. The first error is shown through DisplayError and
  ''' stops the rest; the result is then False.
  ''' </summary>
  Public Function CreateStoredProcedures(ByVal vcnn As SqlConnection) As Boolean
    Return ExecuteScripts(vcnn, gstrStoredProcedures, "CreateStoredProcedures")
  End Function

  ' Runs each script on the connection; the first error is shown and ends the run.
  Public Function ExecuteScripts(ByVal vcnn As SqlConnection, ByVal vstrScripts() As String, ByVal vstrProcedure As String) As Boolean
    Dim cmd As SqlCommand = vcnn.CreateCommand
    cmd.CommandType = CommandType.Text
    Try
      For Each strSQL As String In vstrScripts
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
      Next
    Catch ex As Exception
      DisplayError(ex, vstrProcedure)
      Return False
    End Try
    Return True
  End Function

  ' Indexes for the lookups by foreign key and by column that the procedures make.
  Public ReadOnly gstrIndexes() As String = {
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployee_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblEmployee_lngFKCompany] ON [tblEmployee] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayHistory_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblPayHistory_lngFKEmployee] ON [tblPayHistory] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyMonth_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyMonth_lngFKCompany] ON [tblCompanyMonth] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyWeek_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyWeek_lngFKCompany] ON [tblCompanyWeek] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyTwoWeek_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyTwoWeek_lngFKCompany] ON [tblCompanyTwoWeek] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyFourWeek_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyFourWeek_lngFKCompany] ON [tblCompanyFourWeek] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDepartment_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblDepartment_lngFKCompany] ON [tblDepartment] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDivision_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblDivision_lngFKCompany] ON [tblDivision] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUAEODeduction_lngAEOType')
CREATE NONCLUSTERED INDEX [IX_tblLUAEODeduction_lngAEOType] ON [tblLUAEODeduction] ([lngAEOType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempBatchInput_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblTempBatchInput_lngFKCompany] ON [tblTempBatchInput] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAdditionDeduction_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblAdditionDeduction_lngFKCompany] ON [tblAdditionDeduction] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployee_dblSubContractorUTR')
CREATE NONCLUSTERED INDEX [IX_tblEmployee_dblSubContractorUTR] ON [tblEmployee] ([dblSubContractorUTR])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLocation_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblLocation_lngFKCompany] ON [tblLocation] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblGeneralLedger_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblGeneralLedger_lngFKCompany] ON [tblGeneralLedger] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempGLCode_strGLCode')
CREATE NONCLUSTERED INDEX [IX_tblTempGLCode_strGLCode] ON [tblTempGLCode] ([strGLCode])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionFund_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPensionFund_lngFKCompany] ON [tblPensionFund] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUserCompany_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblUserCompany_lngFKCompany] ON [tblUserCompany] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyStandardGL_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyStandardGL_lngFKCompany] ON [tblCompanyStandardGL] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPeriodMonth_lngFKLUTaxYear')
CREATE NONCLUSTERED INDEX [IX_tblPeriodMonth_lngFKLUTaxYear] ON [tblPeriodMonth] ([lngFKLUTaxYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPeriodWeek_lngFKLUTaxYear')
CREATE NONCLUSTERED INDEX [IX_tblPeriodWeek_lngFKLUTaxYear] ON [tblPeriodWeek] ([lngFKLUTaxYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKEmployee] ON [tblPay] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportDeptDivLoc_lngFKReport')
CREATE NONCLUSTERED INDEX [IX_tblReportDeptDivLoc_lngFKReport] ON [tblReportDeptDivLoc] ([lngFKReport])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTaxCredit_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblTaxCredit_lngFKEmployee] ON [tblTaxCredit] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEOYTotal_lngMonthNumber')
CREATE NONCLUSTERED INDEX [IX_tblEOYTotal_lngMonthNumber] ON [tblEOYTotal] ([lngMonthNumber])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblP38A_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblP38A_lngFKCompany] ON [tblP38A] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayAEO_lngFKEmployeeAEO')
CREATE NONCLUSTERED INDEX [IX_tblPayAEO_lngFKEmployeeAEO] ON [tblPayAEO] ([lngFKEmployeeAEO])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCISMonthlyReturn_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCISMonthlyReturn_lngFKCompany] ON [tblCISMonthlyReturn] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUserCompany_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblUserCompany_lngFKUser] ON [tblUserCompany] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeePensionFund_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblEmployeePensionFund_lngFKEmployee] ON [tblEmployeePensionFund] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeBF_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeBF_lngFKEmployee] ON [tblEmployeeBF] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeBFNI_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeBFNI_lngFKEmployee] ON [tblEmployeeBFNI] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLastYearPay_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblLastYearPay_lngFKEmployee] ON [tblLastYearPay] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEOYTotal_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblEOYTotal_lngFKCompany] ON [tblEOYTotal] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblRTILog_strStatus')
CREATE NONCLUSTERED INDEX [IX_tblRTILog_strStatus] ON [tblRTILog] ([strStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKRTILog')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKRTILog] ON [tblPay] ([lngFKRTILog])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblRTILog_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblRTILog_lngFKCompany] ON [tblRTILog] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompany_lngFKTaxDistrict')
CREATE NONCLUSTERED INDEX [IX_tblCompany_lngFKTaxDistrict] ON [tblCompany] ([lngFKTaxDistrict])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayPensionFund_lngFKPensionFund')
CREATE NONCLUSTERED INDEX [IX_tblPayPensionFund_lngFKPensionFund] ON [tblPayPensionFund] ([lngFKPensionFund])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyAutomatedReport_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyAutomatedReport_lngFKCompany] ON [tblCompanyAutomatedReport] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyAELetters_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyAELetters_lngFKCompany] ON [tblCompanyAELetters] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayNI_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPayNI_lngFKPay] ON [tblPayNI] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayAdditionDeduction_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPayAdditionDeduction_lngFKPay] ON [tblPayAdditionDeduction] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayAbsence_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPayAbsence_lngFKPay] ON [tblPayAbsence] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPaySick_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPaySick_lngFKPay] ON [tblPaySick] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayPensionFund_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPayPensionFund_lngFKPay] ON [tblPayPensionFund] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayTaxCredit_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPayTaxCredit_lngFKPay] ON [tblPayTaxCredit] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayHoliday_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPayHoliday_lngFKPay] ON [tblPayHoliday] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempBatchInput_lngBatchCode')
CREATE NONCLUSTERED INDEX [IX_tblTempBatchInput_lngBatchCode] ON [tblTempBatchInput] ([lngBatchCode])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAEContact_lngFKAEContactPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblAEContact_lngFKAEContactPreviousYear] ON [tblAEContact] ([lngFKAEContactPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAEGroup_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblAEGroup_lngFKCompany] ON [tblAEGroup] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAEGroup_lngFKAEGroupPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblAEGroup_lngFKAEGroupPreviousYear] ON [tblAEGroup] ([lngFKAEGroupPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAEGroup_lngenmPortalRowStatus')
CREATE NONCLUSTERED INDEX [IX_tblAEGroup_lngenmPortalRowStatus] ON [tblAEGroup] ([lngenmPortalRowStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAEGroup_lngenmPortalStatus')
CREATE NONCLUSTERED INDEX [IX_tblAEGroup_lngenmPortalStatus] ON [tblAEGroup] ([lngenmPortalStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAEGroup_strID')
CREATE NONCLUSTERED INDEX [IX_tblAEGroup_strID] ON [tblAEGroup] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAccount_lngFKCredential')
CREATE NONCLUSTERED INDEX [IX_tblAccount_lngFKCredential] ON [tblAccount] ([lngFKCredential])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAccount_lngFKAccountPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblAccount_lngFKAccountPreviousYear] ON [tblAccount] ([lngFKAccountPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAccount_lngenmAccountType')
CREATE NONCLUSTERED INDEX [IX_tblAccount_lngenmAccountType] ON [tblAccount] ([lngenmAccountType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAccountBureau_lngFKAccount')
CREATE NONCLUSTERED INDEX [IX_tblAccountBureau_lngFKAccount] ON [tblAccountBureau] ([lngFKAccount])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAccountBureau_lngFKBureau')
CREATE NONCLUSTERED INDEX [IX_tblAccountBureau_lngFKBureau] ON [tblAccountBureau] ([lngFKBureau])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAccountBureau_lngFKAccountBureauPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblAccountBureau_lngFKAccountBureauPreviousYear] ON [tblAccountBureau] ([lngFKAccountBureauPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAccountCompany_lngFKAccount')
CREATE NONCLUSTERED INDEX [IX_tblAccountCompany_lngFKAccount] ON [tblAccountCompany] ([lngFKAccount])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAccountCompany_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblAccountCompany_lngFKCompany] ON [tblAccountCompany] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAccountCompany_lngFKAccountCompanyPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblAccountCompany_lngFKAccountCompanyPreviousYear] ON [tblAccountCompany] ([lngFKAccountCompanyPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblActivityDetail_lngFKActivity')
CREATE NONCLUSTERED INDEX [IX_tblActivityDetail_lngFKActivity] ON [tblActivityDetail] ([lngFKActivity])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblActivityDetail_lngFKAssignedTo')
CREATE NONCLUSTERED INDEX [IX_tblActivityDetail_lngFKAssignedTo] ON [tblActivityDetail] ([lngFKAssignedTo])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblActivityDetail_lngFKActivityDetailPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblActivityDetail_lngFKActivityDetailPreviousYear] ON [tblActivityDetail] ([lngFKActivityDetailPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblActivityDetail_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblActivityDetail_lngFKCompany] ON [tblActivityDetail] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblActivityDetail_lngFKSection')
CREATE NONCLUSTERED INDEX [IX_tblActivityDetail_lngFKSection] ON [tblActivityDetail] ([lngFKSection])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblActivityDetail_lngenmProgress')
CREATE NONCLUSTERED INDEX [IX_tblActivityDetail_lngenmProgress] ON [tblActivityDetail] ([lngenmProgress])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAdditionDeduction_lngFKGeneralLedger')
CREATE NONCLUSTERED INDEX [IX_tblAdditionDeduction_lngFKGeneralLedger] ON [tblAdditionDeduction] ([lngFKGeneralLedger])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAdditionDeduction_lngFKDepartment')
CREATE NONCLUSTERED INDEX [IX_tblAdditionDeduction_lngFKDepartment] ON [tblAdditionDeduction] ([lngFKDepartment])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAdditionDeduction_lngFKAdditionDeductionPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblAdditionDeduction_lngFKAdditionDeductionPreviousYear] ON [tblAdditionDeduction] ([lngFKAdditionDeductionPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAdditionDeduction_lngenmPortalRowStatus')
CREATE NONCLUSTERED INDEX [IX_tblAdditionDeduction_lngenmPortalRowStatus] ON [tblAdditionDeduction] ([lngenmPortalRowStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAdditionDeduction_lngenmPaymentType')
CREATE NONCLUSTERED INDEX [IX_tblAdditionDeduction_lngenmPaymentType] ON [tblAdditionDeduction] ([lngenmPaymentType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAdditionDeduction_strID')
CREATE NONCLUSTERED INDEX [IX_tblAdditionDeduction_strID] ON [tblAdditionDeduction] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAudit_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblAudit_lngFKCompany] ON [tblAudit] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAudit_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblAudit_lngFKEmployee] ON [tblAudit] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAudit_lngFKAuditPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblAudit_lngFKAuditPreviousYear] ON [tblAudit] ([lngFKAuditPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblAutoEnrolHistory_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblAutoEnrolHistory_lngFKEmployee] ON [tblAutoEnrolHistory] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblBankAccount_lngFKLUBank')
CREATE NONCLUSTERED INDEX [IX_tblBankAccount_lngFKLUBank] ON [tblBankAccount] ([lngFKLUBank])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblBankAccount_lngFKBankAccountPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblBankAccount_lngFKBankAccountPreviousYear] ON [tblBankAccount] ([lngFKBankAccountPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblBatchProcessing_lngenmBatchStatus')
CREATE NONCLUSTERED INDEX [IX_tblBatchProcessing_lngenmBatchStatus] ON [tblBatchProcessing] ([lngenmBatchStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblBatchProcessing_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblBatchProcessing_lngFKCompany] ON [tblBatchProcessing] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblBeneficiary_lngFKBankAccount')
CREATE NONCLUSTERED INDEX [IX_tblBeneficiary_lngFKBankAccount] ON [tblBeneficiary] ([lngFKBankAccount])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblBeneficiary_lngFKBeneficiaryType')
CREATE NONCLUSTERED INDEX [IX_tblBeneficiary_lngFKBeneficiaryType] ON [tblBeneficiary] ([lngFKBeneficiaryType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblBeneficiary_lngFKBeneficiaryPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblBeneficiary_lngFKBeneficiaryPreviousYear] ON [tblBeneficiary] ([lngFKBeneficiaryPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblBeneficiary_lngenmPortalRowStatus')
CREATE NONCLUSTERED INDEX [IX_tblBeneficiary_lngenmPortalRowStatus] ON [tblBeneficiary] ([lngenmPortalRowStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblBeneficiary_strBeneficiary')
CREATE NONCLUSTERED INDEX [IX_tblBeneficiary_strBeneficiary] ON [tblBeneficiary] ([strBeneficiary])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblBeneficiaryType_lngFKBeneficiaryTypePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblBeneficiaryType_lngFKBeneficiaryTypePreviousYear] ON [tblBeneficiaryType] ([lngFKBeneficiaryTypePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCISMonthlyReturn_lngFKCISMonthlyReturnPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblCISMonthlyReturn_lngFKCISMonthlyReturnPreviousYear] ON [tblCISMonthlyReturn] ([lngFKCISMonthlyReturnPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompany_strID')
CREATE NONCLUSTERED INDEX [IX_tblCompany_strID] ON [tblCompany] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompany_lngenmPortalSynchronisation')
CREATE NONCLUSTERED INDEX [IX_tblCompany_lngenmPortalSynchronisation] ON [tblCompany] ([lngenmPortalSynchronisation])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyAELetters_lngFKPensionFund')
CREATE NONCLUSTERED INDEX [IX_tblCompanyAELetters_lngFKPensionFund] ON [tblCompanyAELetters] ([lngFKPensionFund])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyAELetters_lngFKGeneralAEQueries')
CREATE NONCLUSTERED INDEX [IX_tblCompanyAELetters_lngFKGeneralAEQueries] ON [tblCompanyAELetters] ([lngFKGeneralAEQueries])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyAELetters_lngFKSignatoryAELetters')
CREATE NONCLUSTERED INDEX [IX_tblCompanyAELetters_lngFKSignatoryAELetters] ON [tblCompanyAELetters] ([lngFKSignatoryAELetters])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyAELetters_lngFKEmpOptOut')
CREATE NONCLUSTERED INDEX [IX_tblCompanyAELetters_lngFKEmpOptOut] ON [tblCompanyAELetters] ([lngFKEmpOptOut])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyAELetters_lngFKEmpOptIn')
CREATE NONCLUSTERED INDEX [IX_tblCompanyAELetters_lngFKEmpOptIn] ON [tblCompanyAELetters] ([lngFKEmpOptIn])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyAELetters_lngFKCompanyAELettersPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblCompanyAELetters_lngFKCompanyAELettersPreviousYear] ON [tblCompanyAELetters] ([lngFKCompanyAELettersPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyEmailMessage_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyEmailMessage_lngFKCompany] ON [tblCompanyEmailMessage] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyEmailMessage_lngFKEmailMessage')
CREATE NONCLUSTERED INDEX [IX_tblCompanyEmailMessage_lngFKEmailMessage] ON [tblCompanyEmailMessage] ([lngFKEmailMessage])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyEmailMessage_lngFKCompanyEmailMessagePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblCompanyEmailMessage_lngFKCompanyEmailMessagePreviousYear] ON [tblCompanyEmailMessage] ([lngFKCompanyEmailMessagePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyEmailMessage_lngenmRecipient')
CREATE NONCLUSTERED INDEX [IX_tblCompanyEmailMessage_lngenmRecipient] ON [tblCompanyEmailMessage] ([lngenmRecipient])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyEmailMessage_lngenmFeatureAction')
CREATE NONCLUSTERED INDEX [IX_tblCompanyEmailMessage_lngenmFeatureAction] ON [tblCompanyEmailMessage] ([lngenmFeatureAction])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyExtension_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyExtension_lngFKCompany] ON [tblCompanyExtension] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyExtension_lngFKCompanyExtensionPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblCompanyExtension_lngFKCompanyExtensionPreviousYear] ON [tblCompanyExtension] ([lngFKCompanyExtensionPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyIndex_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyIndex_lngFKCompany] ON [tblCompanyIndex] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyIndex_lngFKCompanyIndexPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblCompanyIndex_lngFKCompanyIndexPreviousYear] ON [tblCompanyIndex] ([lngFKCompanyIndexPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyLink_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyLink_lngFKCompany] ON [tblCompanyLink] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyLink_lngFKCompanyLinkedTo')
CREATE NONCLUSTERED INDEX [IX_tblCompanyLink_lngFKCompanyLinkedTo] ON [tblCompanyLink] ([lngFKCompanyLinkedTo])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyLink_lngFKCompanyLinkPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblCompanyLink_lngFKCompanyLinkPreviousYear] ON [tblCompanyLink] ([lngFKCompanyLinkPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyMonth_lngFKCompanyMonthPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblCompanyMonth_lngFKCompanyMonthPreviousYear] ON [tblCompanyMonth] ([lngFKCompanyMonthPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyPriceList_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyPriceList_lngFKCompany] ON [tblCompanyPriceList] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyPriceList_lngFKPriceList')
CREATE NONCLUSTERED INDEX [IX_tblCompanyPriceList_lngFKPriceList] ON [tblCompanyPriceList] ([lngFKPriceList])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyPriceList_lngFKCompanyPriceListPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblCompanyPriceList_lngFKCompanyPriceListPreviousYear] ON [tblCompanyPriceList] ([lngFKCompanyPriceListPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyPriceList_lngenmPriceListFrequency')
CREATE NONCLUSTERED INDEX [IX_tblCompanyPriceList_lngenmPriceListFrequency] ON [tblCompanyPriceList] ([lngenmPriceListFrequency])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyRegularCharge_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblCompanyRegularCharge_lngFKCompany] ON [tblCompanyRegularCharge] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyRegularCharge_lngFKLURegularCharge')
CREATE NONCLUSTERED INDEX [IX_tblCompanyRegularCharge_lngFKLURegularCharge] ON [tblCompanyRegularCharge] ([lngFKLURegularCharge])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyRegularCharge_lngFKCompanyRegularChargePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblCompanyRegularCharge_lngFKCompanyRegularChargePreviousYear] ON [tblCompanyRegularCharge] ([lngFKCompanyRegularChargePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyRegularCharge_lngenmAmountType')
CREATE NONCLUSTERED INDEX [IX_tblCompanyRegularCharge_lngenmAmountType] ON [tblCompanyRegularCharge] ([lngenmAmountType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyTwoWeek_lngFKCompanyTwoWeekPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblCompanyTwoWeek_lngFKCompanyTwoWeekPreviousYear] ON [tblCompanyTwoWeek] ([lngFKCompanyTwoWeekPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompanyWeek_lngFKCompanyWeekPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblCompanyWeek_lngFKCompanyWeekPreviousYear] ON [tblCompanyWeek] ([lngFKCompanyWeekPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblConfiguration_lngFKVariant')
CREATE NONCLUSTERED INDEX [IX_tblConfiguration_lngFKVariant] ON [tblConfiguration] ([lngFKVariant])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblConfiguration_lngFKUserOfSubmitter')
CREATE NONCLUSTERED INDEX [IX_tblConfiguration_lngFKUserOfSubmitter] ON [tblConfiguration] ([lngFKUserOfSubmitter])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblConfiguration_lngFKConfigurationPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblConfiguration_lngFKConfigurationPreviousYear] ON [tblConfiguration] ([lngFKConfigurationPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblConfiguration_lngenmUIStyle')
CREATE NONCLUSTERED INDEX [IX_tblConfiguration_lngenmUIStyle] ON [tblConfiguration] ([lngenmUIStyle])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblConfiguration_lngenmInvoiceMigrationStatus')
CREATE NONCLUSTERED INDEX [IX_tblConfiguration_lngenmInvoiceMigrationStatus] ON [tblConfiguration] ([lngenmInvoiceMigrationStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblConfiguration_lngenmPortalActivationStatus')
CREATE NONCLUSTERED INDEX [IX_tblConfiguration_lngenmPortalActivationStatus] ON [tblConfiguration] ([lngenmPortalActivationStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblConfiguration_lngenmPasswordPolicy')
CREATE NONCLUSTERED INDEX [IX_tblConfiguration_lngenmPasswordPolicy] ON [tblConfiguration] ([lngenmPasswordPolicy])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblConfiguration_lngenmPasswordChangeFrequency')
CREATE NONCLUSTERED INDEX [IX_tblConfiguration_lngenmPasswordChangeFrequency] ON [tblConfiguration] ([lngenmPasswordChangeFrequency])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblConfiguration_lngenmAutomatedReportsExportFolderStructure')
CREATE NONCLUSTERED INDEX [IX_tblConfiguration_lngenmAutomatedReportsExportFolderStructure] ON [tblConfiguration] ([lngenmAutomatedReportsExportFolderStructure])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblConfiguration_lngenmLockControls')
CREATE NONCLUSTERED INDEX [IX_tblConfiguration_lngenmLockControls] ON [tblConfiguration] ([lngenmLockControls])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblContact_strCompanyName')
CREATE NONCLUSTERED INDEX [IX_tblContact_strCompanyName] ON [tblContact] ([strCompanyName])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblContact_lngFKLUTitle')
CREATE NONCLUSTERED INDEX [IX_tblContact_lngFKLUTitle] ON [tblContact] ([lngFKLUTitle])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblContact_lngFKPriceList')
CREATE NONCLUSTERED INDEX [IX_tblContact_lngFKPriceList] ON [tblContact] ([lngFKPriceList])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblContact_lngFKContactPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblContact_lngFKContactPreviousYear] ON [tblContact] ([lngFKContactPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblContactType_lngFKContact')
CREATE NONCLUSTERED INDEX [IX_tblContactType_lngFKContact] ON [tblContactType] ([lngFKContact])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblContactType_lngFKContactTypePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblContactType_lngFKContactTypePreviousYear] ON [tblContactType] ([lngFKContactTypePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblContactType_lngenmContactType')
CREATE NONCLUSTERED INDEX [IX_tblContactType_lngenmContactType] ON [tblContactType] ([lngenmContactType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCredential_lngFKCredentialPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblCredential_lngFKCredentialPreviousYear] ON [tblCredential] ([lngFKCredentialPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDatabaseEmailMessage_lngFKDatabaseEmailMessagePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblDatabaseEmailMessage_lngFKDatabaseEmailMessagePreviousYear] ON [tblDatabaseEmailMessage] ([lngFKDatabaseEmailMessagePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDefaultAddition_lngFKDefaultCompany')
CREATE NONCLUSTERED INDEX [IX_tblDefaultAddition_lngFKDefaultCompany] ON [tblDefaultAddition] ([lngFKDefaultCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDefaultDeduction_lngFKDefaultCompany')
CREATE NONCLUSTERED INDEX [IX_tblDefaultDeduction_lngFKDefaultCompany] ON [tblDefaultDeduction] ([lngFKDefaultCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDefaultUserManagement_lngFKDefaultUserManagementPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblDefaultUserManagement_lngFKDefaultUserManagementPreviousYear] ON [tblDefaultUserManagement] ([lngFKDefaultUserManagementPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDepartment_strID')
CREATE NONCLUSTERED INDEX [IX_tblDepartment_strID] ON [tblDepartment] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDepartment_strDepartmentName')
CREATE NONCLUSTERED INDEX [IX_tblDepartment_strDepartmentName] ON [tblDepartment] ([strDepartmentName])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDepartment_lngFKDepartmentPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblDepartment_lngFKDepartmentPreviousYear] ON [tblDepartment] ([lngFKDepartmentPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDepartment_lngenmPortalRowStatus')
CREATE NONCLUSTERED INDEX [IX_tblDepartment_lngenmPortalRowStatus] ON [tblDepartment] ([lngenmPortalRowStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDepartment_lngenmPortalStatus')
CREATE NONCLUSTERED INDEX [IX_tblDepartment_lngenmPortalStatus] ON [tblDepartment] ([lngenmPortalStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDivision_lngFKDivisionPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblDivision_lngFKDivisionPreviousYear] ON [tblDivision] ([lngFKDivisionPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDivision_lngenmPortalRowStatus')
CREATE NONCLUSTERED INDEX [IX_tblDivision_lngenmPortalRowStatus] ON [tblDivision] ([lngenmPortalRowStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDivision_lngenmPortalStatus')
CREATE NONCLUSTERED INDEX [IX_tblDivision_lngenmPortalStatus] ON [tblDivision] ([lngenmPortalStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblDivision_strID')
CREATE NONCLUSTERED INDEX [IX_tblDivision_strID] ON [tblDivision] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEOYTotal_strID')
CREATE NONCLUSTERED INDEX [IX_tblEOYTotal_strID] ON [tblEOYTotal] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEOYTotal_lngFKRTILog')
CREATE NONCLUSTERED INDEX [IX_tblEOYTotal_lngFKRTILog] ON [tblEOYTotal] ([lngFKRTILog])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEOYTotal_lngFKEOYTotalPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblEOYTotal_lngFKEOYTotalPreviousYear] ON [tblEOYTotal] ([lngFKEOYTotalPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEOYTotal_lngenmPortalRowStatus')
CREATE NONCLUSTERED INDEX [IX_tblEOYTotal_lngenmPortalRowStatus] ON [tblEOYTotal] ([lngenmPortalRowStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmailMessage_lngFKEmailMessagePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblEmailMessage_lngFKEmailMessagePreviousYear] ON [tblEmailMessage] ([lngFKEmailMessagePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployee_strID')
CREATE NONCLUSTERED INDEX [IX_tblEmployee_strID] ON [tblEmployee] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployee_lngFKDivision')
CREATE NONCLUSTERED INDEX [IX_tblEmployee_lngFKDivision] ON [tblEmployee] ([lngFKDivision])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployee_lngFKDepartment')
CREATE NONCLUSTERED INDEX [IX_tblEmployee_lngFKDepartment] ON [tblEmployee] ([lngFKDepartment])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployee_lngFKLocation')
CREATE NONCLUSTERED INDEX [IX_tblEmployee_lngFKLocation] ON [tblEmployee] ([lngFKLocation])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployee_lngFKPayrollGroup')
CREATE NONCLUSTERED INDEX [IX_tblEmployee_lngFKPayrollGroup] ON [tblEmployee] ([lngFKPayrollGroup])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeAEO_lngFKEmployeeAEOPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeAEO_lngFKEmployeeAEOPreviousYear] ON [tblEmployeeAEO] ([lngFKEmployeeAEOPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeAbsence_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeAbsence_lngFKEmployee] ON [tblEmployeeAbsence] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeBenefitInKind_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeBenefitInKind_lngFKEmployee] ON [tblEmployeeBenefitInKind] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeCarBenefitInKind_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeCarBenefitInKind_lngFKEmployee] ON [tblEmployeeCarBenefitInKind] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeCarBenefitInKind_lngFKEmployeeCarBenefitInKindPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeCarBenefitInKind_lngFKEmployeeCarBenefitInKindPreviousYear] ON [tblEmployeeCarBenefitInKind] ([lngFKEmployeeCarBenefitInKindPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeCarBenefitInKind_lngenmFuelOrPowerType')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeCarBenefitInKind_lngenmFuelOrPowerType] ON [tblEmployeeCarBenefitInKind] ([lngenmFuelOrPowerType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeCarBenefitInKind_lngenmFreeFuelStatus')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeCarBenefitInKind_lngenmFreeFuelStatus] ON [tblEmployeeCarBenefitInKind] ([lngenmFreeFuelStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeHoliday_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeHoliday_lngFKEmployee] ON [tblEmployeeHoliday] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeePensionFund_lngFKPensionFund')
CREATE NONCLUSTERED INDEX [IX_tblEmployeePensionFund_lngFKPensionFund] ON [tblEmployeePensionFund] ([lngFKPensionFund])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeePensionFund_lngFKLUPensionSchemeType')
CREATE NONCLUSTERED INDEX [IX_tblEmployeePensionFund_lngFKLUPensionSchemeType] ON [tblEmployeePensionFund] ([lngFKLUPensionSchemeType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeePensionFund_lngFKAEGroup')
CREATE NONCLUSTERED INDEX [IX_tblEmployeePensionFund_lngFKAEGroup] ON [tblEmployeePensionFund] ([lngFKAEGroup])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeePensionFund_lngFKPaymentSource')
CREATE NONCLUSTERED INDEX [IX_tblEmployeePensionFund_lngFKPaymentSource] ON [tblEmployeePensionFund] ([lngFKPaymentSource])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeePensionFund_lngFKEmployeePensionFundPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblEmployeePensionFund_lngFKEmployeePensionFundPreviousYear] ON [tblEmployeePensionFund] ([lngFKEmployeePensionFundPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeePensionFund_lngenmPostponementState')
CREATE NONCLUSTERED INDEX [IX_tblEmployeePensionFund_lngenmPostponementState] ON [tblEmployeePensionFund] ([lngenmPostponementState])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeePensionFund_lngenmPortalRowStatus')
CREATE NONCLUSTERED INDEX [IX_tblEmployeePensionFund_lngenmPortalRowStatus] ON [tblEmployeePensionFund] ([lngenmPortalRowStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeePensionFund_lngenmAERateUpliftState')
CREATE NONCLUSTERED INDEX [IX_tblEmployeePensionFund_lngenmAERateUpliftState] ON [tblEmployeePensionFund] ([lngenmAERateUpliftState])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeePensionFund_strID')
CREATE NONCLUSTERED INDEX [IX_tblEmployeePensionFund_strID] ON [tblEmployeePensionFund] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeSMP_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeSMP_lngFKEmployee] ON [tblEmployeeSMP] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeSMP_lngFKEmployeeSMPPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeSMP_lngFKEmployeeSMPPreviousYear] ON [tblEmployeeSMP] ([lngFKEmployeeSMPPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeSharedPL_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeSharedPL_lngFKEmployee] ON [tblEmployeeSharedPL] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeSharedPL_lngFKPartnerDetails')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeSharedPL_lngFKPartnerDetails] ON [tblEmployeeSharedPL] ([lngFKPartnerDetails])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeSharedPL_lngFKRTILog')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeSharedPL_lngFKRTILog] ON [tblEmployeeSharedPL] ([lngFKRTILog])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblEmployeeSharedPL_lngFKEmployeeSharedPLPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblEmployeeSharedPL_lngFKEmployeeSharedPLPreviousYear] ON [tblEmployeeSharedPL] ([lngFKEmployeeSharedPLPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblExecutionLog_strExecutionCode')
CREATE NONCLUSTERED INDEX [IX_tblExecutionLog_strExecutionCode] ON [tblExecutionLog] ([strExecutionCode])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblGeneralLedger_lngFKGeneralLedgerPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblGeneralLedger_lngFKGeneralLedgerPreviousYear] ON [tblGeneralLedger] ([lngFKGeneralLedgerPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblInvoice_strInvoiceNumber')
CREATE NONCLUSTERED INDEX [IX_tblInvoice_strInvoiceNumber] ON [tblInvoice] ([strInvoiceNumber])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblInvoiceItem_lngFKInvoice')
CREATE NONCLUSTERED INDEX [IX_tblInvoiceItem_lngFKInvoice] ON [tblInvoiceItem] ([lngFKInvoice])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblInvoiceItem_lngFKInvoiceItemPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblInvoiceItem_lngFKInvoiceItemPreviousYear] ON [tblInvoiceItem] ([lngFKInvoiceItemPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblInvoiceItem_lngenmAmountType')
CREATE NONCLUSTERED INDEX [IX_tblInvoiceItem_lngenmAmountType] ON [tblInvoiceItem] ([lngenmAmountType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUAEO_lngFKLUAEOIssuingBody')
CREATE NONCLUSTERED INDEX [IX_tblLUAEO_lngFKLUAEOIssuingBody] ON [tblLUAEO] ([lngFKLUAEOIssuingBody])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUAEO_lngFKLUAEOPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLUAEO_lngFKLUAEOPreviousYear] ON [tblLUAEO] ([lngFKLUAEOPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUActivityGroup_lngFKLUActivityGroupPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLUActivityGroup_lngFKLUActivityGroupPreviousYear] ON [tblLUActivityGroup] ([lngFKLUActivityGroupPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUActivityType_lngFKLUActivityTypePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLUActivityType_lngFKLUActivityTypePreviousYear] ON [tblLUActivityType] ([lngFKLUActivityTypePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUBACSFileFormat_lngFKLUBACSFileFormatPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLUBACSFileFormat_lngFKLUBACSFileFormatPreviousYear] ON [tblLUBACSFileFormat] ([lngFKLUBACSFileFormatPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUNICode_lngFKLUNICodePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLUNICode_lngFKLUNICodePreviousYear] ON [tblLUNICode] ([lngFKLUNICodePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUPayFrequency_lngFKLUPayFrequencyPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLUPayFrequency_lngFKLUPayFrequencyPreviousYear] ON [tblLUPayFrequency] ([lngFKLUPayFrequencyPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUPaymentMethod_lngFKLUPaymentMethodPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLUPaymentMethod_lngFKLUPaymentMethodPreviousYear] ON [tblLUPaymentMethod] ([lngFKLUPaymentMethodPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUPayrollStatus_lngFKLUPayrollStatusPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLUPayrollStatus_lngFKLUPayrollStatusPreviousYear] ON [tblLUPayrollStatus] ([lngFKLUPayrollStatusPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUPensionSchemeType_strDescription')
CREATE NONCLUSTERED INDEX [IX_tblLUPensionSchemeType_strDescription] ON [tblLUPensionSchemeType] ([strDescription])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUPensionSchemeType_lngFKLUPensionSchemeTypePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLUPensionSchemeType_lngFKLUPensionSchemeTypePreviousYear] ON [tblLUPensionSchemeType] ([lngFKLUPensionSchemeTypePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUPensionSchemeType_lngenmPensionSchemeType')
CREATE NONCLUSTERED INDEX [IX_tblLUPensionSchemeType_lngenmPensionSchemeType] ON [tblLUPensionSchemeType] ([lngenmPensionSchemeType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUTaxYear_lngFKLUTaxYearPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLUTaxYear_lngFKLUTaxYearPreviousYear] ON [tblLUTaxYear] ([lngFKLUTaxYearPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUTitle_strTitle')
CREATE NONCLUSTERED INDEX [IX_tblLUTitle_strTitle] ON [tblLUTitle] ([strTitle])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUTitle_lngFKLUTitlePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLUTitle_lngFKLUTitlePreviousYear] ON [tblLUTitle] ([lngFKLUTitlePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLUVPDBName_lngFKLUVPDBNamePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLUVPDBName_lngFKLUVPDBNamePreviousYear] ON [tblLUVPDBName] ([lngFKLUVPDBNamePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLocation_strID')
CREATE NONCLUSTERED INDEX [IX_tblLocation_strID] ON [tblLocation] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLocation_lngFKLocationPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblLocation_lngFKLocationPreviousYear] ON [tblLocation] ([lngFKLocationPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLocation_lngenmPortalRowStatus')
CREATE NONCLUSTERED INDEX [IX_tblLocation_lngenmPortalRowStatus] ON [tblLocation] ([lngenmPortalRowStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblLocation_lngenmPortalStatus')
CREATE NONCLUSTERED INDEX [IX_tblLocation_lngenmPortalStatus] ON [tblLocation] ([lngenmPortalStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblNestTransaction_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblNestTransaction_lngFKCompany] ON [tblNestTransaction] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblNestTransaction_lngFKNestTransactionPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblNestTransaction_lngFKNestTransactionPreviousYear] ON [tblNestTransaction] ([lngFKNestTransactionPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblNestTransaction_lngenmWebApiMethod')
CREATE NONCLUSTERED INDEX [IX_tblNestTransaction_lngenmWebApiMethod] ON [tblNestTransaction] ([lngenmWebApiMethod])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblNestTransaction_lngenmStatus')
CREATE NONCLUSTERED INDEX [IX_tblNestTransaction_lngenmStatus] ON [tblNestTransaction] ([lngenmStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblNestTransaction_lngAcknowledgementId')
CREATE NONCLUSTERED INDEX [IX_tblNestTransaction_lngAcknowledgementId] ON [tblNestTransaction] ([lngAcknowledgementId])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblNotificationUpdate_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblNotificationUpdate_lngFKEmployee] ON [tblNotificationUpdate] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblNotifications_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblNotifications_lngFKCompany] ON [tblNotifications] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblP38ACorrelationID_lngFKP38ACorrelationIDPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblP38ACorrelationID_lngFKP38ACorrelationIDPreviousYear] ON [tblP38ACorrelationID] ([lngFKP38ACorrelationIDPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblP46Declaration_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblP46Declaration_lngFKEmployee] ON [tblP46Declaration] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblP46Declaration_lngFKP46DeclarationPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblP46Declaration_lngFKP46DeclarationPreviousYear] ON [tblP46Declaration] ([lngFKP46DeclarationPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngWFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngWFKEmployee] ON [tblPay] ([lngWFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngWFKPortalRegistration')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngWFKPortalRegistration] ON [tblPay] ([lngWFKPortalRegistration])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKPayrollGroup')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKPayrollGroup] ON [tblPay] ([lngFKPayrollGroup])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKDivision')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKDivision] ON [tblPay] ([lngFKDivision])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKDepartment')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKDepartment] ON [tblPay] ([lngFKDepartment])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKLocation')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKLocation] ON [tblPay] ([lngFKLocation])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKLUTaxYear')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKLUTaxYear] ON [tblPay] ([lngFKLUTaxYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_strID')
CREATE NONCLUSTERED INDEX [IX_tblPay_strID] ON [tblPay] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKPayBackProcessPrevious')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKPayBackProcessPrevious] ON [tblPay] ([lngFKPayBackProcessPrevious])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKPayBackProcessNext')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKPayBackProcessNext] ON [tblPay] ([lngFKPayBackProcessNext])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKLUPayFrequency')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKLUPayFrequency] ON [tblPay] ([lngFKLUPayFrequency])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKLUNICode')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKLUNICode] ON [tblPay] ([lngFKLUNICode])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKLUPaymentMethod')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKLUPaymentMethod] ON [tblPay] ([lngFKLUPaymentMethod])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPay_lngFKPayBackProcessFirst')
CREATE NONCLUSTERED INDEX [IX_tblPay_lngFKPayBackProcessFirst] ON [tblPay] ([lngFKPayBackProcessFirst])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayCarBenefitInKind_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblPayCarBenefitInKind_lngFKEmployee] ON [tblPayCarBenefitInKind] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayHistory_lngFKPayFrequency')
CREATE NONCLUSTERED INDEX [IX_tblPayHistory_lngFKPayFrequency] ON [tblPayHistory] ([lngFKPayFrequency])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPaySMP_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPaySMP_lngFKPay] ON [tblPaySMP] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPaymentMethod_lngFKInvoice')
CREATE NONCLUSTERED INDEX [IX_tblPaymentMethod_lngFKInvoice] ON [tblPaymentMethod] ([lngFKInvoice])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPaymentMethod_lngFKPaymentMethodPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPaymentMethod_lngFKPaymentMethodPreviousYear] ON [tblPaymentMethod] ([lngFKPaymentMethodPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPaymentMethod_lngenmPaymentMethod')
CREATE NONCLUSTERED INDEX [IX_tblPaymentMethod_lngenmPaymentMethod] ON [tblPaymentMethod] ([lngenmPaymentMethod])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPaymentSource_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPaymentSource_lngFKCompany] ON [tblPaymentSource] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPaymentSource_lngFKPaymentSourcePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPaymentSource_lngFKPaymentSourcePreviousYear] ON [tblPaymentSource] ([lngFKPaymentSourcePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPaymentSource_lngenmPortalRowStatus')
CREATE NONCLUSTERED INDEX [IX_tblPaymentSource_lngenmPortalRowStatus] ON [tblPaymentSource] ([lngenmPortalRowStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPaymentSource_lngenmPortalStatus')
CREATE NONCLUSTERED INDEX [IX_tblPaymentSource_lngenmPortalStatus] ON [tblPaymentSource] ([lngenmPortalStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPaymentSource_strPaymentSource')
CREATE NONCLUSTERED INDEX [IX_tblPaymentSource_strPaymentSource] ON [tblPaymentSource] ([strPaymentSource])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPaymentSource_strID')
CREATE NONCLUSTERED INDEX [IX_tblPaymentSource_strID] ON [tblPaymentSource] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayrollGroup_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPayrollGroup_lngFKCompany] ON [tblPayrollGroup] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayrollGroup_strID')
CREATE NONCLUSTERED INDEX [IX_tblPayrollGroup_strID] ON [tblPayrollGroup] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayrollGroup_lngFKPayrollGroupPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPayrollGroup_lngFKPayrollGroupPreviousYear] ON [tblPayrollGroup] ([lngFKPayrollGroupPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPayrollGroup_lngenmPortalStatus')
CREATE NONCLUSTERED INDEX [IX_tblPayrollGroup_lngenmPortalStatus] ON [tblPayrollGroup] ([lngenmPortalStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionExport_lngFKPensionExportPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPensionExport_lngFKPensionExportPreviousYear] ON [tblPensionExport] ([lngFKPensionExportPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionExportDetail_lngFKPensionExportDetailPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPensionExportDetail_lngFKPensionExportDetailPreviousYear] ON [tblPensionExportDetail] ([lngFKPensionExportDetailPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionExportField_lngFKPensionExportFieldPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPensionExportField_lngFKPensionExportFieldPreviousYear] ON [tblPensionExportField] ([lngFKPensionExportFieldPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionExportGroup_lngFKPensionExportGroupPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPensionExportGroup_lngFKPensionExportGroupPreviousYear] ON [tblPensionExportGroup] ([lngFKPensionExportGroupPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionFund_strID')
CREATE NONCLUSTERED INDEX [IX_tblPensionFund_strID] ON [tblPensionFund] ([strID])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionFund_lngFKPensionFundPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPensionFund_lngFKPensionFundPreviousYear] ON [tblPensionFund] ([lngFKPensionFundPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionSyncTransaction_lngFKLUPayFrequency')
CREATE NONCLUSTERED INDEX [IX_tblPensionSyncTransaction_lngFKLUPayFrequency] ON [tblPensionSyncTransaction] ([lngFKLUPayFrequency])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionSyncTransaction_lngFKPensionSyncTransactionPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPensionSyncTransaction_lngFKPensionSyncTransactionPreviousYear] ON [tblPensionSyncTransaction] ([lngFKPensionSyncTransactionPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionSyncTransaction_lngenmStatus')
CREATE NONCLUSTERED INDEX [IX_tblPensionSyncTransaction_lngenmStatus] ON [tblPensionSyncTransaction] ([lngenmStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionSyncTransaction_lngenmDestination')
CREATE NONCLUSTERED INDEX [IX_tblPensionSyncTransaction_lngenmDestination] ON [tblPensionSyncTransaction] ([lngenmDestination])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionSyncTransaction_lngenmFilesubmissionType')
CREATE NONCLUSTERED INDEX [IX_tblPensionSyncTransaction_lngenmFilesubmissionType] ON [tblPensionSyncTransaction] ([lngenmFilesubmissionType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPensionSyncTransaction_lngenmMessageType')
CREATE NONCLUSTERED INDEX [IX_tblPensionSyncTransaction_lngenmMessageType] ON [tblPensionSyncTransaction] ([lngenmMessageType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPerson_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPerson_lngFKCompany] ON [tblPerson] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPerson_lngFKLUTitle')
CREATE NONCLUSTERED INDEX [IX_tblPerson_lngFKLUTitle] ON [tblPerson] ([lngFKLUTitle])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPerson_lngFKPersonPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPerson_lngFKPersonPreviousYear] ON [tblPerson] ([lngFKPersonPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalJob_lngFKPortalTransaction')
CREATE NONCLUSTERED INDEX [IX_tblPortalJob_lngFKPortalTransaction] ON [tblPortalJob] ([lngFKPortalTransaction])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalJob_lngenmJobStatus')
CREATE NONCLUSTERED INDEX [IX_tblPortalJob_lngenmJobStatus] ON [tblPortalJob] ([lngenmJobStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalJob_lngenmJobStage')
CREATE NONCLUSTERED INDEX [IX_tblPortalJob_lngenmJobStage] ON [tblPortalJob] ([lngenmJobStage])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalJob_lngenmPayFrequency')
CREATE NONCLUSTERED INDEX [IX_tblPortalJob_lngenmPayFrequency] ON [tblPortalJob] ([lngenmPayFrequency])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalJob_lngTaxWM')
CREATE NONCLUSTERED INDEX [IX_tblPortalJob_lngTaxWM] ON [tblPortalJob] ([lngTaxWM])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalJob_strJobId')
CREATE NONCLUSTERED INDEX [IX_tblPortalJob_strJobId] ON [tblPortalJob] ([strJobId])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalTransaction_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblPortalTransaction_lngFKUser] ON [tblPortalTransaction] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalTransaction_lngFKPortalTransactionPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPortalTransaction_lngFKPortalTransactionPreviousYear] ON [tblPortalTransaction] ([lngFKPortalTransactionPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalTransaction_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPortalTransaction_lngFKCompany] ON [tblPortalTransaction] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalTransaction_lngenmPortalSubmissionStatus')
CREATE NONCLUSTERED INDEX [IX_tblPortalTransaction_lngenmPortalSubmissionStatus] ON [tblPortalTransaction] ([lngenmPortalSubmissionStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPriceList_lngFKPriceListPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPriceList_lngFKPriceListPreviousYear] ON [tblPriceList] ([lngFKPriceListPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPriceListBand_lngFKPriceList')
CREATE NONCLUSTERED INDEX [IX_tblPriceListBand_lngFKPriceList] ON [tblPriceListBand] ([lngFKPriceList])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPriceListBand_lngFKPriceListBandPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPriceListBand_lngFKPriceListBandPreviousYear] ON [tblPriceListBand] ([lngFKPriceListBandPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPrinter_lngFKPrinterPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPrinter_lngFKPrinterPreviousYear] ON [tblPrinter] ([lngFKPrinterPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPrinterReport_lngFKPrinter')
CREATE NONCLUSTERED INDEX [IX_tblPrinterReport_lngFKPrinter] ON [tblPrinterReport] ([lngFKPrinter])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPrinterReport_lngFKReport')
CREATE NONCLUSTERED INDEX [IX_tblPrinterReport_lngFKReport] ON [tblPrinterReport] ([lngFKReport])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPrinterReport_lngFKPrinterReportPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblPrinterReport_lngFKPrinterReportPreviousYear] ON [tblPrinterReport] ([lngFKPrinterReportPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblRegistration_lngFKRegistrationPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblRegistration_lngFKRegistrationPreviousYear] ON [tblRegistration] ([lngFKRegistrationPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReport_lngFKReportMessage')
CREATE NONCLUSTERED INDEX [IX_tblReport_lngFKReportMessage] ON [tblReport] ([lngFKReportMessage])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReport_lngFKReportPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblReport_lngFKReportPreviousYear] ON [tblReport] ([lngFKReportPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReport_lngenmReportCategory')
CREATE NONCLUSTERED INDEX [IX_tblReport_lngenmReportCategory] ON [tblReport] ([lngenmReportCategory])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReport_strReportName')
CREATE NONCLUSTERED INDEX [IX_tblReport_strReportName] ON [tblReport] ([strReportName])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReport_lngReportNumber')
CREATE NONCLUSTERED INDEX [IX_tblReport_lngReportNumber] ON [tblReport] ([lngReportNumber])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportDeptDivLoc_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblReportDeptDivLoc_lngFKCompany] ON [tblReportDeptDivLoc] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportDeptDivLoc_lngFKReportDeptDivLocPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblReportDeptDivLoc_lngFKReportDeptDivLocPreviousYear] ON [tblReportDeptDivLoc] ([lngFKReportDeptDivLocPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportEPSPayrollStatus_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblReportEPSPayrollStatus_lngFKCompany] ON [tblReportEPSPayrollStatus] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportEPSPayrollStatus_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblReportEPSPayrollStatus_lngFKUser] ON [tblReportEPSPayrollStatus] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportEPSPayrollStatus_lngFKReportEPSPayrollStatusPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblReportEPSPayrollStatus_lngFKReportEPSPayrollStatusPreviousYear] ON [tblReportEPSPayrollStatus] ([lngFKReportEPSPayrollStatusPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportImportAnomaly_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblReportImportAnomaly_lngFKUser] ON [tblReportImportAnomaly] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportImportAnomaly_lngFKReportImportAnomalyPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblReportImportAnomaly_lngFKReportImportAnomalyPreviousYear] ON [tblReportImportAnomaly] ([lngFKReportImportAnomalyPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportMessage_lngFKReportMessagePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblReportMessage_lngFKReportMessagePreviousYear] ON [tblReportMessage] ([lngFKReportMessagePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportMessageLink_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblReportMessageLink_lngFKCompany] ON [tblReportMessageLink] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportMessageLink_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblReportMessageLink_lngFKEmployee] ON [tblReportMessageLink] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportMessageLink_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblReportMessageLink_lngFKUser] ON [tblReportMessageLink] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportMessageLink_lngFKReportMessageLinkPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblReportMessageLink_lngFKReportMessageLinkPreviousYear] ON [tblReportMessageLink] ([lngFKReportMessageLinkPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblReportPayAnomaly_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblReportPayAnomaly_lngFKUser] ON [tblReportPayAnomaly] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblResourceSchedule_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblResourceSchedule_lngFKUser] ON [tblResourceSchedule] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblResourceSchedule_lngFKResourceSchedulePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblResourceSchedule_lngFKResourceSchedulePreviousYear] ON [tblResourceSchedule] ([lngFKResourceSchedulePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblResourceSchedule_lngenmDay')
CREATE NONCLUSTERED INDEX [IX_tblResourceSchedule_lngenmDay] ON [tblResourceSchedule] ([lngenmDay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblRole_lngFKRolePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblRole_lngFKRolePreviousYear] ON [tblRole] ([lngFKRolePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblRole_lngenmInvoicingPermissions')
CREATE NONCLUSTERED INDEX [IX_tblRole_lngenmInvoicingPermissions] ON [tblRole] ([lngenmInvoicingPermissions])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblCompany_lngFKSection')
CREATE NONCLUSTERED INDEX [IX_tblCompany_lngFKSection] ON [tblCompany] ([lngFKSection])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSection_lngFKSectionPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblSection_lngFKSectionPreviousYear] ON [tblSection] ([lngFKSectionPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSection_lngenmSectionMigrationStatus')
CREATE NONCLUSTERED INDEX [IX_tblSection_lngenmSectionMigrationStatus] ON [tblSection] ([lngenmSectionMigrationStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSectionActivity_lngFKSection')
CREATE NONCLUSTERED INDEX [IX_tblSectionActivity_lngFKSection] ON [tblSectionActivity] ([lngFKSection])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSectionActivity_lngFKActivity')
CREATE NONCLUSTERED INDEX [IX_tblSectionActivity_lngFKActivity] ON [tblSectionActivity] ([lngFKActivity])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSectionActivity_lngFKSectionActivityPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblSectionActivity_lngFKSectionActivityPreviousYear] ON [tblSectionActivity] ([lngFKSectionActivityPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSelectionKey_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblSelectionKey_lngFKUser] ON [tblSelectionKey] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSelectionKey_lngFKSelectionKeyPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblSelectionKey_lngFKSelectionKeyPreviousYear] ON [tblSelectionKey] ([lngFKSelectionKeyPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSelectionKey_lngenmOperation')
CREATE NONCLUSTERED INDEX [IX_tblSelectionKey_lngenmOperation] ON [tblSelectionKey] ([lngenmOperation])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSubmission_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblSubmission_lngFKCompany] ON [tblSubmission] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSubmission_lngFKSubmissionPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblSubmission_lngFKSubmissionPreviousYear] ON [tblSubmission] ([lngFKSubmissionPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSubmissionError_lngFKSubmissionLink')
CREATE NONCLUSTERED INDEX [IX_tblSubmissionError_lngFKSubmissionLink] ON [tblSubmissionError] ([lngFKSubmissionLink])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSubmissionError_lngFKSubmissionErrorPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblSubmissionError_lngFKSubmissionErrorPreviousYear] ON [tblSubmissionError] ([lngFKSubmissionErrorPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSubmissionError_lngenmRelatedTable')
CREATE NONCLUSTERED INDEX [IX_tblSubmissionError_lngenmRelatedTable] ON [tblSubmissionError] ([lngenmRelatedTable])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblSubmissionError_lngenmResubmitted')
CREATE NONCLUSTERED INDEX [IX_tblSubmissionError_lngenmResubmitted] ON [tblSubmissionError] ([lngenmResubmitted])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTaxDistrict_strTaxDistrict')
CREATE NONCLUSTERED INDEX [IX_tblTaxDistrict_strTaxDistrict] ON [tblTaxDistrict] ([strTaxDistrict])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTaxDistrict_lngFKTaxDistrictPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblTaxDistrict_lngFKTaxDistrictPreviousYear] ON [tblTaxDistrict] ([lngFKTaxDistrictPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTeam_lngFKTeamPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblTeam_lngFKTeamPreviousYear] ON [tblTeam] ([lngFKTeamPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempBatchInput_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblTempBatchInput_lngFKEmployee] ON [tblTempBatchInput] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempBatchInput_lngFKAdditionDeduction')
CREATE NONCLUSTERED INDEX [IX_tblTempBatchInput_lngFKAdditionDeduction] ON [tblTempBatchInput] ([lngFKAdditionDeduction])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempNewRecord_lngenmProcessState')
CREATE NONCLUSTERED INDEX [IX_tblTempNewRecord_lngenmProcessState] ON [tblTempNewRecord] ([lngenmProcessState])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempPayslipAdditions_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblTempPayslipAdditions_lngFKUser] ON [tblTempPayslipAdditions] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempPayslipAdditions_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblTempPayslipAdditions_lngFKPay] ON [tblTempPayslipAdditions] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempPayslipAdditions_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblTempPayslipAdditions_lngFKEmployee] ON [tblTempPayslipAdditions] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempPayslipDeductions_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblTempPayslipDeductions_lngFKUser] ON [tblTempPayslipDeductions] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempPayslipDeductions_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblTempPayslipDeductions_lngFKPay] ON [tblTempPayslipDeductions] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempPayslipDeductions_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblTempPayslipDeductions_lngFKEmployee] ON [tblTempPayslipDeductions] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempPayslipPensions_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblTempPayslipPensions_lngFKUser] ON [tblTempPayslipPensions] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempPayslipPensions_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblTempPayslipPensions_lngFKPay] ON [tblTempPayslipPensions] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempPayslipPensions_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblTempPayslipPensions_lngFKEmployee] ON [tblTempPayslipPensions] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempSync_strId')
CREATE NONCLUSTERED INDEX [IX_tblTempSync_strId] ON [tblTempSync] ([strId])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempSync_lngWebPrimaryKey')
CREATE NONCLUSTERED INDEX [IX_tblTempSync_lngWebPrimaryKey] ON [tblTempSync] ([lngWebPrimaryKey])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempSync_lngWFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblTempSync_lngWFKCompany] ON [tblTempSync] ([lngWFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempUpdate_lngWFKTempUpdate')
CREATE NONCLUSTERED INDEX [IX_tblTempUpdate_lngWFKTempUpdate] ON [tblTempUpdate] ([lngWFKTempUpdate])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempUpdate_lngWFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblTempUpdate_lngWFKCompany] ON [tblTempUpdate] ([lngWFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempUpdate_lngenmRowState')
CREATE NONCLUSTERED INDEX [IX_tblTempUpdate_lngenmRowState] ON [tblTempUpdate] ([lngenmRowState])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempUpdate_lngenmUpdateState')
CREATE NONCLUSTERED INDEX [IX_tblTempUpdate_lngenmUpdateState] ON [tblTempUpdate] ([lngenmUpdateState])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempUpdate_lngenmProcessState')
CREATE NONCLUSTERED INDEX [IX_tblTempUpdate_lngenmProcessState] ON [tblTempUpdate] ([lngenmProcessState])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempUpdate_strParentName')
CREATE NONCLUSTERED INDEX [IX_tblTempUpdate_strParentName] ON [tblTempUpdate] ([strParentName])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblTempWPKUpdate_lngenmProcessState')
CREATE NONCLUSTERED INDEX [IX_tblTempWPKUpdate_lngenmProcessState] ON [tblTempWPKUpdate] ([lngenmProcessState])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUser_strUserName')
CREATE NONCLUSTERED INDEX [IX_tblUser_strUserName] ON [tblUser] ([strUserName])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUser_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblUser_lngFKCompany] ON [tblUser] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUser_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblUser_lngFKEmployee] ON [tblUser] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUser_lngFKCurrentSection')
CREATE NONCLUSTERED INDEX [IX_tblUser_lngFKCurrentSection] ON [tblUser] ([lngFKCurrentSection])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUser_lngFKRole')
CREATE NONCLUSTERED INDEX [IX_tblUser_lngFKRole] ON [tblUser] ([lngFKRole])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUser_lngFKUserPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblUser_lngFKUserPreviousYear] ON [tblUser] ([lngFKUserPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUser_lngenmPasswordStatus')
CREATE NONCLUSTERED INDEX [IX_tblUser_lngenmPasswordStatus] ON [tblUser] ([lngenmPasswordStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUserCompany_lngFKUserCompanyPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblUserCompany_lngFKUserCompanyPreviousYear] ON [tblUserCompany] ([lngFKUserCompanyPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUserEmployee_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblUserEmployee_lngFKUser] ON [tblUserEmployee] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUserEmployee_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblUserEmployee_lngFKEmployee] ON [tblUserEmployee] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUserEmployee_lngFKUserEmployeePreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblUserEmployee_lngFKUserEmployeePreviousYear] ON [tblUserEmployee] ([lngFKUserEmployeePreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUserReportPrinter_lngFKReport')
CREATE NONCLUSTERED INDEX [IX_tblUserReportPrinter_lngFKReport] ON [tblUserReportPrinter] ([lngFKReport])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUserReportPrinter_lngFKPrinter')
CREATE NONCLUSTERED INDEX [IX_tblUserReportPrinter_lngFKPrinter] ON [tblUserReportPrinter] ([lngFKPrinter])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUserReportPrinter_lngFKUser')
CREATE NONCLUSTERED INDEX [IX_tblUserReportPrinter_lngFKUser] ON [tblUserReportPrinter] ([lngFKUser])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUserReportPrinter_lngFKUserReportPrinterPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblUserReportPrinter_lngFKUserReportPrinterPreviousYear] ON [tblUserReportPrinter] ([lngFKUserReportPrinterPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblUserTeam_lngFKUserTeamPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblUserTeam_lngFKUserTeamPreviousYear] ON [tblUserTeam] ([lngFKUserTeamPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblVariant_lngFKVariantPreviousYear')
CREATE NONCLUSTERED INDEX [IX_tblVariant_lngFKVariantPreviousYear] ON [tblVariant] ([lngFKVariantPreviousYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalAEGroup_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPortalAEGroup_lngFKCompany] ON [tblPortalAEGroup] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalAdditionDeduction_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPortalAdditionDeduction_lngFKCompany] ON [tblPortalAdditionDeduction] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalCompany_lngFKTaxDistrict')
CREATE NONCLUSTERED INDEX [IX_tblPortalCompany_lngFKTaxDistrict] ON [tblPortalCompany] ([lngFKTaxDistrict])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalCompany_lngFKAEPensionSchemeType')
CREATE NONCLUSTERED INDEX [IX_tblPortalCompany_lngFKAEPensionSchemeType] ON [tblPortalCompany] ([lngFKAEPensionSchemeType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalCompany_lngWFKPortalRegistration')
CREATE NONCLUSTERED INDEX [IX_tblPortalCompany_lngWFKPortalRegistration] ON [tblPortalCompany] ([lngWFKPortalRegistration])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEOYTotals_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPortalEOYTotals_lngFKCompany] ON [tblPortalEOYTotals] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngWFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngWFKCompany] ON [tblPortalEmployee] ([lngWFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKCompany] ON [tblPortalEmployee] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKBankAccount')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKBankAccount] ON [tblPortalEmployee] ([lngFKBankAccount])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKDivision')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKDivision] ON [tblPortalEmployee] ([lngFKDivision])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKDepartment')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKDepartment] ON [tblPortalEmployee] ([lngFKDepartment])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKLocation')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKLocation] ON [tblPortalEmployee] ([lngFKLocation])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKLUTitle')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKLUTitle] ON [tblPortalEmployee] ([lngFKLUTitle])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKLUNICode')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKLUNICode] ON [tblPortalEmployee] ([lngFKLUNICode])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKLUPayrollStatus')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKLUPayrollStatus] ON [tblPortalEmployee] ([lngFKLUPayrollStatus])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKLUPaymentMethod')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKLUPaymentMethod] ON [tblPortalEmployee] ([lngFKLUPaymentMethod])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKLUPayFrequency')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKLUPayFrequency] ON [tblPortalEmployee] ([lngFKLUPayFrequency])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKLUPensionSchemeType')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKLUPensionSchemeType] ON [tblPortalEmployee] ([lngFKLUPensionSchemeType])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKAEGroup')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKAEGroup] ON [tblPortalEmployee] ([lngFKAEGroup])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngFKPaymentSource')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngFKPaymentSource] ON [tblPortalEmployee] ([lngFKPaymentSource])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployee_lngWFKPortalRegistration')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployee_lngWFKPortalRegistration] ON [tblPortalEmployee] ([lngWFKPortalRegistration])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalEmployeePensionFund_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblPortalEmployeePensionFund_lngFKEmployee] ON [tblPortalEmployeePensionFund] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngWPKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngWPKPay] ON [tblPortalPay] ([lngWPKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngFKEmployee] ON [tblPortalPay] ([lngFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngFKDivision')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngFKDivision] ON [tblPortalPay] ([lngFKDivision])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngFKDepartment')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngFKDepartment] ON [tblPortalPay] ([lngFKDepartment])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngFKLocation')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngFKLocation] ON [tblPortalPay] ([lngFKLocation])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngFKLUTaxYear')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngFKLUTaxYear] ON [tblPortalPay] ([lngFKLUTaxYear])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngFKLUPayFrequency')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngFKLUPayFrequency] ON [tblPortalPay] ([lngFKLUPayFrequency])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngFKLUNICode')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngFKLUNICode] ON [tblPortalPay] ([lngFKLUNICode])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngFKLUPaymentMethod')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngFKLUPaymentMethod] ON [tblPortalPay] ([lngFKLUPaymentMethod])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngFKPayBackProcessFirst')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngFKPayBackProcessFirst] ON [tblPortalPay] ([lngFKPayBackProcessFirst])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngFKPayBackProcessPrevious')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngFKPayBackProcessPrevious] ON [tblPortalPay] ([lngFKPayBackProcessPrevious])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngFKPayBackProcessNext')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngFKPayBackProcessNext] ON [tblPortalPay] ([lngFKPayBackProcessNext])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPay_lngFKRTILog')
CREATE NONCLUSTERED INDEX [IX_tblPortalPay_lngFKRTILog] ON [tblPortalPay] ([lngFKRTILog])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayAEO_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayAEO_lngFKPay] ON [tblPortalPayAEO] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayAEO_lngWFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayAEO_lngWFKPay] ON [tblPortalPayAEO] ([lngWFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayAEO_lngFKLUAEO')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayAEO_lngFKLUAEO] ON [tblPortalPayAEO] ([lngFKLUAEO])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayAdditionDeduction_lngWPKPayAdditionDeduction')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayAdditionDeduction_lngWPKPayAdditionDeduction] ON [tblPortalPayAdditionDeduction] ([lngWPKPayAdditionDeduction])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayAdditionDeduction_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayAdditionDeduction_lngFKPay] ON [tblPortalPayAdditionDeduction] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayAdditionDeduction_lngWFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayAdditionDeduction_lngWFKPay] ON [tblPortalPayAdditionDeduction] ([lngWFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayAdditionDeduction_lngFKAdditionDeduction')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayAdditionDeduction_lngFKAdditionDeduction] ON [tblPortalPayAdditionDeduction] ([lngFKAdditionDeduction])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayAdditionDeduction_lngFKDepartment')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayAdditionDeduction_lngFKDepartment] ON [tblPortalPayAdditionDeduction] ([lngFKDepartment])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayHoliday_lngWPKPayHoliday')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayHoliday_lngWPKPayHoliday] ON [tblPortalPayHoliday] ([lngWPKPayHoliday])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayHoliday_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayHoliday_lngFKPay] ON [tblPortalPayHoliday] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayHoliday_lngWFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayHoliday_lngWFKPay] ON [tblPortalPayHoliday] ([lngWFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayNI_lngWPKPayNI')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayNI_lngWPKPayNI] ON [tblPortalPayNI] ([lngWPKPayNI])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayNI_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayNI_lngFKPay] ON [tblPortalPayNI] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayNI_lngWFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayNI_lngWFKPay] ON [tblPortalPayNI] ([lngWFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayNI_lngFKLUNICode')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayNI_lngFKLUNICode] ON [tblPortalPayNI] ([lngFKLUNICode])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayPensionFund_lngWPKPayPensionFund')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayPensionFund_lngWPKPayPensionFund] ON [tblPortalPayPensionFund] ([lngWPKPayPensionFund])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayPensionFund_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayPensionFund_lngFKPay] ON [tblPortalPayPensionFund] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayPensionFund_lngWFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayPensionFund_lngWFKPay] ON [tblPortalPayPensionFund] ([lngWFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayPensionFund_lngFKPensionFund')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayPensionFund_lngFKPensionFund] ON [tblPortalPayPensionFund] ([lngFKPensionFund])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayPensionFund_lngFKPaymentSource')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayPensionFund_lngFKPaymentSource] ON [tblPortalPayPensionFund] ([lngFKPaymentSource])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPayPensionFund_lngFKAEGroup')
CREATE NONCLUSTERED INDEX [IX_tblPortalPayPensionFund_lngFKAEGroup] ON [tblPortalPayPensionFund] ([lngFKAEGroup])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySAP_lngWPKPaySAP')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySAP_lngWPKPaySAP] ON [tblPortalPaySAP] ([lngWPKPaySAP])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySAP_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySAP_lngFKPay] ON [tblPortalPaySAP] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySAP_lngWFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySAP_lngWFKPay] ON [tblPortalPaySAP] ([lngWFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySMP_lngWPKPaySMP')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySMP_lngWPKPaySMP] ON [tblPortalPaySMP] ([lngWPKPaySMP])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySMP_lngWFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySMP_lngWFKPay] ON [tblPortalPaySMP] ([lngWFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySMP_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySMP_lngFKPay] ON [tblPortalPaySMP] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySPP_lngWPKPaySPP')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySPP_lngWPKPaySPP] ON [tblPortalPaySPP] ([lngWPKPaySPP])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySPP_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySPP_lngFKPay] ON [tblPortalPaySPP] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySPP_lngWFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySPP_lngWFKPay] ON [tblPortalPaySPP] ([lngWFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySharedPL_lngWPKPaySharedPL')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySharedPL_lngWPKPaySharedPL] ON [tblPortalPaySharedPL] ([lngWPKPaySharedPL])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySharedPL_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySharedPL_lngFKPay] ON [tblPortalPaySharedPL] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySharedPL_lngWFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySharedPL_lngWFKPay] ON [tblPortalPaySharedPL] ([lngWFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySharedPL_lngFKPartnerDetails')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySharedPL_lngFKPartnerDetails] ON [tblPortalPaySharedPL] ([lngFKPartnerDetails])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySick_lngWPKPaySick')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySick_lngWPKPaySick] ON [tblPortalPaySick] ([lngWPKPaySick])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySick_lngFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySick_lngFKPay] ON [tblPortalPaySick] ([lngFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaySick_lngWFKPay')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaySick_lngWFKPay] ON [tblPortalPaySick] ([lngWFKPay])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPaymentSource_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPortalPaymentSource_lngFKCompany] ON [tblPortalPaymentSource] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalPensionFund_lngFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPortalPensionFund_lngFKCompany] ON [tblPortalPensionFund] ([lngFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalRegistration_strEmailAddress')
CREATE NONCLUSTERED INDEX [IX_tblPortalRegistration_strEmailAddress] ON [tblPortalRegistration] ([strEmailAddress])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalRegistration_strEmailConfirmationHash')
CREATE NONCLUSTERED INDEX [IX_tblPortalRegistration_strEmailConfirmationHash] ON [tblPortalRegistration] ([strEmailConfirmationHash])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalReport_lngWFKEmployee')
CREATE NONCLUSTERED INDEX [IX_tblPortalReport_lngWFKEmployee] ON [tblPortalReport] ([lngWFKEmployee])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalReport_lngWFKCompany')
CREATE NONCLUSTERED INDEX [IX_tblPortalReport_lngWFKCompany] ON [tblPortalReport] ([lngWFKCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalTempUpdates_lngWFKPortalRegistration')
CREATE NONCLUSTERED INDEX [IX_tblPortalTempUpdates_lngWFKPortalRegistration] ON [tblPortalTempUpdates] ([lngWFKPortalRegistration])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalUser_strEmailAddress')
CREATE NONCLUSTERED INDEX [IX_tblPortalUser_strEmailAddress] ON [tblPortalUser] ([strEmailAddress])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalUser_strEmailConfirmationHash')
CREATE NONCLUSTERED INDEX [IX_tblPortalUser_strEmailConfirmationHash] ON [tblPortalUser] ([strEmailConfirmationHash])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalUserSession_strEmailAddress')
CREATE NONCLUSTERED INDEX [IX_tblPortalUserSession_strEmailAddress] ON [tblPortalUserSession] ([strEmailAddress])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalUserToCompany_lngWFKPortalCompany')
CREATE NONCLUSTERED INDEX [IX_tblPortalUserToCompany_lngWFKPortalCompany] ON [tblPortalUserToCompany] ([lngWFKPortalCompany])",
"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = 'IX_tblPortalUserToCompany_lngWFKPortalUser')
CREATE NONCLUSTERED INDEX [IX_tblPortalUserToCompany_lngWFKPortalUser] ON [tblPortalUserToCompany] ([lngWFKPortalUser])"}

  ' Named, with their parameters in the order the callers append them, after the ADO callers.
  Public ReadOnly gstrStoredProcedures() As String = {
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyMainFieldsNoLeavers]
    @lngFKCompany int
AS
SELECT [tblEmployee].*, [strPayFrequency], [strPayrollStatus] FROM [tblEmployee]
INNER JOIN [tblLUPayFrequency] ON [lngPKLUPayFrequency] = [lngFKLUPayFrequency]
INNER JOIN [tblLUPayrollStatus] ON [lngPKLUPayrollStatus] = [lngFKLUPayrollStatus]
WHERE [lngFKCompany] = @lngFKCompany
  AND ([dtmLeaveDate] IS NULL OR [dtmLeaveDate] <= '18000101')",
"CREATE PROCEDURE [dbo].[qrySelectSelectTaxDistrictBlankRecord]
AS
SELECT * FROM [tblTaxDistrict] WHERE ISNULL([strTaxDistrict], '') = ''",
"CREATE PROCEDURE [dbo].[qrySelectCompanies]
AS
SELECT * FROM [tblCompany] ORDER BY [strCompanyName]",
"CREATE PROCEDURE [dbo].[qrySelectCompaniesbyClientCode]
AS
SELECT * FROM [tblCompany] ORDER BY [strClientNumber]",
"CREATE PROCEDURE [dbo].[qrySelectPayHistoryByEmployee]
    @lngFKEmployee int
AS
SELECT * FROM [tblPayHistory]
WHERE [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectCompanyMonthsForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblCompanyMonth]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectCompanyWeeksForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblCompanyWeek]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectCompanyTwoWeeksForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblCompanyTwoWeek]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectCompanyFourWeeksForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblCompanyFourWeek]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectDepartmentsForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblDepartment]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectDivisionsForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblDivision]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectLUAEODeductionForCriteria]
    @lngAEOType int,
    @strPayFrequency varchar(12),
    @dblEarnings float
AS
SELECT * FROM [tblLUAEODeduction]
WHERE [lngAEOType] = @lngAEOType
  AND [strPayFrequency] = @strPayFrequency
  AND @dblEarnings >= [dblLowerEarnings]
  AND @dblEarnings <= [dblUpperEarnings]",
"CREATE PROCEDURE [dbo].[qrySelectTempBatchInputByCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblTempBatchInput]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectTempBatchInputUnprocessed]
AS
SELECT * FROM [tblTempBatchInput] WHERE [blnProcessed] = 0",
"CREATE PROCEDURE [dbo].[qrySelectTempBatchInputGroupByBatch]
    @lngFKCompany int
AS
SELECT * FROM [tblTempBatchInput]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectTempBatchInputFromCriteria]
    @lngBatchCodeFrom int,
    @vlngBatchCodeTo int,
    @lngSequenceNumberFrom int,
    @lngSequenceNumberTo int,
    @blnFileImport int,
    @lngFKCompany int
AS
SELECT * FROM [tblTempBatchInput]
WHERE [lngBatchCode] BETWEEN @lngBatchCodeFrom AND @vlngBatchCodeTo
  AND [lngSequenceNumber] BETWEEN @lngSequenceNumberFrom AND @lngSequenceNumberTo
  AND [blnFileImport] = CASE WHEN @blnFileImport <> 0 THEN 1 ELSE 0 END
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectAdditionsForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblAdditionDeduction] WHERE [lngFKCompany] = @lngFKCompany AND [blnAddition] = 1 ORDER BY [strDescription]",
"CREATE PROCEDURE [dbo].[qrySelectAddDedsForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblAdditionDeduction] WHERE [lngFKCompany] = @lngFKCompany ORDER BY [strDescription]",
"CREATE PROCEDURE [dbo].[qrySelectEmployeeByUTR]
    @dblSubContractorUTR float
AS
SELECT * FROM [tblEmployee]
WHERE [dblSubContractorUTR] = @dblSubContractorUTR",
"CREATE PROCEDURE [dbo].[qrySelectDeductionsForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblAdditionDeduction] WHERE [lngFKCompany] = @lngFKCompany AND [blnAddition] = 0 ORDER BY [strDescription]",
"CREATE PROCEDURE [dbo].[qrySelectLocationsForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblLocation]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectGLCodesForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblGeneralLedger] WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectTempGLCodeByGlCode]
    @strGLCode varchar(20)
AS
SELECT * FROM [tblTempGLCode]
WHERE [strGLCode] = @strGLCode",
"CREATE PROCEDURE [dbo].[qrySelectPensionFundsForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblPensionFund]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectUserCompanysForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblUserCompany]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectCompanyStandardGLsForCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblCompanyStandardGL]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectPeriodMonthsForTaxYear]
    @lngFKLUTaxYear int
AS
SELECT * FROM [tblPeriodMonth]
WHERE [lngFKLUTaxYear] = @lngFKLUTaxYear",
"CREATE PROCEDURE [dbo].[qrySelectPeriodWeeksForTaxYear]
    @lngFKLUTaxYear int
AS
SELECT * FROM [tblPeriodWeek]
WHERE [lngFKLUTaxYear] = @lngFKLUTaxYear",
"CREATE PROCEDURE [dbo].[qrySelectPopularPayFrequency]
    @lngFKCompany int
AS
SELECT TOP 1 [lngFKLUPayFrequency] FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
GROUP BY [lngFKLUPayFrequency]
ORDER BY COUNT(*) DESC",
"CREATE PROCEDURE [dbo].[qrySelectHighestPayPeriodForPayFrequency]
    @lngFKCompany int,
    @lngPKLUPayFrequency int
AS
SELECT MAX([lngLastPayWM]) AS [MaxOflngLastPayWM] FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngFKLUPayFrequency] = @lngPKLUPayFrequency",
"CREATE PROCEDURE [dbo].[qrySelectHighestPayPeriod]
    @lngPKLUPayFrequency int,
    @lngFKCompany int
AS
SELECT MAX([tblPay].[lngPayWM]) AS [MaxOflngPayWM] FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblPay].[lngFKLUPayFrequency] = @lngPKLUPayFrequency
  AND [tblEmployee].[lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectHighestTaxPeriodForPayFrequency]
    @lngFKCompany int,
    @lngPKLUPayFrequency int
AS
SELECT MAX([lngLastTaxWM]) AS [MaxOflngLastTaxWM] FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngFKLUPayFrequency] = @lngPKLUPayFrequency",
"CREATE PROCEDURE [dbo].[qrySelectLatestClosedTaxPeriodForAllPayFreqsSP]
    @lngFKCompany int
AS
SELECT MIN([tblLUPayFrequency].[strPayFrequency]) AS [FirstOfstrPayFrequency], MAX([tblEmployee].[lngLastTaxWM]) AS [MaxOflngLastTaxWM]
FROM [tblEmployee]
INNER JOIN [tblLUPayFrequency] ON [tblLUPayFrequency].[lngPKLUPayFrequency] = [tblEmployee].[lngFKLUPayFrequency]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany
  AND [tblEmployee].[lngLastPayStatus] = 3
GROUP BY [tblEmployee].[lngFKLUPayFrequency]",
"CREATE PROCEDURE [dbo].[qrySelectLatestTaxPeriodForAllPayFreqsSP]
    @lngFKCompany int
AS
SELECT MIN([tblLUPayFrequency].[strPayFrequency]) AS [FirstOfstrPayFrequency], MAX([tblEmployee].[lngLastTaxWM]) AS [MaxOflngLastTaxWM]
FROM [tblEmployee]
INNER JOIN [tblLUPayFrequency] ON [tblLUPayFrequency].[lngPKLUPayFrequency] = [tblEmployee].[lngFKLUPayFrequency]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany
GROUP BY [tblEmployee].[lngFKLUPayFrequency]",
"CREATE PROCEDURE [dbo].[qrySelectLatestClosedPayRecords]
    @lngFKCompany int
AS
SELECT [tblPay].* FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany
  AND [tblPay].[lngPKPay] IN (SELECT MAX([lngPKPay]) FROM [tblPay] WHERE [lngPayStatus] = 3 GROUP BY [lngFKEmployee])",
"CREATE PROCEDURE [dbo].[qrySelectLatestPayDateForEmployee]
    @lngFKEmployee int
AS
SELECT [dtmPayDate], [lngPayWM] FROM [tblPay] WHERE [lngFKEmployee] = @lngFKEmployee ORDER BY [dtmPayDate]",
"CREATE PROCEDURE [dbo].[qrySelectReportDeptDivLocByReportCompany]
    @lngFKReport int,
    @lngFKCompany int
AS
SELECT * FROM [tblReportDeptDivLoc]
WHERE [lngFKReport] = @lngFKReport
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectTaxCreditsForEmployee]
    @lngFKEmployee int
AS
SELECT * FROM [tblTaxCredit]
WHERE [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectCompanyModePayPeriod]
    @strPayFrequency varchar(12),
    @lngPKCompany int
AS
SELECT TOP 1 [tblEmployee].[lngLastPayWM] FROM [tblEmployee]
INNER JOIN [tblLUPayFrequency] ON [tblLUPayFrequency].[lngPKLUPayFrequency] = [tblEmployee].[lngFKLUPayFrequency]
WHERE [tblLUPayFrequency].[strPayFrequency] = @strPayFrequency
  AND [tblEmployee].[lngFKCompany] = @lngPKCompany
GROUP BY [tblEmployee].[lngLastPayWM]
ORDER BY COUNT(*) DESC",
"CREATE PROCEDURE [dbo].[qrySelectCompanyModePayFreq]
    @lngPKCompany int
AS
SELECT TOP 1 [tblLUPayFrequency].[strPayFrequency] FROM [tblEmployee]
INNER JOIN [tblLUPayFrequency] ON [tblLUPayFrequency].[lngPKLUPayFrequency] = [tblEmployee].[lngFKLUPayFrequency]
WHERE [tblEmployee].[lngFKCompany] = @lngPKCompany
GROUP BY [tblLUPayFrequency].[strPayFrequency]
ORDER BY COUNT(*) DESC",
"CREATE PROCEDURE [dbo].[qrySelectDuplicateNICountForCompany]
    @lngFKCompany int
AS
SELECT [strNINumber] FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany AND ISNULL([strNINumber], '') <> ''
GROUP BY [strNINumber]
HAVING COUNT(*) > 1",
"CREATE PROCEDURE [dbo].[qryFBISummary]
    @lngPKEmployee int
AS
SELECT SUM([dblSLoanDedn]) AS [SumOfdblSLoanDedn], SUM([dblTax]) AS [SumofdblTax], SUM([dblTaxGrs]) AS [SumofdblTaxGrs]
FROM [tblPay] WHERE [lngFKEmployee] = @lngPKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectEOYTotalsForCompany]
    @lngMonthNumber int,
    @lngFKCompany int
AS
SELECT * FROM [tblEOYTotal]
WHERE [lngMonthNumber] = @lngMonthNumber
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectP38AforXml]
    @lngFKCompany int
AS
SELECT * FROM [tblP38A]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectP38ASent]
    @lngFKCompany int
AS
SELECT * FROM [tblP38A]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectP38AforPolling]
    @lngFKCompany int
AS
SELECT * FROM [tblP38A]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectPayAEOSForEmployeeAEO]
    @lngFKEmployeeAEO int
AS
SELECT * FROM [tblPayAEO]
WHERE [lngFKEmployeeAEO] = @lngFKEmployeeAEO",
"CREATE PROCEDURE [dbo].[qrySelectCISMonthlyReturnPolling]
    @lngFKCompany int
AS
SELECT * FROM [tblCISMonthlyReturn]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectUserCompanyMissingCompanies]
    @lngFKUser int
AS
SELECT * FROM [tblCompany]
WHERE [lngPKCompany] NOT IN (SELECT [lngFKCompany] FROM [tblUserCompany] WHERE [lngFKUser] = @lngFKUser)",
"CREATE PROCEDURE [dbo].[qrySelectEmployeePensionFundsForEe]
    @lngFKEmployee int
AS
SELECT * FROM [tblEmployeePensionFund]
WHERE [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectEmployeeTaxCredits]
    @lngFKEmployee int
AS
SELECT * FROM [tblTaxCredit] WHERE [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectEmployeePayTaxCredits]
    @lngFKEmployee int
AS
SELECT [tblPayTaxCredit].* FROM [tblPayTaxCredit]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPayTaxCredit].[lngFKPay]
WHERE [tblPay].[lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectEmployeeBFs]
    @lngFKEmployee int
AS
SELECT * FROM [tblEmployeeBF]
WHERE [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectEmployeeBFNIs]
    @lngFKEmployee int
AS
SELECT * FROM [tblEmployeeBFNI]
WHERE [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectLastYearPayLatestbyEmployee]
    @lngFKEmployee int
AS
SELECT TOP 1 * FROM [tblLastYearPay] WHERE [lngFKEmployee] = @lngFKEmployee ORDER BY [dtmPayDate] DESC",
"CREATE PROCEDURE [dbo].[qrySelectEmployeeAdditions]
    @lngFKEmployee int
AS
SELECT [tblEmployeeAdditionDeduction].* FROM [tblEmployeeAdditionDeduction]
INNER JOIN [tblAdditionDeduction] ON [tblAdditionDeduction].[lngPKAdditionDeduction] = [tblEmployeeAdditionDeduction].[lngFKAdditionDeduction]
WHERE [tblEmployeeAdditionDeduction].[lngFKEmployee] = @lngFKEmployee AND [tblAdditionDeduction].[blnAddition] = 1",
"CREATE PROCEDURE [dbo].[qrySelectEmployeeDeductions]
    @lngFKEmployee int
AS
SELECT [tblEmployeeAdditionDeduction].* FROM [tblEmployeeAdditionDeduction]
INNER JOIN [tblAdditionDeduction] ON [tblAdditionDeduction].[lngPKAdditionDeduction] = [tblEmployeeAdditionDeduction].[lngFKAdditionDeduction]
WHERE [tblEmployeeAdditionDeduction].[lngFKEmployee] = @lngFKEmployee AND [tblAdditionDeduction].[blnAddition] = 0",
"CREATE PROCEDURE [dbo].[qrySelectPayForEmployee]
    @lngFKEmployee int
AS
SELECT * FROM [tblPay]
WHERE [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectPayByEmployeeForPayPeriodRange]
    @lngFKEmployee int,
    @lngPayWMFrom int,
    @lngPayWMTo int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFKEmployee AND [lngPayWM] BETWEEN @lngPayWMFrom AND @lngPayWMTo",
"CREATE PROCEDURE [dbo].[qrySelectPayByEmployeeForTaxPeriodRange]
    @lngFKEmployee int,
    @lngTaxWMFrom int,
    @lngTaxWMTo int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFKEmployee AND [lngTaxWM] BETWEEN @lngTaxWMFrom AND @lngTaxWMTo",
"CREATE PROCEDURE [dbo].[qrySelectPayForSelectedPeriodandLater]
    @lngTaxWM int,
    @lngFKEmployee int
AS
SELECT * FROM [tblPay] WHERE [lngTaxWM] >= @lngTaxWM AND [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectUserCompanyForUserAndCompany]
    @lngFKUser int,
    @lngFKCompany int
AS
SELECT * FROM [tblUserCompany]
WHERE [lngFKUser] = @lngFKUser
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectCountPayRecordsForCompanyBetweenPayDates]
    @lngFKCompany int,
    @vdtmPayDateFrom datetime,
    @vdtmPayDateTo datetime
AS
SELECT COUNT(*) AS [intRowCount] FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany
  AND [tblPay].[dtmPayDate] BETWEEN @vdtmPayDateFrom AND @vdtmPayDateTo",
"CREATE PROCEDURE [dbo].[qrySelectRTILastMonthEPSwasSubmitted]
    @lngFKCompany int
AS
SELECT MAX([lngMonthNumber]) AS [lngMonthNumber] FROM [tblEOYTotal] WHERE [lngFKCompany] = @lngFKCompany AND [lngFKRTILog] <> 0",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyDiv]
    @lngFKCompany int,
    @lngFKDivision int
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngFKDivision] = @lngFKDivision",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyDep]
    @lngFKCompany int,
    @lngFKDepartment int
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngFKDepartment] = @lngFKDepartment",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyLoc]
    @lngFKCompany int,
    @lngFKLocation int
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngFKLocation] = @lngFKLocation",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyAllFields]
    @lngFKCompany int,
    @blnQPayMode bit
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [blnQPayMode] = @blnQPayMode",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyDivDepLoc]
    @lngFKCompany int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngFKDivision] = @lngFKDivision
  AND [lngFKDepartment] = @lngFKDepartment
  AND [lngFKLocation] = @lngFKLocation",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyDivDep]
    @lngFKCompany int,
    @lngFKDivision int,
    @lngFKDepartment int
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngFKDivision] = @lngFKDivision
  AND [lngFKDepartment] = @lngFKDepartment",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyDivLoc]
    @lngFKCompany int,
    @lngFKDivision int,
    @lngFKLocation int
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngFKDivision] = @lngFKDivision
  AND [lngFKLocation] = @lngFKLocation",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyDepDiv]
    @lngFKCompany int,
    @lngFKDepartment int,
    @lngFKDivision int
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngFKDepartment] = @lngFKDepartment
  AND [lngFKDivision] = @lngFKDivision",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyDepLoc]
    @lngFKCompany int,
    @lngFKDepartment int,
    @lngFKLocation int
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngFKDepartment] = @lngFKDepartment
  AND [lngFKLocation] = @lngFKLocation",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyLocDiv]
    @lngFKCompany int,
    @lngFKLocation int,
    @lngFKDivision int
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngFKLocation] = @lngFKLocation
  AND [lngFKDivision] = @lngFKDivision",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyLocDep]
    @lngFKCompany int,
    @lngFKLocation int,
    @lngFKDepartment int
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngFKLocation] = @lngFKLocation
  AND [lngFKDepartment] = @lngFKDepartment",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyCheckLastPayPeriod]
    @lngFKCompany int
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[qrySelectRTILogByStatus]
    @strStatus varchar(1)
AS
SELECT * FROM [tblRTILog]
WHERE [strStatus] = @strStatus",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyOption1]
    @lngFKCompany int,
    @blnQPayMode bit
AS
SELECT [lngPKEmployee], [strSurname], [strForenames], [strStaffNo] FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany AND [blnQPayMode] = @blnQPayMode
ORDER BY [strSurname], [strForenames]",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyOption2]
    @lngFKCompany int,
    @blnQPayMode bit
AS
SELECT [lngPKEmployee], [strStaffNo] FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany AND [blnQPayMode] = @blnQPayMode
ORDER BY [strStaffNo]",
"CREATE PROCEDURE [dbo].[qrySelectEmployeesForCompanyOption3]
    @lngFKCompany int,
    @blnQPayMode bit
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFKCompany
  AND [blnQPayMode] = @blnQPayMode",
"CREATE PROCEDURE [dbo].[qryUpdateEmployeeFPSSubmittedFlag]
    @lngFKRTILog int
AS
UPDATE [tblEmployee] SET [blnFPSSubmitted] = 1
WHERE [lngPKEmployee] IN (SELECT [lngFKEmployee] FROM [tblPay] WHERE [lngFKRTILog] = @lngFKRTILog)",
"CREATE PROCEDURE [dbo].[qryUpdateEmployeeP451RTIDetails]
    @lngFKRTILog int,
    @strStatus varchar(1)
AS
UPDATE [tblEmployee] SET [strP451Status] = @strStatus
WHERE [strP451CorrelationID] IN (SELECT [strRTICorrelationID] FROM [tblRTILog] WHERE [lngPKRTILog] = @lngFKRTILog)",
"CREATE PROCEDURE [dbo].[qryReportCompanyTotals]
AS
SELECT [tblEmployee].[lngFKDivision], [tblEmployee].[lngFKDepartment], [tblEmployee].[lngFKLocation], [tblGeneralLedger].[strGLCode], [tblCompany].[strCompanyName], [tblLUPayFrequency].[strPayFrequency], SUM([tblPayAdditionDeduction].[dblAmount]) AS [dblAmount]
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblEmployee].[lngFKCompany]
INNER JOIN [tblLUPayFrequency] ON [tblLUPayFrequency].[lngPKLUPayFrequency] = [tblPay].[lngFKLUPayFrequency]
INNER JOIN [tblPayAdditionDeduction] ON [tblPayAdditionDeduction].[lngFKPay] = [tblPay].[lngPKPay]
INNER JOIN [tblGeneralLedger] ON [tblGeneralLedger].[lngPKGeneralLedger] = [tblPayAdditionDeduction].[lngFKGeneralLedger]
GROUP BY [tblEmployee].[lngFKDivision], [tblEmployee].[lngFKDepartment], [tblEmployee].[lngFKLocation], [tblGeneralLedger].[strGLCode], [tblCompany].[strCompanyName], [tblLUPayFrequency].[strPayFrequency]",
"CREATE PROCEDURE [dbo].[qryReportCompanyTotalsGLCode]
AS
SELECT [tblGeneralLedger].[strGLCode], [tblGeneralLedger].[strGLDescription], SUM([tblPayAdditionDeduction].[dblAmount]) AS [dblAmount]
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblEmployee].[lngFKCompany]
INNER JOIN [tblLUPayFrequency] ON [tblLUPayFrequency].[lngPKLUPayFrequency] = [tblPay].[lngFKLUPayFrequency]
INNER JOIN [tblPayAdditionDeduction] ON [tblPayAdditionDeduction].[lngFKPay] = [tblPay].[lngPKPay]
INNER JOIN [tblGeneralLedger] ON [tblGeneralLedger].[lngPKGeneralLedger] = [tblPayAdditionDeduction].[lngFKGeneralLedger]
GROUP BY [tblGeneralLedger].[strGLCode], [tblGeneralLedger].[strGLDescription]",
"CREATE PROCEDURE [dbo].[qryReportBACSFileListing]
AS
SELECT [tblEmployee].[strStaffNo], [tblEmployee].[strSurname], [tblEmployee].[strForenames], [tblLUBank].[strBankSortCode], [tblBankAccount].[strBankAccountNo], [tblBankAccount].[strBankAccountName], [tblPay].[lngTaxWM], [tblPay].[dtmPayDate], [tblPay].[dblNetPay]
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
INNER JOIN [tblLUPaymentMethod] ON [tblLUPaymentMethod].[lngPKLUPaymentMethod] = [tblPay].[lngFKLUPaymentMethod]
LEFT JOIN [tblBankAccount] ON [tblBankAccount].[lngPKBankAccount] = [tblEmployee].[lngFKBankAccount]
LEFT JOIN [tblLUBank] ON [tblLUBank].[lngPKLUBank] = [tblBankAccount].[lngFKLUBank]
WHERE [tblLUPaymentMethod].[lngenmPaymentMethod] = 6",
"CREATE PROCEDURE [dbo].[qryReportEmailPayslip]
AS
SELECT [tblEmployee].[strStaffNo], [tblEmployee].[strSurname], [tblEmployee].[strForenames], [tblEmployee].[strNINumber], [tblPay].[lngTaxWM], [tblPay].[dtmPayDate], [tblPay].[strTaxCode], [tblPay].[dblGrossPay], [tblPay].[dblTax], [tblPay].[dblNIEE], [tblPay].[dblPensionDeductions], [tblPay].[dblOtherDeductions], [tblPay].[dblNetPay], [tblPay].[strPayslipMessage]
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]",
"CREATE PROCEDURE [dbo].[qryReportP45PlainPaper]
AS
SELECT [tblEmployee].[strStaffNo], [tblEmployee].[strSurname], [tblEmployee].[strForenames], [tblEmployee].[strNINumber], [tblEmployee].[dtmLeaveDate], [tblPay].[strTaxCode], [tblPay].[lngTaxWM], [tblPay].[dtmPayDate], [tblPay].[dblCFTotalTaxablePayTD], [tblPay].[dblBFTax] + [tblPay].[dblTax] AS [dblTaxTD]
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblPay].[blnLeaverInPeriod] = 1",
"CREATE PROCEDURE [dbo].[qryReportP60Electronic]
AS
SELECT [tblEmployee].[strStaffNo], [tblEmployee].[strSurname], [tblEmployee].[strForenames], [tblEmployee].[strNINumber], MAX([tblPay].[strTaxCode]) AS [strTaxCode], SUM([tblPay].[dblGrossPay]) AS [dblGrossPay], SUM([tblPay].[dblTax]) AS [dblTax], SUM([tblPay].[dblNIEE]) AS [dblNIEE]
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
GROUP BY [tblEmployee].[strStaffNo], [tblEmployee].[strSurname], [tblEmployee].[strForenames], [tblEmployee].[strNINumber]",
"CREATE PROCEDURE [dbo].[qryReportP11NIRTI]
    @lngPKEmployee int,
    @lngTaxWM int,
    @lngFKLUPayFrequency int
AS
SELECT [tblPayNI].*, [tblLUNICode].[strNICode], [tblPay].[lngTaxWM], [tblPay].[dtmPayDate]
FROM [tblPayNI]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPayNI].[lngFKPay]
LEFT JOIN [tblLUNICode] ON [tblLUNICode].[lngPKLUNICode] = [tblPayNI].[lngFKLUNICode]
WHERE [tblPay].[lngFKEmployee] = @lngPKEmployee
  AND [tblPay].[lngTaxWM] = @lngTaxWM
  AND [tblPay].[lngFKLUPayFrequency] = @lngFKLUPayFrequency",
"CREATE PROCEDURE [dbo].[qrySelectPendingSubmissionsForCompany]
    @lngFKCompany int,
    @strStatus varchar(1)
AS
SELECT * FROM [tblRTILog] WHERE [lngFKCompany] = @lngFKCompany AND [strStatus] = @strStatus",
"CREATE PROCEDURE [dbo].[qrySelectCompanyTotalTaxAndNI]
    @lngFKCompany int,
    @dblTotalTaxAndNI float OUTPUT
AS
SELECT @dblTotalTaxAndNI = SUM([tblPay].[dblTax] + [tblPay].[dblNITotal]) FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany
SELECT @dblTotalTaxAndNI AS [dblTotalTaxAndNIForCompany]",
"CREATE PROCEDURE [dbo].[qrySelectCompanyTotalTax]
    @lngFKCompany int,
    @dblTotalTax float OUTPUT
AS
SELECT @dblTotalTax = SUM([tblPay].[dblTax]) FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany
SELECT @dblTotalTax AS [@dblTotalTaxForCompany]",
"CREATE PROCEDURE [dbo].[qrySelectCompanyTotalNI]
    @lngFKCompany int,
    @dblTotalNI float OUTPUT
AS
SELECT @dblTotalNI = SUM([tblPay].[dblNITotal]) FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany
SELECT @dblTotalNI AS [@dblTotalNIForCompany]",
"CREATE PROCEDURE [dbo].[qrySelectCompanyPayBetweenPayDates]
    @lngFKCompany int,
    @dtmPaydateFrom datetime,
    @dtmPaydateTo datetime
AS
SELECT DISTINCT [tblPay].[dtmPayDate] FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany
  AND [tblPay].[dtmPayDate] BETWEEN @dtmPaydateFrom AND @dtmPaydateTo",
"CREATE PROCEDURE [dbo].[qrySelectCompaniesWithSameTaxRef]
    @lngFKTaxDistrict int,
    @strTaxRef varchar(15)
AS
SELECT * FROM [tblCompany] WHERE [lngFKTaxDistrict] = @lngFKTaxDistrict AND [strTaxRef] = @strTaxRef",
"CREATE PROCEDURE [dbo].[qrySelectCompaniesBySectionList]
    @strSection varchar(max)
AS
SELECT * FROM [tblCompany]
WHERE ',' + @strSection + ',' LIKE '%,' + CAST([lngFKSection] AS varchar(20)) + ',%'
ORDER BY [strCompanyName]",
"CREATE PROCEDURE [dbo].[qrySelectMaxPayPKByEmployee]
    @LNGPKEmployee int
AS
SELECT MAX([lngPKPay]) AS [lngPKPay] FROM [tblPay] WHERE [lngFKEmployee] = @LNGPKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectSalaryExchangePayPensionCount]
    @lngFKPensionFund int
AS
SELECT * FROM [tblPayPensionFund] WHERE [lngFKPensionFund] = @lngFKPensionFund AND [blnSalaryExchange] = 1",
"CREATE PROCEDURE [dbo].[qrySelectAutomatedReportsByCoandFreq]
    @lngFKCompany int,
    @lngFKPayFreq int
AS
SELECT * FROM [tblCompanyAutomatedReport] WHERE [lngFKCompany] = @lngFKCompany AND [lngFKLUPayFrequency] = @lngFKPayFreq",
"CREATE PROCEDURE [dbo].[qrySelectAutomatedReportsByCoandFreqandID]
    @lngFKCompany int,
    @lngFKPayFreq int,
    @lngFKReportID int
AS
SELECT * FROM [tblCompanyAutomatedReport]
WHERE [lngFKCompany] = @lngFKCompany AND [lngFKLUPayFrequency] = @lngFKPayFreq AND [lngReportNumber] = @lngFKReportID",
"CREATE PROCEDURE [dbo].[qrySelectPayForEmployeeWithUniqueNICodes]
    @lngFKEmployee int
AS
SELECT * FROM [tblPay]
WHERE [lngPKPay] IN (SELECT MAX([lngPKPay]) FROM [tblPay] WHERE [lngFKEmployee] = @lngFKEmployee GROUP BY [lngFKLUNICode])",
"CREATE PROCEDURE [dbo].[qrySelectCompanyAELetterRecord]
    @lngFKCompany int,
    @lngFKPensionFund int
AS
SELECT * FROM [tblCompanyAELetters] WHERE [lngFKCompany] = @lngFKCompany AND [lngFKPensionFund] = @lngFKPensionFund",
"CREATE PROCEDURE [dbo].[qrySelectLatestPayNIsForEmployee]
    @lngFKEmployee int
AS
SELECT * FROM [tblPayNI]
WHERE [lngFKPay] = (SELECT MAX([lngPKPay]) FROM [tblPay] WHERE [lngFKEmployee] = @lngFKEmployee)",
"CREATE PROCEDURE [dbo].[qrySelectPayPeriodLatest]
    @lngFKEmployee int,
    @lngTaxWM int
AS
SELECT TOP 1 * FROM [tblPay] WHERE [lngFKEmployee] = @lngFKEmployee AND [lngTaxWM] = @lngTaxWM ORDER BY [lngPKPay] DESC",
"CREATE PROCEDURE [dbo].[qrySelectPayNIs]
    @lngFKPay int
AS
SELECT * FROM [tblPayNI]
WHERE [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[qrySelectPayNIsInDescOrder]
    @lngFKPay int
AS
SELECT * FROM [tblPayNI] WHERE [lngFKPay] = @lngFKPay ORDER BY [lngPKPayNI] DESC",
"CREATE PROCEDURE [dbo].[qrySelectPayNIsWithNoRefunds]
    @lngFKPay int
AS
SELECT * FROM [tblPayNI] WHERE [lngFKPay] = @lngFKPay AND [dblNIEeRefund] = 0 AND [dblNIErRefund] = 0",
"CREATE PROCEDURE [dbo].[qrySelectPayNIsWithRefundsOnly]
    @lngFKPay int
AS
SELECT * FROM [tblPayNI] WHERE [lngFKPay] = @lngFKPay AND ([dblNIEeRefund] <> 0 OR [dblNIErRefund] <> 0)",
"CREATE PROCEDURE [dbo].[qrySelectPayAdditionDeductions]
    @lngFKPay int
AS
SELECT * FROM [tblPayAdditionDeduction]
WHERE [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[qrySelectPayAbsence]
    @lngFKPay int
AS
SELECT * FROM [tblPayAbsence]
WHERE [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[qrySelectPaySick]
    @lngFKPay int
AS
SELECT * FROM [tblPaySick]
WHERE [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[qrySelectPaySickForEmployee]
    @lngFKEmployee int
AS
SELECT [tblPaySick].* FROM [tblPaySick]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPaySick].[lngFKPay]
WHERE [tblPay].[lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectPaySMPForEmployee]
    @lngFKEmployee int
AS
SELECT [tblPaySMP].* FROM [tblPaySMP]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPaySMP].[lngFKPay]
WHERE [tblPay].[lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectPaySAPForEmployee]
    @lngFKEmployee int
AS
SELECT [tblPaySAP].* FROM [tblPaySAP]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPaySAP].[lngFKPay]
WHERE [tblPay].[lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectPaySPPForEmployee]
    @lngFKEmployee int
AS
SELECT [tblPaySPP].* FROM [tblPaySPP]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPaySPP].[lngFKPay]
WHERE [tblPay].[lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectPayShPPForEmployee]
    @lngFKEmployee int
AS
SELECT [tblPaySharedPL].* FROM [tblPaySharedPL]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPaySharedPL].[lngFKPay]
WHERE [tblPay].[lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectPayAbsenceForEmployee]
    @lngFKEmployee int
AS
SELECT [tblPayAbsence].* FROM [tblPayAbsence]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPayAbsence].[lngFKPay]
WHERE [tblPay].[lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[qrySelectPayPensionFunds]
    @lngFKPay int
AS
SELECT * FROM [tblPayPensionFund]
WHERE [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[qrySelectPayTaxCredits]
    @lngFKPay int
AS
SELECT * FROM [tblPayTaxCredit]
WHERE [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[qrySelectPayHolidays]
    @lngFKPay int
AS
SELECT * FROM [tblPayHoliday]
WHERE [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[qrySelectTempBatchInputByBatchCode]
    @lngBatchCode int
AS
SELECT * FROM [tblTempBatchInput]
WHERE [lngBatchCode] = @lngBatchCode",
"CREATE PROCEDURE [dbo].[qryExportEmployeeCSV]
AS
SELECT tblEmployee.*, ISNULL(tblLUTitle.strTitle, '') AS strTitle, ISNULL(tblLUNICode.strNICode, '') AS strNICode, ISNULL(tblLUBank.strBankName, '') AS strBankName, ISNULL(tblLUBank.strBankSortCode, '') AS strBankSortCode, ISNULL(tblLUBank.strBankBranch, '') AS strBankBranch,
ISNULL(tblBankAccount.strBankAccountNo, '') AS strBankAccountNo, ISNULL(tblBankAccount.strBankAccountName, '') AS strBankAccountName, ISNULL(tblBankAccount.strBSocRollNo, '') AS strBSocRollNo, ISNULL(tblBankAccount.strBOBSAutopayNo, '') AS strBOBSAutopayNo,
ISNULL(tblDepartment.strDepartmentName, '') AS strDepartmentName, ISNULL(tblDivision.strDivisionName, '') AS strDivisionName, ISNULL(tblLocation.strLocationName, '') AS strLocationName, ISNULL(tblLUPayrollStatus.strPayrollStatus, '') AS strPayrollStatus,
ISNULL(tblLUPaymentMethod.strPaymentMethod, '') AS strPaymentMethod, ISNULL(tblLUPayFrequency.strPayFrequency, '') AS strPayFrequency
FROM tblEmployee
LEFT JOIN tblLUTitle ON tblLUTitle.lngPKLUTitle = tblEmployee.lngFKLUTitle
LEFT JOIN tblLUNICode ON tblLUNICode.lngPKLUNICode = tblEmployee.lngFKLUNICode
LEFT JOIN tblBankAccount ON tblBankAccount.lngPKBankAccount = tblEmployee.lngFKBankAccount
LEFT JOIN tblLUBank ON tblLUBank.lngPKLUBank = tblBankAccount.lngFKLUBank
LEFT JOIN tblDepartment ON tblDepartment.lngPKDepartment = tblEmployee.lngFKDepartment
LEFT JOIN tblDivision ON tblDivision.lngPKDivision = tblEmployee.lngFKDivision
LEFT JOIN tblLocation ON tblLocation.lngPKLocation = tblEmployee.lngFKLocation
LEFT JOIN tblLUPayrollStatus ON tblLUPayrollStatus.lngPKLUPayrollStatus = tblEmployee.lngFKLUPayrollStatus
LEFT JOIN tblLUPaymentMethod ON tblLUPaymentMethod.lngPKLUPaymentMethod = tblEmployee.lngFKLUPaymentMethod
LEFT JOIN tblLUPayFrequency ON tblLUPayFrequency.lngPKLUPayFrequency = tblEmployee.lngFKLUPayFrequency",
"CREATE PROCEDURE [dbo].[qryExportEmployeeAdditionDeductionCSV]
AS
SELECT tblEmployeeAdditionDeduction.* FROM tblEmployeeAdditionDeduction
INNER JOIN tblEmployee ON tblEmployee.lngPKEmployee = tblEmployeeAdditionDeduction.lngFKEmployee",
"CREATE PROCEDURE [dbo].[qryExportEmployeeAEO]
AS
SELECT tblEmployeeAEO.* FROM tblEmployeeAEO
INNER JOIN tblEmployee ON tblEmployee.lngPKEmployee = tblEmployeeAEO.lngFKEmployee",
"CREATE PROCEDURE [dbo].[qryExportEmployeeBFCSV]
AS
SELECT tblEmployeeBF.* FROM tblEmployeeBF
INNER JOIN tblEmployee ON tblEmployee.lngPKEmployee = tblEmployeeBF.lngFKEmployee",
"CREATE PROCEDURE [dbo].[qryExportEmployeeBFNICSV]
AS
SELECT tblEmployeeBFNI.* FROM tblEmployeeBFNI
INNER JOIN tblEmployee ON tblEmployee.lngPKEmployee = tblEmployeeBFNI.lngFKEmployee",
"CREATE PROCEDURE [dbo].[qryExportEmployeePensionCSV]
AS
SELECT tblEmployeePensionFund.* FROM tblEmployeePensionFund
INNER JOIN tblEmployee ON tblEmployee.lngPKEmployee = tblEmployeePensionFund.lngFKEmployee",
"CREATE PROCEDURE [dbo].[qryExportCompanyCSV]
AS
SELECT DISTINCT tblCompany.*, ISNULL(tblTaxDistrict.strTaxDistrict, '') AS strTaxDistrict, ISNULL(tblTaxDistrict.strDescription, '') AS strDescription, ISNULL(tblLUBank.strBankName, '') AS strBankName, ISNULL(tblLUBank.strBankSortCode, '') AS strBankSortCode,
ISNULL(tblLUBank.strBankBranch, '') AS strBankBranch, ISNULL(tblBankAccount.strBankAccountNo, '') AS strBankAccountNo, ISNULL(tblBankAccount.strBankAccountName, '') AS strBankAccountName, ISNULL(tblBankAccount.strBSocRollNo, '') AS strBSocRollNo,
ISNULL(tblBankAccount.strBOBSAutopayNo, '') AS strBOBSAutopayNo, ISNULL(tblLUPayFrequency.strPayFrequency, '') AS strPayFrequency, ISNULL(tblSection.strSection, '') AS strSection
FROM tblCompany
INNER JOIN tblEmployee ON tblEmployee.lngFKCompany = tblCompany.lngPKCompany
LEFT JOIN tblTaxDistrict ON tblTaxDistrict.lngPKTaxDistrict = tblCompany.lngFKTaxDistrict
LEFT JOIN tblBankAccount ON tblBankAccount.lngPKBankAccount = tblCompany.lngFKBankAccount
LEFT JOIN tblLUBank ON tblLUBank.lngPKLUBank = tblBankAccount.lngFKLUBank
LEFT JOIN tblLUPayFrequency ON tblLUPayFrequency.lngPKLUPayFrequency = tblCompany.lngFKLUPayFrequency
LEFT JOIN tblSection ON tblSection.lngPKSection = tblCompany.lngFKSection",
"CREATE PROCEDURE [dbo].[qryExportEmployeeYTD]
AS
SELECT tblCompany.strClientNumber, tblCompany.strCompanyName, tblEmployee.strStaffNo, tblEmployee.dtmJoinDate, tblEmployee.dtmLeaveDate,
SUM(tblPay.dblGrossPay) AS SumofdblGrossPay, SUM(tblPay.dblTax) AS SumofdblTax, SUM(tblPay.dblP45GP) AS SumofdblP45GP, SUM(tblPay.dblP45Tax) AS SumofdblP45Tax
FROM tblEmployee
INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany
INNER JOIN tblPay ON tblPay.lngFKEmployee = tblEmployee.lngPKEmployee
GROUP BY tblCompany.strClientNumber, tblCompany.strCompanyName, tblEmployee.strStaffNo, tblEmployee.dtmJoinDate, tblEmployee.dtmLeaveDate",
"CREATE PROCEDURE [dbo].[qryExportAdditionDeductionCSV]
AS
SELECT DISTINCT tblAdditionDeduction.* FROM tblAdditionDeduction
INNER JOIN tblEmployee ON tblEmployee.lngFKCompany = tblAdditionDeduction.lngFKCompany",
"CREATE PROCEDURE [dbo].[qryExportPensionCSV]
AS
SELECT DISTINCT tblPensionFund.* FROM tblPensionFund
INNER JOIN tblEmployee ON tblEmployee.lngFKCompany = tblPensionFund.lngFKCompany",
"CREATE PROCEDURE [dbo].[qryPaySS]
AS
SELECT tblPay.*, tblEmployee.strSurname, tblEmployee.strForenames, tblEmployee.strStaffNo, tblEmployee.strNINumber, tblEmployee.strIRPRNumber,
    tblCompany.strClientNumber, tblLUPayFrequency.strPayFrequency, tblLUPaymentMethod.strPaymentMethod, tblDivision.strDivisionName,
    tblDepartment.strDepartmentName, tblLocation.strLocationName
FROM tblPay
INNER JOIN tblEmployee ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee
INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany
LEFT JOIN tblLUPayFrequency ON tblLUPayFrequency.lngPKLUPayFrequency = tblPay.lngFKLUPayFrequency
LEFT JOIN tblLUPaymentMethod ON tblLUPaymentMethod.lngPKLUPaymentMethod = tblPay.lngFKLUPaymentMethod
LEFT JOIN tblDivision ON tblDivision.lngPKDivision = tblPay.lngFKDivision
LEFT JOIN tblDepartment ON tblDepartment.lngPKDepartment = tblPay.lngFKDepartment
LEFT JOIN tblLocation ON tblLocation.lngPKLocation = tblPay.lngFKLocation",
"CREATE PROCEDURE [dbo].[qryPayAdditionDeductionSS]
AS
SELECT tblPayAdditionDeduction.*, tblAdditionDeduction.strDescription, tblAdditionDeduction.blnAddition
FROM tblPayAdditionDeduction
INNER JOIN tblAdditionDeduction ON tblAdditionDeduction.lngPKAdditionDeduction = tblPayAdditionDeduction.lngFKAdditionDeduction",
"CREATE PROCEDURE [dbo].[qryPayPensionSS]
AS
SELECT tblPayPensionFund.*, tblPensionFund.strPensionFundName
FROM tblPayPensionFund
INNER JOIN tblPensionFund ON tblPensionFund.lngPKPensionFund = tblPayPensionFund.lngFKPensionFund",
"CREATE PROCEDURE [dbo].[qryPayAEOSS]
AS
SELECT tblPayAEO.*, tblLUAEO.strDescription
FROM tblPayAEO
LEFT JOIN tblLUAEO ON tblLUAEO.lngPKLUAEO = tblPayAEO.lngFKLUAEO",
"CREATE PROCEDURE [dbo].[qryPayHolidaySS]
AS
SELECT tblPayHoliday.* FROM tblPayHoliday",
"CREATE PROCEDURE [dbo].[qrySelectAEGroup]
    @lngPKGeneric int
AS
SELECT * FROM [tblAEGroup] WHERE [lngPKAEGroup] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectAdditionDeduction]
    @lngPKGeneric int
AS
SELECT * FROM [tblAdditionDeduction] WHERE [lngPKAdditionDeduction] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectBankAccount]
    @lngPKGeneric int
AS
SELECT * FROM [tblBankAccount] WHERE [lngPKBankAccount] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectBeneficiary]
    @lngPKGeneric int
AS
SELECT * FROM [tblBeneficiary] WHERE [lngPKBeneficiary] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectCompany]
    @lngPKGeneric int
AS
SELECT * FROM [tblCompany] WHERE [lngPKCompany] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectCompanyAutomatedReport]
    @lngPKGeneric int
AS
SELECT * FROM [tblCompanyAutomatedReport] WHERE [lngPKCompanyAutomatedReport] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectCompanyExtension]
    @lngPKGeneric int
AS
SELECT * FROM [tblCompanyExtension] WHERE [lngPKCompanyExtension] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectConfiguration]
    @lngPKGeneric int
AS
SELECT * FROM [tblConfiguration] WHERE [lngPKConfiguration] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectContact]
    @lngPKGeneric int
AS
SELECT * FROM [tblContact] WHERE [lngPKContact] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectDepartment]
    @lngPKGeneric int
AS
SELECT * FROM [tblDepartment] WHERE [lngPKDepartment] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectDivision]
    @lngPKGeneric int
AS
SELECT * FROM [tblDivision] WHERE [lngPKDivision] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectEmployee]
    @lngPKGeneric int
AS
SELECT * FROM [tblEmployee] WHERE [lngPKEmployee] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectEmployeeAEO]
    @lngPKGeneric int
AS
SELECT * FROM [tblEmployeeAEO] WHERE [lngPKEmployeeAEO] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectFBIRegistration]
    @lngPKGeneric int
AS
SELECT * FROM [tblFBIRegistration] WHERE [lngPKFBIRegistration] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectGeneralLedger]
    @lngPKGeneric int
AS
SELECT * FROM [tblGeneralLedger] WHERE [lngPKGeneralLedger] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectLUAEO]
    @lngPKGeneric int
AS
SELECT * FROM [tblLUAEO] WHERE [lngPKLUAEO] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectLUBACSFileFormat]
    @lngPKGeneric int
AS
SELECT * FROM [tblLUBACSFileFormat] WHERE [lngPKLUBACSFileFormat] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectLUBank]
    @lngPKGeneric int
AS
SELECT * FROM [tblLUBank] WHERE [lngPKLUBank] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectLUNICODE]
    @lngPKGeneric int
AS
SELECT * FROM [tblLUNICode] WHERE [lngPKLUNICode] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectLUPayFrequency]
    @lngPKGeneric int
AS
SELECT * FROM [tblLUPayFrequency] WHERE [lngPKLUPayFrequency] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectLUPaymentMethod]
    @lngPKGeneric int
AS
SELECT * FROM [tblLUPaymentMethod] WHERE [lngPKLUPaymentMethod] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectLUPayrollStatus]
    @lngPKGeneric int
AS
SELECT * FROM [tblLUPayrollStatus] WHERE [lngPKLUPayrollStatus] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectLUPensionSchemeType]
    @lngPKGeneric int
AS
SELECT * FROM [tblLUPensionSchemeType] WHERE [lngPKLUPensionSchemeType] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectLUTaxYear]
    @lngPKGeneric int
AS
SELECT * FROM [tblLUTaxYear] WHERE [lngPKLUTaxYear] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectLUTitle]
    @lngPKGeneric int
AS
SELECT * FROM [tblLUTitle] WHERE [lngPKLUTitle] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectLUVPDBName]
    @lngPKGeneric int
AS
SELECT * FROM [tblLUVPDBName] WHERE [lngPKLUVPDBName] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectLocation]
    @lngPKGeneric int
AS
SELECT * FROM [tblLocation] WHERE [lngPKLocation] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectPay]
    @lngPKGeneric int
AS
SELECT * FROM [tblPay] WHERE [lngPKPay] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectPayAdditionDeduction]
    @lngPKGeneric int
AS
SELECT * FROM [tblPayAdditionDeduction] WHERE [lngPKPayAdditionDeduction] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectPayNI]
    @lngPKGeneric int
AS
SELECT * FROM [tblPayNI] WHERE [lngPKPayNI] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectPayPensionFund]
    @lngPKGeneric int
AS
SELECT * FROM [tblPayPensionFund] WHERE [lngPKPayPensionFund] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectPaymentSource]
    @lngPKGeneric int
AS
SELECT * FROM [tblPaymentSource] WHERE [lngPKPaymentSource] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectPensionExportDetail]
    @lngPKGeneric int
AS
SELECT * FROM [tblPensionExportDetail] WHERE [lngPKPensionExportDetail] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectPensionFund]
    @lngPKGeneric int
AS
SELECT * FROM [tblPensionFund] WHERE [lngPKPensionFund] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectPrinter]
    @lngPKGeneric int
AS
SELECT * FROM [tblPrinter] WHERE [lngPKPrinter] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectReport]
    @lngPKGeneric int
AS
SELECT * FROM [tblReport] WHERE [lngPKReport] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectRTILog]
    @lngPKGeneric int
AS
SELECT * FROM [tblRTILog] WHERE [lngPKRTILog] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectSection]
    @lngPKGeneric int
AS
SELECT * FROM [tblSection] WHERE [lngPKSection] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectSubmission]
    @lngPKGeneric int
AS
SELECT * FROM [tblSubmission] WHERE [lngPKSubmission] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectTaxCredit]
    @lngPKGeneric int
AS
SELECT * FROM [tblTaxCredit] WHERE [lngPKTaxCredit] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectTaxDistrict]
    @lngPKGeneric int
AS
SELECT * FROM [tblTaxDistrict] WHERE [lngPKTaxDistrict] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectUser]
    @lngPKGeneric int
AS
SELECT * FROM [tblUser] WHERE [lngPKUser] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qrySelectVariant]
    @lngPKGeneric int
AS
SELECT * FROM [tblVariant] WHERE [lngPKVariant] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteAutoEnrolHistory]
    @lngPKGeneric int
AS
DELETE FROM [tblAutoEnrolHistory] WHERE [lngPKAutoEnrolHistory] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteDepartment]
    @lngPKGeneric int
AS
DELETE FROM [tblDepartment] WHERE [lngPKDepartment] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteDivision]
    @lngPKGeneric int
AS
DELETE FROM [tblDivision] WHERE [lngPKDivision] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteEOYValidation]
    @lngPKGeneric int
AS
DELETE FROM [tblEOYValidation] WHERE [lngPKEOYValidation] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteP38A]
    @lngPKGeneric int
AS
DELETE FROM [tblP38A] WHERE [lngPKP38A] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteEmployee]
    @lngPKGeneric int
AS
DELETE FROM [tblEmployee] WHERE [lngPKEmployee] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteEmployeeAdditionDeduction]
    @lngPKGeneric int
AS
DELETE FROM [tblEmployeeAdditionDeduction] WHERE [lngPKEmployeeAdditionDeduction] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteEmployeePensionFund]
    @lngPKGeneric int
AS
DELETE FROM [tblEmployeePensionFund] WHERE [lngPKEmployeePensionFund] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteGeneralLedger]
    @lngPKGeneric int
AS
DELETE FROM [tblGeneralLedger] WHERE [lngPKGeneralLedger] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteLocation]
    @lngPKGeneric int
AS
DELETE FROM [tblLocation] WHERE [lngPKLocation] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeletePay]
    @lngPKGeneric int
AS
DELETE FROM [tblPay] WHERE [lngPKPay] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeletePensionExportField]
    @lngPKGeneric int
AS
DELETE FROM [tblPensionExportField] WHERE [lngPKPensionExportField] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeletePersonalRep]
    @lngPKGeneric int
AS
DELETE FROM [tblPersonalRep] WHERE [lngPKPersonalRep] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteSection]
    @lngPKGeneric int
AS
DELETE FROM [tblSection] WHERE [lngPKSection] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteSubmission]
    @lngPKGeneric int
AS
DELETE FROM [tblSubmission] WHERE [lngPKSubmission] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryDeleteTempBatchInput]
    @lngPKGeneric int
AS
DELETE FROM [tblTempBatchInput] WHERE [lngPKTempBatchInput] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryInsertAEContact]
    @lngFKLUTitle int,
    @lngContactType int,
    @strSurname varchar(50),
    @strForename varchar(50),
    @strEmail varchar(50),
    @strTelephoneNumber varchar(20),
    @strCompanyName varchar(50),
    @strAddress1 varchar(50),
    @strAddress2 varchar(50),
    @strAddress3 varchar(50),
    @strAddress4 varchar(50),
    @strPostcode varchar(9),
    @strCountry varchar(50),
    @lngFKCompany int,
    @lngWPKAEContact int,
    @lngenmPortalRowStatus int,
    @lngFKAEContactPreviousYear int
AS
INSERT INTO [tblAEContact] ([lngFKLUTitle], [lngContactType], [strSurname], [strForename], [strEmail], [strTelephoneNumber], [strCompanyName], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostcode], [strCountry], [lngFKCompany], [lngWPKAEContact], [lngenmPortalRowStatus], [lngFKAEContactPreviousYear])
VALUES (@lngFKLUTitle, @lngContactType, @strSurname, @strForename, @strEmail, @strTelephoneNumber, @strCompanyName, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostcode, @strCountry, @lngFKCompany, @lngWPKAEContact, @lngenmPortalRowStatus, @lngFKAEContactPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertAEGroup]
    @strAEGroup varchar(40),
    @lngFKCompany int,
    @strNestGroupReference varchar(50),
    @lngenmPortalRowStatus int,
    @lngWPKAEGroup int,
    @lngFKAEGroupPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(36)
AS
INSERT INTO [tblAEGroup] ([strAEGroup], [lngFKCompany], [strNestGroupReference], [lngenmPortalRowStatus], [lngWPKAEGroup], [lngFKAEGroupPreviousYear], [lngenmPortalStatus], [strID])
VALUES (@strAEGroup, @lngFKCompany, @strNestGroupReference, @lngenmPortalRowStatus, @lngWPKAEGroup, @lngFKAEGroupPreviousYear, @lngenmPortalStatus, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertPaymentSource]
    @strPaymentSource varchar(40),
    @lngFKCompany int,
    @strNESTPaymentSourceReference varchar(50),
    @lngenmPortalRowStatus int,
    @lngWPKPaymentSource int,
    @lngFKPaymentSourcePreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(36)
AS
INSERT INTO [tblPaymentSource] ([strPaymentSource], [lngFKCompany], [strNESTPaymentSourceReference], [lngenmPortalRowStatus], [lngWPKPaymentSource], [lngFKPaymentSourcePreviousYear], [lngenmPortalStatus], [strID])
VALUES (@strPaymentSource, @lngFKCompany, @strNESTPaymentSourceReference, @lngenmPortalRowStatus, @lngWPKPaymentSource, @lngFKPaymentSourcePreviousYear, @lngenmPortalStatus, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertAdditionDeduction]
    @lngFKCompany int,
    @lngFKGeneralLedger int,
    @strDescription varchar(100),
    @strShortDesc varchar(50),
    @blnAddition bit,
    @blnTax bit,
    @blnNIC bit,
    @blnPension bit,
    @blnHoliday bit,
    @blnGrossUp bit,
    @dblMultiplier float,
    @dblOptionalRate float,
    @blnReducingBalance bit,
    @blnCarryForwardDeficit bit,
    @blnModifiable bit,
    @blnDisplay bit,
    @lngPayslipPriority int,
    @dtmLockedDate datetime,
    @strLockedBy varchar(15),
    @dtmCreationDate datetime,
    @dtmModificationDate datetime,
    @blnBACSDeduction bit,
    @blnHolidayCredits bit,
    @blnHolidayPay bit,
    @blnCISDedn bit,
    @lngFKDepartment int,
    @blnUmbrellaExp bit,
    @blnVar bit,
    @blnAttachableEarnings bit,
    @blnQualifyingEarnings bit,
    @blnSalaryExchange bit,
    @lngWPKAdditionDeduction int,
    @lngenmPortalRowStatus int,
    @lngenmPaymentType int,
    @lngFKAdditionDeductionPreviousYear int,
    @strID varchar(36)
AS
INSERT INTO [tblAdditionDeduction] ([lngFKCompany], [lngFKGeneralLedger], [strDescription], [strShortDesc], [blnAddition], [blnTax], [blnNIC], [blnPension], [blnHoliday], [blnGrossUp], [dblMultiplier], [dblOptionalRate], [blnReducingBalance], [blnCarryForwardDeficit], [blnModifiable], [blnDisplay], [lngPayslipPriority], [dtmLockedDate], [strLockedBy], [dtmCreationDate], [dtmModificationDate], [blnBACSDeduction], [blnHolidayCredits], [blnHolidayPay], [blnCISDedn], [lngFKDepartment], [blnUmbrellaExp], [blnVar], [blnAttachableEarnings], [blnQualifyingEarnings], [blnSalaryExchange], [lngWPKAdditionDeduction], [lngenmPortalRowStatus], [lngenmPaymentType], [lngFKAdditionDeductionPreviousYear], [strID])
VALUES (@lngFKCompany, @lngFKGeneralLedger, @strDescription, @strShortDesc, @blnAddition, @blnTax, @blnNIC, @blnPension, @blnHoliday, @blnGrossUp, @dblMultiplier, @dblOptionalRate, @blnReducingBalance, @blnCarryForwardDeficit, @blnModifiable, @blnDisplay, @lngPayslipPriority, @dtmLockedDate, @strLockedBy, @dtmCreationDate, @dtmModificationDate, @blnBACSDeduction, @blnHolidayCredits, @blnHolidayPay, @blnCISDedn, @lngFKDepartment, @blnUmbrellaExp, @blnVar, @blnAttachableEarnings, @blnQualifyingEarnings, @blnSalaryExchange, @lngWPKAdditionDeduction, @lngenmPortalRowStatus, @lngenmPaymentType, @lngFKAdditionDeductionPreviousYear, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertAudit]
    @lngFKCompany int,
    @lngFKEmployee int,
    @dtmDateChanged datetime,
    @dtmTimeChanged datetime,
    @strChangeDescription varchar(255),
    @strOldValue varchar(255),
    @strNewValue varchar(255),
    @blnProcessing bit,
    @lngFKAuditPreviousYear int
AS
INSERT INTO [tblAudit] ([lngFKCompany], [lngFKEmployee], [dtmDateChanged], [dtmTimeChanged], [strChangeDescription], [strOldValue], [strNewValue], [blnProcessing], [lngFKAuditPreviousYear])
VALUES (@lngFKCompany, @lngFKEmployee, @dtmDateChanged, @dtmTimeChanged, @strChangeDescription, @strOldValue, @strNewValue, @blnProcessing, @lngFKAuditPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertAutoEnrolHistory]
    @lngFKEmployee int,
    @lngFKpay int,
    @dtmTypeDate datetime,
    @lngAutoEnrolType int,
    @dtmCreated datetime,
    @dtmModified datetime,
    @blnSixteenthBDayLetters bit,
    @dtmPertinentDate datetime,
    @lngenmLetterStatus int,
    @lngenmSubmissionMethod int,
    @dtmSubmissionSent datetime,
    @dtmLetterSent datetime,
    @lngenmSubmissionStatus int,
    @lngFKAutoEnrolHistoryPreviousYear int
AS
INSERT INTO [tblAutoEnrolHistory] ([lngFKEmployee], [lngFKpay], [dtmTypeDate], [lngAutoEnrolType], [dtmCreated], [dtmModified], [blnSixteenthBDayLetters], [dtmPertinentDate], [lngenmLetterStatus], [lngenmSubmissionMethod], [dtmSubmissionSent], [dtmLetterSent], [lngenmSubmissionStatus], [lngFKAutoEnrolHistoryPreviousYear])
VALUES (@lngFKEmployee, @lngFKpay, @dtmTypeDate, @lngAutoEnrolType, @dtmCreated, @dtmModified, @blnSixteenthBDayLetters, @dtmPertinentDate, @lngenmLetterStatus, @lngenmSubmissionMethod, @dtmSubmissionSent, @dtmLetterSent, @lngenmSubmissionStatus, @lngFKAutoEnrolHistoryPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertBankAccount]
    @lngFKLUBank int,
    @strBankAccountNo varchar(15),
    @strBankAccountName varchar(50),
    @strBSocRollNo varchar(25),
    @strBOBSAutopayNo varchar(25),
    @blnBlank bit,
    @lngFKBankAccountPreviousYear int
AS
INSERT INTO [tblBankAccount] ([lngFKLUBank], [strBankAccountNo], [strBankAccountName], [strBSocRollNo], [strBOBSAutopayNo], [blnBlank], [lngFKBankAccountPreviousYear])
VALUES (@lngFKLUBank, @strBankAccountNo, @strBankAccountName, @strBSocRollNo, @strBOBSAutopayNo, @blnBlank, @lngFKBankAccountPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertBatchNumber]
    @lngBatchNumber int,
    @strDefaultPath varchar(50)
AS
INSERT INTO [tblBatchNumber] ([lngBatchNumber], [strDefaultPath])
VALUES (@lngBatchNumber, @strDefaultPath)",
"CREATE PROCEDURE [dbo].[qryInsertBeneficiary]
    @lngFKBankAccount int,
    @blnPensions bit,
    @strBeneficiary varchar(100),
    @strAddress1 varchar(50),
    @strAddress2 varchar(50),
    @strAddress3 varchar(50),
    @strAddress4 varchar(50),
    @strPostcode varchar(9),
    @strPhoneNumber varchar(20),
    @strEmail varchar(255),
    @blnDefaultRecord bit,
    @strNOWScheme varchar(4),
    @strNOWSchemeCategory varchar(4),
    @strNOWPayPointCode varchar(4),
    @strNOWEmployerIdentifier varchar(4),
    @strNOWSchemeIndicator varchar(3),
    @strNESTEmployerRef varchar(12),
    @lngFKBeneficiaryType int,
    @lngWPKBeneficiary int,
    @lngenmPortalRowStatus int,
    @blnLocked bit,
    @lngFKBeneficiaryPreviousYear int,
    @strID varchar(36)
AS
INSERT INTO [tblBeneficiary] ([lngFKBankAccount], [blnPensions], [strBeneficiary], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostcode], [strPhoneNumber], [strEmail], [blnDefaultRecord], [strNOWScheme], [strNOWSchemeCategory], [strNOWPayPointCode], [strNOWEmployerIdentifier], [strNOWSchemeIndicator], [strNESTEmployerRef], [lngFKBeneficiaryType], [lngWPKBeneficiary], [lngenmPortalRowStatus], [blnLocked], [lngFKBeneficiaryPreviousYear], [strID])
VALUES (@lngFKBankAccount, @blnPensions, @strBeneficiary, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostcode, @strPhoneNumber, @strEmail, @blnDefaultRecord, @strNOWScheme, @strNOWSchemeCategory, @strNOWPayPointCode, @strNOWEmployerIdentifier, @strNOWSchemeIndicator, @strNESTEmployerRef, @lngFKBeneficiaryType, @lngWPKBeneficiary, @lngenmPortalRowStatus, @blnLocked, @lngFKBeneficiaryPreviousYear, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertBeneficiaryType]
    @strBeneficiaryType varchar(50),
    @blnPensionSync bit,
    @lngFKBeneficiaryTypePreviousYear int
AS
INSERT INTO [tblBeneficiaryType] ([strBeneficiaryType], [blnPensionSync], [lngFKBeneficiaryTypePreviousYear])
VALUES (@strBeneficiaryType, @blnPensionSync, @lngFKBeneficiaryTypePreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertCompany]
    @lngFKBankAccount int,
    @lngFKLUPayFrequency int,
    @lngFKLUBACSFileFormat int,
    @lngFKContact int,
    @lngFKPayslipReport int,
    @strGLCode varchar(20),
    @lngGLCodeCompanyLength int,
    @lngGLCodeDivisionLength int,
    @lngGLCodeDepartmentLength int,
    @lngGLCodeLocationLength int,
    @lngGLCodeEventLength int,
    @lngGLCodeCompanyPosition int,
    @lngGLCodeDivisionPosition int,
    @lngGLCodeDepartmentPosition int,
    @lngGLCodeLocationPosition int,
    @lngGLCodeEventPosition int,
    @strVPCompanyRef varchar(20),
    @strCompanyName varchar(50),
    @strAddress1 varchar(50),
    @strAddress2 varchar(50),
    @strAddress3 varchar(50),
    @strAddress4 varchar(50),
    @strPostcode varchar(9),
    @strCountry varchar(50),
    @strPhoneNumber varchar(20),
    @strTaxRef varchar(15),
    @strAutoPayRef varchar(4),
    @strAutoPayAcNo varchar(8),
    @strAutoPayCustomerNumber varchar(8),
    @blnDepartment bit,
    @blnDivision bit,
    @blnLocation bit,
    @lngViewByDepartment int,
    @lngViewByDivision int,
    @lngViewByLocation int,
    @lngNICMethod int,
    @lngCalculationType int,
    @blnSERelief bit,
    @blnForenamesOnPayslip bit,
    @blnDisplayForenames bit,
    @blnShowPayMethod bit,
    @blnPrintZeroNetPay bit,
    @strEOYPermit varchar(15),
    @dblRounding float,
    @lngStaffNoLength int,
    @blnPayPeriodsAccepted bit,
    @blnClosed bit,
    @blnLocked bit,
    @blnTaxCodesUplifted bit,
    @blnPrintSecurityPayslipBoxes bit,
    @blnSortByStaffNumber bit,
    @blnSortByStaffName bit,
    @blnSortByCurrentTaxPeriod bit,
    @blnIncludeLeavers bit,
    @blnAlwaysExpandDisplayTree bit,
    @lngMigrationToNextTaxYear int,
    @blnSinglePayslipPerPage bit,
    @blnShowBACSHeader bit,
    @lngSchemeType int,
    @strECON varchar(7),
    @strECONSuffix varchar(1),
    @lngECONSchemeType int,
    @dtmLockedDate datetime,
    @strLockedBy varchar(15),
    @dtmCreationDate datetime,
    @dtmModificationDate datetime,
    @strBACSDefaultPath varchar(50),
    @blnShowHolidayPay bit,
    @blnShowEmployersPension bit,
    @blnPrintSalutation bit,
    @blnSuppressTitles bit,
    @blnShowAddressOnPayrollLabels bit,
    @blnPayifNoHours bit,
    @dblHolidayGPPer float,
    @dblGrossPayLimit float,
    @lngTreeViewDisplayOrder int,
    @blnShowHolidayCredits bit,
    @strRemittersNarrative varchar(50),
    @strBeneficiaryNarrative varchar(50),
    @blnPageThrowSections bit,
    @blnSupressSupercededP11 bit,
    @blnParallelRun bit,
    @blnBacsReportIncOpenedEmp bit,
    @dtmGoLiveDate datetime,
    @lngFKTaxDistrict int,
    @strCompanyGLCode varchar(20),
    @blnDisableHolCreditWarning bit,
    @blnCalcAuditNINetRebate bit,
    @blnSuppressTitleShading bit,
    @blnHolCreditsIncStatPayments bit,
    @strSenderId varchar(50),
    @strAuthenicationValue varchar(50),
    @strP14UniqueID varchar(12),
    @blnEOYAccepted bit,
    @strClientNumber varchar(12),
    @lngCompanyIndex int,
    @lngAverageHoursPeriod int,
    @lngFontSize int,
    @blnShowEeCostIRRem bit,
    @blnEmployeePayAdvice bit,
    @lngFKSection int,
    @strEmailAddress varchar(255),
    @strAccountOfficeRef varchar(13),
    @strAccountOffice varchar(50),
    @strEmailPassword varchar(40),
    @dtmCessationDate datetime,
    @blnFBI2Registered bit,
    @blnCHAPSAdviceIndicator bit,
    @strCHAPSPaymentNarrative varchar(50),
    @strEOYCorreleationID varchar(32),
    @strEOYStatus varchar(1),
    @strEOYP35PartCorreleationID varchar(32),
    @strEOYP35PartStatus varchar(1),
    @strEOYP14PartCorreleationID varchar(32),
    @strEOYP14PartStatus varchar(1),
    @strEOYError varchar(250),
    @strEOYP35PartError varchar(250),
    @strEOYP14PartError varchar(250),
    @blnYTDIRRem bit,
    @strUserDefinedLabel1 varchar(50),
    @strUserDefinedLabel2 varchar(50),
    @strUserDefinedLabel3 varchar(50),
    @strUserDefinedLabel4 varchar(50),
    @strUserDefinedLabel5 varchar(50),
    @lngFKCompanyExtension int,
    @blnWindowedOHPZ1 bit,
    @strLogoLocation varchar(255),
    @strCoRegNo varchar(50),
    @strVATNo varchar(50),
    @strAccountNo varchar(50),
    @blnPrePrintedStationary bit,
    @blnNonDisclosure bit,
    @lngNextInvoiceNo int,
    @strPaymentTerms varchar(255),
    @strInvoiceSchedule varchar(255),
    @strInvoiceTemplate varchar(255),
    @lngInvoiceLines int,
    @strInvCellEmployeeNo varchar(10),
    @strInvCellEmployeeName varchar(10),
    @strInvCellPosition varchar(10),
    @strInvCellDescription varchar(10),
    @strInvCellRate varchar(10),
    @strInvCellHours varchar(10),
    @strInvCellValue varchar(10),
    @strInvCellReference varchar(10),
    @strInvCellCoRegNo varchar(10),
    @strInvCellVATNo varchar(10),
    @strInvCellInvoiceNo varchar(10),
    @strInvCellInvoiceDate varchar(10),
    @strInvCellPONumber varchar(10),
    @strInvCellAccountNo varchar(10),
    @strInvCellPaymentTerms varchar(10),
    @strInvCellLogo varchar(10),
    @strInvCellTotalNet varchar(10),
    @strInvCellTotalVAT varchar(10),
    @strInvCellInvoiceTotal varchar(10),
    @lngInvoiceDetailStartRow int,
    @strInvCellInvoiceHeading varchar(10),
    @strInvoiceFolder varchar(255),
    @strInvCellCustomerAddress varchar(10),
    @blnSuppressTreeView bit,
    @strSubmissionSerialNo varchar(6),
    @lngCompanyBacsNo int,
    @blnShowERNI bit,
    @blnAllowHolAccRelease bit,
    @strTemplateRef varchar(18),
    @lngMAMUTCompanyDatabaseID int,
    @lngBasicPayAdjustment int,
    @blnThreePartP45Stat bit,
    @lngBacsPaymentType int,
    @blnExcludeOnHold bit,
    @blnShowErsNIEarnOnCalcAudit bit,
    @blnPrintBoxesOnMasterMailer bit,
    @blnBankOfAmericaFormat bit,
    @strCMECReference varchar(12),
    @blnDEOFormat bit,
    @blnEncryptemail bit,
    @blnSuppressAddressOPHZ bit,
    @strAPACSBACSNumber varchar(6),
    @strAutoReportsFolder varchar(128),
    @blnEmailPayslipToEmp bit,
    @strPayFreqMigrated varchar(12),
    @blnSalaried bit,
    @lngTargetPK int,
    @blnRTIEnabled bit,
    @blnBACSTELIP bit,
    @lngFKRTILog int,
    @blnRTIOnboarded bit,
    @blnFinalSubmissionSubmitted bit,
    @blnIrregularPayment bit,
    @strNormalHoursWorked varchar(1),
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @lngFKLUPaymentMethod int,
    @dblPayRate float,
    @dblStdHours float,
    @lngFKLUPensionSchemeType int,
    @lngFKLUNICode int,
    @lngFKPensionFund int,
    @strFaxNumber varchar(20),
    @strWebsite varchar(250),
    @blnHMRCPaymentQuarterly bit,
    @strWorkTimes varchar(50),
    @strQuarterlyRptText varchar(1073741823),
    @strQuartRptModified varchar(1073741823),
    @strSignature varchar(1073741823),
    @blnPayDirect bit,
    @dblTotalDue float,
    @dblEOYTotalSSPRecovery float,
    @strFooter varchar(250),
    @lngFKContactBureau int,
    @blnTotalLinesOnUmbrella bit,
    @dtmDutyStart datetime,
    @dtmDBPasingEnd datetime,
    @lngWeeklyPostponement int,
    @lngTwoWeeklyPostponement int,
    @lngFourWeeklyPostponement int,
    @lngMonthlyPostponement int,
    @lngEASNumberOfParts int,
    @strEASUniquePartID varchar(12),
    @dtmEPSInactivityDate datetime,
    @lngAnnualTaxMonth int,
    @lngHMRCPayment int,
    @blnSplitPAYEScheme bit,
    @blnOnePageCalcAuditReport bit,
    @blnForiegnTaxDeduction bit,
    @lngFKAdditionDeductionForiegnTax int,
    @blnAllowTalmevikToAssessWorkers bit,
    @lngFKAEPensionSchemeType int,
    @dtmThreeYearAnniversary datetime,
    @blnStagingAssesmentRun bit,
    @lngEmploymentAllowance int,
    @strCOTAXUTR varchar(10),
    @strSAUTR varchar(10),
    @lngFKBankAccountHMRC int,
    @blnUseBankForHMRCREpayments bit,
    @blnBankAccountDetailsSentToHMRC bit,
    @dtmEmpAllowSubmissionDate datetime,
    @blnMicroEmployerTempRelaxation bit,
    @blnPostponeAssessonStaging bit,
    @blnPostponeNewEmployees bit,
    @blnEnableEJPostponement bit,
    @blnPRPalignedToTaxperiod bit,
    @blnProRataAgreement bit,
    @dtmDelayAssessmentDate datetime,
    @lngWeeklyPostponementNewEmp int,
    @lngTwoWeeklyPostponementNewEmp int,
    @lngFourWeeklyPostponementNewEmp int,
    @lngMonthlyPostponementNewEmp int,
    @lngPostponeAllNewEmps int,
    @lngWeeklyPostponementEJ int,
    @lngTwoWeeklyPostponementEJ int,
    @lngFourWeeklyPostponementEJ int,
    @lngMonthlyPostponementEJ int,
    @lngPostponeAllEJs int,
    @blnDefineOwnPostponementOnStaging bit,
    @blnWholeMonthPostponementOnNewEmp bit,
    @blnWholeMonthPostponementOnEJ bit,
    @lngEffectiveDateOption int,
    @lngEmailDeliveryMethodEnum int,
    @strEmailSmtpServer varchar(100),
    @lngEmailSmtpPortNo int,
    @strEmailLoginName varchar(100),
    @strEmailLoginPassword varchar(100),
    @strEmailSenderName varchar(100),
    @dblBFEmpAllowance float,
    @lngEASetAndEPSSubmittedPeriod int,
    @blnEmailSmtpSSL bit,
    @strEmailSenderAddress varchar(100),
    @dtmLastDateOfReportedInactivity datetime,
    @strEmailSubject varchar(1073741823),
    @strEmailMessage varchar(1073741823),
    @lngWPKCompany int,
    @lngenmPortalRowStatus int,
    @lngEABroughtForwardPeriod int,
    @blnAEActionPlanCreated bit,
    @blnAECostAnalysisProduced bit,
    @blnAEEmployerDataVerified bit,
    @blnAEDeclarationOfComplianceSubmitted bit,
    @blnTalmevikToSubmitAEComms bit,
    @blnTalmevikToProduceAELetters bit,
    @strCompanyEmailSubject varchar(1073741823),
    @strCompanyEmailMessage varchar(1073741823),
    @blnNestRetrieveCurrentSetupDetails bit,
    @lngenmMonthlyPayslipDateSetting int,
    @lngDayOfMonth int,
    @lngenmWeekInMonth int,
    @lngenmDayOfWeek int,
    @strAutoEnrolmentNotes varchar(1073741823),
    @dtmNextThreeYearAnniversary datetime,
    @lngFKLUInvoiceFrequency int,
    @lngenmInvoiceMethod int,
    @lngInvoiceDueDays int,
    @lngenmAutoChaseLevel int,
    @blnVATApplicable bit,
    @blnEnableInvoicing bit,
    @strInvoicePrefix varchar(50),
    @strInvoiceSuffix varchar(50),
    @lngInvoiceNumberSeed int,
    @lngenmPayPeriodPRPType int,
    @strAutoEnrolmentLetter varchar(1073741823),
    @strAutoEnrolmentInsert varchar(1073741823),
    @strNonEnrolmentLetter varchar(1073741823),
    @strPostponementLetter varchar(1073741823),
    @dtmLastSyncedWithPensionProvider datetime,
    @dtmReEnrolmentDate datetime,
    @strCompaniesHouseNumber varchar(10),
    @strPensionsRegulatorLetterCode varchar(10),
    @blnCompanyAutoEnrolmentSettingsSelected bit,
    @blnQualifyingEarningsConfigured bit,
    @lngenmNetToGrossPensionOperation int,
    @strAccountingReference varchar(100),
    @lngenmBillingModel int,
    @lngWFKPortalRegistration int,
    @lngenmApprenticeLevyClaimStatus int,
    @dblApprenticeLevyAllowance float,
    @dblBFApprenticeLevyPaid float,
    @lngApprenticeLevyBFPeriod int,
    @blnAERedeclarationOfComplianceSubmitted bit,
    @dblInvoiceDiscountAmount float,
    @blnBasicPlusHolidayInUmbrellaEarnings bit,
    @dblApprenticeLevyOverride float,
    @dblApprenticeLevyAllowanceOverride float,
    @lngenmInvoiceDateOption int,
    @strBACSReference varchar(30),
    @lngenmPortalSynchronisation int,
    @lngFKCompanyPreviousYear int,
    @lngenmEmployeePortalAccess int,
    @lngenmEmployeePayslipReleaseTiming int,
    @lngenmEmployeeP60ReleaseTiming int,
    @lngenmEmployeeP45ReleaseTiming int,
    @lngenmPayslipType int,
    @lngenmCompanyPortalAccess int,
    @lngenmAllowCompanyToSetRemittancePaid int,
    @blnUsePayrollGroupsForReportDistribution bit,
    @strID varchar(36),
    @lngenmTriAnnualReEnrolmentType int
AS
INSERT INTO [tblCompany] ([lngFKBankAccount], [lngFKLUPayFrequency], [lngFKLUBACSFileFormat], [lngFKContact], [lngFKPayslipReport], [strGLCode], [lngGLCodeCompanyLength], [lngGLCodeDivisionLength], [lngGLCodeDepartmentLength], [lngGLCodeLocationLength], [lngGLCodeEventLength], [lngGLCodeCompanyPosition], [lngGLCodeDivisionPosition], [lngGLCodeDepartmentPosition], [lngGLCodeLocationPosition], [lngGLCodeEventPosition], [strVPCompanyRef], [strCompanyName], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostcode], [strCountry], [strPhoneNumber], [strTaxRef], [strAutoPayRef], [strAutoPayAcNo], [strAutoPayCustomerNumber], [blnDepartment], [blnDivision], [blnLocation], [lngViewByDepartment], [lngViewByDivision], [lngViewByLocation], [lngNICMethod], [lngCalculationType], [blnSERelief], [blnForenamesOnPayslip], [blnDisplayForenames], [blnShowPayMethod], [blnPrintZeroNetPay], [strEOYPermit], [dblRounding], [lngStaffNoLength], [blnPayPeriodsAccepted], [blnClosed], [blnLocked], [blnTaxCodesUplifted], [blnPrintSecurityPayslipBoxes], [blnSortByStaffNumber], [blnSortByStaffName], [blnSortByCurrentTaxPeriod], [blnIncludeLeavers], [blnAlwaysExpandDisplayTree], [lngMigrationToNextTaxYear], [blnSinglePayslipPerPage], [blnShowBACSHeader], [lngSchemeType], [strECON], [strECONSuffix], [lngECONSchemeType], [dtmLockedDate], [strLockedBy], [dtmCreationDate], [dtmModificationDate], [strBACSDefaultPath], [blnShowHolidayPay], [blnShowEmployersPension], [blnPrintSalutation], [blnSuppressTitles], [blnShowAddressOnPayrollLabels], [blnPayifNoHours], [dblHolidayGPPer], [dblGrossPayLimit], [lngTreeViewDisplayOrder], [blnShowHolidayCredits], [strRemittersNarrative], [strBeneficiaryNarrative], [blnPageThrowSections], [blnSupressSupercededP11], [blnParallelRun], [blnBacsReportIncOpenedEmp], [dtmGoLiveDate], [lngFKTaxDistrict], [strCompanyGLCode], [blnDisableHolCreditWarning], [blnCalcAuditNINetRebate], [blnSuppressTitleShading], [blnHolCreditsIncStatPayments], [strSenderId], [strAuthenicationValue], [strP14UniqueID], [blnEOYAccepted], [strClientNumber], [lngCompanyIndex], [lngAverageHoursPeriod], [lngFontSize], [blnShowEeCostIRRem], [blnEmployeePayAdvice], [lngFKSection], [strEmailAddress], [strAccountOfficeRef], [strAccountOffice], [strEmailPassword], [dtmCessationDate], [blnFBI2Registered], [blnCHAPSAdviceIndicator], [strCHAPSPaymentNarrative], [strEOYCorreleationID], [strEOYStatus], [strEOYP35PartCorreleationID], [strEOYP35PartStatus], [strEOYP14PartCorreleationID], [strEOYP14PartStatus], [strEOYError], [strEOYP35PartError], [strEOYP14PartError], [blnYTDIRRem], [strUserDefinedLabel1], [strUserDefinedLabel2], [strUserDefinedLabel3], [strUserDefinedLabel4], [strUserDefinedLabel5], [lngFKCompanyExtension], [blnWindowedOHPZ1], [strLogoLocation], [strCoRegNo], [strVATNo], [strAccountNo], [blnPrePrintedStationary], [blnNonDisclosure], [lngNextInvoiceNo], [strPaymentTerms], [strInvoiceSchedule], [strInvoiceTemplate], [lngInvoiceLines], [strInvCellEmployeeNo], [strInvCellEmployeeName], [strInvCellPosition], [strInvCellDescription], [strInvCellRate], [strInvCellHours], [strInvCellValue], [strInvCellReference], [strInvCellCoRegNo], [strInvCellVATNo], [strInvCellInvoiceNo], [strInvCellInvoiceDate], [strInvCellPONumber], [strInvCellAccountNo], [strInvCellPaymentTerms], [strInvCellLogo], [strInvCellTotalNet], [strInvCellTotalVAT], [strInvCellInvoiceTotal], [lngInvoiceDetailStartRow], [strInvCellInvoiceHeading], [strInvoiceFolder], [strInvCellCustomerAddress], [blnSuppressTreeView], [strSubmissionSerialNo], [lngCompanyBacsNo], [blnShowERNI], [blnAllowHolAccRelease], [strTemplateRef], [lngMAMUTCompanyDatabaseID], [lngBasicPayAdjustment], [blnThreePartP45Stat], [lngBacsPaymentType], [blnExcludeOnHold], [blnShowErsNIEarnOnCalcAudit], [blnPrintBoxesOnMasterMailer], [blnBankOfAmericaFormat], [strCMECReference], [blnDEOFormat], [blnEncryptemail], [blnSuppressAddressOPHZ], [strAPACSBACSNumber], [strAutoReportsFolder], [blnEmailPayslipToEmp], [strPayFreqMigrated], [blnSalaried], [lngTargetPK], [blnRTIEnabled], [blnBACSTELIP], [lngFKRTILog], [blnRTIOnboarded], [blnFinalSubmissionSubmitted], [blnIrregularPayment], [strNormalHoursWorked], [blnHolidayHours], [dblHolsAllowance], [lngFKLUPaymentMethod], [dblPayRate], [dblStdHours], [lngFKLUPensionSchemeType], [lngFKLUNICode], [lngFKPensionFund], [strFaxNumber], [strWebsite], [blnHMRCPaymentQuarterly], [strWorkTimes], [strQuarterlyRptText], [strQuartRptModified], [strSignature], [blnPayDirect], [dblTotalDue], [dblEOYTotalSSPRecovery], [strFooter], [lngFKContactBureau], [blnTotalLinesOnUmbrella], [dtmDutyStart], [dtmDBPasingEnd], [lngWeeklyPostponement], [lngTwoWeeklyPostponement], [lngFourWeeklyPostponement], [lngMonthlyPostponement], [lngEASNumberOfParts], [strEASUniquePartID], [dtmEPSInactivityDate], [lngAnnualTaxMonth], [lngHMRCPayment], [blnSplitPAYEScheme], [blnOnePageCalcAuditReport], [blnForiegnTaxDeduction], [lngFKAdditionDeductionForiegnTax], [blnAllowTalmevikToAssessWorkers], [lngFKAEPensionSchemeType], [dtmThreeYearAnniversary], [blnStagingAssesmentRun], [lngEmploymentAllowance], [strCOTAXUTR], [strSAUTR], [lngFKBankAccountHMRC], [blnUseBankForHMRCREpayments], [blnBankAccountDetailsSentToHMRC], [dtmEmpAllowSubmissionDate], [blnMicroEmployerTempRelaxation], [blnPostponeAssessonStaging], [blnPostponeNewEmployees], [blnEnableEJPostponement], [blnPRPalignedToTaxperiod], [blnProRataAgreement], [dtmDelayAssessmentDate], [lngWeeklyPostponementNewEmp], [lngTwoWeeklyPostponementNewEmp], [lngFourWeeklyPostponementNewEmp], [lngMonthlyPostponementNewEmp], [lngPostponeAllNewEmps], [lngWeeklyPostponementEJ], [lngTwoWeeklyPostponementEJ], [lngFourWeeklyPostponementEJ], [lngMonthlyPostponementEJ], [lngPostponeAllEJs], [blnDefineOwnPostponementOnStaging], [blnWholeMonthPostponementOnNewEmp], [blnWholeMonthPostponementOnEJ], [lngEffectiveDateOption], [lngEmailDeliveryMethodEnum], [strEmailSmtpServer], [lngEmailSmtpPortNo], [strEmailLoginName], [strEmailLoginPassword], [strEmailSenderName], [dblBFEmpAllowance], [lngEASetAndEPSSubmittedPeriod], [blnEmailSmtpSSL], [strEmailSenderAddress], [dtmLastDateOfReportedInactivity], [strEmailSubject], [strEmailMessage], [lngWPKCompany], [lngenmPortalRowStatus], [lngEABroughtForwardPeriod], [blnAEActionPlanCreated], [blnAECostAnalysisProduced], [blnAEEmployerDataVerified], [blnAEDeclarationOfComplianceSubmitted], [blnTalmevikToSubmitAEComms], [blnTalmevikToProduceAELetters], [strCompanyEmailSubject], [strCompanyEmailMessage], [blnNestRetrieveCurrentSetupDetails], [lngenmMonthlyPayslipDateSetting], [lngDayOfMonth], [lngenmWeekInMonth], [lngenmDayOfWeek], [strAutoEnrolmentNotes], [dtmNextThreeYearAnniversary], [lngFKLUInvoiceFrequency], [lngenmInvoiceMethod], [lngInvoiceDueDays], [lngenmAutoChaseLevel], [blnVATApplicable], [blnEnableInvoicing], [strInvoicePrefix], [strInvoiceSuffix], [lngInvoiceNumberSeed], [lngenmPayPeriodPRPType], [strAutoEnrolmentLetter], [strAutoEnrolmentInsert], [strNonEnrolmentLetter], [strPostponementLetter], [dtmLastSyncedWithPensionProvider], [dtmReEnrolmentDate], [strCompaniesHouseNumber], [strPensionsRegulatorLetterCode], [blnCompanyAutoEnrolmentSettingsSelected], [blnQualifyingEarningsConfigured], [lngenmNetToGrossPensionOperation], [strAccountingReference], [lngenmBillingModel], [lngWFKPortalRegistration], [lngenmApprenticeLevyClaimStatus], [dblApprenticeLevyAllowance], [dblBFApprenticeLevyPaid], [lngApprenticeLevyBFPeriod], [blnAERedeclarationOfComplianceSubmitted], [dblInvoiceDiscountAmount], [blnBasicPlusHolidayInUmbrellaEarnings], [dblApprenticeLevyOverride], [dblApprenticeLevyAllowanceOverride], [lngenmInvoiceDateOption], [strBACSReference], [lngenmPortalSynchronisation], [lngFKCompanyPreviousYear], [lngenmEmployeePortalAccess], [lngenmEmployeePayslipReleaseTiming], [lngenmEmployeeP60ReleaseTiming], [lngenmEmployeeP45ReleaseTiming], [lngenmPayslipType], [lngenmCompanyPortalAccess], [lngenmAllowCompanyToSetRemittancePaid], [blnUsePayrollGroupsForReportDistribution], [strID], [lngenmTriAnnualReEnrolmentType])
VALUES (@lngFKBankAccount, @lngFKLUPayFrequency, @lngFKLUBACSFileFormat, @lngFKContact, @lngFKPayslipReport, @strGLCode, @lngGLCodeCompanyLength, @lngGLCodeDivisionLength, @lngGLCodeDepartmentLength, @lngGLCodeLocationLength, @lngGLCodeEventLength, @lngGLCodeCompanyPosition, @lngGLCodeDivisionPosition, @lngGLCodeDepartmentPosition, @lngGLCodeLocationPosition, @lngGLCodeEventPosition, @strVPCompanyRef, @strCompanyName, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostcode, @strCountry, @strPhoneNumber, @strTaxRef, @strAutoPayRef, @strAutoPayAcNo, @strAutoPayCustomerNumber, @blnDepartment, @blnDivision, @blnLocation, @lngViewByDepartment, @lngViewByDivision, @lngViewByLocation, @lngNICMethod, @lngCalculationType, @blnSERelief, @blnForenamesOnPayslip, @blnDisplayForenames, @blnShowPayMethod, @blnPrintZeroNetPay, @strEOYPermit, @dblRounding, @lngStaffNoLength, @blnPayPeriodsAccepted, @blnClosed, @blnLocked, @blnTaxCodesUplifted, @blnPrintSecurityPayslipBoxes, @blnSortByStaffNumber, @blnSortByStaffName, @blnSortByCurrentTaxPeriod, @blnIncludeLeavers, @blnAlwaysExpandDisplayTree, @lngMigrationToNextTaxYear, @blnSinglePayslipPerPage, @blnShowBACSHeader, @lngSchemeType, @strECON, @strECONSuffix, @lngECONSchemeType, @dtmLockedDate, @strLockedBy, @dtmCreationDate, @dtmModificationDate, @strBACSDefaultPath, @blnShowHolidayPay, @blnShowEmployersPension, @blnPrintSalutation, @blnSuppressTitles, @blnShowAddressOnPayrollLabels, @blnPayifNoHours, @dblHolidayGPPer, @dblGrossPayLimit, @lngTreeViewDisplayOrder, @blnShowHolidayCredits, @strRemittersNarrative, @strBeneficiaryNarrative, @blnPageThrowSections, @blnSupressSupercededP11, @blnParallelRun, @blnBacsReportIncOpenedEmp, @dtmGoLiveDate, @lngFKTaxDistrict, @strCompanyGLCode, @blnDisableHolCreditWarning, @blnCalcAuditNINetRebate, @blnSuppressTitleShading, @blnHolCreditsIncStatPayments, @strSenderId, @strAuthenicationValue, @strP14UniqueID, @blnEOYAccepted, @strClientNumber, @lngCompanyIndex, @lngAverageHoursPeriod, @lngFontSize, @blnShowEeCostIRRem, @blnEmployeePayAdvice, @lngFKSection, @strEmailAddress, @strAccountOfficeRef, @strAccountOffice, @strEmailPassword, @dtmCessationDate, @blnFBI2Registered, @blnCHAPSAdviceIndicator, @strCHAPSPaymentNarrative, @strEOYCorreleationID, @strEOYStatus, @strEOYP35PartCorreleationID, @strEOYP35PartStatus, @strEOYP14PartCorreleationID, @strEOYP14PartStatus, @strEOYError, @strEOYP35PartError, @strEOYP14PartError, @blnYTDIRRem, @strUserDefinedLabel1, @strUserDefinedLabel2, @strUserDefinedLabel3, @strUserDefinedLabel4, @strUserDefinedLabel5, @lngFKCompanyExtension, @blnWindowedOHPZ1, @strLogoLocation, @strCoRegNo, @strVATNo, @strAccountNo, @blnPrePrintedStationary, @blnNonDisclosure, @lngNextInvoiceNo, @strPaymentTerms, @strInvoiceSchedule, @strInvoiceTemplate, @lngInvoiceLines, @strInvCellEmployeeNo, @strInvCellEmployeeName, @strInvCellPosition, @strInvCellDescription, @strInvCellRate, @strInvCellHours, @strInvCellValue, @strInvCellReference, @strInvCellCoRegNo, @strInvCellVATNo, @strInvCellInvoiceNo, @strInvCellInvoiceDate, @strInvCellPONumber, @strInvCellAccountNo, @strInvCellPaymentTerms, @strInvCellLogo, @strInvCellTotalNet, @strInvCellTotalVAT, @strInvCellInvoiceTotal, @lngInvoiceDetailStartRow, @strInvCellInvoiceHeading, @strInvoiceFolder, @strInvCellCustomerAddress, @blnSuppressTreeView, @strSubmissionSerialNo, @lngCompanyBacsNo, @blnShowERNI, @blnAllowHolAccRelease, @strTemplateRef, @lngMAMUTCompanyDatabaseID, @lngBasicPayAdjustment, @blnThreePartP45Stat, @lngBacsPaymentType, @blnExcludeOnHold, @blnShowErsNIEarnOnCalcAudit, @blnPrintBoxesOnMasterMailer, @blnBankOfAmericaFormat, @strCMECReference, @blnDEOFormat, @blnEncryptemail, @blnSuppressAddressOPHZ, @strAPACSBACSNumber, @strAutoReportsFolder, @blnEmailPayslipToEmp, @strPayFreqMigrated, @blnSalaried, @lngTargetPK, @blnRTIEnabled, @blnBACSTELIP, @lngFKRTILog, @blnRTIOnboarded, @blnFinalSubmissionSubmitted, @blnIrregularPayment, @strNormalHoursWorked, @blnHolidayHours, @dblHolsAllowance, @lngFKLUPaymentMethod, @dblPayRate, @dblStdHours, @lngFKLUPensionSchemeType, @lngFKLUNICode, @lngFKPensionFund, @strFaxNumber, @strWebsite, @blnHMRCPaymentQuarterly, @strWorkTimes, @strQuarterlyRptText, @strQuartRptModified, @strSignature, @blnPayDirect, @dblTotalDue, @dblEOYTotalSSPRecovery, @strFooter, @lngFKContactBureau, @blnTotalLinesOnUmbrella, @dtmDutyStart, @dtmDBPasingEnd, @lngWeeklyPostponement, @lngTwoWeeklyPostponement, @lngFourWeeklyPostponement, @lngMonthlyPostponement, @lngEASNumberOfParts, @strEASUniquePartID, @dtmEPSInactivityDate, @lngAnnualTaxMonth, @lngHMRCPayment, @blnSplitPAYEScheme, @blnOnePageCalcAuditReport, @blnForiegnTaxDeduction, @lngFKAdditionDeductionForiegnTax, @blnAllowTalmevikToAssessWorkers, @lngFKAEPensionSchemeType, @dtmThreeYearAnniversary, @blnStagingAssesmentRun, @lngEmploymentAllowance, @strCOTAXUTR, @strSAUTR, @lngFKBankAccountHMRC, @blnUseBankForHMRCREpayments, @blnBankAccountDetailsSentToHMRC, @dtmEmpAllowSubmissionDate, @blnMicroEmployerTempRelaxation, @blnPostponeAssessonStaging, @blnPostponeNewEmployees, @blnEnableEJPostponement, @blnPRPalignedToTaxperiod, @blnProRataAgreement, @dtmDelayAssessmentDate, @lngWeeklyPostponementNewEmp, @lngTwoWeeklyPostponementNewEmp, @lngFourWeeklyPostponementNewEmp, @lngMonthlyPostponementNewEmp, @lngPostponeAllNewEmps, @lngWeeklyPostponementEJ, @lngTwoWeeklyPostponementEJ, @lngFourWeeklyPostponementEJ, @lngMonthlyPostponementEJ, @lngPostponeAllEJs, @blnDefineOwnPostponementOnStaging, @blnWholeMonthPostponementOnNewEmp, @blnWholeMonthPostponementOnEJ, @lngEffectiveDateOption, @lngEmailDeliveryMethodEnum, @strEmailSmtpServer, @lngEmailSmtpPortNo, @strEmailLoginName, @strEmailLoginPassword, @strEmailSenderName, @dblBFEmpAllowance, @lngEASetAndEPSSubmittedPeriod, @blnEmailSmtpSSL, @strEmailSenderAddress, @dtmLastDateOfReportedInactivity, @strEmailSubject, @strEmailMessage, @lngWPKCompany, @lngenmPortalRowStatus, @lngEABroughtForwardPeriod, @blnAEActionPlanCreated, @blnAECostAnalysisProduced, @blnAEEmployerDataVerified, @blnAEDeclarationOfComplianceSubmitted, @blnTalmevikToSubmitAEComms, @blnTalmevikToProduceAELetters, @strCompanyEmailSubject, @strCompanyEmailMessage, @blnNestRetrieveCurrentSetupDetails, @lngenmMonthlyPayslipDateSetting, @lngDayOfMonth, @lngenmWeekInMonth, @lngenmDayOfWeek, @strAutoEnrolmentNotes, @dtmNextThreeYearAnniversary, @lngFKLUInvoiceFrequency, @lngenmInvoiceMethod, @lngInvoiceDueDays, @lngenmAutoChaseLevel, @blnVATApplicable, @blnEnableInvoicing, @strInvoicePrefix, @strInvoiceSuffix, @lngInvoiceNumberSeed, @lngenmPayPeriodPRPType, @strAutoEnrolmentLetter, @strAutoEnrolmentInsert, @strNonEnrolmentLetter, @strPostponementLetter, @dtmLastSyncedWithPensionProvider, @dtmReEnrolmentDate, @strCompaniesHouseNumber, @strPensionsRegulatorLetterCode, @blnCompanyAutoEnrolmentSettingsSelected, @blnQualifyingEarningsConfigured, @lngenmNetToGrossPensionOperation, @strAccountingReference, @lngenmBillingModel, @lngWFKPortalRegistration, @lngenmApprenticeLevyClaimStatus, @dblApprenticeLevyAllowance, @dblBFApprenticeLevyPaid, @lngApprenticeLevyBFPeriod, @blnAERedeclarationOfComplianceSubmitted, @dblInvoiceDiscountAmount, @blnBasicPlusHolidayInUmbrellaEarnings, @dblApprenticeLevyOverride, @dblApprenticeLevyAllowanceOverride, @lngenmInvoiceDateOption, @strBACSReference, @lngenmPortalSynchronisation, @lngFKCompanyPreviousYear, @lngenmEmployeePortalAccess, @lngenmEmployeePayslipReleaseTiming, @lngenmEmployeeP60ReleaseTiming, @lngenmEmployeeP45ReleaseTiming, @lngenmPayslipType, @lngenmCompanyPortalAccess, @lngenmAllowCompanyToSetRemittancePaid, @blnUsePayrollGroupsForReportDistribution, @strID, @lngenmTriAnnualReEnrolmentType)",
"CREATE PROCEDURE [dbo].[qryInsertCompanyAELetters]
    @lngFKPensionFund int,
    @lngFKCompany int,
    @lngFKGeneralAEQueries int,
    @lngFKSignatoryAELetters int,
    @lngFKEmpOptOut int,
    @lngFKEmpOptIn int,
    @blnApplyDCPhasing bit,
    @strHowToOptOut varchar(600),
    @strHowToOptInNewEmp varchar(600),
    @blnEmpRejoinOnceIn12months bit,
    @blnEmailLettersToEmployees bit,
    @lngFKCompanyAELettersPreviousYear int
AS
INSERT INTO [tblCompanyAELetters] ([lngFKPensionFund], [lngFKCompany], [lngFKGeneralAEQueries], [lngFKSignatoryAELetters], [lngFKEmpOptOut], [lngFKEmpOptIn], [blnApplyDCPhasing], [strHowToOptOut], [strHowToOptInNewEmp], [blnEmpRejoinOnceIn12months], [blnEmailLettersToEmployees], [lngFKCompanyAELettersPreviousYear])
VALUES (@lngFKPensionFund, @lngFKCompany, @lngFKGeneralAEQueries, @lngFKSignatoryAELetters, @lngFKEmpOptOut, @lngFKEmpOptIn, @blnApplyDCPhasing, @strHowToOptOut, @strHowToOptInNewEmp, @blnEmpRejoinOnceIn12months, @blnEmailLettersToEmployees, @lngFKCompanyAELettersPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertCompanyAutomatedReport]
    @lngFKCompany int,
    @lngReportNumber int,
    @lngEnumAction int,
    @blnCheckingReport bit,
    @blnFinalReport bit,
    @lngFKLUPayFrequency int,
    @lngenmRecipient int,
    @lngFKCompanyAutomatedReportPreviousYear int,
    @lngFKPayrollGroup int,
    @lngenmGroupLevel1 int,
    @lngenmGroupLevel2 int,
    @lngenmGroupLevel3 int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @blnRestrictToEmployeesWithinPayrollGroup bit
AS
INSERT INTO [tblCompanyAutomatedReport] ([lngFKCompany], [lngReportNumber], [lngEnumAction], [blnCheckingReport], [blnFinalReport], [lngFKLUPayFrequency], [lngenmRecipient], [lngFKCompanyAutomatedReportPreviousYear], [lngFKPayrollGroup], [lngenmGroupLevel1], [lngenmGroupLevel2], [lngenmGroupLevel3], [lngFKDivision], [lngFKDepartment], [lngFKLocation], [blnRestrictToEmployeesWithinPayrollGroup])
VALUES (@lngFKCompany, @lngReportNumber, @lngEnumAction, @blnCheckingReport, @blnFinalReport, @lngFKLUPayFrequency, @lngenmRecipient, @lngFKCompanyAutomatedReportPreviousYear, @lngFKPayrollGroup, @lngenmGroupLevel1, @lngenmGroupLevel2, @lngenmGroupLevel3, @lngFKDivision, @lngFKDepartment, @lngFKLocation, @blnRestrictToEmployeesWithinPayrollGroup)",
"CREATE PROCEDURE [dbo].[qryInsertCompanyExtension]
    @lngFKCompany int,
    @lngAutoRepPayFreq int,
    @lngAutoRepPayPeriod int,
    @blnPayslip bit,
    @blnCalculationAudit bit,
    @blnEeDetailedAEOs bit,
    @blnEeDecBalances bit,
    @blnEeP11NIC bit,
    @blnEeP11Tax bit,
    @blnEeP11Combo bit,
    @blnEeAbsenceByDate bit,
    @blnEeAbsenceByType bit,
    @blnStatutoryYTD bit,
    @blnTaxYTD bit,
    @blnNIYTD bit,
    @blnStudentLoanYTD bit,
    @blnIRRemittance bit,
    @blnIRRemittanceYTD bit,
    @blnAddDedAnalysis bit,
    @blnAddDedAnalysisYTD bit,
    @blnPayrollSummary bit,
    @blnPayrollSummaryYTD bit,
    @blnCompDivDepLocTotals bit,
    @blnCompDivDepLocTotalsYTD bit,
    @blnPensionSummary bit,
    @blnPensionSummaryYTD bit,
    @blnPensionDetails bit,
    @blnPensionDetailsYTD bit,
    @blnPaymentSummary bit,
    @blnAbsenceByPayPeriod bit,
    @blnAbsenceByPayPeriodYTD bit,
    @blnCoinAnalysis bit,
    @blnCashReceiptList bit,
    @blnAverageHours bit,
    @blnHolidayCredits bit,
    @blnDetailedHolidayCredits bit,
    @blnBACSAuthorisation bit,
    @blnDepartmentalCosting bit,
    @blnDepartmentalCostingTotals bit,
    @blnEeCostReport bit,
    @blnPensionYTDSummary bit,
    @blnReconcilliationReport bit,
    @blnPayslipSummary bit,
    @blnEeAddressList bit,
    @dblContractorUTR float,
    @lngNextCISDue int,
    @lngCostings int,
    @blnShowRetainedHolidayPay bit,
    @blnBACSListDates bit,
    @blnEmployeeList bit,
    @blnChequeList bit,
    @blnBACSList bit,
    @blnEmployeeDetailList bit,
    @blnAEOSummary bit,
    @blnAutopayList bit,
    @lngFKCompanyExtensionPreviousYear int
AS
INSERT INTO [tblCompanyExtension] ([lngFKCompany], [lngAutoRepPayFreq], [lngAutoRepPayPeriod], [blnPayslip], [blnCalculationAudit], [blnEeDetailedAEOs], [blnEeDecBalances], [blnEeP11NIC], [blnEeP11Tax], [blnEeP11Combo], [blnEeAbsenceByDate], [blnEeAbsenceByType], [blnStatutoryYTD], [blnTaxYTD], [blnNIYTD], [blnStudentLoanYTD], [blnIRRemittance], [blnIRRemittanceYTD], [blnAddDedAnalysis], [blnAddDedAnalysisYTD], [blnPayrollSummary], [blnPayrollSummaryYTD], [blnCompDivDepLocTotals], [blnCompDivDepLocTotalsYTD], [blnPensionSummary], [blnPensionSummaryYTD], [blnPensionDetails], [blnPensionDetailsYTD], [blnPaymentSummary], [blnAbsenceByPayPeriod], [blnAbsenceByPayPeriodYTD], [blnCoinAnalysis], [blnCashReceiptList], [blnAverageHours], [blnHolidayCredits], [blnDetailedHolidayCredits], [blnBACSAuthorisation], [blnDepartmentalCosting], [blnDepartmentalCostingTotals], [blnEeCostReport], [blnPensionYTDSummary], [blnReconcilliationReport], [blnPayslipSummary], [blnEeAddressList], [dblContractorUTR], [lngNextCISDue], [lngCostings], [blnShowRetainedHolidayPay], [blnBACSListDates], [blnEmployeeList], [blnChequeList], [blnBACSList], [blnEmployeeDetailList], [blnAEOSummary], [blnAutopayList], [lngFKCompanyExtensionPreviousYear])
VALUES (@lngFKCompany, @lngAutoRepPayFreq, @lngAutoRepPayPeriod, @blnPayslip, @blnCalculationAudit, @blnEeDetailedAEOs, @blnEeDecBalances, @blnEeP11NIC, @blnEeP11Tax, @blnEeP11Combo, @blnEeAbsenceByDate, @blnEeAbsenceByType, @blnStatutoryYTD, @blnTaxYTD, @blnNIYTD, @blnStudentLoanYTD, @blnIRRemittance, @blnIRRemittanceYTD, @blnAddDedAnalysis, @blnAddDedAnalysisYTD, @blnPayrollSummary, @blnPayrollSummaryYTD, @blnCompDivDepLocTotals, @blnCompDivDepLocTotalsYTD, @blnPensionSummary, @blnPensionSummaryYTD, @blnPensionDetails, @blnPensionDetailsYTD, @blnPaymentSummary, @blnAbsenceByPayPeriod, @blnAbsenceByPayPeriodYTD, @blnCoinAnalysis, @blnCashReceiptList, @blnAverageHours, @blnHolidayCredits, @blnDetailedHolidayCredits, @blnBACSAuthorisation, @blnDepartmentalCosting, @blnDepartmentalCostingTotals, @blnEeCostReport, @blnPensionYTDSummary, @blnReconcilliationReport, @blnPayslipSummary, @blnEeAddressList, @dblContractorUTR, @lngNextCISDue, @lngCostings, @blnShowRetainedHolidayPay, @blnBACSListDates, @blnEmployeeList, @blnChequeList, @blnBACSList, @blnEmployeeDetailList, @blnAEOSummary, @blnAutopayList, @lngFKCompanyExtensionPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertCompanyFourWeek]
    @lngFKCompany int,
    @lngWeekNumber int,
    @dtmWeekStartDate datetime,
    @dtmWeekEndDate datetime,
    @dtmPayDate datetime,
    @lngFKCompanyFourWeekPreviousYear int
AS
INSERT INTO [tblCompanyFourWeek] ([lngFKCompany], [lngWeekNumber], [dtmWeekStartDate], [dtmWeekEndDate], [dtmPayDate], [lngFKCompanyFourWeekPreviousYear])
VALUES (@lngFKCompany, @lngWeekNumber, @dtmWeekStartDate, @dtmWeekEndDate, @dtmPayDate, @lngFKCompanyFourWeekPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertCompanyIndex]
    @lngFKCompany int,
    @lngCompanyIndex int,
    @lngFKCompanyIndexPreviousYear int
AS
INSERT INTO [tblCompanyIndex] ([lngFKCompany], [lngCompanyIndex], [lngFKCompanyIndexPreviousYear])
VALUES (@lngFKCompany, @lngCompanyIndex, @lngFKCompanyIndexPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertCompanyLink]
    @lngFKCompany int,
    @lngFKCompanyLinkedTo int,
    @lngFKCompanyLinkPreviousYear int
AS
INSERT INTO [tblCompanyLink] ([lngFKCompany], [lngFKCompanyLinkedTo], [lngFKCompanyLinkPreviousYear])
VALUES (@lngFKCompany, @lngFKCompanyLinkedTo, @lngFKCompanyLinkPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertCompanyMonth]
    @lngFKCompany int,
    @lngMonthNumber int,
    @dtmMonthStartDate datetime,
    @dtmMonthEndDate datetime,
    @dtmPayDate datetime,
    @blnSSPRecoveryDue bit,
    @lngFKCompanyMonthPreviousYear int
AS
INSERT INTO [tblCompanyMonth] ([lngFKCompany], [lngMonthNumber], [dtmMonthStartDate], [dtmMonthEndDate], [dtmPayDate], [blnSSPRecoveryDue], [lngFKCompanyMonthPreviousYear])
VALUES (@lngFKCompany, @lngMonthNumber, @dtmMonthStartDate, @dtmMonthEndDate, @dtmPayDate, @blnSSPRecoveryDue, @lngFKCompanyMonthPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertCompanyStandardGL]
    @lngFKCompany int,
    @lngFKBS_TaxPaid int,
    @lngFKBS_NetEmployeeNI int,
    @lngFKBS_NetEmployerNI int,
    @lngFKBS_EmployeePension int,
    @lngFKBS_EmployerPension int,
    @lngFKBS_StudentLoan int,
    @lngFKBS_NetPay int,
    @lngFKBS_SSPRecovery int,
    @lngFKBS_SMPRecovery int,
    @lngFKBS_SMPCompensation int,
    @lngFKBS_SAPRecovery int,
    @lngFKBS_SAPCompensation int,
    @lngFKBS_SPPRecovery int,
    @lngFKBS_SPPCompensation int,
    @lngFKBS_ASPRecovery int,
    @lngFKBS_ASPCompensation int,
    @lngFKBS_AEODeductions int,
    @lngFKBS_LoanDeductions int,
    @lngFKPL_BasicPay int,
    @lngFKPL_TotalGrossPay int,
    @lngFKPL_EmployerPension int,
    @lngFKPL_NetEmployerNI int,
    @lngFKPL_AEOAdminCharges int,
    @lngFKPL_SSPPaid int,
    @lngFKPL_SMPPaid int,
    @lngFKPL_SAPPaid int,
    @lngFKPL_SPPPaid int,
    @lngFKPL_ASPPaid int,
    @lngFKPL_SSPRecovery int,
    @lngFKPL_SMPRecovery int,
    @lngFKPL_SMPCompensation int,
    @lngFKPL_SAPRecovery int,
    @lngFKPL_SAPCompensation int,
    @lngFKPL_SPPRecovery int,
    @lngFKPL_SPPCompensation int,
    @lngFKPL_ASPRecovery int,
    @lngFKPL_ASPCompensation int,
    @lngFKPLSalarayExchange int,
    @lngFKBS_ShPPRecovery int,
    @lngFKBS_ShPPCompensation int,
    @lngFKPL_ShPPRecovery int,
    @lngFKPL_ShPPCompensation int,
    @lngFKPL_ShPPPaid int,
    @lngFKCompanyStandardGLPreviousYear int
AS
INSERT INTO [tblCompanyStandardGL] ([lngFKCompany], [lngFKBS_TaxPaid], [lngFKBS_NetEmployeeNI], [lngFKBS_NetEmployerNI], [lngFKBS_EmployeePension], [lngFKBS_EmployerPension], [lngFKBS_StudentLoan], [lngFKBS_NetPay], [lngFKBS_SSPRecovery], [lngFKBS_SMPRecovery], [lngFKBS_SMPCompensation], [lngFKBS_SAPRecovery], [lngFKBS_SAPCompensation], [lngFKBS_SPPRecovery], [lngFKBS_SPPCompensation], [lngFKBS_ASPRecovery], [lngFKBS_ASPCompensation], [lngFKBS_AEODeductions], [lngFKBS_LoanDeductions], [lngFKPL_BasicPay], [lngFKPL_TotalGrossPay], [lngFKPL_EmployerPension], [lngFKPL_NetEmployerNI], [lngFKPL_AEOAdminCharges], [lngFKPL_SSPPaid], [lngFKPL_SMPPaid], [lngFKPL_SAPPaid], [lngFKPL_SPPPaid], [lngFKPL_ASPPaid], [lngFKPL_SSPRecovery], [lngFKPL_SMPRecovery], [lngFKPL_SMPCompensation], [lngFKPL_SAPRecovery], [lngFKPL_SAPCompensation], [lngFKPL_SPPRecovery], [lngFKPL_SPPCompensation], [lngFKPL_ASPRecovery], [lngFKPL_ASPCompensation], [lngFKPLSalarayExchange], [lngFKBS_ShPPRecovery], [lngFKBS_ShPPCompensation], [lngFKPL_ShPPRecovery], [lngFKPL_ShPPCompensation], [lngFKPL_ShPPPaid], [lngFKCompanyStandardGLPreviousYear])
VALUES (@lngFKCompany, @lngFKBS_TaxPaid, @lngFKBS_NetEmployeeNI, @lngFKBS_NetEmployerNI, @lngFKBS_EmployeePension, @lngFKBS_EmployerPension, @lngFKBS_StudentLoan, @lngFKBS_NetPay, @lngFKBS_SSPRecovery, @lngFKBS_SMPRecovery, @lngFKBS_SMPCompensation, @lngFKBS_SAPRecovery, @lngFKBS_SAPCompensation, @lngFKBS_SPPRecovery, @lngFKBS_SPPCompensation, @lngFKBS_ASPRecovery, @lngFKBS_ASPCompensation, @lngFKBS_AEODeductions, @lngFKBS_LoanDeductions, @lngFKPL_BasicPay, @lngFKPL_TotalGrossPay, @lngFKPL_EmployerPension, @lngFKPL_NetEmployerNI, @lngFKPL_AEOAdminCharges, @lngFKPL_SSPPaid, @lngFKPL_SMPPaid, @lngFKPL_SAPPaid, @lngFKPL_SPPPaid, @lngFKPL_ASPPaid, @lngFKPL_SSPRecovery, @lngFKPL_SMPRecovery, @lngFKPL_SMPCompensation, @lngFKPL_SAPRecovery, @lngFKPL_SAPCompensation, @lngFKPL_SPPRecovery, @lngFKPL_SPPCompensation, @lngFKPL_ASPRecovery, @lngFKPL_ASPCompensation, @lngFKPLSalarayExchange, @lngFKBS_ShPPRecovery, @lngFKBS_ShPPCompensation, @lngFKPL_ShPPRecovery, @lngFKPL_ShPPCompensation, @lngFKPL_ShPPPaid, @lngFKCompanyStandardGLPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertCompanyTwoWeek]
    @lngFKCompany int,
    @lngWeekNumber int,
    @dtmWeekStartDate datetime,
    @dtmWeekEndDate datetime,
    @dtmPayDate datetime,
    @lngFKCompanyTwoWeekPreviousYear int
AS
INSERT INTO [tblCompanyTwoWeek] ([lngFKCompany], [lngWeekNumber], [dtmWeekStartDate], [dtmWeekEndDate], [dtmPayDate], [lngFKCompanyTwoWeekPreviousYear])
VALUES (@lngFKCompany, @lngWeekNumber, @dtmWeekStartDate, @dtmWeekEndDate, @dtmPayDate, @lngFKCompanyTwoWeekPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertCompanyWeek]
    @lngFKCompany int,
    @lngWeekNumber int,
    @dtmWeekStartDate datetime,
    @dtmWeekEndDate datetime,
    @dtmPayDate datetime,
    @lngFKCompanyWeekPreviousYear int
AS
INSERT INTO [tblCompanyWeek] ([lngFKCompany], [lngWeekNumber], [dtmWeekStartDate], [dtmWeekEndDate], [dtmPayDate], [lngFKCompanyWeekPreviousYear])
VALUES (@lngFKCompany, @lngWeekNumber, @dtmWeekStartDate, @dtmWeekEndDate, @dtmPayDate, @lngFKCompanyWeekPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertContact]
    @lngFKLUTitle int,
    @strSurname varchar(50),
    @strForename varchar(50),
    @strEmail varchar(50),
    @strEmailType varchar(4),
    @blnEmailPreferred bit,
    @strTelephoneNumber varchar(20),
    @blnTelephoneMobile bit,
    @strTelephoneType varchar(4),
    @blnTelephonePreferred bit,
    @strTelephoneExtension varchar(10),
    @strFaxNumber varchar(20),
    @blnFaxMobile bit,
    @strFaxType varchar(4),
    @blnFaxPreferred bit,
    @strFaxExtension varchar(10),
    @blnBureau bit,
    @strCompanyName varchar(50),
    @strBacsNo varchar(6),
    @strAddress1 varchar(50),
    @strAddress2 varchar(50),
    @strAddress3 varchar(50),
    @strAddress4 varchar(50),
    @strPostcode varchar(9),
    @strCountry varchar(50),
    @strLogoLocation varchar(255),
    @strWebsite varchar(255),
    @strWorkTimes varchar(50),
    @strSignature varchar(1073741823),
    @strFooter varchar(250),
    @strEmailSubject varchar(1073741823),
    @strEmailMessage varchar(1073741823),
    @strCompanyEmailSubject varchar(1073741823),
    @strCompanyEmailMessage varchar(1073741823),
    @strInvoicePrefix varchar(50),
    @strInvoiceSuffix varchar(50),
    @lngInvoiceNumberSeed int,
    @strCompaniesHouseNumber varchar(100),
    @strVATNo varchar(50),
    @strInvoicePaymentMessage varchar(4000),
    @strInvoiceFooter varchar(2000),
    @lngFKPriceList int,
    @strInvoiceLogoLocation varchar(50),
    @lngFKContactPreviousYear int
AS
INSERT INTO [tblContact] ([lngFKLUTitle], [strSurname], [strForename], [strEmail], [strEmailType], [blnEmailPreferred], [strTelephoneNumber], [blnTelephoneMobile], [strTelephoneType], [blnTelephonePreferred], [strTelephoneExtension], [strFaxNumber], [blnFaxMobile], [strFaxType], [blnFaxPreferred], [strFaxExtension], [blnBureau], [strCompanyName], [strBacsNo], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostcode], [strCountry], [strLogoLocation], [strWebsite], [strWorkTimes], [strSignature], [strFooter], [strEmailSubject], [strEmailMessage], [strCompanyEmailSubject], [strCompanyEmailMessage], [strInvoicePrefix], [strInvoiceSuffix], [lngInvoiceNumberSeed], [strCompaniesHouseNumber], [strVATNo], [strInvoicePaymentMessage], [strInvoiceFooter], [lngFKPriceList], [strInvoiceLogoLocation], [lngFKContactPreviousYear])
VALUES (@lngFKLUTitle, @strSurname, @strForename, @strEmail, @strEmailType, @blnEmailPreferred, @strTelephoneNumber, @blnTelephoneMobile, @strTelephoneType, @blnTelephonePreferred, @strTelephoneExtension, @strFaxNumber, @blnFaxMobile, @strFaxType, @blnFaxPreferred, @strFaxExtension, @blnBureau, @strCompanyName, @strBacsNo, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostcode, @strCountry, @strLogoLocation, @strWebsite, @strWorkTimes, @strSignature, @strFooter, @strEmailSubject, @strEmailMessage, @strCompanyEmailSubject, @strCompanyEmailMessage, @strInvoicePrefix, @strInvoiceSuffix, @lngInvoiceNumberSeed, @strCompaniesHouseNumber, @strVATNo, @strInvoicePaymentMessage, @strInvoiceFooter, @lngFKPriceList, @strInvoiceLogoLocation, @lngFKContactPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertDefaultCompany]
    @lngFKBankAccount int,
    @lngFKLUPayFrequency int,
    @lngFKLUBACSFileFormat int,
    @lngFKLUCHAPSFileFormat int,
    @lngFKContact int,
    @lngFKPayslipReport int,
    @strTaxDistrict varchar(12),
    @strAccountOffice varchar(50),
    @blnShowBACSHeader bit,
    @lngNICMethod int,
    @blnSERelief bit,
    @lngSchemeType int,
    @blnDisplayForenames bit,
    @lngStaffNoLength int,
    @lngCalculationType int,
    @dblRounding float,
    @blnPayifNoHours bit,
    @blnSinglePayslipPerPage bit,
    @blnForenamesOnPayslip bit,
    @blnShowPayMethod bit,
    @blnPrintZeroNetPay bit,
    @blnPrintSecurityPayslipBoxes bit,
    @blnPrintSalutation bit,
    @blnSuppressTitles bit,
    @blnShowHolidayPay bit,
    @blnShowHolidayCredits bit,
    @blnShowEmployersPension bit,
    @blnPageThrowSections bit,
    @blnSupressSupercededP11 bit,
    @blnSuppressTitleShading bit,
    @blnShowEeCostIRRem bit,
    @blnShowAddressOnPayrollLabels bit,
    @blnCalcAuditNINetRebate bit,
    @strGLCode varchar(20),
    @lngGLCodeCompanyLength int,
    @lngGLCodeDivisionLength int,
    @lngGLCodeDepartmentLength int,
    @lngGLCodeLocationLength int,
    @lngGLCodeEventLength int,
    @lngGLCodeCompanyPosition int,
    @lngGLCodeDivisionPosition int,
    @lngGLCodeDepartmentPosition int,
    @lngGLCodeLocationPosition int,
    @lngGLCodeEventPosition int,
    @dtmFirstWeeklyPayslipDate datetime,
    @dtmFirstWeeklyPayPeriodEndDate datetime,
    @dtmFirstTwoWeeklyPayslipDate datetime,
    @dtmFirstTwoWeeklyPayPeriodEndDate datetime,
    @dtmFirstFourWeeklyPayslipDate datetime,
    @dtmFirstFourWeeklyPayPeriodEndDate datetime,
    @dtmFirstMonthlyPayslipDate datetime,
    @dtmFirstMonthlyPayPeriodEndDate datetime,
    @lngFKTaxDistrict int,
    @strCompanyGLCode varchar(20),
    @lngDateOfEachMonth int,
    @lngWeekNumberOfMonth int,
    @lngDayOfWeek int,
    @blnCHAPSAdviceIndicator bit,
    @blnYTDIRRem bit,
    @blnWindowedOHPZ1 bit,
    @blnBACSListDates bit,
    @blnShowERNI bit,
    @lngBasicPayAdjustment int,
    @blnThreePartP45Stat bit,
    @blnExcludeOnHold bit,
    @blnDEOFormat bit,
    @blnEmailPayslipToEmp bit,
    @blnSalaried bit,
    @blnIrregularPayment bit,
    @strNormalHoursWorked varchar(1),
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @lngFKLUPaymentMethod int,
    @dblPayRate float,
    @dblStdHours float,
    @lngFKLUPensionSchemeType int,
    @blnFreeOfTaxPayments bit,
    @blnExpensesorBenefits bit,
    @blnEmpOutOfUK bit,
    @blnEmpPaidtoThirdParty bit,
    @blnServicePayments bit,
    @blnP11DDue bit,
    @lngFKLUNICode int,
    @blnHMRCPaymentQuarterly bit,
    @strQuarterlyRptTextPayDirect varchar(1073741823),
    @strQuarterlyRptTextNotPD varchar(1073741823),
    @blnPayDirect bit,
    @lngWeeklyPostponement int,
    @lngTwoWeeklyPostponement int,
    @lngFourWeeklyPostponement int,
    @lngMonthlyPostponement int,
    @lngAnnualTaxMonth int,
    @lngHMRCPayment int,
    @blnOnePageCalcAuditReport bit,
    @lngFKSection int,
    @lngEffectiveDateOption int,
    @strEmailSubject varchar(1073741823),
    @strEmailMessage varchar(1073741823),
    @strCompanyEmailSubject varchar(1073741823),
    @strCompanyEmailMessage varchar(1073741823),
    @strAutoEnrolmentLetter varchar(1073741823),
    @strAutoEnrolmentInsert varchar(1073741823),
    @strNonEnrolmentLetter varchar(1073741823),
    @strPostponementLetter varchar(1073741823),
    @lngenmMonthlyPayslipDateSetting int,
    @lngFKDefaultCompanyPreviousYear int,
    @lngenmTriAnnualReEnrolmentType int
AS
INSERT INTO [tblDefaultCompany] ([lngFKBankAccount], [lngFKLUPayFrequency], [lngFKLUBACSFileFormat], [lngFKLUCHAPSFileFormat], [lngFKContact], [lngFKPayslipReport], [strTaxDistrict], [strAccountOffice], [blnShowBACSHeader], [lngNICMethod], [blnSERelief], [lngSchemeType], [blnDisplayForenames], [lngStaffNoLength], [lngCalculationType], [dblRounding], [blnPayifNoHours], [blnSinglePayslipPerPage], [blnForenamesOnPayslip], [blnShowPayMethod], [blnPrintZeroNetPay], [blnPrintSecurityPayslipBoxes], [blnPrintSalutation], [blnSuppressTitles], [blnShowHolidayPay], [blnShowHolidayCredits], [blnShowEmployersPension], [blnPageThrowSections], [blnSupressSupercededP11], [blnSuppressTitleShading], [blnShowEeCostIRRem], [blnShowAddressOnPayrollLabels], [blnCalcAuditNINetRebate], [strGLCode], [lngGLCodeCompanyLength], [lngGLCodeDivisionLength], [lngGLCodeDepartmentLength], [lngGLCodeLocationLength], [lngGLCodeEventLength], [lngGLCodeCompanyPosition], [lngGLCodeDivisionPosition], [lngGLCodeDepartmentPosition], [lngGLCodeLocationPosition], [lngGLCodeEventPosition], [dtmFirstWeeklyPayslipDate], [dtmFirstWeeklyPayPeriodEndDate], [dtmFirstTwoWeeklyPayslipDate], [dtmFirstTwoWeeklyPayPeriodEndDate], [dtmFirstFourWeeklyPayslipDate], [dtmFirstFourWeeklyPayPeriodEndDate], [dtmFirstMonthlyPayslipDate], [dtmFirstMonthlyPayPeriodEndDate], [lngFKTaxDistrict], [strCompanyGLCode], [lngDateOfEachMonth], [lngWeekNumberOfMonth], [lngDayOfWeek], [blnCHAPSAdviceIndicator], [blnYTDIRRem], [blnWindowedOHPZ1], [blnBACSListDates], [blnShowERNI], [lngBasicPayAdjustment], [blnThreePartP45Stat], [blnExcludeOnHold], [blnDEOFormat], [blnEmailPayslipToEmp], [blnSalaried], [blnIrregularPayment], [strNormalHoursWorked], [blnHolidayHours], [dblHolsAllowance], [lngFKLUPaymentMethod], [dblPayRate], [dblStdHours], [lngFKLUPensionSchemeType], [blnFreeOfTaxPayments], [blnExpensesorBenefits], [blnEmpOutOfUK], [blnEmpPaidtoThirdParty], [blnServicePayments], [blnP11DDue], [lngFKLUNICode], [blnHMRCPaymentQuarterly], [strQuarterlyRptTextPayDirect], [strQuarterlyRptTextNotPD], [blnPayDirect], [lngWeeklyPostponement], [lngTwoWeeklyPostponement], [lngFourWeeklyPostponement], [lngMonthlyPostponement], [lngAnnualTaxMonth], [lngHMRCPayment], [blnOnePageCalcAuditReport], [lngFKSection], [lngEffectiveDateOption], [strEmailSubject], [strEmailMessage], [strCompanyEmailSubject], [strCompanyEmailMessage], [strAutoEnrolmentLetter], [strAutoEnrolmentInsert], [strNonEnrolmentLetter], [strPostponementLetter], [lngenmMonthlyPayslipDateSetting], [lngFKDefaultCompanyPreviousYear], [lngenmTriAnnualReEnrolmentType])
VALUES (@lngFKBankAccount, @lngFKLUPayFrequency, @lngFKLUBACSFileFormat, @lngFKLUCHAPSFileFormat, @lngFKContact, @lngFKPayslipReport, @strTaxDistrict, @strAccountOffice, @blnShowBACSHeader, @lngNICMethod, @blnSERelief, @lngSchemeType, @blnDisplayForenames, @lngStaffNoLength, @lngCalculationType, @dblRounding, @blnPayifNoHours, @blnSinglePayslipPerPage, @blnForenamesOnPayslip, @blnShowPayMethod, @blnPrintZeroNetPay, @blnPrintSecurityPayslipBoxes, @blnPrintSalutation, @blnSuppressTitles, @blnShowHolidayPay, @blnShowHolidayCredits, @blnShowEmployersPension, @blnPageThrowSections, @blnSupressSupercededP11, @blnSuppressTitleShading, @blnShowEeCostIRRem, @blnShowAddressOnPayrollLabels, @blnCalcAuditNINetRebate, @strGLCode, @lngGLCodeCompanyLength, @lngGLCodeDivisionLength, @lngGLCodeDepartmentLength, @lngGLCodeLocationLength, @lngGLCodeEventLength, @lngGLCodeCompanyPosition, @lngGLCodeDivisionPosition, @lngGLCodeDepartmentPosition, @lngGLCodeLocationPosition, @lngGLCodeEventPosition, @dtmFirstWeeklyPayslipDate, @dtmFirstWeeklyPayPeriodEndDate, @dtmFirstTwoWeeklyPayslipDate, @dtmFirstTwoWeeklyPayPeriodEndDate, @dtmFirstFourWeeklyPayslipDate, @dtmFirstFourWeeklyPayPeriodEndDate, @dtmFirstMonthlyPayslipDate, @dtmFirstMonthlyPayPeriodEndDate, @lngFKTaxDistrict, @strCompanyGLCode, @lngDateOfEachMonth, @lngWeekNumberOfMonth, @lngDayOfWeek, @blnCHAPSAdviceIndicator, @blnYTDIRRem, @blnWindowedOHPZ1, @blnBACSListDates, @blnShowERNI, @lngBasicPayAdjustment, @blnThreePartP45Stat, @blnExcludeOnHold, @blnDEOFormat, @blnEmailPayslipToEmp, @blnSalaried, @blnIrregularPayment, @strNormalHoursWorked, @blnHolidayHours, @dblHolsAllowance, @lngFKLUPaymentMethod, @dblPayRate, @dblStdHours, @lngFKLUPensionSchemeType, @blnFreeOfTaxPayments, @blnExpensesorBenefits, @blnEmpOutOfUK, @blnEmpPaidtoThirdParty, @blnServicePayments, @blnP11DDue, @lngFKLUNICode, @blnHMRCPaymentQuarterly, @strQuarterlyRptTextPayDirect, @strQuarterlyRptTextNotPD, @blnPayDirect, @lngWeeklyPostponement, @lngTwoWeeklyPostponement, @lngFourWeeklyPostponement, @lngMonthlyPostponement, @lngAnnualTaxMonth, @lngHMRCPayment, @blnOnePageCalcAuditReport, @lngFKSection, @lngEffectiveDateOption, @strEmailSubject, @strEmailMessage, @strCompanyEmailSubject, @strCompanyEmailMessage, @strAutoEnrolmentLetter, @strAutoEnrolmentInsert, @strNonEnrolmentLetter, @strPostponementLetter, @lngenmMonthlyPayslipDateSetting, @lngFKDefaultCompanyPreviousYear, @lngenmTriAnnualReEnrolmentType)",
"CREATE PROCEDURE [dbo].[qryInsertDefaultUserManagement]
    @blnChangeEmployee bit,
    @blnDeleteEmployee bit,
    @blnViewEmployee bit,
    @blnBackProcessEmployee bit,
    @blnViewCompany bit,
    @blnChangeCompany bit,
    @blnFBI bit,
    @blnSupervisor bit,
    @blnAllowPayrollMode bit,
    @blnShowReportSelection bit,
    @blnCreateCompanies bit,
    @blnBackupAllowed bit,
    @blnHideBulletinMsg bit,
    @lngFKDefaultUserManagementPreviousYear int,
    @blnProcessPortalUpdates bit
AS
INSERT INTO [tblDefaultUserManagement] ([blnChangeEmployee], [blnDeleteEmployee], [blnViewEmployee], [blnBackProcessEmployee], [blnViewCompany], [blnChangeCompany], [blnFBI], [blnSupervisor], [blnAllowPayrollMode], [blnShowReportSelection], [blnCreateCompanies], [blnBackupAllowed], [blnHideBulletinMsg], [lngFKDefaultUserManagementPreviousYear], [blnProcessPortalUpdates])
VALUES (@blnChangeEmployee, @blnDeleteEmployee, @blnViewEmployee, @blnBackProcessEmployee, @blnViewCompany, @blnChangeCompany, @blnFBI, @blnSupervisor, @blnAllowPayrollMode, @blnShowReportSelection, @blnCreateCompanies, @blnBackupAllowed, @blnHideBulletinMsg, @lngFKDefaultUserManagementPreviousYear, @blnProcessPortalUpdates)",
"CREATE PROCEDURE [dbo].[qryInsertDepartment]
    @lngFKCompany int,
    @blnModifiable bit,
    @strDepartmentName varchar(40),
    @strShortCode varchar(10),
    @strDepartmentGLCode varchar(20),
    @lngenmPortalRowStatus int,
    @lngWPKDepartment int,
    @lngFKDepartmentPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(36)
AS
INSERT INTO [tblDepartment] ([lngFKCompany], [blnModifiable], [strDepartmentName], [strShortCode], [strDepartmentGLCode], [lngenmPortalRowStatus], [lngWPKDepartment], [lngFKDepartmentPreviousYear], [lngenmPortalStatus], [strID])
VALUES (@lngFKCompany, @blnModifiable, @strDepartmentName, @strShortCode, @strDepartmentGLCode, @lngenmPortalRowStatus, @lngWPKDepartment, @lngFKDepartmentPreviousYear, @lngenmPortalStatus, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertDepartmentCosting]
    @lngFKEmployee int,
    @lngFKDepartment int,
    @dblAllocationPercentage float,
    @lngDepartmentIndex int,
    @lngFKDepartmentCostingPreviousYear int
AS
INSERT INTO [tblDepartmentCosting] ([lngFKEmployee], [lngFKDepartment], [dblAllocationPercentage], [lngDepartmentIndex], [lngFKDepartmentCostingPreviousYear])
VALUES (@lngFKEmployee, @lngFKDepartment, @dblAllocationPercentage, @lngDepartmentIndex, @lngFKDepartmentCostingPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertDivision]
    @lngFKCompany int,
    @blnModifiable bit,
    @strDivisionName varchar(40),
    @strShortCode varchar(10),
    @strDivisionGLCode varchar(20),
    @strLogoLocation varchar(255),
    @lngenmPortalRowStatus int,
    @lngWPKDivision int,
    @lngFKDivisionPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(36)
AS
INSERT INTO [tblDivision] ([lngFKCompany], [blnModifiable], [strDivisionName], [strShortCode], [strDivisionGLCode], [strLogoLocation], [lngenmPortalRowStatus], [lngWPKDivision], [lngFKDivisionPreviousYear], [lngenmPortalStatus], [strID])
VALUES (@lngFKCompany, @blnModifiable, @strDivisionName, @strShortCode, @strDivisionGLCode, @strLogoLocation, @lngenmPortalRowStatus, @lngWPKDivision, @lngFKDivisionPreviousYear, @lngenmPortalStatus, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertP38A]
    @lngFKCompany int,
    @strSurname varchar(35),
    @strForenames varchar(35),
    @strAddress1 varchar(35),
    @strAddress2 varchar(35),
    @strAddress3 varchar(35),
    @strAddress4 varchar(35),
    @strPostcode varchar(8),
    @strCountry varchar(35),
    @strNINumber varchar(10),
    @strWorkType varchar(35),
    @dtmStartDate datetime,
    @dtmEndDate datetime,
    @dblTotalPay float,
    @strSection varchar(35),
    @lngFKP38ACorrelationID int,
    @lngFKP38APreviousYear int
AS
INSERT INTO [tblP38A] ([lngFKCompany], [strSurname], [strForenames], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostcode], [strCountry], [strNINumber], [strWorkType], [dtmStartDate], [dtmEndDate], [dblTotalPay], [strSection], [lngFKP38ACorrelationID], [lngFKP38APreviousYear])
VALUES (@lngFKCompany, @strSurname, @strForenames, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostcode, @strCountry, @strNINumber, @strWorkType, @dtmStartDate, @dtmEndDate, @dblTotalPay, @strSection, @lngFKP38ACorrelationID, @lngFKP38APreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertEOYTotal]
    @lngFKCompany int,
    @lngMonthNumber int,
    @dblTaxFunding float,
    @dblSAPSMPSPPSSPFunding float,
    @dblTaxCreditFunding float,
    @dblIncentive float,
    @dblCISDeductions float,
    @dblSubContractorPayments float,
    @dblIRPayments float,
    @dblSSPRecovery float,
    @dblSMPRecovery float,
    @dblSMPNIComp float,
    @dblSPPRecovery float,
    @dblSPPNIComp float,
    @dblSAPRecovery float,
    @dblSAPNIComp float,
    @dblCalculatedIRReturns float,
    @blnAlreadySentByBacs bit,
    @strCISMRCorrelationID varchar(32),
    @strCISMRStatus varchar(1),
    @strCISMRError varchar(250),
    @dblOverpaymentWithheld float,
    @dblASPPRecovery float,
    @dblASPPCompensation float,
    @dblOSPPRecovery float,
    @dblOSPPCompensation float,
    @lngFKRTILog int,
    @strRTIError varchar(25),
    @dblNICHoliday float,
    @strNotes varchar(250),
    @strNotes2 varchar(1000),
    @blnP32ReportRun bit,
    @dblEmploymentAllowance float,
    @dblShPPRecovery float,
    @dblShPPCompensation float,
    @dblEmpAllowanceDue float,
    @lngWPKEOYTotal int,
    @lngenmPortalRowStatus int,
    @dblApprenticeLevyPaid float,
    @dblApprenticeLevyAllowanceYTD float,
    @dblApprenticeLevyCreditYTD float,
    @dblApprenticeLevyCredit float,
    @dblApprenticeLevyDue float,
    @lngFKEOYTotalPreviousYear int,
    @strID varchar(36)
AS
INSERT INTO [tblEOYTotal] ([lngFKCompany], [lngMonthNumber], [dblTaxFunding], [dblSAPSMPSPPSSPFunding], [dblTaxCreditFunding], [dblIncentive], [dblCISDeductions], [dblSubContractorPayments], [dblIRPayments], [dblSSPRecovery], [dblSMPRecovery], [dblSMPNIComp], [dblSPPRecovery], [dblSPPNIComp], [dblSAPRecovery], [dblSAPNIComp], [dblCalculatedIRReturns], [blnAlreadySentByBacs], [strCISMRCorrelationID], [strCISMRStatus], [strCISMRError], [dblOverpaymentWithheld], [dblASPPRecovery], [dblASPPCompensation], [dblOSPPRecovery], [dblOSPPCompensation], [lngFKRTILog], [strRTIError], [dblNICHoliday], [strNotes], [strNotes2], [blnP32ReportRun], [dblEmploymentAllowance], [dblShPPRecovery], [dblShPPCompensation], [dblEmpAllowanceDue], [lngWPKEOYTotal], [lngenmPortalRowStatus], [dblApprenticeLevyPaid], [dblApprenticeLevyAllowanceYTD], [dblApprenticeLevyCreditYTD], [dblApprenticeLevyCredit], [dblApprenticeLevyDue], [lngFKEOYTotalPreviousYear], [strID])
VALUES (@lngFKCompany, @lngMonthNumber, @dblTaxFunding, @dblSAPSMPSPPSSPFunding, @dblTaxCreditFunding, @dblIncentive, @dblCISDeductions, @dblSubContractorPayments, @dblIRPayments, @dblSSPRecovery, @dblSMPRecovery, @dblSMPNIComp, @dblSPPRecovery, @dblSPPNIComp, @dblSAPRecovery, @dblSAPNIComp, @dblCalculatedIRReturns, @blnAlreadySentByBacs, @strCISMRCorrelationID, @strCISMRStatus, @strCISMRError, @dblOverpaymentWithheld, @dblASPPRecovery, @dblASPPCompensation, @dblOSPPRecovery, @dblOSPPCompensation, @lngFKRTILog, @strRTIError, @dblNICHoliday, @strNotes, @strNotes2, @blnP32ReportRun, @dblEmploymentAllowance, @dblShPPRecovery, @dblShPPCompensation, @dblEmpAllowanceDue, @lngWPKEOYTotal, @lngenmPortalRowStatus, @dblApprenticeLevyPaid, @dblApprenticeLevyAllowanceYTD, @dblApprenticeLevyCreditYTD, @dblApprenticeLevyCredit, @dblApprenticeLevyDue, @lngFKEOYTotalPreviousYear, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertEOYValidation]
    @lngFKCompany int,
    @strDescription varchar(250),
    @strEmployeeName varchar(100),
    @strEmployeeStaffNo varchar(50),
    @lngPayPeriod int,
    @lngFKEOYValidationPreviousYear int
AS
INSERT INTO [tblEOYValidation] ([lngFKCompany], [strDescription], [strEmployeeName], [strEmployeeStaffNo], [lngPayPeriod], [lngFKEOYValidationPreviousYear])
VALUES (@lngFKCompany, @strDescription, @strEmployeeName, @strEmployeeStaffNo, @lngPayPeriod, @lngFKEOYValidationPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertEmployee]
    @lngFKCompany int,
    @lngFKBankAccount int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @lngFKLUTitle int,
    @lngFKLUNICode int,
    @lngFKLUPayrollStatus int,
    @lngFKLUPaymentMethod int,
    @lngFKLUVPDBName int,
    @blnRecLock bit,
    @blnQPayMode bit,
    @strStaffNo varchar(20),
    @strCostCode varchar(25),
    @strSurname varchar(50),
    @strForenames varchar(50),
    @strSalutation varchar(60),
    @lngGender int,
    @strEmailAddress varchar(255),
    @strAddress1 varchar(50),
    @strAddress2 varchar(50),
    @strAddress3 varchar(50),
    @strAddress4 varchar(50),
    @strPostcode varchar(9),
    @strPhoneNumber varchar(20),
    @lngMaritalStatus int,
    @dtmDOB datetime,
    @dtmJoinDate datetime,
    @dtmLeaveDate datetime,
    @blnDirector bit,
    @dtmDirectorDate datetime,
    @blnApplyDirectorNIRules bit,
    @blnClearDirectorBFNI bit,
    @strCurTaxCode varchar(8),
    @blnCumulativeTaxBasis bit,
    @lngCalculationType int,
    @strNINumber varchar(9),
    @blnNIHoliday bit,
    @blnNICodeChanged bit,
    @blnProRataFirstPayment bit,
    @lngProRataCalculationType int,
    @dblProRataDaysWorked float,
    @dblPayRate float,
    @blnSalaried bit,
    @dtmPayDate datetime,
    @dblStdHours float,
    @blnPayOvertime bit,
    @blnStudentLoan bit,
    @lngCurTaxPeriodWM int,
    @lngCurTaxAtWM int,
    @lngLastPayWM int,
    @lngLastTaxWM int,
    @lngLastPayStatus int,
    @blnSSPAllowed bit,
    @dtmSSPStartDate datetime,
    @lngSSPQualifyingDays int,
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @dblHolsTaken float,
    @dblHolidayGPPer float,
    @blnPensWks bit,
    @dblP45GP float,
    @dblP45Tax float,
    @blnPaid bit,
    @blnIR35 bit,
    @strNotes varchar(1073741823),
    @blnLocked bit,
    @dtmLockedDate datetime,
    @strLockedBy varchar(15),
    @dtmCreationDate datetime,
    @dtmModificationDate datetime,
    @lngStartPayWM int,
    @dblSalary float,
    @strIRPRNumber varchar(35),
    @lngNoWeeksSSP int,
    @dtmLastPIWDate datetime,
    @blnHolCreditsChanged bit,
    @blnHolDaysChanged bit,
    @blnRecalcHolCredits bit,
    @dblBFHolidayCreditsAccrued float,
    @dblCFHolidayCreditsAccrued float,
    @dblBFHolidayCreditsTaken float,
    @dblCFHolidayCreditsTaken float,
    @dblBFHolidayCreditsAdjustment float,
    @dblCFHolidayCreditsAdjustment float,
    @dtmStudentLoanStartDate datetime,
    @lngFKLUPayFrequency int,
    @lngCityEmployeeCode int,
    @blnP14P60Printed bit,
    @blnIRRemittancePrinted bit,
    @blnP60Printed bit,
    @strEmailPassword varchar(40),
    @lngPaymentType int,
    @blnFurtherPaymentToBeMade bit,
    @blnP38Sdeclaration bit,
    @dtmP45EnteredDate datetime,
    @strP451CorrelationID varchar(50),
    @strP451Status varchar(1),
    @blnWNUDue bit,
    @strWNUCorrelationID varchar(32),
    @strWNUStatus varchar(1),
    @blnUserDefinedFlag1 bit,
    @blnUserDefinedFlag2 bit,
    @blnUserDefinedFlag3 bit,
    @blnUserDefinedFlag4 bit,
    @blnUserDefinedFlag5 bit,
    @strNewTaxCode varchar(8),
    @blnNewTaxCodeTaxBasis bit,
    @dtmNewTaxCodeEffectiveDate datetime,
    @dtmSLoanStopDate datetime,
    @strP451Error varchar(250),
    @strWNUError varchar(250),
    @strOldStaffNo varchar(20),
    @dblSubContractorUTR float,
    @strTradingName varchar(56),
    @strCompanyRegistrationNumber varchar(8),
    @strSubcontractorVerificationNumber varchar(13),
    @lngTaxTreatment int,
    @strCISCorrelationID varchar(32),
    @strCISStatus varchar(1),
    @strCISError varchar(250),
    @lngBusinessType int,
    @dblPartnershipUTR float,
    @strPartnershipName varchar(56),
    @blnP6Details bit,
    @blnSubcontractor bit,
    @strHRVerificatioNo varchar(13),
    @dtmP453Received datetime,
    @dtmP46Received datetime,
    @blnSpouseBereaved bit,
    @strP46PenCorrId varchar(32),
    @strP46PenStatus varchar(1),
    @strP46PenError varchar(250),
    @blnResetHolidayCredits bit,
    @dtmTUPE datetime,
    @strPhoneNumber2 varchar(20),
    @blnApprentice bit,
    @dtmEffectiveDateOfCurrentTaxCode datetime,
    @blnMigrationDone bit,
    @strOldIRPRNo varchar(35),
    @strPassportNo varchar(35),
    @strForeignCountry varchar(35),
    @blnIrregularPayment bit,
    @strNormalHoursWorked varchar(1),
    @blnFPSSubmitted bit,
    @dtmLongTermSicknessenddate datetime,
    @dtmWorkerPostponeDate datetime,
    @dtmJobholderOptOut datetime,
    @dtmOptInEnrolment datetime,
    @strNVRCorrID varchar(50),
    @strNVRStatus varchar(1),
    @blnCasualWorker bit,
    @lngAECategory int,
    @lngFKLUPensionSchemeType int,
    @blnExludedFromAE bit,
    @blnEmpInQualifyingSchemePriorToStaging bit,
    @dblEYUTaxablePay float,
    @dtmAssessAfterOptIn datetime,
    @blnEJTriggeredDuringQualifyingPension bit,
    @dtmEmpPostponementEndDate datetime,
    @dtmDateEmpLastOptedOut datetime,
    @dtmDateEmpCeasedContribs datetime,
    @blnAlreadyInQualifyingScheme bit,
    @blnActiveAEPension bit,
    @blnImpracticalToReportWork bit,
    @strOptoutRef varchar(20),
    @blnOldPayrollIDUnknown bit,
    @dtmEJPostponementDate datetime,
    @blnQualTransferToAE bit,
    @blnPostponementLetterReceived bit,
    @blnPensionProviderNotifiedLeaver bit,
    @dtmContractualEnrolment datetime,
    @lngNOWPensionRecordType int,
    @lngRetirementAge int,
    @dtmAESchemeJoinDate datetime,
    @dtmAEEmployeeEligibleDate datetime,
    @dblQualifyingEarnings float,
    @dtmCategorisationDate datetime,
    @strVATNumber varchar(12),
    @dtmDateSetToLeft datetime,
    @lngWPKEmployee int,
    @dtmBFAlreadyPayingIntoAEScheme datetime,
    @dtmBFAlreadyPayingIntoQualifyingScheme datetime,
    @dblAlreadyPaidEEPension float,
    @dblAlreadyPaidERPension float,
    @dblAlreadyPaidAVCPension float,
    @lngenmPortalRowStatus int,
    @dtmEnrolWorkersSubmissionSent datetime,
    @lngenmStudentLoanPlanType int,
    @dtmApprenticeshipEndDate datetime,
    @lngenm3YearReenromentStatus int,
    @lngWFKCompany int,
    @strAutoEnrolmentNotes varchar(1073741823),
    @blnNoPostponement bit,
    @lngWFKPortalRegistration int,
    @blnLeaverSubmittedToPensionSync bit,
    @lngFKPensionSyncTransactionWhereLeaverSubmitted int,
    @lngPeriodAEAssessWorkersTurnedOn int,
    @lngOptOutViaAPI int,
    @dblTaxableBenefitsYTD float,
    @dtmDateAEAssessWorkersTurnedOn datetime,
    @lngFKEmployeePreviousYear int,
    @lngFKPayrollGroup int,
    @strID varchar(36)
AS
INSERT INTO [tblEmployee] ([lngFKCompany], [lngFKBankAccount], [lngFKDivision], [lngFKDepartment], [lngFKLocation], [lngFKLUTitle], [lngFKLUNICode], [lngFKLUPayrollStatus], [lngFKLUPaymentMethod], [lngFKLUVPDBName], [blnRecLock], [blnQPayMode], [strStaffNo], [strCostCode], [strSurname], [strForenames], [strSalutation], [lngGender], [strEmailAddress], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostcode], [strPhoneNumber], [lngMaritalStatus], [dtmDOB], [dtmJoinDate], [dtmLeaveDate], [blnDirector], [dtmDirectorDate], [blnApplyDirectorNIRules], [blnClearDirectorBFNI], [strCurTaxCode], [blnCumulativeTaxBasis], [lngCalculationType], [strNINumber], [blnNIHoliday], [blnNICodeChanged], [blnProRataFirstPayment], [lngProRataCalculationType], [dblProRataDaysWorked], [dblPayRate], [blnSalaried], [dtmPayDate], [dblStdHours], [blnPayOvertime], [blnStudentLoan], [lngCurTaxPeriodWM], [lngCurTaxAtWM], [lngLastPayWM], [lngLastTaxWM], [lngLastPayStatus], [blnSSPAllowed], [dtmSSPStartDate], [lngSSPQualifyingDays], [blnHolidayHours], [dblHolsAllowance], [dblHolsTaken], [dblHolidayGPPer], [blnPensWks], [dblP45GP], [dblP45Tax], [blnPaid], [blnIR35], [strNotes], [blnLocked], [dtmLockedDate], [strLockedBy], [dtmCreationDate], [dtmModificationDate], [lngStartPayWM], [dblSalary], [strIRPRNumber], [lngNoWeeksSSP], [dtmLastPIWDate], [blnHolCreditsChanged], [blnHolDaysChanged], [blnRecalcHolCredits], [dblBFHolidayCreditsAccrued], [dblCFHolidayCreditsAccrued], [dblBFHolidayCreditsTaken], [dblCFHolidayCreditsTaken], [dblBFHolidayCreditsAdjustment], [dblCFHolidayCreditsAdjustment], [dtmStudentLoanStartDate], [lngFKLUPayFrequency], [lngCityEmployeeCode], [blnP14P60Printed], [blnIRRemittancePrinted], [blnP60Printed], [strEmailPassword], [lngPaymentType], [blnFurtherPaymentToBeMade], [blnP38Sdeclaration], [dtmP45EnteredDate], [strP451CorrelationID], [strP451Status], [blnWNUDue], [strWNUCorrelationID], [strWNUStatus], [blnUserDefinedFlag1], [blnUserDefinedFlag2], [blnUserDefinedFlag3], [blnUserDefinedFlag4], [blnUserDefinedFlag5], [strNewTaxCode], [blnNewTaxCodeTaxBasis], [dtmNewTaxCodeEffectiveDate], [dtmSLoanStopDate], [strP451Error], [strWNUError], [strOldStaffNo], [dblSubContractorUTR], [strTradingName], [strCompanyRegistrationNumber], [strSubcontractorVerificationNumber], [lngTaxTreatment], [strCISCorrelationID], [strCISStatus], [strCISError], [lngBusinessType], [dblPartnershipUTR], [strPartnershipName], [blnP6Details], [blnSubcontractor], [strHRVerificatioNo], [dtmP453Received], [dtmP46Received], [blnSpouseBereaved], [strP46PenCorrId], [strP46PenStatus], [strP46PenError], [blnResetHolidayCredits], [dtmTUPE], [strPhoneNumber2], [blnApprentice], [dtmEffectiveDateOfCurrentTaxCode], [blnMigrationDone], [strOldIRPRNo], [strPassportNo], [strForeignCountry], [blnIrregularPayment], [strNormalHoursWorked], [blnFPSSubmitted], [dtmLongTermSicknessenddate], [dtmWorkerPostponeDate], [dtmJobholderOptOut], [dtmOptInEnrolment], [strNVRCorrID], [strNVRStatus], [blnCasualWorker], [lngAECategory], [lngFKLUPensionSchemeType], [blnExludedFromAE], [blnEmpInQualifyingSchemePriorToStaging], [dblEYUTaxablePay], [dtmAssessAfterOptIn], [blnEJTriggeredDuringQualifyingPension], [dtmEmpPostponementEndDate], [dtmDateEmpLastOptedOut], [dtmDateEmpCeasedContribs], [blnAlreadyInQualifyingScheme], [blnActiveAEPension], [blnImpracticalToReportWork], [strOptoutRef], [blnOldPayrollIDUnknown], [dtmEJPostponementDate], [blnQualTransferToAE], [blnPostponementLetterReceived], [blnPensionProviderNotifiedLeaver], [dtmContractualEnrolment], [lngNOWPensionRecordType], [lngRetirementAge], [dtmAESchemeJoinDate], [dtmAEEmployeeEligibleDate], [dblQualifyingEarnings], [dtmCategorisationDate], [strVATNumber], [dtmDateSetToLeft], [lngWPKEmployee], [dtmBFAlreadyPayingIntoAEScheme], [dtmBFAlreadyPayingIntoQualifyingScheme], [dblAlreadyPaidEEPension], [dblAlreadyPaidERPension], [dblAlreadyPaidAVCPension], [lngenmPortalRowStatus], [dtmEnrolWorkersSubmissionSent], [lngenmStudentLoanPlanType], [dtmApprenticeshipEndDate], [lngenm3YearReenromentStatus], [lngWFKCompany], [strAutoEnrolmentNotes], [blnNoPostponement], [lngWFKPortalRegistration], [blnLeaverSubmittedToPensionSync], [lngFKPensionSyncTransactionWhereLeaverSubmitted], [lngPeriodAEAssessWorkersTurnedOn], [lngOptOutViaAPI], [dblTaxableBenefitsYTD], [dtmDateAEAssessWorkersTurnedOn], [lngFKEmployeePreviousYear], [lngFKPayrollGroup], [strID])
VALUES (@lngFKCompany, @lngFKBankAccount, @lngFKDivision, @lngFKDepartment, @lngFKLocation, @lngFKLUTitle, @lngFKLUNICode, @lngFKLUPayrollStatus, @lngFKLUPaymentMethod, @lngFKLUVPDBName, @blnRecLock, @blnQPayMode, @strStaffNo, @strCostCode, @strSurname, @strForenames, @strSalutation, @lngGender, @strEmailAddress, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostcode, @strPhoneNumber, @lngMaritalStatus, @dtmDOB, @dtmJoinDate, @dtmLeaveDate, @blnDirector, @dtmDirectorDate, @blnApplyDirectorNIRules, @blnClearDirectorBFNI, @strCurTaxCode, @blnCumulativeTaxBasis, @lngCalculationType, @strNINumber, @blnNIHoliday, @blnNICodeChanged, @blnProRataFirstPayment, @lngProRataCalculationType, @dblProRataDaysWorked, @dblPayRate, @blnSalaried, @dtmPayDate, @dblStdHours, @blnPayOvertime, @blnStudentLoan, @lngCurTaxPeriodWM, @lngCurTaxAtWM, @lngLastPayWM, @lngLastTaxWM, @lngLastPayStatus, @blnSSPAllowed, @dtmSSPStartDate, @lngSSPQualifyingDays, @blnHolidayHours, @dblHolsAllowance, @dblHolsTaken, @dblHolidayGPPer, @blnPensWks, @dblP45GP, @dblP45Tax, @blnPaid, @blnIR35, @strNotes, @blnLocked, @dtmLockedDate, @strLockedBy, @dtmCreationDate, @dtmModificationDate, @lngStartPayWM, @dblSalary, @strIRPRNumber, @lngNoWeeksSSP, @dtmLastPIWDate, @blnHolCreditsChanged, @blnHolDaysChanged, @blnRecalcHolCredits, @dblBFHolidayCreditsAccrued, @dblCFHolidayCreditsAccrued, @dblBFHolidayCreditsTaken, @dblCFHolidayCreditsTaken, @dblBFHolidayCreditsAdjustment, @dblCFHolidayCreditsAdjustment, @dtmStudentLoanStartDate, @lngFKLUPayFrequency, @lngCityEmployeeCode, @blnP14P60Printed, @blnIRRemittancePrinted, @blnP60Printed, @strEmailPassword, @lngPaymentType, @blnFurtherPaymentToBeMade, @blnP38Sdeclaration, @dtmP45EnteredDate, @strP451CorrelationID, @strP451Status, @blnWNUDue, @strWNUCorrelationID, @strWNUStatus, @blnUserDefinedFlag1, @blnUserDefinedFlag2, @blnUserDefinedFlag3, @blnUserDefinedFlag4, @blnUserDefinedFlag5, @strNewTaxCode, @blnNewTaxCodeTaxBasis, @dtmNewTaxCodeEffectiveDate, @dtmSLoanStopDate, @strP451Error, @strWNUError, @strOldStaffNo, @dblSubContractorUTR, @strTradingName, @strCompanyRegistrationNumber, @strSubcontractorVerificationNumber, @lngTaxTreatment, @strCISCorrelationID, @strCISStatus, @strCISError, @lngBusinessType, @dblPartnershipUTR, @strPartnershipName, @blnP6Details, @blnSubcontractor, @strHRVerificatioNo, @dtmP453Received, @dtmP46Received, @blnSpouseBereaved, @strP46PenCorrId, @strP46PenStatus, @strP46PenError, @blnResetHolidayCredits, @dtmTUPE, @strPhoneNumber2, @blnApprentice, @dtmEffectiveDateOfCurrentTaxCode, @blnMigrationDone, @strOldIRPRNo, @strPassportNo, @strForeignCountry, @blnIrregularPayment, @strNormalHoursWorked, @blnFPSSubmitted, @dtmLongTermSicknessenddate, @dtmWorkerPostponeDate, @dtmJobholderOptOut, @dtmOptInEnrolment, @strNVRCorrID, @strNVRStatus, @blnCasualWorker, @lngAECategory, @lngFKLUPensionSchemeType, @blnExludedFromAE, @blnEmpInQualifyingSchemePriorToStaging, @dblEYUTaxablePay, @dtmAssessAfterOptIn, @blnEJTriggeredDuringQualifyingPension, @dtmEmpPostponementEndDate, @dtmDateEmpLastOptedOut, @dtmDateEmpCeasedContribs, @blnAlreadyInQualifyingScheme, @blnActiveAEPension, @blnImpracticalToReportWork, @strOptoutRef, @blnOldPayrollIDUnknown, @dtmEJPostponementDate, @blnQualTransferToAE, @blnPostponementLetterReceived, @blnPensionProviderNotifiedLeaver, @dtmContractualEnrolment, @lngNOWPensionRecordType, @lngRetirementAge, @dtmAESchemeJoinDate, @dtmAEEmployeeEligibleDate, @dblQualifyingEarnings, @dtmCategorisationDate, @strVATNumber, @dtmDateSetToLeft, @lngWPKEmployee, @dtmBFAlreadyPayingIntoAEScheme, @dtmBFAlreadyPayingIntoQualifyingScheme, @dblAlreadyPaidEEPension, @dblAlreadyPaidERPension, @dblAlreadyPaidAVCPension, @lngenmPortalRowStatus, @dtmEnrolWorkersSubmissionSent, @lngenmStudentLoanPlanType, @dtmApprenticeshipEndDate, @lngenm3YearReenromentStatus, @lngWFKCompany, @strAutoEnrolmentNotes, @blnNoPostponement, @lngWFKPortalRegistration, @blnLeaverSubmittedToPensionSync, @lngFKPensionSyncTransactionWhereLeaverSubmitted, @lngPeriodAEAssessWorkersTurnedOn, @lngOptOutViaAPI, @dblTaxableBenefitsYTD, @dtmDateAEAssessWorkersTurnedOn, @lngFKEmployeePreviousYear, @lngFKPayrollGroup, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertEmployeeAEO]
    @lngFKEmployee int,
    @lngFKLUAEO int,
    @dblValue money,
    @dblLoanAmount money,
    @dblBFLoanAmount money,
    @dblLoanDeduction money,
    @dblBFLoanDeduction money,
    @dtmRBStartDate datetime,
    @strAEOReferenceNumber varchar(50),
    @dtmAEODateOfIssue datetime,
    @dtmAEODateReceived datetime,
    @dtmFinishDate datetime,
    @strAOEIssuingBodyReference varchar(50),
    @blnAEOApplyAdminCharge bit,
    @dblProtectedEarnings money,
    @blnPaymentsFinished bit,
    @blnCAOEARequired bit,
    @lngFKEmployeeAEOPreviousYear int
AS
INSERT INTO [tblEmployeeAEO] ([lngFKEmployee], [lngFKLUAEO], [dblValue], [dblLoanAmount], [dblBFLoanAmount], [dblLoanDeduction], [dblBFLoanDeduction], [dtmRBStartDate], [strAEOReferenceNumber], [dtmAEODateOfIssue], [dtmAEODateReceived], [dtmFinishDate], [strAOEIssuingBodyReference], [blnAEOApplyAdminCharge], [dblProtectedEarnings], [blnPaymentsFinished], [blnCAOEARequired], [lngFKEmployeeAEOPreviousYear])
VALUES (@lngFKEmployee, @lngFKLUAEO, @dblValue, @dblLoanAmount, @dblBFLoanAmount, @dblLoanDeduction, @dblBFLoanDeduction, @dtmRBStartDate, @strAEOReferenceNumber, @dtmAEODateOfIssue, @dtmAEODateReceived, @dtmFinishDate, @strAOEIssuingBodyReference, @blnAEOApplyAdminCharge, @dblProtectedEarnings, @blnPaymentsFinished, @blnCAOEARequired, @lngFKEmployeeAEOPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertEmployeeAdditionDeduction]
    @lngFKAdditionDeduction int,
    @lngFKEmployee int,
    @blnHours bit,
    @dblValue money,
    @dblLoanAmount money,
    @dblBFLoanAmount money,
    @dblLoanDeduction money,
    @dblBFLoanDeduction money,
    @dtmRBStartDate datetime,
    @lngFKLUPaymentMethod int,
    @lngFKBankAccount int,
    @blnCISDedn bit,
    @strPayandBillRef varchar(15),
    @blnUmbrellaExp bit,
    @dblRate money,
    @lngFKGeneralLedger int,
    @lngFKDepartment int,
    @lngFKEmployeeAdditionDeductionPreviousYear int
AS
INSERT INTO [tblEmployeeAdditionDeduction] ([lngFKAdditionDeduction], [lngFKEmployee], [blnHours], [dblValue], [dblLoanAmount], [dblBFLoanAmount], [dblLoanDeduction], [dblBFLoanDeduction], [dtmRBStartDate], [lngFKLUPaymentMethod], [lngFKBankAccount], [blnCISDedn], [strPayandBillRef], [blnUmbrellaExp], [dblRate], [lngFKGeneralLedger], [lngFKDepartment], [lngFKEmployeeAdditionDeductionPreviousYear])
VALUES (@lngFKAdditionDeduction, @lngFKEmployee, @blnHours, @dblValue, @dblLoanAmount, @dblBFLoanAmount, @dblLoanDeduction, @dblBFLoanDeduction, @dtmRBStartDate, @lngFKLUPaymentMethod, @lngFKBankAccount, @blnCISDedn, @strPayandBillRef, @blnUmbrellaExp, @dblRate, @lngFKGeneralLedger, @lngFKDepartment, @lngFKEmployeeAdditionDeductionPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertEmployeeBF]
    @lngFKEmployee int,
    @lngTaxWM int,
    @dblGP float,
    @dblTax float,
    @dblNetPay float,
    @dblRound float,
    @dblSSP float,
    @dblSMP float,
    @dblSMPReclaim float,
    @dblSAP float,
    @dblSAPReclaim float,
    @dblSPP float,
    @dblSPPReclaim float,
    @dblSLoan float,
    @dblWFTC float,
    @dblNICars float,
    @dblNIHoliday float,
    @dblTaxGrs float,
    @dblHolidayCredits float,
    @dblHolidayAccrued float,
    @dblFreePay float,
    @dblLELToSecTEarnings float,
    @dblSecTToPriTEarnings float,
    @dblPriTToUAPEarnings float,
    @dblOSPP float,
    @dblASPP float,
    @dblOSPPReclaim float,
    @dblASPPReclaim float,
    @dblShPP float,
    @dblShPPReclaim float,
    @dblTaxableBenefit float,
    @lngFKEmployeeBFPreviousYear int
AS
INSERT INTO [tblEmployeeBF] ([lngFKEmployee], [lngTaxWM], [dblGP], [dblTax], [dblNetPay], [dblRound], [dblSSP], [dblSMP], [dblSMPReclaim], [dblSAP], [dblSAPReclaim], [dblSPP], [dblSPPReclaim], [dblSLoan], [dblWFTC], [dblNICars], [dblNIHoliday], [dblTaxGrs], [dblHolidayCredits], [dblHolidayAccrued], [dblFreePay], [dblLELToSecTEarnings], [dblSecTToPriTEarnings], [dblPriTToUAPEarnings], [dblOSPP], [dblASPP], [dblOSPPReclaim], [dblASPPReclaim], [dblShPP], [dblShPPReclaim], [dblTaxableBenefit], [lngFKEmployeeBFPreviousYear])
VALUES (@lngFKEmployee, @lngTaxWM, @dblGP, @dblTax, @dblNetPay, @dblRound, @dblSSP, @dblSMP, @dblSMPReclaim, @dblSAP, @dblSAPReclaim, @dblSPP, @dblSPPReclaim, @dblSLoan, @dblWFTC, @dblNICars, @dblNIHoliday, @dblTaxGrs, @dblHolidayCredits, @dblHolidayAccrued, @dblFreePay, @dblLELToSecTEarnings, @dblSecTToPriTEarnings, @dblPriTToUAPEarnings, @dblOSPP, @dblASPP, @dblOSPPReclaim, @dblASPPReclaim, @dblShPP, @dblShPPReclaim, @dblTaxableBenefit, @lngFKEmployeeBFPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertEmployeeBFNI]
    @lngFKEmployee int,
    @lngFKLUNICode int,
    @dblNIGross float,
    @dblNIEe float,
    @dblNIEr float,
    @dblNITotal float,
    @dblNIEeRebate float,
    @dblNIErRebate float,
    @dblNIEarnings float,
    @dblLELToETEarnings float,
    @dblETToUELEarnings float,
    @dblAboveUEL float,
    @dblUpToLELEarnings float,
    @dblLELToEeTEarnings float,
    @dblEeTToErTEarnings float,
    @dblErTToUELEarnings float,
    @lngNICodeOrder int,
    @dblET2UAP float,
    @dblUAP2UEL float,
    @dblLELToSecTEarnings float,
    @dblSecTToPriTEarnings float,
    @dblPriTToUAPEarnings float,
    @dblLELToPriTEarnings float,
    @dblPriTToSecTEarnings float,
    @dblSecTToUAPEarnings float,
    @dblSecTToUELEarnings float,
    @lngFKEmployeeBFNIPreviousYear int
AS
INSERT INTO [tblEmployeeBFNI] ([lngFKEmployee], [lngFKLUNICode], [dblNIGross], [dblNIEe], [dblNIEr], [dblNITotal], [dblNIEeRebate], [dblNIErRebate], [dblNIEarnings], [dblLELToETEarnings], [dblETToUELEarnings], [dblAboveUEL], [dblUpToLELEarnings], [dblLELToEeTEarnings], [dblEeTToErTEarnings], [dblErTToUELEarnings], [lngNICodeOrder], [dblET2UAP], [dblUAP2UEL], [dblLELToSecTEarnings], [dblSecTToPriTEarnings], [dblPriTToUAPEarnings], [dblLELToPriTEarnings], [dblPriTToSecTEarnings], [dblSecTToUAPEarnings], [dblSecTToUELEarnings], [lngFKEmployeeBFNIPreviousYear])
VALUES (@lngFKEmployee, @lngFKLUNICode, @dblNIGross, @dblNIEe, @dblNIEr, @dblNITotal, @dblNIEeRebate, @dblNIErRebate, @dblNIEarnings, @dblLELToETEarnings, @dblETToUELEarnings, @dblAboveUEL, @dblUpToLELEarnings, @dblLELToEeTEarnings, @dblEeTToErTEarnings, @dblErTToUELEarnings, @lngNICodeOrder, @dblET2UAP, @dblUAP2UEL, @dblLELToSecTEarnings, @dblSecTToPriTEarnings, @dblPriTToUAPEarnings, @dblLELToPriTEarnings, @dblPriTToSecTEarnings, @dblSecTToUAPEarnings, @dblSecTToUELEarnings, @lngFKEmployeeBFNIPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertEmployeePensionFund]
    @lngFKEmployee int,
    @lngFKPensionFund int,
    @lngFKLUPensionSchemeType int,
    @strEmployeeSchemeRef varchar(25),
    @dblMPEE float,
    @dblMPER float,
    @blnMainPension bit,
    @blnEmployeePercentage bit,
    @blnEmployerPercentage bit,
    @dblEePercent float,
    @dblErPercent float,
    @blnLimits bit,
    @blnEmployerPaysEeNIRebate bit,
    @lngPenNo int,
    @blnOptedOut bit,
    @blnAEPension bit,
    @dtmPensionEndDate datetime,
    @blnEeAVCPercentage bit,
    @dblEmpAVCValue float,
    @dblEEPerAVCValue float,
    @blnDBTransitionalPeriod bit,
    @blnSalaryExchange bit,
    @dblErNICReinvestment float,
    @lngOptIn int,
    @lngFKAEGroup int,
    @lngFKPaymentSource int,
    @lngenmPostponementState int,
    @lngWPKEmployeePensionFund int,
    @lngenmPortalRowStatus int,
    @lngenmAERateUpliftState int,
    @lngFKEmployeePensionFundPreviousYear int,
    @blnReinvestAllEmployeeSavings bit,
    @strID varchar(36)
AS
INSERT INTO [tblEmployeePensionFund] ([lngFKEmployee], [lngFKPensionFund], [lngFKLUPensionSchemeType], [strEmployeeSchemeRef], [dblMPEE], [dblMPER], [blnMainPension], [blnEmployeePercentage], [blnEmployerPercentage], [dblEePercent], [dblErPercent], [blnLimits], [blnEmployerPaysEeNIRebate], [lngPenNo], [blnOptedOut], [blnAEPension], [dtmPensionEndDate], [blnEeAVCPercentage], [dblEmpAVCValue], [dblEEPerAVCValue], [blnDBTransitionalPeriod], [blnSalaryExchange], [dblErNICReinvestment], [lngOptIn], [lngFKAEGroup], [lngFKPaymentSource], [lngenmPostponementState], [lngWPKEmployeePensionFund], [lngenmPortalRowStatus], [lngenmAERateUpliftState], [lngFKEmployeePensionFundPreviousYear], [blnReinvestAllEmployeeSavings], [strID])
VALUES (@lngFKEmployee, @lngFKPensionFund, @lngFKLUPensionSchemeType, @strEmployeeSchemeRef, @dblMPEE, @dblMPER, @blnMainPension, @blnEmployeePercentage, @blnEmployerPercentage, @dblEePercent, @dblErPercent, @blnLimits, @blnEmployerPaysEeNIRebate, @lngPenNo, @blnOptedOut, @blnAEPension, @dtmPensionEndDate, @blnEeAVCPercentage, @dblEmpAVCValue, @dblEEPerAVCValue, @blnDBTransitionalPeriod, @blnSalaryExchange, @dblErNICReinvestment, @lngOptIn, @lngFKAEGroup, @lngFKPaymentSource, @lngenmPostponementState, @lngWPKEmployeePensionFund, @lngenmPortalRowStatus, @lngenmAERateUpliftState, @lngFKEmployeePensionFundPreviousYear, @blnReinvestAllEmployeeSavings, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertEmployeeSAP]
    @lngFKEmployee int,
    @dtmMatchNotified datetime,
    @dtmExpectedDate datetime,
    @dtmActualDate datetime,
    @dtmNotifiedLeaveStart datetime,
    @dtmSAPStop datetime,
    @lngBasicAdjustment int,
    @dblAverageWeeklyEarnings float,
    @dblLEL float,
    @lngLatestWeekNo int,
    @dtmNotifiedLeaveEnd datetime,
    @lngFKEmployeeSAPPreviousYear int
AS
INSERT INTO [tblEmployeeSAP] ([lngFKEmployee], [dtmMatchNotified], [dtmExpectedDate], [dtmActualDate], [dtmNotifiedLeaveStart], [dtmSAPStop], [lngBasicAdjustment], [dblAverageWeeklyEarnings], [dblLEL], [lngLatestWeekNo], [dtmNotifiedLeaveEnd], [lngFKEmployeeSAPPreviousYear])
VALUES (@lngFKEmployee, @dtmMatchNotified, @dtmExpectedDate, @dtmActualDate, @dtmNotifiedLeaveStart, @dtmSAPStop, @lngBasicAdjustment, @dblAverageWeeklyEarnings, @dblLEL, @lngLatestWeekNo, @dtmNotifiedLeaveEnd, @lngFKEmployeeSAPPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertEmployeeSMP]
    @lngFKEmployee int,
    @dtmExpectedDate datetime,
    @dtmActualDate datetime,
    @blnStillBirth bit,
    @dtmPRIstart datetime,
    @dtmNotifiedLeaveStart datetime,
    @dtmSMPStop datetime,
    @dblMAPaid float,
    @lngBasicAdjustment int,
    @dblAverageWeeklyEarnings float,
    @blnMATB1Provided bit,
    @dblLEL float,
    @lngLatestWeekNo int,
    @dtmNotifiedLeaveEnd datetime,
    @lngFKEmployeeSMPPreviousYear int
AS
INSERT INTO [tblEmployeeSMP] ([lngFKEmployee], [dtmExpectedDate], [dtmActualDate], [blnStillBirth], [dtmPRIstart], [dtmNotifiedLeaveStart], [dtmSMPStop], [dblMAPaid], [lngBasicAdjustment], [dblAverageWeeklyEarnings], [blnMATB1Provided], [dblLEL], [lngLatestWeekNo], [dtmNotifiedLeaveEnd], [lngFKEmployeeSMPPreviousYear])
VALUES (@lngFKEmployee, @dtmExpectedDate, @dtmActualDate, @blnStillBirth, @dtmPRIstart, @dtmNotifiedLeaveStart, @dtmSMPStop, @dblMAPaid, @lngBasicAdjustment, @dblAverageWeeklyEarnings, @blnMATB1Provided, @dblLEL, @lngLatestWeekNo, @dtmNotifiedLeaveEnd, @lngFKEmployeeSMPPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertEmployeeSPP]
    @lngFKEmployee int,
    @blnAdoption bit,
    @dtmMatchNotified datetime,
    @dtmExpectedDate datetime,
    @dtmActualDate datetime,
    @blnStillBirth bit,
    @dtmNotifiedLeaveStart datetime,
    @dtmSPPStop datetime,
    @lngBasicAdjustment int,
    @dblAverageWeeklyEarnings float,
    @blnSC3Provided bit,
    @dblLEL float,
    @dtmNotifiedLeaveEnd datetime,
    @lngFKEmployeeSPPPreviousYear int
AS
INSERT INTO [tblEmployeeSPP] ([lngFKEmployee], [blnAdoption], [dtmMatchNotified], [dtmExpectedDate], [dtmActualDate], [blnStillBirth], [dtmNotifiedLeaveStart], [dtmSPPStop], [lngBasicAdjustment], [dblAverageWeeklyEarnings], [blnSC3Provided], [dblLEL], [dtmNotifiedLeaveEnd], [lngFKEmployeeSPPPreviousYear])
VALUES (@lngFKEmployee, @blnAdoption, @dtmMatchNotified, @dtmExpectedDate, @dtmActualDate, @blnStillBirth, @dtmNotifiedLeaveStart, @dtmSPPStop, @lngBasicAdjustment, @dblAverageWeeklyEarnings, @blnSC3Provided, @dblLEL, @dtmNotifiedLeaveEnd, @lngFKEmployeeSPPPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertEmployeeSharedPL]
    @lngFKEmployee int,
    @lngFKPartnerDetails int,
    @dtmDOBorAdoptionCertIssued datetime,
    @blnAdoption bit,
    @dtmExpectedDateofBirthOrAdoption datetime,
    @dtmActualDateofBirthOrAdoption datetime,
    @dtmLeaveStartDate datetime,
    @dtmLeaveStopDate datetime,
    @blnDeclarationProvided bit,
    @lngBasicPayAdjustmentType int,
    @dblAverageWeeklyEarnings float,
    @dblLELOfCurrentTaxYear float,
    @lngFKRTILog int,
    @strFPSStatus varchar(1),
    @lngFKEmployeeSharedPLPreviousYear int
AS
INSERT INTO [tblEmployeeSharedPL] ([lngFKEmployee], [lngFKPartnerDetails], [dtmDOBorAdoptionCertIssued], [blnAdoption], [dtmExpectedDateofBirthOrAdoption], [dtmActualDateofBirthOrAdoption], [dtmLeaveStartDate], [dtmLeaveStopDate], [blnDeclarationProvided], [lngBasicPayAdjustmentType], [dblAverageWeeklyEarnings], [dblLELOfCurrentTaxYear], [lngFKRTILog], [strFPSStatus], [lngFKEmployeeSharedPLPreviousYear])
VALUES (@lngFKEmployee, @lngFKPartnerDetails, @dtmDOBorAdoptionCertIssued, @blnAdoption, @dtmExpectedDateofBirthOrAdoption, @dtmActualDateofBirthOrAdoption, @dtmLeaveStartDate, @dtmLeaveStopDate, @blnDeclarationProvided, @lngBasicPayAdjustmentType, @dblAverageWeeklyEarnings, @dblLELOfCurrentTaxYear, @lngFKRTILog, @strFPSStatus, @lngFKEmployeeSharedPLPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertEndOfYearPayAEO]
    @lngFKEmployeeAEO int,
    @dblBFLoanAmount float,
    @dblBFLoanDeduction float,
    @dblCFDeficitAmount float,
    @dblCFPERAmount float,
    @lngFKEndOfYearPayAEOPreviousYear int
AS
INSERT INTO [tblEndOfYearPayAEO] ([lngFKEmployeeAEO], [dblBFLoanAmount], [dblBFLoanDeduction], [dblCFDeficitAmount], [dblCFPERAmount], [lngFKEndOfYearPayAEOPreviousYear])
VALUES (@lngFKEmployeeAEO, @dblBFLoanAmount, @dblBFLoanDeduction, @dblCFDeficitAmount, @dblCFPERAmount, @lngFKEndOfYearPayAEOPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertErrorLog]
    @dtmErrorDate datetime,
    @strUserName varchar(15),
    @lngErrorNumber int,
    @strErrorDescription varchar(255),
    @strErrorSource varchar(100)
AS
INSERT INTO [tblErrorLog] ([dtmErrorDate], [strUserName], [lngErrorNumber], [strErrorDescription], [strErrorSource])
VALUES (@dtmErrorDate, @strUserName, @lngErrorNumber, @strErrorDescription, @strErrorSource)",
"CREATE PROCEDURE [dbo].[qryInsertFBIRegistration]
    @lngFKContact int,
    @strSenderId varchar(50),
    @strAuthenicationValue varchar(50),
    @strEmailAddress varchar(50),
    @strAgentID varchar(35),
    @strCompany varchar(50),
    @strAgentAddressLine1 varchar(35),
    @strAgentAddressLine2 varchar(35),
    @strAgentAddressLine3 varchar(35),
    @strAgentAddressLine4 varchar(35),
    @strAgentPostCode varchar(9),
    @strAgentCountry varchar(50),
    @strDefaultCurrency varchar(3),
    @lngFKLUSender int,
    @lngFKFBIRegistrationPreviousYear int
AS
INSERT INTO [tblFBIRegistration] ([lngFKContact], [strSenderId], [strAuthenicationValue], [strEmailAddress], [strAgentID], [strCompany], [strAgentAddressLine1], [strAgentAddressLine2], [strAgentAddressLine3], [strAgentAddressLine4], [strAgentPostCode], [strAgentCountry], [strDefaultCurrency], [lngFKLUSender], [lngFKFBIRegistrationPreviousYear])
VALUES (@lngFKContact, @strSenderId, @strAuthenicationValue, @strEmailAddress, @strAgentID, @strCompany, @strAgentAddressLine1, @strAgentAddressLine2, @strAgentAddressLine3, @strAgentAddressLine4, @strAgentPostCode, @strAgentCountry, @strDefaultCurrency, @lngFKLUSender, @lngFKFBIRegistrationPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertGeneralLedger]
    @lngFKCompany int,
    @strGLCode varchar(20),
    @blnModifiable bit,
    @strGLDescription varchar(40),
    @lngFKGeneralLedgerPreviousYear int
AS
INSERT INTO [tblGeneralLedger] ([lngFKCompany], [strGLCode], [blnModifiable], [strGLDescription], [lngFKGeneralLedgerPreviousYear])
VALUES (@lngFKCompany, @strGLCode, @blnModifiable, @strGLDescription, @lngFKGeneralLedgerPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertLUBank]
    @lngSortOrder int,
    @blnModifiable bit,
    @strBankName varchar(30),
    @strBankSortCode varchar(8),
    @strBankBranch varchar(30),
    @lngFKLUBankPreviousYear int
AS
INSERT INTO [tblLUBank] ([lngSortOrder], [blnModifiable], [strBankName], [strBankSortCode], [strBankBranch], [lngFKLUBankPreviousYear])
VALUES (@lngSortOrder, @blnModifiable, @strBankName, @strBankSortCode, @strBankBranch, @lngFKLUBankPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertLUTitle]
    @lngSortOrder int,
    @blnModifiable bit,
    @strTitle varchar(50),
    @lngGender int,
    @lngFKLUTitlePreviousYear int
AS
INSERT INTO [tblLUTitle] ([lngSortOrder], [blnModifiable], [strTitle], [lngGender], [lngFKLUTitlePreviousYear])
VALUES (@lngSortOrder, @blnModifiable, @strTitle, @lngGender, @lngFKLUTitlePreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertLUVPDBName]
    @lngSortOrder int,
    @blnModifiable bit,
    @strVPDBName varchar(255),
    @lngFKLUVPDBNamePreviousYear int
AS
INSERT INTO [tblLUVPDBName] ([lngSortOrder], [blnModifiable], [strVPDBName], [lngFKLUVPDBNamePreviousYear])
VALUES (@lngSortOrder, @blnModifiable, @strVPDBName, @lngFKLUVPDBNamePreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertLastYearPay]
    @lngFKEmployee int,
    @lngFKLUPayFrequency int,
    @lngTaxWM int,
    @dtmPayDate datetime,
    @dblGrossPay float,
    @dtmStartPIWDate datetime,
    @dtmEndPIWDate datetime,
    @dblTotalNumberOfWeeks float,
    @lngWaitingDays int,
    @dblAverageHours float,
    @blnSSPNotDue bit,
    @strSSPNotDueReason varchar(60),
    @dblAverageWeeklyEarnings float,
    @dblOptOutEeContributions float,
    @dblOptOutErContribs float,
    @dblOptOutAVCContributions float,
    @dblOptOutGovContributions float,
    @dblOptOutEeSalSac float,
    @dblOptOutSalSacAVC float,
    @dblOptOutErNICSaving float,
    @dblOptOutErNICReinvestment float,
    @dblQualifyingEarnings float,
    @lngLastYearsFKCompany int,
    @lngLastYearsFKEmployee int,
    @lngenmStatutoryAbsenceInFinalPeriod int,
    @lngFKLastYearPayPreviousYear int,
    @dblOptOutEENICSaving float
AS
INSERT INTO [tblLastYearPay] ([lngFKEmployee], [lngFKLUPayFrequency], [lngTaxWM], [dtmPayDate], [dblGrossPay], [dtmStartPIWDate], [dtmEndPIWDate], [dblTotalNumberOfWeeks], [lngWaitingDays], [dblAverageHours], [blnSSPNotDue], [strSSPNotDueReason], [dblAverageWeeklyEarnings], [dblOptOutEeContributions], [dblOptOutErContribs], [dblOptOutAVCContributions], [dblOptOutGovContributions], [dblOptOutEeSalSac], [dblOptOutSalSacAVC], [dblOptOutErNICSaving], [dblOptOutErNICReinvestment], [dblQualifyingEarnings], [lngLastYearsFKCompany], [lngLastYearsFKEmployee], [lngenmStatutoryAbsenceInFinalPeriod], [lngFKLastYearPayPreviousYear], [dblOptOutEENICSaving])
VALUES (@lngFKEmployee, @lngFKLUPayFrequency, @lngTaxWM, @dtmPayDate, @dblGrossPay, @dtmStartPIWDate, @dtmEndPIWDate, @dblTotalNumberOfWeeks, @lngWaitingDays, @dblAverageHours, @blnSSPNotDue, @strSSPNotDueReason, @dblAverageWeeklyEarnings, @dblOptOutEeContributions, @dblOptOutErContribs, @dblOptOutAVCContributions, @dblOptOutGovContributions, @dblOptOutEeSalSac, @dblOptOutSalSacAVC, @dblOptOutErNICSaving, @dblOptOutErNICReinvestment, @dblQualifyingEarnings, @lngLastYearsFKCompany, @lngLastYearsFKEmployee, @lngenmStatutoryAbsenceInFinalPeriod, @lngFKLastYearPayPreviousYear, @dblOptOutEENICSaving)",
"CREATE PROCEDURE [dbo].[qryInsertLocation]
    @lngFKCompany int,
    @blnModifiable bit,
    @strLocationName varchar(40),
    @strShortCode varchar(10),
    @strLocationGLCode varchar(20),
    @lngenmPortalRowStatus int,
    @lngWPKLocation int,
    @lngFKLocationPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(36)
AS
INSERT INTO [tblLocation] ([lngFKCompany], [blnModifiable], [strLocationName], [strShortCode], [strLocationGLCode], [lngenmPortalRowStatus], [lngWPKLocation], [lngFKLocationPreviousYear], [lngenmPortalStatus], [strID])
VALUES (@lngFKCompany, @blnModifiable, @strLocationName, @strShortCode, @strLocationGLCode, @lngenmPortalRowStatus, @lngWPKLocation, @lngFKLocationPreviousYear, @lngenmPortalStatus, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertP35Detail]
    @lngFKCompany int,
    @dblSAPRecovered float,
    @dblSAPCompensation float,
    @dblSMPRecovered float,
    @dblSMPCompensation float,
    @dblSPPRecovered float,
    @dblSPPCompensation float,
    @dblSSPRecovered float,
    @dblStatutoryFunding float,
    @dblCISDeductions float,
    @dblSubContractorDeductions float,
    @dblTaxNIAlreadyPaid float,
    @dblTaxAdvance float,
    @dblTaxCreditFunding float,
    @dblTaxCredits float,
    @dblTotalNICs float,
    @dblTotalTax float,
    @dblTotalTaxandNIC float,
    @dblTotalSLoan float,
    @dblIncentivePayment float,
    @blnP14Enclosed bit,
    @blnFormForEveryone bit,
    @blnFreeOfTaxPayments bit,
    @blnExpensesorBenefits bit,
    @blnEmpOutOfUK bit,
    @blnEmpOutOfUKIsInc bit,
    @blnEmpPaidtoThirdParty bit,
    @blnEmpPaidtoThirdPartyIsInc bit,
    @blnServicePayments bit,
    @blnServicePaymentsIsInc bit,
    @lngNoParts int,
    @blnP38ADue bit,
    @blnP11DDue bit,
    @dblOSPPRecovered float,
    @dblOSPPCompensation float,
    @dblASPPRecovered float,
    @dblASPPCompensation float,
    @lngFKP35DetailPreviousYear int
AS
INSERT INTO [tblP35Detail] ([lngFKCompany], [dblSAPRecovered], [dblSAPCompensation], [dblSMPRecovered], [dblSMPCompensation], [dblSPPRecovered], [dblSPPCompensation], [dblSSPRecovered], [dblStatutoryFunding], [dblCISDeductions], [dblSubContractorDeductions], [dblTaxNIAlreadyPaid], [dblTaxAdvance], [dblTaxCreditFunding], [dblTaxCredits], [dblTotalNICs], [dblTotalTax], [dblTotalTaxandNIC], [dblTotalSLoan], [dblIncentivePayment], [blnP14Enclosed], [blnFormForEveryone], [blnFreeOfTaxPayments], [blnExpensesorBenefits], [blnEmpOutOfUK], [blnEmpOutOfUKIsInc], [blnEmpPaidtoThirdParty], [blnEmpPaidtoThirdPartyIsInc], [blnServicePayments], [blnServicePaymentsIsInc], [lngNoParts], [blnP38ADue], [blnP11DDue], [dblOSPPRecovered], [dblOSPPCompensation], [dblASPPRecovered], [dblASPPCompensation], [lngFKP35DetailPreviousYear])
VALUES (@lngFKCompany, @dblSAPRecovered, @dblSAPCompensation, @dblSMPRecovered, @dblSMPCompensation, @dblSPPRecovered, @dblSPPCompensation, @dblSSPRecovered, @dblStatutoryFunding, @dblCISDeductions, @dblSubContractorDeductions, @dblTaxNIAlreadyPaid, @dblTaxAdvance, @dblTaxCreditFunding, @dblTaxCredits, @dblTotalNICs, @dblTotalTax, @dblTotalTaxandNIC, @dblTotalSLoan, @dblIncentivePayment, @blnP14Enclosed, @blnFormForEveryone, @blnFreeOfTaxPayments, @blnExpensesorBenefits, @blnEmpOutOfUK, @blnEmpOutOfUKIsInc, @blnEmpPaidtoThirdParty, @blnEmpPaidtoThirdPartyIsInc, @blnServicePayments, @blnServicePaymentsIsInc, @lngNoParts, @blnP38ADue, @blnP11DDue, @dblOSPPRecovered, @dblOSPPCompensation, @dblASPPRecovered, @dblASPPCompensation, @lngFKP35DetailPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertP46Declaration]
    @lngFKEmployee int,
    @blnDeclaration1 bit,
    @blnDeclaration2 bit,
    @blnDeclaration3 bit,
    @lngP46Class int,
    @strP46CorrelationID varchar(32),
    @strP46Status varchar(1),
    @blnPrinted bit,
    @strP46Error varchar(250),
    @blnSLoan bit,
    @BLNDECLARATION4 bit,
    @lngFKP46DeclarationPreviousYear int
AS
INSERT INTO [tblP46Declaration] ([lngFKEmployee], [blnDeclaration1], [blnDeclaration2], [blnDeclaration3], [lngP46Class], [strP46CorrelationID], [strP46Status], [blnPrinted], [strP46Error], [blnSLoan], [BLNDECLARATION4], [lngFKP46DeclarationPreviousYear])
VALUES (@lngFKEmployee, @blnDeclaration1, @blnDeclaration2, @blnDeclaration3, @lngP46Class, @strP46CorrelationID, @strP46Status, @blnPrinted, @strP46Error, @blnSLoan, @BLNDECLARATION4, @lngFKP46DeclarationPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertPartnerDetails]
    @lngFKEmployee int,
    @strSurname varchar(50),
    @strForenames varchar(50),
    @strAddress1 varchar(50),
    @strAddress2 varchar(50),
    @strAddress3 varchar(50),
    @strAddress4 varchar(50),
    @strNINumber varchar(9),
    @strEmployersCompanyName varchar(50),
    @strEmployerAddress1 varchar(50),
    @strEmployerAddress2 varchar(50),
    @strEmployerAddress3 varchar(50),
    @strEmployerAddress4 varchar(50),
    @blnDeceased bit,
    @dtmDateOfDeath datetime,
    @strPostCode varchar(10),
    @strEmployerPostCode varchar(50),
    @lngFKPartnerDetailsPreviousYear int
AS
INSERT INTO [tblPartnerDetails] ([lngFKEmployee], [strSurname], [strForenames], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strNINumber], [strEmployersCompanyName], [strEmployerAddress1], [strEmployerAddress2], [strEmployerAddress3], [strEmployerAddress4], [blnDeceased], [dtmDateOfDeath], [strPostCode], [strEmployerPostCode], [lngFKPartnerDetailsPreviousYear])
VALUES (@lngFKEmployee, @strSurname, @strForenames, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strNINumber, @strEmployersCompanyName, @strEmployerAddress1, @strEmployerAddress2, @strEmployerAddress3, @strEmployerAddress4, @blnDeceased, @dtmDateOfDeath, @strPostCode, @strEmployerPostCode, @lngFKPartnerDetailsPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertPay]
    @lngFKEmployee int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @lngFKLUTaxYear int,
    @lngFKLUPayFrequency int,
    @lngFKLUNICode int,
    @lngFKLUPaymentMethod int,
    @blnQPayMode bit,
    @lngTaxWM int,
    @lngPayWM int,
    @dtmPayDate datetime,
    @strTaxCode varchar(8),
    @blnCumulativeTaxBasis bit,
    @blnDirector bit,
    @dtmDirectorDate datetime,
    @dblBFNIEarnings float,
    @dblBFNIGrs float,
    @dblBFSSP float,
    @dblBFSMP float,
    @dblBFSPP float,
    @dblBFSAP float,
    @dblBFSLoan float,
    @dblBFWFTC float,
    @dblP45GP float,
    @dblP45Tax float,
    @dblBFGP float,
    @dblBFTax float,
    @dblBFKTax float,
    @dblBFRound float,
    @dblBFHolsTaken float,
    @dblBasicHrs float,
    @dblBasicRate float,
    @dblBasicPay float,
    @dblProRataDaysWorked float,
    @dblProRataDaysInPeriod float,
    @lngSSPDays int,
    @dblSSPAmount float,
    @lngSSPStdDays int,
    @lngSSPBasicAdj int,
    @dblSSP float,
    @dblSMP float,
    @dblSPP float,
    @dblSAP float,
    @dblSMPReclaim float,
    @dblHolDays float,
    @blnCalculateStudentLoan bit,
    @dblSLoanDedn float,
    @dblNICars float,
    @dblTaxGrs float,
    @dblNIEE float,
    @dblNIER float,
    @dblNITotal float,
    @dblNIEeRebate float,
    @dblNIErRebate float,
    @dblTax float,
    @dblNIEeRefund float,
    @dblNIErRefund float,
    @strNIRefundNICode varchar(1),
    @dblNetPay float,
    @dblPayForPeriod float,
    @dblPayCF float,
    @lngCFPeriods int,
    @dblKTaxUnpaid float,
    @dblGrossPay float,
    @dblTaxCredits float,
    @dblPensionDeductions float,
    @dblOtherDeductions float,
    @dblCFRound float,
    @lngNoWksPay int,
    @blnGrossToNet bit,
    @blnExactNICMethod bit,
    @lngPayStatus int,
    @lngFKPayBackProcessFirst int,
    @lngFKPayBackProcessPrevious int,
    @lngFKPayBackProcessNext int,
    @dtmCreationDate datetime,
    @blnPrintAssistantRecord bit,
    @dblSPPReclaim float,
    @dblSAPReclaim float,
    @dblHolidayPayCredits float,
    @blnReportsIgnore bit,
    @dblCFHolsTaken float,
    @dblHolAllowance float,
    @blnHolidayHours bit,
    @dblCFTotalFreePayTD float,
    @dblCFTotalTaxablePayTD float,
    @dblBFTaxGrs float,
    @lngNIRecalcFromPeriod int,
    @blnPayslipPrinted bit,
    @blnP11NIPrinted bit,
    @blnP11TaxPrinted bit,
    @blnP11ComboPrinted bit,
    @blnP45Printed bit,
    @blnFinalPayment bit,
    @strPayslipMessage varchar(50),
    @lngChequeNumber int,
    @dblBFGrossPay float,
    @dblCFGrossPay float,
    @dblOSPP float,
    @dblOSPPReclaim float,
    @dblBFOSPP float,
    @blnDirectorsNIApplied bit,
    @lngFKRTILog int,
    @strBACSReference varchar(4),
    @dblQEPRP float,
    @dblDedTaxNIC float,
    @dblDedNoTaxNIC float,
    @dblDedTaxNoNIC float,
    @dblDedNoTaxNoNIC float,
    @dblUKlessForiegnTaxDeduction float,
    @blnForiegnTaxDeduction bit,
    @dblBFUKlessForiegnTaxDeduction float,
    @dblBFForeignTax float,
    @dblQualifyingEarnings float,
    @lngLateSubmissionReason int,
    @lngAEContZeroReason int,
    @dblErNICSaving float,
    @dblErNICReinvestment float,
    @blnStarterInPeriod bit,
    @blnLeaverInPeriod bit,
    @dtmPRPStartDate datetime,
    @dtmPRPEndDate datetime,
    @dblSharedPL float,
    @dblBFSharedPL float,
    @dblSharedPLReclaim float,
    @dtmDatePayslipEmailed datetime,
    @lngWPKPay int,
    @lngenmPortalRowStatus int,
    @dtmUpdateContributionSubmissionsSent datetime,
    @lngenmPRPDefinition int,
    @dblPensionablePay float,
    @lngenmContributionSubmissionMethod int,
    @lngenmContributionSubmissionStatus int,
    @lngWFKEmployee int,
    @lngenmInvoiceStatus int,
    @lngWFKPortalRegistration int,
    @dblTaxableBenefitTP float,
    @dblBFTaxableBenefit float,
    @blnBroughtForward bit,
    @lngenmReprocessingReason int,
    @lngenmReprocessingCharge int,
    @lngFKPayrollGroup int,
    @dblEENICReinvestment float,
    @dblEETaxReinvestment float,
    @dblSmartPensionReinvestment float,
    @strID varchar(36)
AS
INSERT INTO [tblPay] ([lngFKEmployee], [lngFKDivision], [lngFKDepartment], [lngFKLocation], [lngFKLUTaxYear], [lngFKLUPayFrequency], [lngFKLUNICode], [lngFKLUPaymentMethod], [blnQPayMode], [lngTaxWM], [lngPayWM], [dtmPayDate], [strTaxCode], [blnCumulativeTaxBasis], [blnDirector], [dtmDirectorDate], [dblBFNIEarnings], [dblBFNIGrs], [dblBFSSP], [dblBFSMP], [dblBFSPP], [dblBFSAP], [dblBFSLoan], [dblBFWFTC], [dblP45GP], [dblP45Tax], [dblBFGP], [dblBFTax], [dblBFKTax], [dblBFRound], [dblBFHolsTaken], [dblBasicHrs], [dblBasicRate], [dblBasicPay], [dblProRataDaysWorked], [dblProRataDaysInPeriod], [lngSSPDays], [dblSSPAmount], [lngSSPStdDays], [lngSSPBasicAdj], [dblSSP], [dblSMP], [dblSPP], [dblSAP], [dblSMPReclaim], [dblHolDays], [blnCalculateStudentLoan], [dblSLoanDedn], [dblNICars], [dblTaxGrs], [dblNIEE], [dblNIER], [dblNITotal], [dblNIEeRebate], [dblNIErRebate], [dblTax], [dblNIEeRefund], [dblNIErRefund], [strNIRefundNICode], [dblNetPay], [dblPayForPeriod], [dblPayCF], [lngCFPeriods], [dblKTaxUnpaid], [dblGrossPay], [dblTaxCredits], [dblPensionDeductions], [dblOtherDeductions], [dblCFRound], [lngNoWksPay], [blnGrossToNet], [blnExactNICMethod], [lngPayStatus], [lngFKPayBackProcessFirst], [lngFKPayBackProcessPrevious], [lngFKPayBackProcessNext], [dtmCreationDate], [blnPrintAssistantRecord], [dblSPPReclaim], [dblSAPReclaim], [dblHolidayPayCredits], [blnReportsIgnore], [dblCFHolsTaken], [dblHolAllowance], [blnHolidayHours], [dblCFTotalFreePayTD], [dblCFTotalTaxablePayTD], [dblBFTaxGrs], [lngNIRecalcFromPeriod], [blnPayslipPrinted], [blnP11NIPrinted], [blnP11TaxPrinted], [blnP11ComboPrinted], [blnP45Printed], [blnFinalPayment], [strPayslipMessage], [lngChequeNumber], [dblBFGrossPay], [dblCFGrossPay], [dblOSPP], [dblOSPPReclaim], [dblBFOSPP], [blnDirectorsNIApplied], [lngFKRTILog], [strBACSReference], [dblQEPRP], [dblDedTaxNIC], [dblDedNoTaxNIC], [dblDedTaxNoNIC], [dblDedNoTaxNoNIC], [dblUKlessForiegnTaxDeduction], [blnForiegnTaxDeduction], [dblBFUKlessForiegnTaxDeduction], [dblBFForeignTax], [dblQualifyingEarnings], [lngLateSubmissionReason], [lngAEContZeroReason], [dblErNICSaving], [dblErNICReinvestment], [blnStarterInPeriod], [blnLeaverInPeriod], [dtmPRPStartDate], [dtmPRPEndDate], [dblSharedPL], [dblBFSharedPL], [dblSharedPLReclaim], [dtmDatePayslipEmailed], [lngWPKPay], [lngenmPortalRowStatus], [dtmUpdateContributionSubmissionsSent], [lngenmPRPDefinition], [dblPensionablePay], [lngenmContributionSubmissionMethod], [lngenmContributionSubmissionStatus], [lngWFKEmployee], [lngenmInvoiceStatus], [lngWFKPortalRegistration], [dblTaxableBenefitTP], [dblBFTaxableBenefit], [blnBroughtForward], [lngenmReprocessingReason], [lngenmReprocessingCharge], [lngFKPayrollGroup], [dblEENICReinvestment], [dblEETaxReinvestment], [dblSmartPensionReinvestment], [strID])
VALUES (@lngFKEmployee, @lngFKDivision, @lngFKDepartment, @lngFKLocation, @lngFKLUTaxYear, @lngFKLUPayFrequency, @lngFKLUNICode, @lngFKLUPaymentMethod, @blnQPayMode, @lngTaxWM, @lngPayWM, @dtmPayDate, @strTaxCode, @blnCumulativeTaxBasis, @blnDirector, @dtmDirectorDate, @dblBFNIEarnings, @dblBFNIGrs, @dblBFSSP, @dblBFSMP, @dblBFSPP, @dblBFSAP, @dblBFSLoan, @dblBFWFTC, @dblP45GP, @dblP45Tax, @dblBFGP, @dblBFTax, @dblBFKTax, @dblBFRound, @dblBFHolsTaken, @dblBasicHrs, @dblBasicRate, @dblBasicPay, @dblProRataDaysWorked, @dblProRataDaysInPeriod, @lngSSPDays, @dblSSPAmount, @lngSSPStdDays, @lngSSPBasicAdj, @dblSSP, @dblSMP, @dblSPP, @dblSAP, @dblSMPReclaim, @dblHolDays, @blnCalculateStudentLoan, @dblSLoanDedn, @dblNICars, @dblTaxGrs, @dblNIEE, @dblNIER, @dblNITotal, @dblNIEeRebate, @dblNIErRebate, @dblTax, @dblNIEeRefund, @dblNIErRefund, @strNIRefundNICode, @dblNetPay, @dblPayForPeriod, @dblPayCF, @lngCFPeriods, @dblKTaxUnpaid, @dblGrossPay, @dblTaxCredits, @dblPensionDeductions, @dblOtherDeductions, @dblCFRound, @lngNoWksPay, @blnGrossToNet, @blnExactNICMethod, @lngPayStatus, @lngFKPayBackProcessFirst, @lngFKPayBackProcessPrevious, @lngFKPayBackProcessNext, @dtmCreationDate, @blnPrintAssistantRecord, @dblSPPReclaim, @dblSAPReclaim, @dblHolidayPayCredits, @blnReportsIgnore, @dblCFHolsTaken, @dblHolAllowance, @blnHolidayHours, @dblCFTotalFreePayTD, @dblCFTotalTaxablePayTD, @dblBFTaxGrs, @lngNIRecalcFromPeriod, @blnPayslipPrinted, @blnP11NIPrinted, @blnP11TaxPrinted, @blnP11ComboPrinted, @blnP45Printed, @blnFinalPayment, @strPayslipMessage, @lngChequeNumber, @dblBFGrossPay, @dblCFGrossPay, @dblOSPP, @dblOSPPReclaim, @dblBFOSPP, @blnDirectorsNIApplied, @lngFKRTILog, @strBACSReference, @dblQEPRP, @dblDedTaxNIC, @dblDedNoTaxNIC, @dblDedTaxNoNIC, @dblDedNoTaxNoNIC, @dblUKlessForiegnTaxDeduction, @blnForiegnTaxDeduction, @dblBFUKlessForiegnTaxDeduction, @dblBFForeignTax, @dblQualifyingEarnings, @lngLateSubmissionReason, @lngAEContZeroReason, @dblErNICSaving, @dblErNICReinvestment, @blnStarterInPeriod, @blnLeaverInPeriod, @dtmPRPStartDate, @dtmPRPEndDate, @dblSharedPL, @dblBFSharedPL, @dblSharedPLReclaim, @dtmDatePayslipEmailed, @lngWPKPay, @lngenmPortalRowStatus, @dtmUpdateContributionSubmissionsSent, @lngenmPRPDefinition, @dblPensionablePay, @lngenmContributionSubmissionMethod, @lngenmContributionSubmissionStatus, @lngWFKEmployee, @lngenmInvoiceStatus, @lngWFKPortalRegistration, @dblTaxableBenefitTP, @dblBFTaxableBenefit, @blnBroughtForward, @lngenmReprocessingReason, @lngenmReprocessingCharge, @lngFKPayrollGroup, @dblEENICReinvestment, @dblEETaxReinvestment, @dblSmartPensionReinvestment, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertPayAbsence]
    @lngFKPay int,
    @dtmAbsenceStartDate datetime,
    @dtmAbsenceEndDate datetime,
    @lngAbsenceHours int,
    @blnAbsenceAuthorised bit,
    @strAbsenceDescription varchar(60),
    @lngFKEmployeeAbsence int
AS
INSERT INTO [tblPayAbsence] ([lngFKPay], [dtmAbsenceStartDate], [dtmAbsenceEndDate], [lngAbsenceHours], [blnAbsenceAuthorised], [strAbsenceDescription], [lngFKEmployeeAbsence])
VALUES (@lngFKPay, @dtmAbsenceStartDate, @dtmAbsenceEndDate, @lngAbsenceHours, @blnAbsenceAuthorised, @strAbsenceDescription, @lngFKEmployeeAbsence)",
"CREATE PROCEDURE [dbo].[qryInsertPayAdditionDeduction]
    @lngFKPay int,
    @lngFKAdditionDeduction int,
    @blnHours bit,
    @dblNumberOfHours float,
    @dblRate float,
    @dblAmount float,
    @dblGrossedUpAmount float,
    @dblBFLoanAmount float,
    @dblBFLoanDeduction float,
    @lngFKLUPaymentMethod int,
    @lngFKBankAccount int,
    @blnInvoice int,
    @blnCISDedn bit,
    @strPayandBillRef varchar(15),
    @blnUmbrellaExp bit,
    @lngInvoiceNumber int,
    @strVarName varchar(90),
    @lngFKGeneralLedger int,
    @lngFKDepartment int,
    @blnSalaryExchange bit,
    @dblOriginalRateForVar float,
    @strID varchar(36)
AS
INSERT INTO [tblPayAdditionDeduction] ([lngFKPay], [lngFKAdditionDeduction], [blnHours], [dblNumberOfHours], [dblRate], [dblAmount], [dblGrossedUpAmount], [dblBFLoanAmount], [dblBFLoanDeduction], [lngFKLUPaymentMethod], [lngFKBankAccount], [blnInvoice], [blnCISDedn], [strPayandBillRef], [blnUmbrellaExp], [lngInvoiceNumber], [strVarName], [lngFKGeneralLedger], [lngFKDepartment], [blnSalaryExchange], [dblOriginalRateForVar], [strID])
VALUES (@lngFKPay, @lngFKAdditionDeduction, @blnHours, @dblNumberOfHours, @dblRate, @dblAmount, @dblGrossedUpAmount, @dblBFLoanAmount, @dblBFLoanDeduction, @lngFKLUPaymentMethod, @lngFKBankAccount, @blnInvoice, @blnCISDedn, @strPayandBillRef, @blnUmbrellaExp, @lngInvoiceNumber, @strVarName, @lngFKGeneralLedger, @lngFKDepartment, @blnSalaryExchange, @dblOriginalRateForVar, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertPayHistory]
    @lngFKEmployee int,
    @lngFKPayFrequency int,
    @dtmStartDate datetime,
    @blnSalaried bit,
    @dblPayRate float,
    @dblStdHours float,
    @dblSalary float,
    @lngCalculationType int
AS
INSERT INTO [tblPayHistory] ([lngFKEmployee], [lngFKPayFrequency], [dtmStartDate], [blnSalaried], [dblPayRate], [dblStdHours], [dblSalary], [lngCalculationType])
VALUES (@lngFKEmployee, @lngFKPayFrequency, @dtmStartDate, @blnSalaried, @dblPayRate, @dblStdHours, @dblSalary, @lngCalculationType)",
"CREATE PROCEDURE [dbo].[qryInsertPayNI]
    @lngFKPay int,
    @lngFKLUNICode int,
    @dblNIErRefund float,
    @dblBFNIEarnings float,
    @dblBFNIGrs float,
    @dblBFUP2LELEarn float,
    @dblBFLEL2ETEarn float,
    @dblBFLEL2EeTEarn float,
    @dblBFEeT2ErTEarn float,
    @dblBFErT2UELEarn float,
    @dblBFET2UELEarn float,
    @dblBFAboveUELEarn float,
    @dblBFNIEE float,
    @dblBFNIER float,
    @dblBFNITotal float,
    @dblBFNIEeRebate float,
    @dblBFNIErRebate float,
    @dblBFCOutEarn float,
    @dblBFCOutContributions float,
    @dblNIEarnings float,
    @dblNIGrs float,
    @dblUP2LELEarn float,
    @dblLEL2ETEarn float,
    @dblLEL2EeTEarn float,
    @dblEeT2ErTEarn float,
    @dblErT2UELEarn float,
    @dblET2UELEarn float,
    @dblAboveUELEarn float,
    @dblNIEE float,
    @dblNIER float,
    @dblNITotal float,
    @dblNIEeRebate float,
    @dblNIErRebate float,
    @dblNIHolAmt float,
    @dblCOutEarn float,
    @dblCOutContributions float,
    @dblNIEeRefund float,
    @strNIRefundNICode varchar(1),
    @dblBFNIErRefund float,
    @dblBFNIEeRefund float,
    @dblBFET2UAP float,
    @dblBFUAP2UEL float,
    @dblET2UAP float,
    @dblUAP2UEL float,
    @dblLELToSecTEarn float,
    @dblSecTToPriTEarn float,
    @dblPriTToUAPEarn float,
    @dblBFLELToSecTEarn float,
    @dblBFSecTToPriTEarn float,
    @dblBFPriTToUAPEarn float,
    @dblLELToPriTEarn float,
    @dblPriTToSecTEarn float,
    @dblSecTToUAPEarn float,
    @dblBFLELToPriTEarn float,
    @dblBFPriTToSecTEarn float,
    @dblBFSecTToUAPEarn float,
    @dblSecT2UEL float,
    @dblBFSecT2UEL float,
    @strID varchar(36)
AS
INSERT INTO [tblPayNI] ([lngFKPay], [lngFKLUNICode], [dblNIErRefund], [dblBFNIEarnings], [dblBFNIGrs], [dblBFUP2LELEarn], [dblBFLEL2ETEarn], [dblBFLEL2EeTEarn], [dblBFEeT2ErTEarn], [dblBFErT2UELEarn], [dblBFET2UELEarn], [dblBFAboveUELEarn], [dblBFNIEE], [dblBFNIER], [dblBFNITotal], [dblBFNIEeRebate], [dblBFNIErRebate], [dblBFCOutEarn], [dblBFCOutContributions], [dblNIEarnings], [dblNIGrs], [dblUP2LELEarn], [dblLEL2ETEarn], [dblLEL2EeTEarn], [dblEeT2ErTEarn], [dblErT2UELEarn], [dblET2UELEarn], [dblAboveUELEarn], [dblNIEE], [dblNIER], [dblNITotal], [dblNIEeRebate], [dblNIErRebate], [dblNIHolAmt], [dblCOutEarn], [dblCOutContributions], [dblNIEeRefund], [strNIRefundNICode], [dblBFNIErRefund], [dblBFNIEeRefund], [dblBFET2UAP], [dblBFUAP2UEL], [dblET2UAP], [dblUAP2UEL], [dblLELToSecTEarn], [dblSecTToPriTEarn], [dblPriTToUAPEarn], [dblBFLELToSecTEarn], [dblBFSecTToPriTEarn], [dblBFPriTToUAPEarn], [dblLELToPriTEarn], [dblPriTToSecTEarn], [dblSecTToUAPEarn], [dblBFLELToPriTEarn], [dblBFPriTToSecTEarn], [dblBFSecTToUAPEarn], [dblSecT2UEL], [dblBFSecT2UEL], [strID])
VALUES (@lngFKPay, @lngFKLUNICode, @dblNIErRefund, @dblBFNIEarnings, @dblBFNIGrs, @dblBFUP2LELEarn, @dblBFLEL2ETEarn, @dblBFLEL2EeTEarn, @dblBFEeT2ErTEarn, @dblBFErT2UELEarn, @dblBFET2UELEarn, @dblBFAboveUELEarn, @dblBFNIEE, @dblBFNIER, @dblBFNITotal, @dblBFNIEeRebate, @dblBFNIErRebate, @dblBFCOutEarn, @dblBFCOutContributions, @dblNIEarnings, @dblNIGrs, @dblUP2LELEarn, @dblLEL2ETEarn, @dblLEL2EeTEarn, @dblEeT2ErTEarn, @dblErT2UELEarn, @dblET2UELEarn, @dblAboveUELEarn, @dblNIEE, @dblNIER, @dblNITotal, @dblNIEeRebate, @dblNIErRebate, @dblNIHolAmt, @dblCOutEarn, @dblCOutContributions, @dblNIEeRefund, @strNIRefundNICode, @dblBFNIErRefund, @dblBFNIEeRefund, @dblBFET2UAP, @dblBFUAP2UEL, @dblET2UAP, @dblUAP2UEL, @dblLELToSecTEarn, @dblSecTToPriTEarn, @dblPriTToUAPEarn, @dblBFLELToSecTEarn, @dblBFSecTToPriTEarn, @dblBFPriTToUAPEarn, @dblLELToPriTEarn, @dblPriTToSecTEarn, @dblSecTToUAPEarn, @dblBFLELToPriTEarn, @dblBFPriTToSecTEarn, @dblBFSecTToUAPEarn, @dblSecT2UEL, @dblBFSecT2UEL, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertPayPensionFund]
    @lngFKPay int,
    @lngFKPensionFund int,
    @lngFKLUPensionSchemeType int,
    @strEmployeeSchemeRef varchar(25),
    @dblMPEE float,
    @dblMPER float,
    @blnMainPension bit,
    @blnEmployeePercentage bit,
    @blnEmployerPercentage bit,
    @dblEePercent float,
    @dblErPercent float,
    @blnLimits bit,
    @blnEmployerPaysEeNIRebate bit,
    @dblEePensionablePay float,
    @dblErPensionablePay float,
    @blnAEPension bit,
    @blnEeAVCPercentage bit,
    @dblEmpAVCValue float,
    @dblEEPerAVCValue float,
    @dblGovPenContribution float,
    @lngFKPaymentSource int,
    @blnSalaryExchange bit,
    @lngFKAEGroup int,
    @blnERNISavingIncluded bit,
    @strScheduleRefNumber varchar(30),
    @lngFKSchemeSetupSubmissionID int,
    @lngenmPensionSchemeStatus int,
    @blnReinvestAllEmployeeSavings bit,
    @strID varchar(36)
AS
INSERT INTO [tblPayPensionFund] ([lngFKPay], [lngFKPensionFund], [lngFKLUPensionSchemeType], [strEmployeeSchemeRef], [dblMPEE], [dblMPER], [blnMainPension], [blnEmployeePercentage], [blnEmployerPercentage], [dblEePercent], [dblErPercent], [blnLimits], [blnEmployerPaysEeNIRebate], [dblEePensionablePay], [dblErPensionablePay], [blnAEPension], [blnEeAVCPercentage], [dblEmpAVCValue], [dblEEPerAVCValue], [dblGovPenContribution], [lngFKPaymentSource], [blnSalaryExchange], [lngFKAEGroup], [blnERNISavingIncluded], [strScheduleRefNumber], [lngFKSchemeSetupSubmissionID], [lngenmPensionSchemeStatus], [blnReinvestAllEmployeeSavings], [strID])
VALUES (@lngFKPay, @lngFKPensionFund, @lngFKLUPensionSchemeType, @strEmployeeSchemeRef, @dblMPEE, @dblMPER, @blnMainPension, @blnEmployeePercentage, @blnEmployerPercentage, @dblEePercent, @dblErPercent, @blnLimits, @blnEmployerPaysEeNIRebate, @dblEePensionablePay, @dblErPensionablePay, @blnAEPension, @blnEeAVCPercentage, @dblEmpAVCValue, @dblEEPerAVCValue, @dblGovPenContribution, @lngFKPaymentSource, @blnSalaryExchange, @lngFKAEGroup, @blnERNISavingIncluded, @strScheduleRefNumber, @lngFKSchemeSetupSubmissionID, @lngenmPensionSchemeStatus, @blnReinvestAllEmployeeSavings, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertPaySAP]
    @lngFKPay int,
    @dtmSAPStartDate datetime,
    @dtmSAPEndDate datetime,
    @dblSAPAmount float,
    @blnSAPNotDue bit,
    @strSAPNotDueReason varchar(50),
    @dblBFKITDays float,
    @dblKITDays float,
    @lngWeekNo int,
    @blnFirstSixWeeks bit,
    @strID varchar(36)
AS
INSERT INTO [tblPaySAP] ([lngFKPay], [dtmSAPStartDate], [dtmSAPEndDate], [dblSAPAmount], [blnSAPNotDue], [strSAPNotDueReason], [dblBFKITDays], [dblKITDays], [lngWeekNo], [blnFirstSixWeeks], [strID])
VALUES (@lngFKPay, @dtmSAPStartDate, @dtmSAPEndDate, @dblSAPAmount, @blnSAPNotDue, @strSAPNotDueReason, @dblBFKITDays, @dblKITDays, @lngWeekNo, @blnFirstSixWeeks, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertPaySMP]
    @lngFKPay int,
    @dtmSMPStartDate datetime,
    @dtmSMPEndDate datetime,
    @dblSMPAmount float,
    @blnSMPNotDue bit,
    @strSMPNotDueReason varchar(60),
    @blnFirstSixWeeks bit,
    @dblBFKITDays float,
    @dblKITDays float,
    @lngWeekNo int,
    @strID varchar(36)
AS
INSERT INTO [tblPaySMP] ([lngFKPay], [dtmSMPStartDate], [dtmSMPEndDate], [dblSMPAmount], [blnSMPNotDue], [strSMPNotDueReason], [blnFirstSixWeeks], [dblBFKITDays], [dblKITDays], [lngWeekNo], [strID])
VALUES (@lngFKPay, @dtmSMPStartDate, @dtmSMPEndDate, @dblSMPAmount, @blnSMPNotDue, @strSMPNotDueReason, @blnFirstSixWeeks, @dblBFKITDays, @dblKITDays, @lngWeekNo, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertPaySPP]
    @lngFKPay int,
    @dtmSPPStartDate datetime,
    @dtmSPPEndDate datetime,
    @dblSPPAmount float,
    @blnSPPNotDue bit,
    @strSPPNotDueReason varchar(60),
    @strID varchar(36)
AS
INSERT INTO [tblPaySPP] ([lngFKPay], [dtmSPPStartDate], [dtmSPPEndDate], [dblSPPAmount], [blnSPPNotDue], [strSPPNotDueReason], [strID])
VALUES (@lngFKPay, @dtmSPPStartDate, @dtmSPPEndDate, @dblSPPAmount, @blnSPPNotDue, @strSPPNotDueReason, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertPaySharedPL]
    @lngFKPay int,
    @lngFKPartnerDetails int,
    @dtmSharedPLThisPeriodStartDate datetime,
    @dtmSharedPLThisPeriodEndDate datetime,
    @dblSharedPLThisPeriodAmount float,
    @blnSharedPLNotDue bit,
    @strSharedPLNotDueReason varchar(50),
    @dblBFSplitDaysTaken float,
    @dblSplitDaysTakenThisPeriod float,
    @lngWeekNo int,
    @strID varchar(36)
AS
INSERT INTO [tblPaySharedPL] ([lngFKPay], [lngFKPartnerDetails], [dtmSharedPLThisPeriodStartDate], [dtmSharedPLThisPeriodEndDate], [dblSharedPLThisPeriodAmount], [blnSharedPLNotDue], [strSharedPLNotDueReason], [dblBFSplitDaysTaken], [dblSplitDaysTakenThisPeriod], [lngWeekNo], [strID])
VALUES (@lngFKPay, @lngFKPartnerDetails, @dtmSharedPLThisPeriodStartDate, @dtmSharedPLThisPeriodEndDate, @dblSharedPLThisPeriodAmount, @blnSharedPLNotDue, @strSharedPLNotDueReason, @dblBFSplitDaysTaken, @dblSplitDaysTakenThisPeriod, @lngWeekNo, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertPaySick]
    @lngFKPay int,
    @dtmSickStartDate datetime,
    @dtmSickEndDate datetime,
    @lngSickHours int,
    @dtmStartPIW datetime,
    @dtmEndPIW datetime,
    @dblSSPDue float,
    @blnSSPNotDue bit,
    @strSSPNotDueReason varchar(60),
    @lngQualifyingDays int,
    @dblAverageWeeklyEarnings float,
    @dblTotalNumberOfWeeks float,
    @lngWaitingDays int,
    @lngTotalWaitingDays int,
    @strID varchar(36)
AS
INSERT INTO [tblPaySick] ([lngFKPay], [dtmSickStartDate], [dtmSickEndDate], [lngSickHours], [dtmStartPIW], [dtmEndPIW], [dblSSPDue], [blnSSPNotDue], [strSSPNotDueReason], [lngQualifyingDays], [dblAverageWeeklyEarnings], [dblTotalNumberOfWeeks], [lngWaitingDays], [lngTotalWaitingDays], [strID])
VALUES (@lngFKPay, @dtmSickStartDate, @dtmSickEndDate, @lngSickHours, @dtmStartPIW, @dtmEndPIW, @dblSSPDue, @blnSSPNotDue, @strSSPNotDueReason, @lngQualifyingDays, @dblAverageWeeklyEarnings, @dblTotalNumberOfWeeks, @lngWaitingDays, @lngTotalWaitingDays, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertPensionExport]
    @lngFKBeneficiary int,
    @strFileDefinitionName varchar(100),
    @strSQL varchar(max),
    @strExportFolder varchar(200),
    @strDelimiter varchar(1),
    @strSourceQuery varchar(100),
    @strSQLHeader varchar(max),
    @strSQLTrailer varchar(max),
    @strSQLFrom varchar(max),
    @strSQLWhere varchar(1000),
    @strSQLOrderBy varchar(100),
    @strSQLGroupBy varchar(100),
    @blnUseStaffNo bit,
    @lngFKPensionExportPreviousYear int
AS
INSERT INTO [tblPensionExport] ([lngFKBeneficiary], [strFileDefinitionName], [strSQL], [strExportFolder], [strDelimiter], [strSourceQuery], [strSQLHeader], [strSQLTrailer], [strSQLFrom], [strSQLWhere], [strSQLOrderBy], [strSQLGroupBy], [blnUseStaffNo], [lngFKPensionExportPreviousYear])
VALUES (@lngFKBeneficiary, @strFileDefinitionName, @strSQL, @strExportFolder, @strDelimiter, @strSourceQuery, @strSQLHeader, @strSQLTrailer, @strSQLFrom, @strSQLWhere, @strSQLOrderBy, @strSQLGroupBy, @blnUseStaffNo, @lngFKPensionExportPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertPensionExportDetail]
    @lngFKPensionExport int,
    @lngFKPensionExportField int,
    @strColumnName varchar(100),
    @strDefaultValue varchar(50),
    @lngRowOrder int,
    @lngRowTypeEnum int,
    @lngFKPensionExportGroup int,
    @strFormat varchar(20),
    @lngFKPensionExportDetailPreviousYear int
AS
INSERT INTO [tblPensionExportDetail] ([lngFKPensionExport], [lngFKPensionExportField], [strColumnName], [strDefaultValue], [lngRowOrder], [lngRowTypeEnum], [lngFKPensionExportGroup], [strFormat], [lngFKPensionExportDetailPreviousYear])
VALUES (@lngFKPensionExport, @lngFKPensionExportField, @strColumnName, @strDefaultValue, @lngRowOrder, @lngRowTypeEnum, @lngFKPensionExportGroup, @strFormat, @lngFKPensionExportDetailPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertPensionExportField]
    @strFieldDescription varchar(100),
    @strFieldName varchar(1000),
    @strTable varchar(50),
    @lngFieldOrder int,
    @lngSection int,
    @lngCategory int,
    @lngGroup int,
    @strFormat varchar(50),
    @strFieldLongDescription varchar(500),
    @lngFKPensionExportFieldPreviousYear int
AS
INSERT INTO [tblPensionExportField] ([strFieldDescription], [strFieldName], [strTable], [lngFieldOrder], [lngSection], [lngCategory], [lngGroup], [strFormat], [strFieldLongDescription], [lngFKPensionExportFieldPreviousYear])
VALUES (@strFieldDescription, @strFieldName, @strTable, @lngFieldOrder, @lngSection, @lngCategory, @lngGroup, @strFormat, @strFieldLongDescription, @lngFKPensionExportFieldPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertPensionExportGroup]
    @strRowGroup varchar(50),
    @lngRowOrder int,
    @lngFKPensionExportGroupPreviousYear int
AS
INSERT INTO [tblPensionExportGroup] ([strRowGroup], [lngRowOrder], [lngFKPensionExportGroupPreviousYear])
VALUES (@strRowGroup, @lngRowOrder, @lngFKPensionExportGroupPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertPensionFund]
    @lngFKCompany int,
    @lngFKGeneralLedger int,
    @strPensionFundName varchar(40),
    @strSchemeRef varchar(25),
    @strSCONCOMP varchar(7),
    @strSCONCOMPSuffix varchar(1),
    @lngSCONCOMPSchemeType int,
    @strSCONCOSR varchar(7),
    @strSCONCOSRSuffix varchar(1),
    @lngSCONCOSRSchemeType int,
    @blnIRAPP bit,
    @lngECONSCONSelection int,
    @blnGrossLessBasicRateTax bit,
    @blnHoliday bit,
    @dtmLockedDate datetime,
    @strLockedBy varchar(15),
    @dtmCreationDate datetime,
    @dtmModificationDate datetime,
    @blnEeGrossLessBasicRateTax bit,
    @blnErGrossLessBasicRateTax bit,
    @blnEeCalcBetweenLELandUAP bit,
    @blnErCalcBetweenLELandUAP bit,
    @blnEeCalcBetweenLELandUEL bit,
    @blnErCalcBetweenLELandUEL bit,
    @blnErPaysEeNIRebate bit,
    @dblEePercentage float,
    @dblErPercentage float,
    @blnEeAboveUEL bit,
    @blnErAboveUEL bit,
    @blnQualifyingScheme bit,
    @dblMaximumContribution float,
    @blnNetPayArrangement bit,
    @blnMaxContribution bit,
    @blnEmployeeCalcBetweenAELowerAndUpper bit,
    @blnErCalcBetweenAELowerAndUpper bit,
    @dblMinEEContribution float,
    @dblMinTotalContribution float,
    @lngFKBeneficiary int,
    @blnDefaultAEPension bit,
    @lngAEPensionType int,
    @blnSelfCertified bit,
    @blnSalaryExchange bit,
    @dblErNICReinvestment float,
    @strNOWPayCode varchar(10),
    @strNOWERCode varchar(10),
    @strNOWSchemeCode varchar(10),
    @blnPapdisFormat bit,
    @lngFKAEGroup int,
    @lngFKPaymentSource int,
    @blnUseQEDefinitionForPensionablePay bit,
    @lngWPKPensionFund int,
    @lngenmPortalRowStatus int,
    @dtmSchemeSetupSubmissionSent datetime,
    @lngAcknowledgementId int,
    @blnPensionSyncScopeSubmitted bit,
    @blnUsePensionProviderAPI bit,
    @lngFKSchemeSetupSubmissionID int,
    @lngenmPensionSchemeStatus int,
    @lngenmEmployeeReferenceTypeForComms int,
    @strPensionSchemeRegistryNumber varchar(10),
    @lngFKPensionFundPreviousYear int,
    @blnReinvestAllEmployeeSavings bit,
    @strID varchar(36)
AS
INSERT INTO [tblPensionFund] ([lngFKCompany], [lngFKGeneralLedger], [strPensionFundName], [strSchemeRef], [strSCONCOMP], [strSCONCOMPSuffix], [lngSCONCOMPSchemeType], [strSCONCOSR], [strSCONCOSRSuffix], [lngSCONCOSRSchemeType], [blnIRAPP], [lngECONSCONSelection], [blnGrossLessBasicRateTax], [blnHoliday], [dtmLockedDate], [strLockedBy], [dtmCreationDate], [dtmModificationDate], [blnEeGrossLessBasicRateTax], [blnErGrossLessBasicRateTax], [blnEeCalcBetweenLELandUAP], [blnErCalcBetweenLELandUAP], [blnEeCalcBetweenLELandUEL], [blnErCalcBetweenLELandUEL], [blnErPaysEeNIRebate], [dblEePercentage], [dblErPercentage], [blnEeAboveUEL], [blnErAboveUEL], [blnQualifyingScheme], [dblMaximumContribution], [blnNetPayArrangement], [blnMaxContribution], [blnEmployeeCalcBetweenAELowerAndUpper], [blnErCalcBetweenAELowerAndUpper], [dblMinEEContribution], [dblMinTotalContribution], [lngFKBeneficiary], [blnDefaultAEPension], [lngAEPensionType], [blnSelfCertified], [blnSalaryExchange], [dblErNICReinvestment], [strNOWPayCode], [strNOWERCode], [strNOWSchemeCode], [blnPapdisFormat], [lngFKAEGroup], [lngFKPaymentSource], [blnUseQEDefinitionForPensionablePay], [lngWPKPensionFund], [lngenmPortalRowStatus], [dtmSchemeSetupSubmissionSent], [lngAcknowledgementId], [blnPensionSyncScopeSubmitted], [blnUsePensionProviderAPI], [lngFKSchemeSetupSubmissionID], [lngenmPensionSchemeStatus], [lngenmEmployeeReferenceTypeForComms], [strPensionSchemeRegistryNumber], [lngFKPensionFundPreviousYear], [blnReinvestAllEmployeeSavings], [strID])
VALUES (@lngFKCompany, @lngFKGeneralLedger, @strPensionFundName, @strSchemeRef, @strSCONCOMP, @strSCONCOMPSuffix, @lngSCONCOMPSchemeType, @strSCONCOSR, @strSCONCOSRSuffix, @lngSCONCOSRSchemeType, @blnIRAPP, @lngECONSCONSelection, @blnGrossLessBasicRateTax, @blnHoliday, @dtmLockedDate, @strLockedBy, @dtmCreationDate, @dtmModificationDate, @blnEeGrossLessBasicRateTax, @blnErGrossLessBasicRateTax, @blnEeCalcBetweenLELandUAP, @blnErCalcBetweenLELandUAP, @blnEeCalcBetweenLELandUEL, @blnErCalcBetweenLELandUEL, @blnErPaysEeNIRebate, @dblEePercentage, @dblErPercentage, @blnEeAboveUEL, @blnErAboveUEL, @blnQualifyingScheme, @dblMaximumContribution, @blnNetPayArrangement, @blnMaxContribution, @blnEmployeeCalcBetweenAELowerAndUpper, @blnErCalcBetweenAELowerAndUpper, @dblMinEEContribution, @dblMinTotalContribution, @lngFKBeneficiary, @blnDefaultAEPension, @lngAEPensionType, @blnSelfCertified, @blnSalaryExchange, @dblErNICReinvestment, @strNOWPayCode, @strNOWERCode, @strNOWSchemeCode, @blnPapdisFormat, @lngFKAEGroup, @lngFKPaymentSource, @blnUseQEDefinitionForPensionablePay, @lngWPKPensionFund, @lngenmPortalRowStatus, @dtmSchemeSetupSubmissionSent, @lngAcknowledgementId, @blnPensionSyncScopeSubmitted, @blnUsePensionProviderAPI, @lngFKSchemeSetupSubmissionID, @lngenmPensionSchemeStatus, @lngenmEmployeeReferenceTypeForComms, @strPensionSchemeRegistryNumber, @lngFKPensionFundPreviousYear, @blnReinvestAllEmployeeSavings, @strID)",
"CREATE PROCEDURE [dbo].[qryInsertPreviousEmployment]
    @lngFKEmployee int,
    @lngFKTaxDistrict int,
    @dtmDateLeft datetime,
    @strTaxCode varchar(8),
    @blnCumulativeTaxBasis bit,
    @blnStudentLoan bit,
    @strP453CorrelationID varchar(35),
    @strP453Status varchar(1),
    @blnPrinted bit,
    @strTaxRef varchar(15),
    @strEOYP45Part3Error varchar(250),
    @lngLastPayPeriod int,
    @blnWeekly bit,
    @dblP11Tax float,
    @blnNoPayUntilApril bit,
    @dblP45Tax float,
    @dblP45GP float,
    @lngFKPreviousEmploymentPreviousYear int
AS
INSERT INTO [tblPreviousEmployment] ([lngFKEmployee], [lngFKTaxDistrict], [dtmDateLeft], [strTaxCode], [blnCumulativeTaxBasis], [blnStudentLoan], [strP453CorrelationID], [strP453Status], [blnPrinted], [strTaxRef], [strEOYP45Part3Error], [lngLastPayPeriod], [blnWeekly], [dblP11Tax], [blnNoPayUntilApril], [dblP45Tax], [dblP45GP], [lngFKPreviousEmploymentPreviousYear])
VALUES (@lngFKEmployee, @lngFKTaxDistrict, @dtmDateLeft, @strTaxCode, @blnCumulativeTaxBasis, @blnStudentLoan, @strP453CorrelationID, @strP453Status, @blnPrinted, @strTaxRef, @strEOYP45Part3Error, @lngLastPayPeriod, @blnWeekly, @dblP11Tax, @blnNoPayUntilApril, @dblP45Tax, @dblP45GP, @lngFKPreviousEmploymentPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertPrinter]
    @strDeviceName varchar(255),
    @strPort varchar(255),
    @blnDefaultPrinter bit,
    @lngFKPrinterPreviousYear int
AS
INSERT INTO [tblPrinter] ([strDeviceName], [strPort], [blnDefaultPrinter], [lngFKPrinterPreviousYear])
VALUES (@strDeviceName, @strPort, @blnDefaultPrinter, @lngFKPrinterPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertPrinterReport]
    @lngFKPrinter int,
    @lngFKReport int,
    @dblMarginOffsetTop float,
    @dblMarginOffsetLeft float,
    @lngFKPrinterReportPreviousYear int
AS
INSERT INTO [tblPrinterReport] ([lngFKPrinter], [lngFKReport], [dblMarginOffsetTop], [dblMarginOffsetLeft], [lngFKPrinterReportPreviousYear])
VALUES (@lngFKPrinter, @lngFKReport, @dblMarginOffsetTop, @dblMarginOffsetLeft, @lngFKPrinterReportPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertRTILog]
    @lngFKCompany int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @lngFKEmployee int,
    @strRTIMessageType varchar(3),
    @dtmDateCreated datetime,
    @dtmDateSubmitted datetime,
    @dtmDateResponseReceived datetime,
    @lngStartPeriod int,
    @lngEndPeriod int,
    @strStatus varchar(1),
    @strErrorMessage varchar(250),
    @strRTICorrelationID varchar(50),
    @lngFKLUPayFrequency int,
    @strPKsOfCompaniesWithSameTaxRef varchar(max),
    @dblFPSYTDTax float,
    @dblFPSYTDStudentLoan float,
    @dblFPSYTDErNI float,
    @dblFPSYTDEeNI float,
    @dblFPSYTDLiability float,
    @dblFPSTPTax float,
    @dblFPSTPStudentLoan float,
    @dblFPSTPErNI float,
    @dblFPSTPEeNI float,
    @dblFPSTPLiability float,
    @dblEPSCISDedn float,
    @dblEPSNICHol float,
    @dblEPSTotalRecovery float,
    @dblEPSTotalCompensation float,
    @dtmInactivityFromDate datetime,
    @dtmInactivityToDate datetime,
    @blnDeclarationsSubmitted bit,
    @lngFKRTILogPreviousYear int
AS
INSERT INTO [tblRTILog] ([lngFKCompany], [lngFKDivision], [lngFKDepartment], [lngFKLocation], [lngFKEmployee], [strRTIMessageType], [dtmDateCreated], [dtmDateSubmitted], [dtmDateResponseReceived], [lngStartPeriod], [lngEndPeriod], [strStatus], [strErrorMessage], [strRTICorrelationID], [lngFKLUPayFrequency], [strPKsOfCompaniesWithSameTaxRef], [dblFPSYTDTax], [dblFPSYTDStudentLoan], [dblFPSYTDErNI], [dblFPSYTDEeNI], [dblFPSYTDLiability], [dblFPSTPTax], [dblFPSTPStudentLoan], [dblFPSTPErNI], [dblFPSTPEeNI], [dblFPSTPLiability], [dblEPSCISDedn], [dblEPSNICHol], [dblEPSTotalRecovery], [dblEPSTotalCompensation], [dtmInactivityFromDate], [dtmInactivityToDate], [blnDeclarationsSubmitted], [lngFKRTILogPreviousYear])
VALUES (@lngFKCompany, @lngFKDivision, @lngFKDepartment, @lngFKLocation, @lngFKEmployee, @strRTIMessageType, @dtmDateCreated, @dtmDateSubmitted, @dtmDateResponseReceived, @lngStartPeriod, @lngEndPeriod, @strStatus, @strErrorMessage, @strRTICorrelationID, @lngFKLUPayFrequency, @strPKsOfCompaniesWithSameTaxRef, @dblFPSYTDTax, @dblFPSYTDStudentLoan, @dblFPSYTDErNI, @dblFPSYTDEeNI, @dblFPSYTDLiability, @dblFPSTPTax, @dblFPSTPStudentLoan, @dblFPSTPErNI, @dblFPSTPEeNI, @dblFPSTPLiability, @dblEPSCISDedn, @dblEPSNICHol, @dblEPSTotalRecovery, @dblEPSTotalCompensation, @dtmInactivityFromDate, @dtmInactivityToDate, @blnDeclarationsSubmitted, @lngFKRTILogPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertRegistration]
    @strRegistrationName varchar(40),
    @strRegistrationCompany varchar(40),
    @strRegistrationPINGroup1 varchar(4),
    @strRegistrationPINGroup2 varchar(4),
    @strRegistrationPINGroup3 varchar(4),
    @strRegistrationPINGroup4 varchar(4),
    @dtmLicenseExpiryDate datetime,
    @lngFKRegistrationPreviousYear int
AS
INSERT INTO [tblRegistration] ([strRegistrationName], [strRegistrationCompany], [strRegistrationPINGroup1], [strRegistrationPINGroup2], [strRegistrationPINGroup3], [strRegistrationPINGroup4], [dtmLicenseExpiryDate], [lngFKRegistrationPreviousYear])
VALUES (@strRegistrationName, @strRegistrationCompany, @strRegistrationPINGroup1, @strRegistrationPINGroup2, @strRegistrationPINGroup3, @strRegistrationPINGroup4, @dtmLicenseExpiryDate, @lngFKRegistrationPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertReportDeptDivLoc]
    @lngFKReport int,
    @lngFKCompany int,
    @lngLevelCbo1 int,
    @lngLevelCbo2 int,
    @lngLevelCbo3 int,
    @lngFKReportDeptDivLocPreviousYear int
AS
INSERT INTO [tblReportDeptDivLoc] ([lngFKReport], [lngFKCompany], [lngLevelCbo1], [lngLevelCbo2], [lngLevelCbo3], [lngFKReportDeptDivLocPreviousYear])
VALUES (@lngFKReport, @lngFKCompany, @lngLevelCbo1, @lngLevelCbo2, @lngLevelCbo3, @lngFKReportDeptDivLocPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertReportImportAnomaly]
    @lngBatchCode int,
    @lngSequenceNumber int,
    @strEmployee varchar(100),
    @strStaffNumber varchar(50),
    @strAnomaly varchar(200),
    @lngFKUser int,
    @lngFKReportImportAnomalyPreviousYear int
AS
INSERT INTO [tblReportImportAnomaly] ([lngBatchCode], [lngSequenceNumber], [strEmployee], [strStaffNumber], [strAnomaly], [lngFKUser], [lngFKReportImportAnomalyPreviousYear])
VALUES (@lngBatchCode, @lngSequenceNumber, @strEmployee, @strStaffNumber, @strAnomaly, @lngFKUser, @lngFKReportImportAnomalyPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertReportPayAnomaly]
    @strEmployee varchar(100),
    @strStaffNumber varchar(50),
    @strAnomaly varchar(800),
    @strCompanyName varchar(50),
    @strClientCode varchar(12),
    @lngFKUser int,
    @strCompNameExtended varchar(250)
AS
INSERT INTO [tblReportPayAnomaly] ([strEmployee], [strStaffNumber], [strAnomaly], [strCompanyName], [strClientCode], [lngFKUser], [strCompNameExtended])
VALUES (@strEmployee, @strStaffNumber, @strAnomaly, @strCompanyName, @strClientCode, @lngFKUser, @strCompNameExtended)",
"CREATE PROCEDURE [dbo].[qryInsertSection]
    @blnModifiable bit,
    @strDescription varchar(35),
    @strSection varchar(20),
    @lngFKSectionPreviousYear int,
    @lngenmSectionMigrationStatus int
AS
INSERT INTO [tblSection] ([blnModifiable], [strDescription], [strSection], [lngFKSectionPreviousYear], [lngenmSectionMigrationStatus])
VALUES (@blnModifiable, @strDescription, @strSection, @lngFKSectionPreviousYear, @lngenmSectionMigrationStatus)",
"CREATE PROCEDURE [dbo].[qryInsertSubmission]
    @lngFKCompany int,
    @dtmFBIScheduleDateTime datetime,
    @strEOYFileName varchar(250),
    @lngFKSubmissionPreviousYear int
AS
INSERT INTO [tblSubmission] ([lngFKCompany], [dtmFBIScheduleDateTime], [strEOYFileName], [lngFKSubmissionPreviousYear])
VALUES (@lngFKCompany, @dtmFBIScheduleDateTime, @strEOYFileName, @lngFKSubmissionPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertTaxCredit]
    @lngFKEmployee int,
    @lngTaxCreditType int,
    @dtmStartDate datetime,
    @dtmStopDate datetime,
    @dtmEndDate datetime,
    @dblDayRate float,
    @dblAwardValue float,
    @dblAmountPaidLastTaxYear float
AS
INSERT INTO [tblTaxCredit] ([lngFKEmployee], [lngTaxCreditType], [dtmStartDate], [dtmStopDate], [dtmEndDate], [dblDayRate], [dblAwardValue], [dblAmountPaidLastTaxYear])
VALUES (@lngFKEmployee, @lngTaxCreditType, @dtmStartDate, @dtmStopDate, @dtmEndDate, @dblDayRate, @dblAwardValue, @dblAmountPaidLastTaxYear)",
"CREATE PROCEDURE [dbo].[qryInsertTaxDistrict]
    @strTaxDistrict varchar(12),
    @strDescription varchar(50),
    @lngFKTaxDistrictPreviousYear int
AS
INSERT INTO [tblTaxDistrict] ([strTaxDistrict], [strDescription], [lngFKTaxDistrictPreviousYear])
VALUES (@strTaxDistrict, @strDescription, @lngFKTaxDistrictPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertTempBatchInput]
    @lngFKEmployee int,
    @lngFKAdditionDeduction int,
    @lngBatchExtraInputType int,
    @lngBatchCode int,
    @lngSequenceNumber int,
    @dblHours float,
    @dblAmount float,
    @lngFKCompany int,
    @strValue varchar(50),
    @blnFileImport bit,
    @dtmCreatedDate datetime,
    @blnProcessed bit,
    @strVarName varchar(50),
    @strShortCode varchar(10)
AS
INSERT INTO [tblTempBatchInput] ([lngFKEmployee], [lngFKAdditionDeduction], [lngBatchExtraInputType], [lngBatchCode], [lngSequenceNumber], [dblHours], [dblAmount], [lngFKCompany], [strValue], [blnFileImport], [dtmCreatedDate], [blnProcessed], [strVarName], [strShortCode])
VALUES (@lngFKEmployee, @lngFKAdditionDeduction, @lngBatchExtraInputType, @lngBatchCode, @lngSequenceNumber, @dblHours, @dblAmount, @lngFKCompany, @strValue, @blnFileImport, @dtmCreatedDate, @blnProcessed, @strVarName, @strShortCode)",
"CREATE PROCEDURE [dbo].[qryInsertTempGLCode]
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @strGLTypeEvent varchar(50),
    @strDepartmentName varchar(40),
    @strDivisionName varchar(40),
    @strLocationName varchar(40),
    @strGLCode varchar(20),
    @strCompanyName varchar(50),
    @strTaxYear varchar(10),
    @dblAmount float,
    @strPayFrequency varchar(12),
    @strPayPeriod varchar(10),
    @strDescription varchar(100),
    @strGLCodeEvent varchar(50),
    @dblHours float,
    @strFullGLCode varchar(50)
AS
INSERT INTO [tblTempGLCode] ([lngFKDivision], [lngFKDepartment], [lngFKLocation], [strGLTypeEvent], [strDepartmentName], [strDivisionName], [strLocationName], [strGLCode], [strCompanyName], [strTaxYear], [dblAmount], [strPayFrequency], [strPayPeriod], [strDescription], [strGLCodeEvent], [dblHours], [strFullGLCode])
VALUES (@lngFKDivision, @lngFKDepartment, @lngFKLocation, @strGLTypeEvent, @strDepartmentName, @strDivisionName, @strLocationName, @strGLCode, @strCompanyName, @strTaxYear, @dblAmount, @strPayFrequency, @strPayPeriod, @strDescription, @strGLCodeEvent, @dblHours, @strFullGLCode)",
"CREATE PROCEDURE [dbo].[qryInsertUser]
    @strUserName varchar(15),
    @strPassword varchar(100),
    @blnLocked bit,
    @blnLoggedOn bit,
    @blnSupervisor bit,
    @lngFKCompany int,
    @lngFKEmployee int,
    @blnRestoreWindowState bit,
    @blnShowSplashScreen bit,
    @blnRestoreCurrentCompany bit,
    @blnRestoreCurrentEmployee bit,
    @blnRestoreGroupingPriority bit,
    @lngMDIWindowState int,
    @blnQPayMode bit,
    @blnArchive bit,
    @blnQPayModeAllowed bit,
    @blnShowReportSelection bit,
    @blnShowReportMaximized bit,
    @lngReportZoomLevel int,
    @strDefaultArchivePath varchar(200),
    @blnCreateCompanies bit,
    @lngFKCurrentSection int,
    @blnFBIAllowed bit,
    @strUserDefinedLabel1 varchar(50),
    @strUserDefinedLabel2 varchar(50),
    @strUserDefinedLabel3 varchar(50),
    @strUserDefinedLabel4 varchar(50),
    @strUserDefinedLabel5 varchar(50),
    @blnDisableQuerySub bit,
    @lngSelectNumberOfCompanies int,
    @blnBackupAllowed bit,
    @lngCompanyIndex int,
    @lngBulletinNumber int,
    @blnHideBulletinMsg bit,
    @blnHideXMLMsg bit,
    @lngLoginCount int,
    @dtmLastLoggedIn datetime,
    @blnRTIUIEnabled bit,
    @strHMRCExportFolderPath varchar(250),
    @lngSearchField int,
    @lngComparisonField int,
    @blnAutoGenerateEmpLetters bit,
    @blnProduceExportFilesAfterPayrollClosed bit,
    @strDisplayName varchar(100),
    @lngFKRole int,
    @blnDataSecurityAdviceRejected bit,
    @lngFKUserPreviousYear int,
    @blnProcessPortalUpdates bit,
    @lngenmPasswordStatus int,
    @dtmPasswordLastChanged datetime
AS
INSERT INTO [tblUser] ([strUserName], [strPassword], [blnLocked], [blnLoggedOn], [blnSupervisor], [lngFKCompany], [lngFKEmployee], [blnRestoreWindowState], [blnShowSplashScreen], [blnRestoreCurrentCompany], [blnRestoreCurrentEmployee], [blnRestoreGroupingPriority], [lngMDIWindowState], [blnQPayMode], [blnArchive], [blnQPayModeAllowed], [blnShowReportSelection], [blnShowReportMaximized], [lngReportZoomLevel], [strDefaultArchivePath], [blnCreateCompanies], [lngFKCurrentSection], [blnFBIAllowed], [strUserDefinedLabel1], [strUserDefinedLabel2], [strUserDefinedLabel3], [strUserDefinedLabel4], [strUserDefinedLabel5], [blnDisableQuerySub], [lngSelectNumberOfCompanies], [blnBackupAllowed], [lngCompanyIndex], [lngBulletinNumber], [blnHideBulletinMsg], [blnHideXMLMsg], [lngLoginCount], [dtmLastLoggedIn], [blnRTIUIEnabled], [strHMRCExportFolderPath], [lngSearchField], [lngComparisonField], [blnAutoGenerateEmpLetters], [blnProduceExportFilesAfterPayrollClosed], [strDisplayName], [lngFKRole], [blnDataSecurityAdviceRejected], [lngFKUserPreviousYear], [blnProcessPortalUpdates], [lngenmPasswordStatus], [dtmPasswordLastChanged])
VALUES (@strUserName, @strPassword, @blnLocked, @blnLoggedOn, @blnSupervisor, @lngFKCompany, @lngFKEmployee, @blnRestoreWindowState, @blnShowSplashScreen, @blnRestoreCurrentCompany, @blnRestoreCurrentEmployee, @blnRestoreGroupingPriority, @lngMDIWindowState, @blnQPayMode, @blnArchive, @blnQPayModeAllowed, @blnShowReportSelection, @blnShowReportMaximized, @lngReportZoomLevel, @strDefaultArchivePath, @blnCreateCompanies, @lngFKCurrentSection, @blnFBIAllowed, @strUserDefinedLabel1, @strUserDefinedLabel2, @strUserDefinedLabel3, @strUserDefinedLabel4, @strUserDefinedLabel5, @blnDisableQuerySub, @lngSelectNumberOfCompanies, @blnBackupAllowed, @lngCompanyIndex, @lngBulletinNumber, @blnHideBulletinMsg, @blnHideXMLMsg, @lngLoginCount, @dtmLastLoggedIn, @blnRTIUIEnabled, @strHMRCExportFolderPath, @lngSearchField, @lngComparisonField, @blnAutoGenerateEmpLetters, @blnProduceExportFilesAfterPayrollClosed, @strDisplayName, @lngFKRole, @blnDataSecurityAdviceRejected, @lngFKUserPreviousYear, @blnProcessPortalUpdates, @lngenmPasswordStatus, @dtmPasswordLastChanged)",
"CREATE PROCEDURE [dbo].[qryInsertUserCompany]
    @lngFKUser int,
    @lngFKCompany int,
    @blnEmployeeView bit,
    @blnEmployeeEdit bit,
    @blnEmployeeBackProcess bit,
    @blnEmployeeDelete bit,
    @blnCompanyView bit,
    @blnCompanyEdit bit,
    @lngRTIActionAfterPayslip int,
    @lngRTIActionAfterP32 int,
    @lngFKUserCompanyPreviousYear int
AS
INSERT INTO [tblUserCompany] ([lngFKUser], [lngFKCompany], [blnEmployeeView], [blnEmployeeEdit], [blnEmployeeBackProcess], [blnEmployeeDelete], [blnCompanyView], [blnCompanyEdit], [lngRTIActionAfterPayslip], [lngRTIActionAfterP32], [lngFKUserCompanyPreviousYear])
VALUES (@lngFKUser, @lngFKCompany, @blnEmployeeView, @blnEmployeeEdit, @blnEmployeeBackProcess, @blnEmployeeDelete, @blnCompanyView, @blnCompanyEdit, @lngRTIActionAfterPayslip, @lngRTIActionAfterP32, @lngFKUserCompanyPreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertUserEmployee]
    @lngFKUser int,
    @lngFKEmployee int,
    @lngFKUserEmployeePreviousYear int
AS
INSERT INTO [tblUserEmployee] ([lngFKUser], [lngFKEmployee], [lngFKUserEmployeePreviousYear])
VALUES (@lngFKUser, @lngFKEmployee, @lngFKUserEmployeePreviousYear)",
"CREATE PROCEDURE [dbo].[qryInsertUserReportPrinter]
    @lngFKReport int,
    @lngFKPrinter int,
    @lngFKUser int,
    @lngPaperSize int,
    @lngPaperBin int,
    @lngDuplex int,
    @lngFKUserReportPrinterPreviousYear int
AS
INSERT INTO [tblUserReportPrinter] ([lngFKReport], [lngFKPrinter], [lngFKUser], [lngPaperSize], [lngPaperBin], [lngDuplex], [lngFKUserReportPrinterPreviousYear])
VALUES (@lngFKReport, @lngFKPrinter, @lngFKUser, @lngPaperSize, @lngPaperBin, @lngDuplex, @lngFKUserReportPrinterPreviousYear)",
"CREATE PROCEDURE [dbo].[qryUpdateAdditionDeduction]
    @lngFKCompany int,
    @lngFKGeneralLedger int,
    @strDescription varchar(100),
    @strShortDesc varchar(50),
    @blnAddition bit,
    @blnTax bit,
    @blnNIC bit,
    @blnPension bit,
    @blnHoliday bit,
    @blnGrossUp bit,
    @dblMultiplier float,
    @dblOptionalRate float,
    @blnReducingBalance bit,
    @blnCarryForwardDeficit bit,
    @blnModifiable bit,
    @blnDisplay bit,
    @lngPayslipPriority int,
    @dtmLockedDate datetime,
    @strLockedBy varchar(15),
    @dtmCreationDate datetime,
    @dtmModificationDate datetime,
    @blnBACSDeduction bit,
    @blnHolidayCredits bit,
    @blnHolidayPay bit,
    @blnCISDedn bit,
    @lngFKDepartment int,
    @blnUmbrellaExp bit,
    @blnVar bit,
    @blnAttachableEarnings bit,
    @blnQualifyingEarnings bit,
    @blnSalaryExchange bit,
    @lngWPKAdditionDeduction int,
    @lngenmPortalRowStatus int,
    @lngenmPaymentType int,
    @lngFKAdditionDeductionPreviousYear int,
    @strID varchar(36),
    @lngPKGeneric int
AS
UPDATE [tblAdditionDeduction] SET
    [lngFKCompany] = @lngFKCompany,
    [lngFKGeneralLedger] = @lngFKGeneralLedger,
    [strDescription] = @strDescription,
    [strShortDesc] = @strShortDesc,
    [blnAddition] = @blnAddition,
    [blnTax] = @blnTax,
    [blnNIC] = @blnNIC,
    [blnPension] = @blnPension,
    [blnHoliday] = @blnHoliday,
    [blnGrossUp] = @blnGrossUp,
    [dblMultiplier] = @dblMultiplier,
    [dblOptionalRate] = @dblOptionalRate,
    [blnReducingBalance] = @blnReducingBalance,
    [blnCarryForwardDeficit] = @blnCarryForwardDeficit,
    [blnModifiable] = @blnModifiable,
    [blnDisplay] = @blnDisplay,
    [lngPayslipPriority] = @lngPayslipPriority,
    [dtmLockedDate] = @dtmLockedDate,
    [strLockedBy] = @strLockedBy,
    [dtmCreationDate] = @dtmCreationDate,
    [dtmModificationDate] = @dtmModificationDate,
    [blnBACSDeduction] = @blnBACSDeduction,
    [blnHolidayCredits] = @blnHolidayCredits,
    [blnHolidayPay] = @blnHolidayPay,
    [blnCISDedn] = @blnCISDedn,
    [lngFKDepartment] = @lngFKDepartment,
    [blnUmbrellaExp] = @blnUmbrellaExp,
    [blnVar] = @blnVar,
    [blnAttachableEarnings] = @blnAttachableEarnings,
    [blnQualifyingEarnings] = @blnQualifyingEarnings,
    [blnSalaryExchange] = @blnSalaryExchange,
    [lngWPKAdditionDeduction] = @lngWPKAdditionDeduction,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [lngenmPaymentType] = @lngenmPaymentType,
    [lngFKAdditionDeductionPreviousYear] = @lngFKAdditionDeductionPreviousYear,
    [strID] = @strID
WHERE [lngPKAdditionDeduction] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateAutoEnrolHistory]
    @lngFKEmployee int,
    @lngFKpay int,
    @dtmTypeDate datetime,
    @lngAutoEnrolType int,
    @dtmCreated datetime,
    @dtmModified datetime,
    @blnSixteenthBDayLetters bit,
    @dtmPertinentDate datetime,
    @lngenmLetterStatus int,
    @lngenmSubmissionMethod int,
    @dtmSubmissionSent datetime,
    @dtmLetterSent datetime,
    @lngenmSubmissionStatus int,
    @lngFKAutoEnrolHistoryPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblAutoEnrolHistory] SET
    [lngFKEmployee] = @lngFKEmployee,
    [lngFKpay] = @lngFKpay,
    [dtmTypeDate] = @dtmTypeDate,
    [lngAutoEnrolType] = @lngAutoEnrolType,
    [dtmCreated] = @dtmCreated,
    [dtmModified] = @dtmModified,
    [blnSixteenthBDayLetters] = @blnSixteenthBDayLetters,
    [dtmPertinentDate] = @dtmPertinentDate,
    [lngenmLetterStatus] = @lngenmLetterStatus,
    [lngenmSubmissionMethod] = @lngenmSubmissionMethod,
    [dtmSubmissionSent] = @dtmSubmissionSent,
    [dtmLetterSent] = @dtmLetterSent,
    [lngenmSubmissionStatus] = @lngenmSubmissionStatus,
    [lngFKAutoEnrolHistoryPreviousYear] = @lngFKAutoEnrolHistoryPreviousYear
WHERE [lngPKAutoEnrolHistory] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateBankAccount]
    @lngFKLUBank int,
    @strBankAccountNo varchar(15),
    @strBankAccountName varchar(50),
    @strBSocRollNo varchar(25),
    @strBOBSAutopayNo varchar(25),
    @blnBlank bit,
    @lngFKBankAccountPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblBankAccount] SET
    [lngFKLUBank] = @lngFKLUBank,
    [strBankAccountNo] = @strBankAccountNo,
    [strBankAccountName] = @strBankAccountName,
    [strBSocRollNo] = @strBSocRollNo,
    [strBOBSAutopayNo] = @strBOBSAutopayNo,
    [blnBlank] = @blnBlank,
    [lngFKBankAccountPreviousYear] = @lngFKBankAccountPreviousYear
WHERE [lngPKBankAccount] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateBatchNumber]
    @lngBatchNumber int,
    @strDefaultPath varchar(50),
    @lngPKGeneric int
AS
UPDATE [tblBatchNumber] SET
    [lngBatchNumber] = @lngBatchNumber,
    [strDefaultPath] = @strDefaultPath
WHERE [lngPKBatchNumber] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateCompany]
    @lngFKBankAccount int,
    @lngFKLUPayFrequency int,
    @lngFKLUBACSFileFormat int,
    @lngFKContact int,
    @lngFKPayslipReport int,
    @strGLCode varchar(20),
    @lngGLCodeCompanyLength int,
    @lngGLCodeDivisionLength int,
    @lngGLCodeDepartmentLength int,
    @lngGLCodeLocationLength int,
    @lngGLCodeEventLength int,
    @lngGLCodeCompanyPosition int,
    @lngGLCodeDivisionPosition int,
    @lngGLCodeDepartmentPosition int,
    @lngGLCodeLocationPosition int,
    @lngGLCodeEventPosition int,
    @strVPCompanyRef varchar(20),
    @strCompanyName varchar(50),
    @strAddress1 varchar(50),
    @strAddress2 varchar(50),
    @strAddress3 varchar(50),
    @strAddress4 varchar(50),
    @strPostcode varchar(9),
    @strCountry varchar(50),
    @strPhoneNumber varchar(20),
    @strTaxRef varchar(15),
    @strAutoPayRef varchar(4),
    @strAutoPayAcNo varchar(8),
    @strAutoPayCustomerNumber varchar(8),
    @blnDepartment bit,
    @blnDivision bit,
    @blnLocation bit,
    @lngViewByDepartment int,
    @lngViewByDivision int,
    @lngViewByLocation int,
    @lngNICMethod int,
    @lngCalculationType int,
    @blnSERelief bit,
    @blnForenamesOnPayslip bit,
    @blnDisplayForenames bit,
    @blnShowPayMethod bit,
    @blnPrintZeroNetPay bit,
    @strEOYPermit varchar(15),
    @dblRounding float,
    @lngStaffNoLength int,
    @blnPayPeriodsAccepted bit,
    @blnClosed bit,
    @blnLocked bit,
    @blnTaxCodesUplifted bit,
    @blnPrintSecurityPayslipBoxes bit,
    @blnSortByStaffNumber bit,
    @blnSortByStaffName bit,
    @blnSortByCurrentTaxPeriod bit,
    @blnIncludeLeavers bit,
    @blnAlwaysExpandDisplayTree bit,
    @lngMigrationToNextTaxYear int,
    @blnSinglePayslipPerPage bit,
    @blnShowBACSHeader bit,
    @lngSchemeType int,
    @strECON varchar(7),
    @strECONSuffix varchar(1),
    @lngECONSchemeType int,
    @dtmLockedDate datetime,
    @strLockedBy varchar(15),
    @dtmCreationDate datetime,
    @dtmModificationDate datetime,
    @strBACSDefaultPath varchar(50),
    @blnShowHolidayPay bit,
    @blnShowEmployersPension bit,
    @blnPrintSalutation bit,
    @blnSuppressTitles bit,
    @blnShowAddressOnPayrollLabels bit,
    @blnPayifNoHours bit,
    @dblHolidayGPPer float,
    @dblGrossPayLimit float,
    @lngTreeViewDisplayOrder int,
    @blnShowHolidayCredits bit,
    @strRemittersNarrative varchar(50),
    @strBeneficiaryNarrative varchar(50),
    @blnPageThrowSections bit,
    @blnSupressSupercededP11 bit,
    @blnParallelRun bit,
    @blnBacsReportIncOpenedEmp bit,
    @dtmGoLiveDate datetime,
    @lngFKTaxDistrict int,
    @strCompanyGLCode varchar(20),
    @blnDisableHolCreditWarning bit,
    @blnCalcAuditNINetRebate bit,
    @blnSuppressTitleShading bit,
    @blnHolCreditsIncStatPayments bit,
    @strSenderId varchar(50),
    @strAuthenicationValue varchar(50),
    @strP14UniqueID varchar(12),
    @blnEOYAccepted bit,
    @strClientNumber varchar(12),
    @lngCompanyIndex int,
    @lngAverageHoursPeriod int,
    @lngFontSize int,
    @blnShowEeCostIRRem bit,
    @blnEmployeePayAdvice bit,
    @lngFKSection int,
    @strEmailAddress varchar(255),
    @strAccountOfficeRef varchar(13),
    @strAccountOffice varchar(50),
    @strEmailPassword varchar(40),
    @dtmCessationDate datetime,
    @blnFBI2Registered bit,
    @blnCHAPSAdviceIndicator bit,
    @strCHAPSPaymentNarrative varchar(50),
    @strEOYCorreleationID varchar(32),
    @strEOYStatus varchar(1),
    @strEOYP35PartCorreleationID varchar(32),
    @strEOYP35PartStatus varchar(1),
    @strEOYP14PartCorreleationID varchar(32),
    @strEOYP14PartStatus varchar(1),
    @strEOYError varchar(250),
    @strEOYP35PartError varchar(250),
    @strEOYP14PartError varchar(250),
    @blnYTDIRRem bit,
    @strUserDefinedLabel1 varchar(50),
    @strUserDefinedLabel2 varchar(50),
    @strUserDefinedLabel3 varchar(50),
    @strUserDefinedLabel4 varchar(50),
    @strUserDefinedLabel5 varchar(50),
    @lngFKCompanyExtension int,
    @blnWindowedOHPZ1 bit,
    @strLogoLocation varchar(255),
    @strCoRegNo varchar(50),
    @strVATNo varchar(50),
    @strAccountNo varchar(50),
    @blnPrePrintedStationary bit,
    @blnNonDisclosure bit,
    @lngNextInvoiceNo int,
    @strPaymentTerms varchar(255),
    @strInvoiceSchedule varchar(255),
    @strInvoiceTemplate varchar(255),
    @lngInvoiceLines int,
    @strInvCellEmployeeNo varchar(10),
    @strInvCellEmployeeName varchar(10),
    @strInvCellPosition varchar(10),
    @strInvCellDescription varchar(10),
    @strInvCellRate varchar(10),
    @strInvCellHours varchar(10),
    @strInvCellValue varchar(10),
    @strInvCellReference varchar(10),
    @strInvCellCoRegNo varchar(10),
    @strInvCellVATNo varchar(10),
    @strInvCellInvoiceNo varchar(10),
    @strInvCellInvoiceDate varchar(10),
    @strInvCellPONumber varchar(10),
    @strInvCellAccountNo varchar(10),
    @strInvCellPaymentTerms varchar(10),
    @strInvCellLogo varchar(10),
    @strInvCellTotalNet varchar(10),
    @strInvCellTotalVAT varchar(10),
    @strInvCellInvoiceTotal varchar(10),
    @lngInvoiceDetailStartRow int,
    @strInvCellInvoiceHeading varchar(10),
    @strInvoiceFolder varchar(255),
    @strInvCellCustomerAddress varchar(10),
    @blnSuppressTreeView bit,
    @strSubmissionSerialNo varchar(6),
    @lngCompanyBacsNo int,
    @blnShowERNI bit,
    @blnAllowHolAccRelease bit,
    @strTemplateRef varchar(18),
    @lngMAMUTCompanyDatabaseID int,
    @lngBasicPayAdjustment int,
    @blnThreePartP45Stat bit,
    @lngBacsPaymentType int,
    @blnExcludeOnHold bit,
    @blnShowErsNIEarnOnCalcAudit bit,
    @blnPrintBoxesOnMasterMailer bit,
    @blnBankOfAmericaFormat bit,
    @strCMECReference varchar(12),
    @blnDEOFormat bit,
    @blnEncryptemail bit,
    @blnSuppressAddressOPHZ bit,
    @strAPACSBACSNumber varchar(6),
    @strAutoReportsFolder varchar(128),
    @blnEmailPayslipToEmp bit,
    @strPayFreqMigrated varchar(12),
    @blnSalaried bit,
    @lngTargetPK int,
    @blnRTIEnabled bit,
    @blnBACSTELIP bit,
    @lngFKRTILog int,
    @blnRTIOnboarded bit,
    @blnFinalSubmissionSubmitted bit,
    @blnIrregularPayment bit,
    @strNormalHoursWorked varchar(1),
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @lngFKLUPaymentMethod int,
    @dblPayRate float,
    @dblStdHours float,
    @lngFKLUPensionSchemeType int,
    @lngFKLUNICode int,
    @lngFKPensionFund int,
    @strFaxNumber varchar(20),
    @strWebsite varchar(250),
    @blnHMRCPaymentQuarterly bit,
    @strWorkTimes varchar(50),
    @strQuarterlyRptText varchar(1073741823),
    @strQuartRptModified varchar(1073741823),
    @strSignature varchar(1073741823),
    @blnPayDirect bit,
    @dblTotalDue float,
    @dblEOYTotalSSPRecovery float,
    @strFooter varchar(250),
    @lngFKContactBureau int,
    @blnTotalLinesOnUmbrella bit,
    @dtmDutyStart datetime,
    @dtmDBPasingEnd datetime,
    @lngWeeklyPostponement int,
    @lngTwoWeeklyPostponement int,
    @lngFourWeeklyPostponement int,
    @lngMonthlyPostponement int,
    @lngEASNumberOfParts int,
    @strEASUniquePartID varchar(12),
    @dtmEPSInactivityDate datetime,
    @lngAnnualTaxMonth int,
    @lngHMRCPayment int,
    @blnSplitPAYEScheme bit,
    @blnOnePageCalcAuditReport bit,
    @blnForiegnTaxDeduction bit,
    @lngFKAdditionDeductionForiegnTax int,
    @blnAllowTalmevikToAssessWorkers bit,
    @lngFKAEPensionSchemeType int,
    @dtmThreeYearAnniversary datetime,
    @blnStagingAssesmentRun bit,
    @lngEmploymentAllowance int,
    @strCOTAXUTR varchar(10),
    @strSAUTR varchar(10),
    @lngFKBankAccountHMRC int,
    @blnUseBankForHMRCREpayments bit,
    @blnBankAccountDetailsSentToHMRC bit,
    @dtmEmpAllowSubmissionDate datetime,
    @blnMicroEmployerTempRelaxation bit,
    @blnPostponeAssessonStaging bit,
    @blnPostponeNewEmployees bit,
    @blnEnableEJPostponement bit,
    @blnPRPalignedToTaxperiod bit,
    @blnProRataAgreement bit,
    @dtmDelayAssessmentDate datetime,
    @lngWeeklyPostponementNewEmp int,
    @lngTwoWeeklyPostponementNewEmp int,
    @lngFourWeeklyPostponementNewEmp int,
    @lngMonthlyPostponementNewEmp int,
    @lngPostponeAllNewEmps int,
    @lngWeeklyPostponementEJ int,
    @lngTwoWeeklyPostponementEJ int,
    @lngFourWeeklyPostponementEJ int,
    @lngMonthlyPostponementEJ int,
    @lngPostponeAllEJs int,
    @blnDefineOwnPostponementOnStaging bit,
    @blnWholeMonthPostponementOnNewEmp bit,
    @blnWholeMonthPostponementOnEJ bit,
    @lngEffectiveDateOption int,
    @lngEmailDeliveryMethodEnum int,
    @strEmailSmtpServer varchar(100),
    @lngEmailSmtpPortNo int,
    @strEmailLoginName varchar(100),
    @strEmailLoginPassword varchar(100),
    @strEmailSenderName varchar(100),
    @dblBFEmpAllowance float,
    @lngEASetAndEPSSubmittedPeriod int,
    @blnEmailSmtpSSL bit,
    @strEmailSenderAddress varchar(100),
    @dtmLastDateOfReportedInactivity datetime,
    @strEmailSubject varchar(1073741823),
    @strEmailMessage varchar(1073741823),
    @lngWPKCompany int,
    @lngenmPortalRowStatus int,
    @lngEABroughtForwardPeriod int,
    @blnAEActionPlanCreated bit,
    @blnAECostAnalysisProduced bit,
    @blnAEEmployerDataVerified bit,
    @blnAEDeclarationOfComplianceSubmitted bit,
    @blnTalmevikToSubmitAEComms bit,
    @blnTalmevikToProduceAELetters bit,
    @strCompanyEmailSubject varchar(1073741823),
    @strCompanyEmailMessage varchar(1073741823),
    @blnNestRetrieveCurrentSetupDetails bit,
    @lngenmMonthlyPayslipDateSetting int,
    @lngDayOfMonth int,
    @lngenmWeekInMonth int,
    @lngenmDayOfWeek int,
    @strAutoEnrolmentNotes varchar(1073741823),
    @dtmNextThreeYearAnniversary datetime,
    @lngFKLUInvoiceFrequency int,
    @lngenmInvoiceMethod int,
    @lngInvoiceDueDays int,
    @lngenmAutoChaseLevel int,
    @blnVATApplicable bit,
    @blnEnableInvoicing bit,
    @strInvoicePrefix varchar(50),
    @strInvoiceSuffix varchar(50),
    @lngInvoiceNumberSeed int,
    @lngenmPayPeriodPRPType int,
    @strAutoEnrolmentLetter varchar(1073741823),
    @strAutoEnrolmentInsert varchar(1073741823),
    @strNonEnrolmentLetter varchar(1073741823),
    @strPostponementLetter varchar(1073741823),
    @dtmLastSyncedWithPensionProvider datetime,
    @dtmReEnrolmentDate datetime,
    @strCompaniesHouseNumber varchar(10),
    @strPensionsRegulatorLetterCode varchar(10),
    @blnCompanyAutoEnrolmentSettingsSelected bit,
    @blnQualifyingEarningsConfigured bit,
    @lngenmNetToGrossPensionOperation int,
    @strAccountingReference varchar(100),
    @lngenmBillingModel int,
    @lngWFKPortalRegistration int,
    @lngenmApprenticeLevyClaimStatus int,
    @dblApprenticeLevyAllowance float,
    @dblBFApprenticeLevyPaid float,
    @lngApprenticeLevyBFPeriod int,
    @blnAERedeclarationOfComplianceSubmitted bit,
    @dblInvoiceDiscountAmount float,
    @blnBasicPlusHolidayInUmbrellaEarnings bit,
    @dblApprenticeLevyOverride float,
    @dblApprenticeLevyAllowanceOverride float,
    @lngenmInvoiceDateOption int,
    @strBACSReference varchar(30),
    @lngenmPortalSynchronisation int,
    @lngFKCompanyPreviousYear int,
    @lngenmEmployeePortalAccess int,
    @lngenmEmployeePayslipReleaseTiming int,
    @lngenmEmployeeP60ReleaseTiming int,
    @lngenmEmployeeP45ReleaseTiming int,
    @lngenmPayslipType int,
    @lngenmCompanyPortalAccess int,
    @lngenmAllowCompanyToSetRemittancePaid int,
    @blnUsePayrollGroupsForReportDistribution bit,
    @strID varchar(36),
    @lngenmTriAnnualReEnrolmentType int,
    @lngPKGeneric int
AS
UPDATE [tblCompany] SET
    [lngFKBankAccount] = @lngFKBankAccount,
    [lngFKLUPayFrequency] = @lngFKLUPayFrequency,
    [lngFKLUBACSFileFormat] = @lngFKLUBACSFileFormat,
    [lngFKContact] = @lngFKContact,
    [lngFKPayslipReport] = @lngFKPayslipReport,
    [strGLCode] = @strGLCode,
    [lngGLCodeCompanyLength] = @lngGLCodeCompanyLength,
    [lngGLCodeDivisionLength] = @lngGLCodeDivisionLength,
    [lngGLCodeDepartmentLength] = @lngGLCodeDepartmentLength,
    [lngGLCodeLocationLength] = @lngGLCodeLocationLength,
    [lngGLCodeEventLength] = @lngGLCodeEventLength,
    [lngGLCodeCompanyPosition] = @lngGLCodeCompanyPosition,
    [lngGLCodeDivisionPosition] = @lngGLCodeDivisionPosition,
    [lngGLCodeDepartmentPosition] = @lngGLCodeDepartmentPosition,
    [lngGLCodeLocationPosition] = @lngGLCodeLocationPosition,
    [lngGLCodeEventPosition] = @lngGLCodeEventPosition,
    [strVPCompanyRef] = @strVPCompanyRef,
    [strCompanyName] = @strCompanyName,
    [strAddress1] = @strAddress1,
    [strAddress2] = @strAddress2,
    [strAddress3] = @strAddress3,
    [strAddress4] = @strAddress4,
    [strPostcode] = @strPostcode,
    [strCountry] = @strCountry,
    [strPhoneNumber] = @strPhoneNumber,
    [strTaxRef] = @strTaxRef,
    [strAutoPayRef] = @strAutoPayRef,
    [strAutoPayAcNo] = @strAutoPayAcNo,
    [strAutoPayCustomerNumber] = @strAutoPayCustomerNumber,
    [blnDepartment] = @blnDepartment,
    [blnDivision] = @blnDivision,
    [blnLocation] = @blnLocation,
    [lngViewByDepartment] = @lngViewByDepartment,
    [lngViewByDivision] = @lngViewByDivision,
    [lngViewByLocation] = @lngViewByLocation,
    [lngNICMethod] = @lngNICMethod,
    [lngCalculationType] = @lngCalculationType,
    [blnSERelief] = @blnSERelief,
    [blnForenamesOnPayslip] = @blnForenamesOnPayslip,
    [blnDisplayForenames] = @blnDisplayForenames,
    [blnShowPayMethod] = @blnShowPayMethod,
    [blnPrintZeroNetPay] = @blnPrintZeroNetPay,
    [strEOYPermit] = @strEOYPermit,
    [dblRounding] = @dblRounding,
    [lngStaffNoLength] = @lngStaffNoLength,
    [blnPayPeriodsAccepted] = @blnPayPeriodsAccepted,
    [blnClosed] = @blnClosed,
    [blnLocked] = @blnLocked,
    [blnTaxCodesUplifted] = @blnTaxCodesUplifted,
    [blnPrintSecurityPayslipBoxes] = @blnPrintSecurityPayslipBoxes,
    [blnSortByStaffNumber] = @blnSortByStaffNumber,
    [blnSortByStaffName] = @blnSortByStaffName,
    [blnSortByCurrentTaxPeriod] = @blnSortByCurrentTaxPeriod,
    [blnIncludeLeavers] = @blnIncludeLeavers,
    [blnAlwaysExpandDisplayTree] = @blnAlwaysExpandDisplayTree,
    [lngMigrationToNextTaxYear] = @lngMigrationToNextTaxYear,
    [blnSinglePayslipPerPage] = @blnSinglePayslipPerPage,
    [blnShowBACSHeader] = @blnShowBACSHeader,
    [lngSchemeType] = @lngSchemeType,
    [strECON] = @strECON,
    [strECONSuffix] = @strECONSuffix,
    [lngECONSchemeType] = @lngECONSchemeType,
    [dtmLockedDate] = @dtmLockedDate,
    [strLockedBy] = @strLockedBy,
    [dtmCreationDate] = @dtmCreationDate,
    [dtmModificationDate] = @dtmModificationDate,
    [strBACSDefaultPath] = @strBACSDefaultPath,
    [blnShowHolidayPay] = @blnShowHolidayPay,
    [blnShowEmployersPension] = @blnShowEmployersPension,
    [blnPrintSalutation] = @blnPrintSalutation,
    [blnSuppressTitles] = @blnSuppressTitles,
    [blnShowAddressOnPayrollLabels] = @blnShowAddressOnPayrollLabels,
    [blnPayifNoHours] = @blnPayifNoHours,
    [dblHolidayGPPer] = @dblHolidayGPPer,
    [dblGrossPayLimit] = @dblGrossPayLimit,
    [lngTreeViewDisplayOrder] = @lngTreeViewDisplayOrder,
    [blnShowHolidayCredits] = @blnShowHolidayCredits,
    [strRemittersNarrative] = @strRemittersNarrative,
    [strBeneficiaryNarrative] = @strBeneficiaryNarrative,
    [blnPageThrowSections] = @blnPageThrowSections,
    [blnSupressSupercededP11] = @blnSupressSupercededP11,
    [blnParallelRun] = @blnParallelRun,
    [blnBacsReportIncOpenedEmp] = @blnBacsReportIncOpenedEmp,
    [dtmGoLiveDate] = @dtmGoLiveDate,
    [lngFKTaxDistrict] = @lngFKTaxDistrict,
    [strCompanyGLCode] = @strCompanyGLCode,
    [blnDisableHolCreditWarning] = @blnDisableHolCreditWarning,
    [blnCalcAuditNINetRebate] = @blnCalcAuditNINetRebate,
    [blnSuppressTitleShading] = @blnSuppressTitleShading,
    [blnHolCreditsIncStatPayments] = @blnHolCreditsIncStatPayments,
    [strSenderId] = @strSenderId,
    [strAuthenicationValue] = @strAuthenicationValue,
    [strP14UniqueID] = @strP14UniqueID,
    [blnEOYAccepted] = @blnEOYAccepted,
    [strClientNumber] = @strClientNumber,
    [lngCompanyIndex] = @lngCompanyIndex,
    [lngAverageHoursPeriod] = @lngAverageHoursPeriod,
    [lngFontSize] = @lngFontSize,
    [blnShowEeCostIRRem] = @blnShowEeCostIRRem,
    [blnEmployeePayAdvice] = @blnEmployeePayAdvice,
    [lngFKSection] = @lngFKSection,
    [strEmailAddress] = @strEmailAddress,
    [strAccountOfficeRef] = @strAccountOfficeRef,
    [strAccountOffice] = @strAccountOffice,
    [strEmailPassword] = @strEmailPassword,
    [dtmCessationDate] = @dtmCessationDate,
    [blnFBI2Registered] = @blnFBI2Registered,
    [blnCHAPSAdviceIndicator] = @blnCHAPSAdviceIndicator,
    [strCHAPSPaymentNarrative] = @strCHAPSPaymentNarrative,
    [strEOYCorreleationID] = @strEOYCorreleationID,
    [strEOYStatus] = @strEOYStatus,
    [strEOYP35PartCorreleationID] = @strEOYP35PartCorreleationID,
    [strEOYP35PartStatus] = @strEOYP35PartStatus,
    [strEOYP14PartCorreleationID] = @strEOYP14PartCorreleationID,
    [strEOYP14PartStatus] = @strEOYP14PartStatus,
    [strEOYError] = @strEOYError,
    [strEOYP35PartError] = @strEOYP35PartError,
    [strEOYP14PartError] = @strEOYP14PartError,
    [blnYTDIRRem] = @blnYTDIRRem,
    [strUserDefinedLabel1] = @strUserDefinedLabel1,
    [strUserDefinedLabel2] = @strUserDefinedLabel2,
    [strUserDefinedLabel3] = @strUserDefinedLabel3,
    [strUserDefinedLabel4] = @strUserDefinedLabel4,
    [strUserDefinedLabel5] = @strUserDefinedLabel5,
    [lngFKCompanyExtension] = @lngFKCompanyExtension,
    [blnWindowedOHPZ1] = @blnWindowedOHPZ1,
    [strLogoLocation] = @strLogoLocation,
    [strCoRegNo] = @strCoRegNo,
    [strVATNo] = @strVATNo,
    [strAccountNo] = @strAccountNo,
    [blnPrePrintedStationary] = @blnPrePrintedStationary,
    [blnNonDisclosure] = @blnNonDisclosure,
    [lngNextInvoiceNo] = @lngNextInvoiceNo,
    [strPaymentTerms] = @strPaymentTerms,
    [strInvoiceSchedule] = @strInvoiceSchedule,
    [strInvoiceTemplate] = @strInvoiceTemplate,
    [lngInvoiceLines] = @lngInvoiceLines,
    [strInvCellEmployeeNo] = @strInvCellEmployeeNo,
    [strInvCellEmployeeName] = @strInvCellEmployeeName,
    [strInvCellPosition] = @strInvCellPosition,
    [strInvCellDescription] = @strInvCellDescription,
    [strInvCellRate] = @strInvCellRate,
    [strInvCellHours] = @strInvCellHours,
    [strInvCellValue] = @strInvCellValue,
    [strInvCellReference] = @strInvCellReference,
    [strInvCellCoRegNo] = @strInvCellCoRegNo,
    [strInvCellVATNo] = @strInvCellVATNo,
    [strInvCellInvoiceNo] = @strInvCellInvoiceNo,
    [strInvCellInvoiceDate] = @strInvCellInvoiceDate,
    [strInvCellPONumber] = @strInvCellPONumber,
    [strInvCellAccountNo] = @strInvCellAccountNo,
    [strInvCellPaymentTerms] = @strInvCellPaymentTerms,
    [strInvCellLogo] = @strInvCellLogo,
    [strInvCellTotalNet] = @strInvCellTotalNet,
    [strInvCellTotalVAT] = @strInvCellTotalVAT,
    [strInvCellInvoiceTotal] = @strInvCellInvoiceTotal,
    [lngInvoiceDetailStartRow] = @lngInvoiceDetailStartRow,
    [strInvCellInvoiceHeading] = @strInvCellInvoiceHeading,
    [strInvoiceFolder] = @strInvoiceFolder,
    [strInvCellCustomerAddress] = @strInvCellCustomerAddress,
    [blnSuppressTreeView] = @blnSuppressTreeView,
    [strSubmissionSerialNo] = @strSubmissionSerialNo,
    [lngCompanyBacsNo] = @lngCompanyBacsNo,
    [blnShowERNI] = @blnShowERNI,
    [blnAllowHolAccRelease] = @blnAllowHolAccRelease,
    [strTemplateRef] = @strTemplateRef,
    [lngMAMUTCompanyDatabaseID] = @lngMAMUTCompanyDatabaseID,
    [lngBasicPayAdjustment] = @lngBasicPayAdjustment,
    [blnThreePartP45Stat] = @blnThreePartP45Stat,
    [lngBacsPaymentType] = @lngBacsPaymentType,
    [blnExcludeOnHold] = @blnExcludeOnHold,
    [blnShowErsNIEarnOnCalcAudit] = @blnShowErsNIEarnOnCalcAudit,
    [blnPrintBoxesOnMasterMailer] = @blnPrintBoxesOnMasterMailer,
    [blnBankOfAmericaFormat] = @blnBankOfAmericaFormat,
    [strCMECReference] = @strCMECReference,
    [blnDEOFormat] = @blnDEOFormat,
    [blnEncryptemail] = @blnEncryptemail,
    [blnSuppressAddressOPHZ] = @blnSuppressAddressOPHZ,
    [strAPACSBACSNumber] = @strAPACSBACSNumber,
    [strAutoReportsFolder] = @strAutoReportsFolder,
    [blnEmailPayslipToEmp] = @blnEmailPayslipToEmp,
    [strPayFreqMigrated] = @strPayFreqMigrated,
    [blnSalaried] = @blnSalaried,
    [lngTargetPK] = @lngTargetPK,
    [blnRTIEnabled] = @blnRTIEnabled,
    [blnBACSTELIP] = @blnBACSTELIP,
    [lngFKRTILog] = @lngFKRTILog,
    [blnRTIOnboarded] = @blnRTIOnboarded,
    [blnFinalSubmissionSubmitted] = @blnFinalSubmissionSubmitted,
    [blnIrregularPayment] = @blnIrregularPayment,
    [strNormalHoursWorked] = @strNormalHoursWorked,
    [blnHolidayHours] = @blnHolidayHours,
    [dblHolsAllowance] = @dblHolsAllowance,
    [lngFKLUPaymentMethod] = @lngFKLUPaymentMethod,
    [dblPayRate] = @dblPayRate,
    [dblStdHours] = @dblStdHours,
    [lngFKLUPensionSchemeType] = @lngFKLUPensionSchemeType,
    [lngFKLUNICode] = @lngFKLUNICode,
    [lngFKPensionFund] = @lngFKPensionFund,
    [strFaxNumber] = @strFaxNumber,
    [strWebsite] = @strWebsite,
    [blnHMRCPaymentQuarterly] = @blnHMRCPaymentQuarterly,
    [strWorkTimes] = @strWorkTimes,
    [strQuarterlyRptText] = @strQuarterlyRptText,
    [strQuartRptModified] = @strQuartRptModified,
    [strSignature] = @strSignature,
    [blnPayDirect] = @blnPayDirect,
    [dblTotalDue] = @dblTotalDue,
    [dblEOYTotalSSPRecovery] = @dblEOYTotalSSPRecovery,
    [strFooter] = @strFooter,
    [lngFKContactBureau] = @lngFKContactBureau,
    [blnTotalLinesOnUmbrella] = @blnTotalLinesOnUmbrella,
    [dtmDutyStart] = @dtmDutyStart,
    [dtmDBPasingEnd] = @dtmDBPasingEnd,
    [lngWeeklyPostponement] = @lngWeeklyPostponement,
    [lngTwoWeeklyPostponement] = @lngTwoWeeklyPostponement,
    [lngFourWeeklyPostponement] = @lngFourWeeklyPostponement,
    [lngMonthlyPostponement] = @lngMonthlyPostponement,
    [lngEASNumberOfParts] = @lngEASNumberOfParts,
    [strEASUniquePartID] = @strEASUniquePartID,
    [dtmEPSInactivityDate] = @dtmEPSInactivityDate,
    [lngAnnualTaxMonth] = @lngAnnualTaxMonth,
    [lngHMRCPayment] = @lngHMRCPayment,
    [blnSplitPAYEScheme] = @blnSplitPAYEScheme,
    [blnOnePageCalcAuditReport] = @blnOnePageCalcAuditReport,
    [blnForiegnTaxDeduction] = @blnForiegnTaxDeduction,
    [lngFKAdditionDeductionForiegnTax] = @lngFKAdditionDeductionForiegnTax,
    [blnAllowTalmevikToAssessWorkers] = @blnAllowTalmevikToAssessWorkers,
    [lngFKAEPensionSchemeType] = @lngFKAEPensionSchemeType,
    [dtmThreeYearAnniversary] = @dtmThreeYearAnniversary,
    [blnStagingAssesmentRun] = @blnStagingAssesmentRun,
    [lngEmploymentAllowance] = @lngEmploymentAllowance,
    [strCOTAXUTR] = @strCOTAXUTR,
    [strSAUTR] = @strSAUTR,
    [lngFKBankAccountHMRC] = @lngFKBankAccountHMRC,
    [blnUseBankForHMRCREpayments] = @blnUseBankForHMRCREpayments,
    [blnBankAccountDetailsSentToHMRC] = @blnBankAccountDetailsSentToHMRC,
    [dtmEmpAllowSubmissionDate] = @dtmEmpAllowSubmissionDate,
    [blnMicroEmployerTempRelaxation] = @blnMicroEmployerTempRelaxation,
    [blnPostponeAssessonStaging] = @blnPostponeAssessonStaging,
    [blnPostponeNewEmployees] = @blnPostponeNewEmployees,
    [blnEnableEJPostponement] = @blnEnableEJPostponement,
    [blnPRPalignedToTaxperiod] = @blnPRPalignedToTaxperiod,
    [blnProRataAgreement] = @blnProRataAgreement,
    [dtmDelayAssessmentDate] = @dtmDelayAssessmentDate,
    [lngWeeklyPostponementNewEmp] = @lngWeeklyPostponementNewEmp,
    [lngTwoWeeklyPostponementNewEmp] = @lngTwoWeeklyPostponementNewEmp,
    [lngFourWeeklyPostponementNewEmp] = @lngFourWeeklyPostponementNewEmp,
    [lngMonthlyPostponementNewEmp] = @lngMonthlyPostponementNewEmp,
    [lngPostponeAllNewEmps] = @lngPostponeAllNewEmps,
    [lngWeeklyPostponementEJ] = @lngWeeklyPostponementEJ,
    [lngTwoWeeklyPostponementEJ] = @lngTwoWeeklyPostponementEJ,
    [lngFourWeeklyPostponementEJ] = @lngFourWeeklyPostponementEJ,
    [lngMonthlyPostponementEJ] = @lngMonthlyPostponementEJ,
    [lngPostponeAllEJs] = @lngPostponeAllEJs,
    [blnDefineOwnPostponementOnStaging] = @blnDefineOwnPostponementOnStaging,
    [blnWholeMonthPostponementOnNewEmp] = @blnWholeMonthPostponementOnNewEmp,
    [blnWholeMonthPostponementOnEJ] = @blnWholeMonthPostponementOnEJ,
    [lngEffectiveDateOption] = @lngEffectiveDateOption,
    [lngEmailDeliveryMethodEnum] = @lngEmailDeliveryMethodEnum,
    [strEmailSmtpServer] = @strEmailSmtpServer,
    [lngEmailSmtpPortNo] = @lngEmailSmtpPortNo,
    [strEmailLoginName] = @strEmailLoginName,
    [strEmailLoginPassword] = @strEmailLoginPassword,
    [strEmailSenderName] = @strEmailSenderName,
    [dblBFEmpAllowance] = @dblBFEmpAllowance,
    [lngEASetAndEPSSubmittedPeriod] = @lngEASetAndEPSSubmittedPeriod,
    [blnEmailSmtpSSL] = @blnEmailSmtpSSL,
    [strEmailSenderAddress] = @strEmailSenderAddress,
    [dtmLastDateOfReportedInactivity] = @dtmLastDateOfReportedInactivity,
    [strEmailSubject] = @strEmailSubject,
    [strEmailMessage] = @strEmailMessage,
    [lngWPKCompany] = @lngWPKCompany,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [lngEABroughtForwardPeriod] = @lngEABroughtForwardPeriod,
    [blnAEActionPlanCreated] = @blnAEActionPlanCreated,
    [blnAECostAnalysisProduced] = @blnAECostAnalysisProduced,
    [blnAEEmployerDataVerified] = @blnAEEmployerDataVerified,
    [blnAEDeclarationOfComplianceSubmitted] = @blnAEDeclarationOfComplianceSubmitted,
    [blnTalmevikToSubmitAEComms] = @blnTalmevikToSubmitAEComms,
    [blnTalmevikToProduceAELetters] = @blnTalmevikToProduceAELetters,
    [strCompanyEmailSubject] = @strCompanyEmailSubject,
    [strCompanyEmailMessage] = @strCompanyEmailMessage,
    [blnNestRetrieveCurrentSetupDetails] = @blnNestRetrieveCurrentSetupDetails,
    [lngenmMonthlyPayslipDateSetting] = @lngenmMonthlyPayslipDateSetting,
    [lngDayOfMonth] = @lngDayOfMonth,
    [lngenmWeekInMonth] = @lngenmWeekInMonth,
    [lngenmDayOfWeek] = @lngenmDayOfWeek,
    [strAutoEnrolmentNotes] = @strAutoEnrolmentNotes,
    [dtmNextThreeYearAnniversary] = @dtmNextThreeYearAnniversary,
    [lngFKLUInvoiceFrequency] = @lngFKLUInvoiceFrequency,
    [lngenmInvoiceMethod] = @lngenmInvoiceMethod,
    [lngInvoiceDueDays] = @lngInvoiceDueDays,
    [lngenmAutoChaseLevel] = @lngenmAutoChaseLevel,
    [blnVATApplicable] = @blnVATApplicable,
    [blnEnableInvoicing] = @blnEnableInvoicing,
    [strInvoicePrefix] = @strInvoicePrefix,
    [strInvoiceSuffix] = @strInvoiceSuffix,
    [lngInvoiceNumberSeed] = @lngInvoiceNumberSeed,
    [lngenmPayPeriodPRPType] = @lngenmPayPeriodPRPType,
    [strAutoEnrolmentLetter] = @strAutoEnrolmentLetter,
    [strAutoEnrolmentInsert] = @strAutoEnrolmentInsert,
    [strNonEnrolmentLetter] = @strNonEnrolmentLetter,
    [strPostponementLetter] = @strPostponementLetter,
    [dtmLastSyncedWithPensionProvider] = @dtmLastSyncedWithPensionProvider,
    [dtmReEnrolmentDate] = @dtmReEnrolmentDate,
    [strCompaniesHouseNumber] = @strCompaniesHouseNumber,
    [strPensionsRegulatorLetterCode] = @strPensionsRegulatorLetterCode,
    [blnCompanyAutoEnrolmentSettingsSelected] = @blnCompanyAutoEnrolmentSettingsSelected,
    [blnQualifyingEarningsConfigured] = @blnQualifyingEarningsConfigured,
    [lngenmNetToGrossPensionOperation] = @lngenmNetToGrossPensionOperation,
    [strAccountingReference] = @strAccountingReference,
    [lngenmBillingModel] = @lngenmBillingModel,
    [lngWFKPortalRegistration] = @lngWFKPortalRegistration,
    [lngenmApprenticeLevyClaimStatus] = @lngenmApprenticeLevyClaimStatus,
    [dblApprenticeLevyAllowance] = @dblApprenticeLevyAllowance,
    [dblBFApprenticeLevyPaid] = @dblBFApprenticeLevyPaid,
    [lngApprenticeLevyBFPeriod] = @lngApprenticeLevyBFPeriod,
    [blnAERedeclarationOfComplianceSubmitted] = @blnAERedeclarationOfComplianceSubmitted,
    [dblInvoiceDiscountAmount] = @dblInvoiceDiscountAmount,
    [blnBasicPlusHolidayInUmbrellaEarnings] = @blnBasicPlusHolidayInUmbrellaEarnings,
    [dblApprenticeLevyOverride] = @dblApprenticeLevyOverride,
    [dblApprenticeLevyAllowanceOverride] = @dblApprenticeLevyAllowanceOverride,
    [lngenmInvoiceDateOption] = @lngenmInvoiceDateOption,
    [strBACSReference] = @strBACSReference,
    [lngenmPortalSynchronisation] = @lngenmPortalSynchronisation,
    [lngFKCompanyPreviousYear] = @lngFKCompanyPreviousYear,
    [lngenmEmployeePortalAccess] = @lngenmEmployeePortalAccess,
    [lngenmEmployeePayslipReleaseTiming] = @lngenmEmployeePayslipReleaseTiming,
    [lngenmEmployeeP60ReleaseTiming] = @lngenmEmployeeP60ReleaseTiming,
    [lngenmEmployeeP45ReleaseTiming] = @lngenmEmployeeP45ReleaseTiming,
    [lngenmPayslipType] = @lngenmPayslipType,
    [lngenmCompanyPortalAccess] = @lngenmCompanyPortalAccess,
    [lngenmAllowCompanyToSetRemittancePaid] = @lngenmAllowCompanyToSetRemittancePaid,
    [blnUsePayrollGroupsForReportDistribution] = @blnUsePayrollGroupsForReportDistribution,
    [strID] = @strID,
    [lngenmTriAnnualReEnrolmentType] = @lngenmTriAnnualReEnrolmentType
WHERE [lngPKCompany] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateCompanyAutomatedReport]
    @lngFKCompany int,
    @lngReportNumber int,
    @lngEnumAction int,
    @blnCheckingReport bit,
    @blnFinalReport bit,
    @lngFKLUPayFrequency int,
    @lngenmRecipient int,
    @lngFKCompanyAutomatedReportPreviousYear int,
    @lngFKPayrollGroup int,
    @lngenmGroupLevel1 int,
    @lngenmGroupLevel2 int,
    @lngenmGroupLevel3 int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @blnRestrictToEmployeesWithinPayrollGroup bit,
    @lngPKGeneric int
AS
UPDATE [tblCompanyAutomatedReport] SET
    [lngFKCompany] = @lngFKCompany,
    [lngReportNumber] = @lngReportNumber,
    [lngEnumAction] = @lngEnumAction,
    [blnCheckingReport] = @blnCheckingReport,
    [blnFinalReport] = @blnFinalReport,
    [lngFKLUPayFrequency] = @lngFKLUPayFrequency,
    [lngenmRecipient] = @lngenmRecipient,
    [lngFKCompanyAutomatedReportPreviousYear] = @lngFKCompanyAutomatedReportPreviousYear,
    [lngFKPayrollGroup] = @lngFKPayrollGroup,
    [lngenmGroupLevel1] = @lngenmGroupLevel1,
    [lngenmGroupLevel2] = @lngenmGroupLevel2,
    [lngenmGroupLevel3] = @lngenmGroupLevel3,
    [lngFKDivision] = @lngFKDivision,
    [lngFKDepartment] = @lngFKDepartment,
    [lngFKLocation] = @lngFKLocation,
    [blnRestrictToEmployeesWithinPayrollGroup] = @blnRestrictToEmployeesWithinPayrollGroup
WHERE [lngPKCompanyAutomatedReport] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateCompanyExtension]
    @lngFKCompany int,
    @lngAutoRepPayFreq int,
    @lngAutoRepPayPeriod int,
    @blnPayslip bit,
    @blnCalculationAudit bit,
    @blnEeDetailedAEOs bit,
    @blnEeDecBalances bit,
    @blnEeP11NIC bit,
    @blnEeP11Tax bit,
    @blnEeP11Combo bit,
    @blnEeAbsenceByDate bit,
    @blnEeAbsenceByType bit,
    @blnStatutoryYTD bit,
    @blnTaxYTD bit,
    @blnNIYTD bit,
    @blnStudentLoanYTD bit,
    @blnIRRemittance bit,
    @blnIRRemittanceYTD bit,
    @blnAddDedAnalysis bit,
    @blnAddDedAnalysisYTD bit,
    @blnPayrollSummary bit,
    @blnPayrollSummaryYTD bit,
    @blnCompDivDepLocTotals bit,
    @blnCompDivDepLocTotalsYTD bit,
    @blnPensionSummary bit,
    @blnPensionSummaryYTD bit,
    @blnPensionDetails bit,
    @blnPensionDetailsYTD bit,
    @blnPaymentSummary bit,
    @blnAbsenceByPayPeriod bit,
    @blnAbsenceByPayPeriodYTD bit,
    @blnCoinAnalysis bit,
    @blnCashReceiptList bit,
    @blnAverageHours bit,
    @blnHolidayCredits bit,
    @blnDetailedHolidayCredits bit,
    @blnBACSAuthorisation bit,
    @blnDepartmentalCosting bit,
    @blnDepartmentalCostingTotals bit,
    @blnEeCostReport bit,
    @blnPensionYTDSummary bit,
    @blnReconcilliationReport bit,
    @blnPayslipSummary bit,
    @blnEeAddressList bit,
    @dblContractorUTR float,
    @lngNextCISDue int,
    @lngCostings int,
    @blnShowRetainedHolidayPay bit,
    @blnBACSListDates bit,
    @blnEmployeeList bit,
    @blnChequeList bit,
    @blnBACSList bit,
    @blnEmployeeDetailList bit,
    @blnAEOSummary bit,
    @blnAutopayList bit,
    @lngFKCompanyExtensionPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblCompanyExtension] SET
    [lngFKCompany] = @lngFKCompany,
    [lngAutoRepPayFreq] = @lngAutoRepPayFreq,
    [lngAutoRepPayPeriod] = @lngAutoRepPayPeriod,
    [blnPayslip] = @blnPayslip,
    [blnCalculationAudit] = @blnCalculationAudit,
    [blnEeDetailedAEOs] = @blnEeDetailedAEOs,
    [blnEeDecBalances] = @blnEeDecBalances,
    [blnEeP11NIC] = @blnEeP11NIC,
    [blnEeP11Tax] = @blnEeP11Tax,
    [blnEeP11Combo] = @blnEeP11Combo,
    [blnEeAbsenceByDate] = @blnEeAbsenceByDate,
    [blnEeAbsenceByType] = @blnEeAbsenceByType,
    [blnStatutoryYTD] = @blnStatutoryYTD,
    [blnTaxYTD] = @blnTaxYTD,
    [blnNIYTD] = @blnNIYTD,
    [blnStudentLoanYTD] = @blnStudentLoanYTD,
    [blnIRRemittance] = @blnIRRemittance,
    [blnIRRemittanceYTD] = @blnIRRemittanceYTD,
    [blnAddDedAnalysis] = @blnAddDedAnalysis,
    [blnAddDedAnalysisYTD] = @blnAddDedAnalysisYTD,
    [blnPayrollSummary] = @blnPayrollSummary,
    [blnPayrollSummaryYTD] = @blnPayrollSummaryYTD,
    [blnCompDivDepLocTotals] = @blnCompDivDepLocTotals,
    [blnCompDivDepLocTotalsYTD] = @blnCompDivDepLocTotalsYTD,
    [blnPensionSummary] = @blnPensionSummary,
    [blnPensionSummaryYTD] = @blnPensionSummaryYTD,
    [blnPensionDetails] = @blnPensionDetails,
    [blnPensionDetailsYTD] = @blnPensionDetailsYTD,
    [blnPaymentSummary] = @blnPaymentSummary,
    [blnAbsenceByPayPeriod] = @blnAbsenceByPayPeriod,
    [blnAbsenceByPayPeriodYTD] = @blnAbsenceByPayPeriodYTD,
    [blnCoinAnalysis] = @blnCoinAnalysis,
    [blnCashReceiptList] = @blnCashReceiptList,
    [blnAverageHours] = @blnAverageHours,
    [blnHolidayCredits] = @blnHolidayCredits,
    [blnDetailedHolidayCredits] = @blnDetailedHolidayCredits,
    [blnBACSAuthorisation] = @blnBACSAuthorisation,
    [blnDepartmentalCosting] = @blnDepartmentalCosting,
    [blnDepartmentalCostingTotals] = @blnDepartmentalCostingTotals,
    [blnEeCostReport] = @blnEeCostReport,
    [blnPensionYTDSummary] = @blnPensionYTDSummary,
    [blnReconcilliationReport] = @blnReconcilliationReport,
    [blnPayslipSummary] = @blnPayslipSummary,
    [blnEeAddressList] = @blnEeAddressList,
    [dblContractorUTR] = @dblContractorUTR,
    [lngNextCISDue] = @lngNextCISDue,
    [lngCostings] = @lngCostings,
    [blnShowRetainedHolidayPay] = @blnShowRetainedHolidayPay,
    [blnBACSListDates] = @blnBACSListDates,
    [blnEmployeeList] = @blnEmployeeList,
    [blnChequeList] = @blnChequeList,
    [blnBACSList] = @blnBACSList,
    [blnEmployeeDetailList] = @blnEmployeeDetailList,
    [blnAEOSummary] = @blnAEOSummary,
    [blnAutopayList] = @blnAutopayList,
    [lngFKCompanyExtensionPreviousYear] = @lngFKCompanyExtensionPreviousYear
WHERE [lngPKCompanyExtension] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateCompanyFourWeek]
    @lngFKCompany int,
    @lngWeekNumber int,
    @dtmWeekStartDate datetime,
    @dtmWeekEndDate datetime,
    @dtmPayDate datetime,
    @lngFKCompanyFourWeekPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblCompanyFourWeek] SET
    [lngFKCompany] = @lngFKCompany,
    [lngWeekNumber] = @lngWeekNumber,
    [dtmWeekStartDate] = @dtmWeekStartDate,
    [dtmWeekEndDate] = @dtmWeekEndDate,
    [dtmPayDate] = @dtmPayDate,
    [lngFKCompanyFourWeekPreviousYear] = @lngFKCompanyFourWeekPreviousYear
WHERE [lngPKCompanyFourWeek] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateCompanyMonth]
    @lngFKCompany int,
    @lngMonthNumber int,
    @dtmMonthStartDate datetime,
    @dtmMonthEndDate datetime,
    @dtmPayDate datetime,
    @blnSSPRecoveryDue bit,
    @lngFKCompanyMonthPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblCompanyMonth] SET
    [lngFKCompany] = @lngFKCompany,
    [lngMonthNumber] = @lngMonthNumber,
    [dtmMonthStartDate] = @dtmMonthStartDate,
    [dtmMonthEndDate] = @dtmMonthEndDate,
    [dtmPayDate] = @dtmPayDate,
    [blnSSPRecoveryDue] = @blnSSPRecoveryDue,
    [lngFKCompanyMonthPreviousYear] = @lngFKCompanyMonthPreviousYear
WHERE [lngPKCompanyMonth] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateCompanyStandardGL]
    @lngFKCompany int,
    @lngFKBS_TaxPaid int,
    @lngFKBS_NetEmployeeNI int,
    @lngFKBS_NetEmployerNI int,
    @lngFKBS_EmployeePension int,
    @lngFKBS_EmployerPension int,
    @lngFKBS_StudentLoan int,
    @lngFKBS_NetPay int,
    @lngFKBS_SSPRecovery int,
    @lngFKBS_SMPRecovery int,
    @lngFKBS_SMPCompensation int,
    @lngFKBS_SAPRecovery int,
    @lngFKBS_SAPCompensation int,
    @lngFKBS_SPPRecovery int,
    @lngFKBS_SPPCompensation int,
    @lngFKBS_ASPRecovery int,
    @lngFKBS_ASPCompensation int,
    @lngFKBS_AEODeductions int,
    @lngFKBS_LoanDeductions int,
    @lngFKPL_BasicPay int,
    @lngFKPL_TotalGrossPay int,
    @lngFKPL_EmployerPension int,
    @lngFKPL_NetEmployerNI int,
    @lngFKPL_AEOAdminCharges int,
    @lngFKPL_SSPPaid int,
    @lngFKPL_SMPPaid int,
    @lngFKPL_SAPPaid int,
    @lngFKPL_SPPPaid int,
    @lngFKPL_ASPPaid int,
    @lngFKPL_SSPRecovery int,
    @lngFKPL_SMPRecovery int,
    @lngFKPL_SMPCompensation int,
    @lngFKPL_SAPRecovery int,
    @lngFKPL_SAPCompensation int,
    @lngFKPL_SPPRecovery int,
    @lngFKPL_SPPCompensation int,
    @lngFKPL_ASPRecovery int,
    @lngFKPL_ASPCompensation int,
    @lngFKPLSalarayExchange int,
    @lngFKBS_ShPPRecovery int,
    @lngFKBS_ShPPCompensation int,
    @lngFKPL_ShPPRecovery int,
    @lngFKPL_ShPPCompensation int,
    @lngFKPL_ShPPPaid int,
    @lngFKCompanyStandardGLPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblCompanyStandardGL] SET
    [lngFKCompany] = @lngFKCompany,
    [lngFKBS_TaxPaid] = @lngFKBS_TaxPaid,
    [lngFKBS_NetEmployeeNI] = @lngFKBS_NetEmployeeNI,
    [lngFKBS_NetEmployerNI] = @lngFKBS_NetEmployerNI,
    [lngFKBS_EmployeePension] = @lngFKBS_EmployeePension,
    [lngFKBS_EmployerPension] = @lngFKBS_EmployerPension,
    [lngFKBS_StudentLoan] = @lngFKBS_StudentLoan,
    [lngFKBS_NetPay] = @lngFKBS_NetPay,
    [lngFKBS_SSPRecovery] = @lngFKBS_SSPRecovery,
    [lngFKBS_SMPRecovery] = @lngFKBS_SMPRecovery,
    [lngFKBS_SMPCompensation] = @lngFKBS_SMPCompensation,
    [lngFKBS_SAPRecovery] = @lngFKBS_SAPRecovery,
    [lngFKBS_SAPCompensation] = @lngFKBS_SAPCompensation,
    [lngFKBS_SPPRecovery] = @lngFKBS_SPPRecovery,
    [lngFKBS_SPPCompensation] = @lngFKBS_SPPCompensation,
    [lngFKBS_ASPRecovery] = @lngFKBS_ASPRecovery,
    [lngFKBS_ASPCompensation] = @lngFKBS_ASPCompensation,
    [lngFKBS_AEODeductions] = @lngFKBS_AEODeductions,
    [lngFKBS_LoanDeductions] = @lngFKBS_LoanDeductions,
    [lngFKPL_BasicPay] = @lngFKPL_BasicPay,
    [lngFKPL_TotalGrossPay] = @lngFKPL_TotalGrossPay,
    [lngFKPL_EmployerPension] = @lngFKPL_EmployerPension,
    [lngFKPL_NetEmployerNI] = @lngFKPL_NetEmployerNI,
    [lngFKPL_AEOAdminCharges] = @lngFKPL_AEOAdminCharges,
    [lngFKPL_SSPPaid] = @lngFKPL_SSPPaid,
    [lngFKPL_SMPPaid] = @lngFKPL_SMPPaid,
    [lngFKPL_SAPPaid] = @lngFKPL_SAPPaid,
    [lngFKPL_SPPPaid] = @lngFKPL_SPPPaid,
    [lngFKPL_ASPPaid] = @lngFKPL_ASPPaid,
    [lngFKPL_SSPRecovery] = @lngFKPL_SSPRecovery,
    [lngFKPL_SMPRecovery] = @lngFKPL_SMPRecovery,
    [lngFKPL_SMPCompensation] = @lngFKPL_SMPCompensation,
    [lngFKPL_SAPRecovery] = @lngFKPL_SAPRecovery,
    [lngFKPL_SAPCompensation] = @lngFKPL_SAPCompensation,
    [lngFKPL_SPPRecovery] = @lngFKPL_SPPRecovery,
    [lngFKPL_SPPCompensation] = @lngFKPL_SPPCompensation,
    [lngFKPL_ASPRecovery] = @lngFKPL_ASPRecovery,
    [lngFKPL_ASPCompensation] = @lngFKPL_ASPCompensation,
    [lngFKPLSalarayExchange] = @lngFKPLSalarayExchange,
    [lngFKBS_ShPPRecovery] = @lngFKBS_ShPPRecovery,
    [lngFKBS_ShPPCompensation] = @lngFKBS_ShPPCompensation,
    [lngFKPL_ShPPRecovery] = @lngFKPL_ShPPRecovery,
    [lngFKPL_ShPPCompensation] = @lngFKPL_ShPPCompensation,
    [lngFKPL_ShPPPaid] = @lngFKPL_ShPPPaid,
    [lngFKCompanyStandardGLPreviousYear] = @lngFKCompanyStandardGLPreviousYear
WHERE [lngPKCompanyStandardGL] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateCompanyWeek]
    @lngFKCompany int,
    @lngWeekNumber int,
    @dtmWeekStartDate datetime,
    @dtmWeekEndDate datetime,
    @dtmPayDate datetime,
    @lngFKCompanyWeekPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblCompanyWeek] SET
    [lngFKCompany] = @lngFKCompany,
    [lngWeekNumber] = @lngWeekNumber,
    [dtmWeekStartDate] = @dtmWeekStartDate,
    [dtmWeekEndDate] = @dtmWeekEndDate,
    [dtmPayDate] = @dtmPayDate,
    [lngFKCompanyWeekPreviousYear] = @lngFKCompanyWeekPreviousYear
WHERE [lngPKCompanyWeek] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateCompanytwoWeek]
    @lngFKCompany int,
    @lngWeekNumber int,
    @dtmWeekStartDate datetime,
    @dtmWeekEndDate datetime,
    @dtmPayDate datetime,
    @lngFKCompanyTwoWeekPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblCompanyTwoWeek] SET
    [lngFKCompany] = @lngFKCompany,
    [lngWeekNumber] = @lngWeekNumber,
    [dtmWeekStartDate] = @dtmWeekStartDate,
    [dtmWeekEndDate] = @dtmWeekEndDate,
    [dtmPayDate] = @dtmPayDate,
    [lngFKCompanyTwoWeekPreviousYear] = @lngFKCompanyTwoWeekPreviousYear
WHERE [lngPKCompanyTwoWeek] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateConfiguration]
    @lngFKVariant int,
    @dtmDateLastArchived datetime,
    @lngMigrationMode int,
    @strVersion varchar(10),
    @lngReportTimeDelay int,
    @dtmDemoEndDate datetime,
    @blnDeveloper bit,
    @blnSuppressOrderMessage bit,
    @blnSuppressEOYMessage bit,
    @blnRenretroCouncil bit,
    @blnClientCodeSet bit,
    @lngSelectNumberofCompanies int,
    @lngCompanyIndex int,
    @blnUseSystemDate bit,
    @blnReportInitialise bit,
    @blnSearchAllCompaniesForEmployee bit,
    @blnEmploymentAgencyBilling bit,
    @blnUmbrellaCompany bit,
    @dblP6HighWaterMark float,
    @dblP9HighWaterMark float,
    @dblSl1HighWaterMark float,
    @dblSl2HighWaterMark float,
    @dblRemHighWaterMark float,
    @dblNotHighWaterMark float,
    @dtmVersionReminder datetime,
    @strLatestDownloadedVersion varchar(100),
    @strPdfPayslipFilePath varchar(100),
    @blnWinDefPrinter bit,
    @strMAMUTServerName varchar(50),
    @strMAMUTInstanceName varchar(50),
    @lngMAMUTSystemDatabaseID int,
    @strMAMUTIniLocation varchar(200),
    @strUserName varchar(50),
    @strPassword varchar(50),
    @strDomain varchar(50),
    @strIPAddress varchar(16),
    @blnThreePartP45Stat bit,
    @blnSQLBackupUsed bit,
    @blnShowCompanyRef bit,
    @blnNoParallelRun bit,
    @blnCompRefInCompCbo bit,
    @blnLeaveClosed bit,
    @strCMECExportPath varchar(100),
    @blnDisableLoginCount bit,
    @blnFBINoDelay bit,
    @strPayslipEmailSubject varchar(100),
    @blnPasswordEmployeePayslips bit,
    @blnRTIEnabled bit,
    @blnRTICompression bit,
    @strEP60FolderPath varchar(250),
    @blnAutoAllocateFunding bit,
    @blnAutoAdjustForStatutoryFunding bit,
    @dtmRTIQuerySubmissionsDate datetime,
    @blnDoNotAdjustEffectiveDates bit,
    @strSageJournalPath varchar(250),
    @blnPayrollLiteDemo bit,
    @blnHourlyNetCalculations bit,
    @strServer varchar(50),
    @lngPortNumber int,
    @blnSubmissionInProgress bit,
    @lngFKUserOfSubmitter int,
    @strEPayslipFolderPath varchar(250),
    @strEP45FolderPath varchar(250),
    @strP32FolderPath varchar(250),
    @strEP60EmailSubject varchar(100),
    @strEP45EmailSubject varchar(100),
    @strP32EmailSubject varchar(100),
    @lngCustomerTypeEnum int,
    @blnPasswordP32Reports bit,
    @strMigrationPath varchar(200),
    @blnTaxBillInProgress bit,
    @lngEnumFeatureSet int,
    @blnIncludeEOYDeclarations bit,
    @blnUseBureauEmailMessage bit,
    @lngSSRSStartWM int,
    @lngSSRSEndWM int,
    @lngenmUIStyle int,
    @strEPayslipPDFFilenameFormat varchar(255),
    @strEP45PDFFilenameFormat varchar(255),
    @strEP32PDFFilenameFormat varchar(255),
    @strEP60PDFFilenameFormat varchar(255),
    @strOtherReportsPDFFilenameFormat varchar(255),
    @lngenmInvoiceMigrationStatus int,
    @dtmInvoiceMigrationDate datetime,
    @lngenmPortalActivationStatus int,
    @lngFKConfigurationPreviousYear int,
    @lngenmPasswordPolicy int,
    @lngMinimumPasswordLength int,
    @lngenmPasswordChangeFrequency int,
    @lngenmAutomatedReportsExportFolderStructure int,
    @strAutomatedReportsPDFFilePath varchar(250),
    @lngenmLockControls int,
    @lngPKGeneric int
AS
UPDATE [tblConfiguration] SET
    [lngFKVariant] = @lngFKVariant,
    [dtmDateLastArchived] = @dtmDateLastArchived,
    [lngMigrationMode] = @lngMigrationMode,
    [strVersion] = @strVersion,
    [lngReportTimeDelay] = @lngReportTimeDelay,
    [dtmDemoEndDate] = @dtmDemoEndDate,
    [blnDeveloper] = @blnDeveloper,
    [blnSuppressOrderMessage] = @blnSuppressOrderMessage,
    [blnSuppressEOYMessage] = @blnSuppressEOYMessage,
    [blnRenretroCouncil] = @blnRenretroCouncil,
    [blnClientCodeSet] = @blnClientCodeSet,
    [lngSelectNumberofCompanies] = @lngSelectNumberofCompanies,
    [lngCompanyIndex] = @lngCompanyIndex,
    [blnUseSystemDate] = @blnUseSystemDate,
    [blnReportInitialise] = @blnReportInitialise,
    [blnSearchAllCompaniesForEmployee] = @blnSearchAllCompaniesForEmployee,
    [blnEmploymentAgencyBilling] = @blnEmploymentAgencyBilling,
    [blnUmbrellaCompany] = @blnUmbrellaCompany,
    [dblP6HighWaterMark] = @dblP6HighWaterMark,
    [dblP9HighWaterMark] = @dblP9HighWaterMark,
    [dblSl1HighWaterMark] = @dblSl1HighWaterMark,
    [dblSl2HighWaterMark] = @dblSl2HighWaterMark,
    [dblRemHighWaterMark] = @dblRemHighWaterMark,
    [dblNotHighWaterMark] = @dblNotHighWaterMark,
    [dtmVersionReminder] = @dtmVersionReminder,
    [strLatestDownloadedVersion] = @strLatestDownloadedVersion,
    [strPdfPayslipFilePath] = @strPdfPayslipFilePath,
    [blnWinDefPrinter] = @blnWinDefPrinter,
    [strMAMUTServerName] = @strMAMUTServerName,
    [strMAMUTInstanceName] = @strMAMUTInstanceName,
    [lngMAMUTSystemDatabaseID] = @lngMAMUTSystemDatabaseID,
    [strMAMUTIniLocation] = @strMAMUTIniLocation,
    [strUserName] = @strUserName,
    [strPassword] = @strPassword,
    [strDomain] = @strDomain,
    [strIPAddress] = @strIPAddress,
    [blnThreePartP45Stat] = @blnThreePartP45Stat,
    [blnSQLBackupUsed] = @blnSQLBackupUsed,
    [blnShowCompanyRef] = @blnShowCompanyRef,
    [blnNoParallelRun] = @blnNoParallelRun,
    [blnCompRefInCompCbo] = @blnCompRefInCompCbo,
    [blnLeaveClosed] = @blnLeaveClosed,
    [strCMECExportPath] = @strCMECExportPath,
    [blnDisableLoginCount] = @blnDisableLoginCount,
    [blnFBINoDelay] = @blnFBINoDelay,
    [strPayslipEmailSubject] = @strPayslipEmailSubject,
    [blnPasswordEmployeePayslips] = @blnPasswordEmployeePayslips,
    [blnRTIEnabled] = @blnRTIEnabled,
    [blnRTICompression] = @blnRTICompression,
    [strEP60FolderPath] = @strEP60FolderPath,
    [blnAutoAllocateFunding] = @blnAutoAllocateFunding,
    [blnAutoAdjustForStatutoryFunding] = @blnAutoAdjustForStatutoryFunding,
    [dtmRTIQuerySubmissionsDate] = @dtmRTIQuerySubmissionsDate,
    [blnDoNotAdjustEffectiveDates] = @blnDoNotAdjustEffectiveDates,
    [strSageJournalPath] = @strSageJournalPath,
    [blnPayrollLiteDemo] = @blnPayrollLiteDemo,
    [blnHourlyNetCalculations] = @blnHourlyNetCalculations,
    [strServer] = @strServer,
    [lngPortNumber] = @lngPortNumber,
    [blnSubmissionInProgress] = @blnSubmissionInProgress,
    [lngFKUserOfSubmitter] = @lngFKUserOfSubmitter,
    [strEPayslipFolderPath] = @strEPayslipFolderPath,
    [strEP45FolderPath] = @strEP45FolderPath,
    [strP32FolderPath] = @strP32FolderPath,
    [strEP60EmailSubject] = @strEP60EmailSubject,
    [strEP45EmailSubject] = @strEP45EmailSubject,
    [strP32EmailSubject] = @strP32EmailSubject,
    [lngCustomerTypeEnum] = @lngCustomerTypeEnum,
    [blnPasswordP32Reports] = @blnPasswordP32Reports,
    [strMigrationPath] = @strMigrationPath,
    [blnTaxBillInProgress] = @blnTaxBillInProgress,
    [lngEnumFeatureSet] = @lngEnumFeatureSet,
    [blnIncludeEOYDeclarations] = @blnIncludeEOYDeclarations,
    [blnUseBureauEmailMessage] = @blnUseBureauEmailMessage,
    [lngSSRSStartWM] = @lngSSRSStartWM,
    [lngSSRSEndWM] = @lngSSRSEndWM,
    [lngenmUIStyle] = @lngenmUIStyle,
    [strEPayslipPDFFilenameFormat] = @strEPayslipPDFFilenameFormat,
    [strEP45PDFFilenameFormat] = @strEP45PDFFilenameFormat,
    [strEP32PDFFilenameFormat] = @strEP32PDFFilenameFormat,
    [strEP60PDFFilenameFormat] = @strEP60PDFFilenameFormat,
    [strOtherReportsPDFFilenameFormat] = @strOtherReportsPDFFilenameFormat,
    [lngenmInvoiceMigrationStatus] = @lngenmInvoiceMigrationStatus,
    [dtmInvoiceMigrationDate] = @dtmInvoiceMigrationDate,
    [lngenmPortalActivationStatus] = @lngenmPortalActivationStatus,
    [lngFKConfigurationPreviousYear] = @lngFKConfigurationPreviousYear,
    [lngenmPasswordPolicy] = @lngenmPasswordPolicy,
    [lngMinimumPasswordLength] = @lngMinimumPasswordLength,
    [lngenmPasswordChangeFrequency] = @lngenmPasswordChangeFrequency,
    [lngenmAutomatedReportsExportFolderStructure] = @lngenmAutomatedReportsExportFolderStructure,
    [strAutomatedReportsPDFFilePath] = @strAutomatedReportsPDFFilePath,
    [lngenmLockControls] = @lngenmLockControls
WHERE [lngPKConfiguration] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateContact]
    @lngFKLUTitle int,
    @strSurname varchar(50),
    @strForename varchar(50),
    @strEmail varchar(50),
    @strEmailType varchar(4),
    @blnEmailPreferred bit,
    @strTelephoneNumber varchar(20),
    @blnTelephoneMobile bit,
    @strTelephoneType varchar(4),
    @blnTelephonePreferred bit,
    @strTelephoneExtension varchar(10),
    @strFaxNumber varchar(20),
    @blnFaxMobile bit,
    @strFaxType varchar(4),
    @blnFaxPreferred bit,
    @strFaxExtension varchar(10),
    @blnBureau bit,
    @strCompanyName varchar(50),
    @strBacsNo varchar(6),
    @strAddress1 varchar(50),
    @strAddress2 varchar(50),
    @strAddress3 varchar(50),
    @strAddress4 varchar(50),
    @strPostcode varchar(9),
    @strCountry varchar(50),
    @strLogoLocation varchar(255),
    @strWebsite varchar(255),
    @strWorkTimes varchar(50),
    @strSignature varchar(1073741823),
    @strFooter varchar(250),
    @strEmailSubject varchar(1073741823),
    @strEmailMessage varchar(1073741823),
    @strCompanyEmailSubject varchar(1073741823),
    @strCompanyEmailMessage varchar(1073741823),
    @strInvoicePrefix varchar(50),
    @strInvoiceSuffix varchar(50),
    @lngInvoiceNumberSeed int,
    @strCompaniesHouseNumber varchar(100),
    @strVATNo varchar(50),
    @strInvoicePaymentMessage varchar(4000),
    @strInvoiceFooter varchar(2000),
    @lngFKPriceList int,
    @strInvoiceLogoLocation varchar(50),
    @lngFKContactPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblContact] SET
    [lngFKLUTitle] = @lngFKLUTitle,
    [strSurname] = @strSurname,
    [strForename] = @strForename,
    [strEmail] = @strEmail,
    [strEmailType] = @strEmailType,
    [blnEmailPreferred] = @blnEmailPreferred,
    [strTelephoneNumber] = @strTelephoneNumber,
    [blnTelephoneMobile] = @blnTelephoneMobile,
    [strTelephoneType] = @strTelephoneType,
    [blnTelephonePreferred] = @blnTelephonePreferred,
    [strTelephoneExtension] = @strTelephoneExtension,
    [strFaxNumber] = @strFaxNumber,
    [blnFaxMobile] = @blnFaxMobile,
    [strFaxType] = @strFaxType,
    [blnFaxPreferred] = @blnFaxPreferred,
    [strFaxExtension] = @strFaxExtension,
    [blnBureau] = @blnBureau,
    [strCompanyName] = @strCompanyName,
    [strBacsNo] = @strBacsNo,
    [strAddress1] = @strAddress1,
    [strAddress2] = @strAddress2,
    [strAddress3] = @strAddress3,
    [strAddress4] = @strAddress4,
    [strPostcode] = @strPostcode,
    [strCountry] = @strCountry,
    [strLogoLocation] = @strLogoLocation,
    [strWebsite] = @strWebsite,
    [strWorkTimes] = @strWorkTimes,
    [strSignature] = @strSignature,
    [strFooter] = @strFooter,
    [strEmailSubject] = @strEmailSubject,
    [strEmailMessage] = @strEmailMessage,
    [strCompanyEmailSubject] = @strCompanyEmailSubject,
    [strCompanyEmailMessage] = @strCompanyEmailMessage,
    [strInvoicePrefix] = @strInvoicePrefix,
    [strInvoiceSuffix] = @strInvoiceSuffix,
    [lngInvoiceNumberSeed] = @lngInvoiceNumberSeed,
    [strCompaniesHouseNumber] = @strCompaniesHouseNumber,
    [strVATNo] = @strVATNo,
    [strInvoicePaymentMessage] = @strInvoicePaymentMessage,
    [strInvoiceFooter] = @strInvoiceFooter,
    [lngFKPriceList] = @lngFKPriceList,
    [strInvoiceLogoLocation] = @strInvoiceLogoLocation,
    [lngFKContactPreviousYear] = @lngFKContactPreviousYear
WHERE [lngPKContact] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateDefaultCompany]
    @lngFKBankAccount int,
    @lngFKLUPayFrequency int,
    @lngFKLUBACSFileFormat int,
    @lngFKLUCHAPSFileFormat int,
    @lngFKContact int,
    @lngFKPayslipReport int,
    @strTaxDistrict varchar(12),
    @strAccountOffice varchar(50),
    @blnShowBACSHeader bit,
    @lngNICMethod int,
    @blnSERelief bit,
    @lngSchemeType int,
    @blnDisplayForenames bit,
    @lngStaffNoLength int,
    @lngCalculationType int,
    @dblRounding float,
    @blnPayifNoHours bit,
    @blnSinglePayslipPerPage bit,
    @blnForenamesOnPayslip bit,
    @blnShowPayMethod bit,
    @blnPrintZeroNetPay bit,
    @blnPrintSecurityPayslipBoxes bit,
    @blnPrintSalutation bit,
    @blnSuppressTitles bit,
    @blnShowHolidayPay bit,
    @blnShowHolidayCredits bit,
    @blnShowEmployersPension bit,
    @blnPageThrowSections bit,
    @blnSupressSupercededP11 bit,
    @blnSuppressTitleShading bit,
    @blnShowEeCostIRRem bit,
    @blnShowAddressOnPayrollLabels bit,
    @blnCalcAuditNINetRebate bit,
    @strGLCode varchar(20),
    @lngGLCodeCompanyLength int,
    @lngGLCodeDivisionLength int,
    @lngGLCodeDepartmentLength int,
    @lngGLCodeLocationLength int,
    @lngGLCodeEventLength int,
    @lngGLCodeCompanyPosition int,
    @lngGLCodeDivisionPosition int,
    @lngGLCodeDepartmentPosition int,
    @lngGLCodeLocationPosition int,
    @lngGLCodeEventPosition int,
    @dtmFirstWeeklyPayslipDate datetime,
    @dtmFirstWeeklyPayPeriodEndDate datetime,
    @dtmFirstTwoWeeklyPayslipDate datetime,
    @dtmFirstTwoWeeklyPayPeriodEndDate datetime,
    @dtmFirstFourWeeklyPayslipDate datetime,
    @dtmFirstFourWeeklyPayPeriodEndDate datetime,
    @dtmFirstMonthlyPayslipDate datetime,
    @dtmFirstMonthlyPayPeriodEndDate datetime,
    @lngFKTaxDistrict int,
    @strCompanyGLCode varchar(20),
    @lngDateOfEachMonth int,
    @lngWeekNumberOfMonth int,
    @lngDayOfWeek int,
    @blnCHAPSAdviceIndicator bit,
    @blnYTDIRRem bit,
    @blnWindowedOHPZ1 bit,
    @blnBACSListDates bit,
    @blnShowERNI bit,
    @lngBasicPayAdjustment int,
    @blnThreePartP45Stat bit,
    @blnExcludeOnHold bit,
    @blnDEOFormat bit,
    @blnEmailPayslipToEmp bit,
    @blnSalaried bit,
    @blnIrregularPayment bit,
    @strNormalHoursWorked varchar(1),
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @lngFKLUPaymentMethod int,
    @dblPayRate float,
    @dblStdHours float,
    @lngFKLUPensionSchemeType int,
    @blnFreeOfTaxPayments bit,
    @blnExpensesorBenefits bit,
    @blnEmpOutOfUK bit,
    @blnEmpPaidtoThirdParty bit,
    @blnServicePayments bit,
    @blnP11DDue bit,
    @lngFKLUNICode int,
    @blnHMRCPaymentQuarterly bit,
    @strQuarterlyRptTextPayDirect varchar(1073741823),
    @strQuarterlyRptTextNotPD varchar(1073741823),
    @blnPayDirect bit,
    @lngWeeklyPostponement int,
    @lngTwoWeeklyPostponement int,
    @lngFourWeeklyPostponement int,
    @lngMonthlyPostponement int,
    @lngAnnualTaxMonth int,
    @lngHMRCPayment int,
    @blnOnePageCalcAuditReport bit,
    @lngFKSection int,
    @lngEffectiveDateOption int,
    @strEmailSubject varchar(1073741823),
    @strEmailMessage varchar(1073741823),
    @strCompanyEmailSubject varchar(1073741823),
    @strCompanyEmailMessage varchar(1073741823),
    @strAutoEnrolmentLetter varchar(1073741823),
    @strAutoEnrolmentInsert varchar(1073741823),
    @strNonEnrolmentLetter varchar(1073741823),
    @strPostponementLetter varchar(1073741823),
    @lngenmMonthlyPayslipDateSetting int,
    @lngFKDefaultCompanyPreviousYear int,
    @lngenmTriAnnualReEnrolmentType int,
    @lngPKGeneric int
AS
UPDATE [tblDefaultCompany] SET
    [lngFKBankAccount] = @lngFKBankAccount,
    [lngFKLUPayFrequency] = @lngFKLUPayFrequency,
    [lngFKLUBACSFileFormat] = @lngFKLUBACSFileFormat,
    [lngFKLUCHAPSFileFormat] = @lngFKLUCHAPSFileFormat,
    [lngFKContact] = @lngFKContact,
    [lngFKPayslipReport] = @lngFKPayslipReport,
    [strTaxDistrict] = @strTaxDistrict,
    [strAccountOffice] = @strAccountOffice,
    [blnShowBACSHeader] = @blnShowBACSHeader,
    [lngNICMethod] = @lngNICMethod,
    [blnSERelief] = @blnSERelief,
    [lngSchemeType] = @lngSchemeType,
    [blnDisplayForenames] = @blnDisplayForenames,
    [lngStaffNoLength] = @lngStaffNoLength,
    [lngCalculationType] = @lngCalculationType,
    [dblRounding] = @dblRounding,
    [blnPayifNoHours] = @blnPayifNoHours,
    [blnSinglePayslipPerPage] = @blnSinglePayslipPerPage,
    [blnForenamesOnPayslip] = @blnForenamesOnPayslip,
    [blnShowPayMethod] = @blnShowPayMethod,
    [blnPrintZeroNetPay] = @blnPrintZeroNetPay,
    [blnPrintSecurityPayslipBoxes] = @blnPrintSecurityPayslipBoxes,
    [blnPrintSalutation] = @blnPrintSalutation,
    [blnSuppressTitles] = @blnSuppressTitles,
    [blnShowHolidayPay] = @blnShowHolidayPay,
    [blnShowHolidayCredits] = @blnShowHolidayCredits,
    [blnShowEmployersPension] = @blnShowEmployersPension,
    [blnPageThrowSections] = @blnPageThrowSections,
    [blnSupressSupercededP11] = @blnSupressSupercededP11,
    [blnSuppressTitleShading] = @blnSuppressTitleShading,
    [blnShowEeCostIRRem] = @blnShowEeCostIRRem,
    [blnShowAddressOnPayrollLabels] = @blnShowAddressOnPayrollLabels,
    [blnCalcAuditNINetRebate] = @blnCalcAuditNINetRebate,
    [strGLCode] = @strGLCode,
    [lngGLCodeCompanyLength] = @lngGLCodeCompanyLength,
    [lngGLCodeDivisionLength] = @lngGLCodeDivisionLength,
    [lngGLCodeDepartmentLength] = @lngGLCodeDepartmentLength,
    [lngGLCodeLocationLength] = @lngGLCodeLocationLength,
    [lngGLCodeEventLength] = @lngGLCodeEventLength,
    [lngGLCodeCompanyPosition] = @lngGLCodeCompanyPosition,
    [lngGLCodeDivisionPosition] = @lngGLCodeDivisionPosition,
    [lngGLCodeDepartmentPosition] = @lngGLCodeDepartmentPosition,
    [lngGLCodeLocationPosition] = @lngGLCodeLocationPosition,
    [lngGLCodeEventPosition] = @lngGLCodeEventPosition,
    [dtmFirstWeeklyPayslipDate] = @dtmFirstWeeklyPayslipDate,
    [dtmFirstWeeklyPayPeriodEndDate] = @dtmFirstWeeklyPayPeriodEndDate,
    [dtmFirstTwoWeeklyPayslipDate] = @dtmFirstTwoWeeklyPayslipDate,
    [dtmFirstTwoWeeklyPayPeriodEndDate] = @dtmFirstTwoWeeklyPayPeriodEndDate,
    [dtmFirstFourWeeklyPayslipDate] = @dtmFirstFourWeeklyPayslipDate,
    [dtmFirstFourWeeklyPayPeriodEndDate] = @dtmFirstFourWeeklyPayPeriodEndDate,
    [dtmFirstMonthlyPayslipDate] = @dtmFirstMonthlyPayslipDate,
    [dtmFirstMonthlyPayPeriodEndDate] = @dtmFirstMonthlyPayPeriodEndDate,
    [lngFKTaxDistrict] = @lngFKTaxDistrict,
    [strCompanyGLCode] = @strCompanyGLCode,
    [lngDateOfEachMonth] = @lngDateOfEachMonth,
    [lngWeekNumberOfMonth] = @lngWeekNumberOfMonth,
    [lngDayOfWeek] = @lngDayOfWeek,
    [blnCHAPSAdviceIndicator] = @blnCHAPSAdviceIndicator,
    [blnYTDIRRem] = @blnYTDIRRem,
    [blnWindowedOHPZ1] = @blnWindowedOHPZ1,
    [blnBACSListDates] = @blnBACSListDates,
    [blnShowERNI] = @blnShowERNI,
    [lngBasicPayAdjustment] = @lngBasicPayAdjustment,
    [blnThreePartP45Stat] = @blnThreePartP45Stat,
    [blnExcludeOnHold] = @blnExcludeOnHold,
    [blnDEOFormat] = @blnDEOFormat,
    [blnEmailPayslipToEmp] = @blnEmailPayslipToEmp,
    [blnSalaried] = @blnSalaried,
    [blnIrregularPayment] = @blnIrregularPayment,
    [strNormalHoursWorked] = @strNormalHoursWorked,
    [blnHolidayHours] = @blnHolidayHours,
    [dblHolsAllowance] = @dblHolsAllowance,
    [lngFKLUPaymentMethod] = @lngFKLUPaymentMethod,
    [dblPayRate] = @dblPayRate,
    [dblStdHours] = @dblStdHours,
    [lngFKLUPensionSchemeType] = @lngFKLUPensionSchemeType,
    [blnFreeOfTaxPayments] = @blnFreeOfTaxPayments,
    [blnExpensesorBenefits] = @blnExpensesorBenefits,
    [blnEmpOutOfUK] = @blnEmpOutOfUK,
    [blnEmpPaidtoThirdParty] = @blnEmpPaidtoThirdParty,
    [blnServicePayments] = @blnServicePayments,
    [blnP11DDue] = @blnP11DDue,
    [lngFKLUNICode] = @lngFKLUNICode,
    [blnHMRCPaymentQuarterly] = @blnHMRCPaymentQuarterly,
    [strQuarterlyRptTextPayDirect] = @strQuarterlyRptTextPayDirect,
    [strQuarterlyRptTextNotPD] = @strQuarterlyRptTextNotPD,
    [blnPayDirect] = @blnPayDirect,
    [lngWeeklyPostponement] = @lngWeeklyPostponement,
    [lngTwoWeeklyPostponement] = @lngTwoWeeklyPostponement,
    [lngFourWeeklyPostponement] = @lngFourWeeklyPostponement,
    [lngMonthlyPostponement] = @lngMonthlyPostponement,
    [lngAnnualTaxMonth] = @lngAnnualTaxMonth,
    [lngHMRCPayment] = @lngHMRCPayment,
    [blnOnePageCalcAuditReport] = @blnOnePageCalcAuditReport,
    [lngFKSection] = @lngFKSection,
    [lngEffectiveDateOption] = @lngEffectiveDateOption,
    [strEmailSubject] = @strEmailSubject,
    [strEmailMessage] = @strEmailMessage,
    [strCompanyEmailSubject] = @strCompanyEmailSubject,
    [strCompanyEmailMessage] = @strCompanyEmailMessage,
    [strAutoEnrolmentLetter] = @strAutoEnrolmentLetter,
    [strAutoEnrolmentInsert] = @strAutoEnrolmentInsert,
    [strNonEnrolmentLetter] = @strNonEnrolmentLetter,
    [strPostponementLetter] = @strPostponementLetter,
    [lngenmMonthlyPayslipDateSetting] = @lngenmMonthlyPayslipDateSetting,
    [lngFKDefaultCompanyPreviousYear] = @lngFKDefaultCompanyPreviousYear,
    [lngenmTriAnnualReEnrolmentType] = @lngenmTriAnnualReEnrolmentType
WHERE [lngPKDefaultCompany] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateDepartment]
    @lngFKCompany int,
    @blnModifiable bit,
    @strDepartmentName varchar(40),
    @strShortCode varchar(10),
    @strDepartmentGLCode varchar(20),
    @lngenmPortalRowStatus int,
    @lngWPKDepartment int,
    @lngFKDepartmentPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(36),
    @lngPKGeneric int
AS
UPDATE [tblDepartment] SET
    [lngFKCompany] = @lngFKCompany,
    [blnModifiable] = @blnModifiable,
    [strDepartmentName] = @strDepartmentName,
    [strShortCode] = @strShortCode,
    [strDepartmentGLCode] = @strDepartmentGLCode,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [lngWPKDepartment] = @lngWPKDepartment,
    [lngFKDepartmentPreviousYear] = @lngFKDepartmentPreviousYear,
    [lngenmPortalStatus] = @lngenmPortalStatus,
    [strID] = @strID
WHERE [lngPKDepartment] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateDivision]
    @lngFKCompany int,
    @blnModifiable bit,
    @strDivisionName varchar(40),
    @strShortCode varchar(10),
    @strDivisionGLCode varchar(20),
    @strLogoLocation varchar(255),
    @lngenmPortalRowStatus int,
    @lngWPKDivision int,
    @lngFKDivisionPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(36),
    @lngPKGeneric int
AS
UPDATE [tblDivision] SET
    [lngFKCompany] = @lngFKCompany,
    [blnModifiable] = @blnModifiable,
    [strDivisionName] = @strDivisionName,
    [strShortCode] = @strShortCode,
    [strDivisionGLCode] = @strDivisionGLCode,
    [strLogoLocation] = @strLogoLocation,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [lngWPKDivision] = @lngWPKDivision,
    [lngFKDivisionPreviousYear] = @lngFKDivisionPreviousYear,
    [lngenmPortalStatus] = @lngenmPortalStatus,
    [strID] = @strID
WHERE [lngPKDivision] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateP38A]
    @lngFKCompany int,
    @strSurname varchar(35),
    @strForenames varchar(35),
    @strAddress1 varchar(35),
    @strAddress2 varchar(35),
    @strAddress3 varchar(35),
    @strAddress4 varchar(35),
    @strPostcode varchar(8),
    @strCountry varchar(35),
    @strNINumber varchar(10),
    @strWorkType varchar(35),
    @dtmStartDate datetime,
    @dtmEndDate datetime,
    @dblTotalPay float,
    @strSection varchar(35),
    @lngFKP38ACorrelationID int,
    @lngFKP38APreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblP38A] SET
    [lngFKCompany] = @lngFKCompany,
    [strSurname] = @strSurname,
    [strForenames] = @strForenames,
    [strAddress1] = @strAddress1,
    [strAddress2] = @strAddress2,
    [strAddress3] = @strAddress3,
    [strAddress4] = @strAddress4,
    [strPostcode] = @strPostcode,
    [strCountry] = @strCountry,
    [strNINumber] = @strNINumber,
    [strWorkType] = @strWorkType,
    [dtmStartDate] = @dtmStartDate,
    [dtmEndDate] = @dtmEndDate,
    [dblTotalPay] = @dblTotalPay,
    [strSection] = @strSection,
    [lngFKP38ACorrelationID] = @lngFKP38ACorrelationID,
    [lngFKP38APreviousYear] = @lngFKP38APreviousYear
WHERE [lngPKP38A] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateEOYTotal]
    @lngFKCompany int,
    @lngMonthNumber int,
    @dblTaxFunding float,
    @dblSAPSMPSPPSSPFunding float,
    @dblTaxCreditFunding float,
    @dblIncentive float,
    @dblCISDeductions float,
    @dblSubContractorPayments float,
    @dblIRPayments float,
    @dblSSPRecovery float,
    @dblSMPRecovery float,
    @dblSMPNIComp float,
    @dblSPPRecovery float,
    @dblSPPNIComp float,
    @dblSAPRecovery float,
    @dblSAPNIComp float,
    @dblCalculatedIRReturns float,
    @blnAlreadySentByBacs bit,
    @strCISMRCorrelationID varchar(32),
    @strCISMRStatus varchar(1),
    @strCISMRError varchar(250),
    @dblOverpaymentWithheld float,
    @dblASPPRecovery float,
    @dblASPPCompensation float,
    @dblOSPPRecovery float,
    @dblOSPPCompensation float,
    @lngFKRTILog int,
    @strRTIError varchar(25),
    @dblNICHoliday float,
    @strNotes varchar(250),
    @strNotes2 varchar(1000),
    @blnP32ReportRun bit,
    @dblEmploymentAllowance float,
    @dblShPPRecovery float,
    @dblShPPCompensation float,
    @dblEmpAllowanceDue float,
    @lngWPKEOYTotal int,
    @lngenmPortalRowStatus int,
    @dblApprenticeLevyPaid float,
    @dblApprenticeLevyAllowanceYTD float,
    @dblApprenticeLevyCreditYTD float,
    @dblApprenticeLevyCredit float,
    @dblApprenticeLevyDue float,
    @lngFKEOYTotalPreviousYear int,
    @strID varchar(36),
    @lngPKGeneric int
AS
UPDATE [tblEOYTotal] SET
    [lngFKCompany] = @lngFKCompany,
    [lngMonthNumber] = @lngMonthNumber,
    [dblTaxFunding] = @dblTaxFunding,
    [dblSAPSMPSPPSSPFunding] = @dblSAPSMPSPPSSPFunding,
    [dblTaxCreditFunding] = @dblTaxCreditFunding,
    [dblIncentive] = @dblIncentive,
    [dblCISDeductions] = @dblCISDeductions,
    [dblSubContractorPayments] = @dblSubContractorPayments,
    [dblIRPayments] = @dblIRPayments,
    [dblSSPRecovery] = @dblSSPRecovery,
    [dblSMPRecovery] = @dblSMPRecovery,
    [dblSMPNIComp] = @dblSMPNIComp,
    [dblSPPRecovery] = @dblSPPRecovery,
    [dblSPPNIComp] = @dblSPPNIComp,
    [dblSAPRecovery] = @dblSAPRecovery,
    [dblSAPNIComp] = @dblSAPNIComp,
    [dblCalculatedIRReturns] = @dblCalculatedIRReturns,
    [blnAlreadySentByBacs] = @blnAlreadySentByBacs,
    [strCISMRCorrelationID] = @strCISMRCorrelationID,
    [strCISMRStatus] = @strCISMRStatus,
    [strCISMRError] = @strCISMRError,
    [dblOverpaymentWithheld] = @dblOverpaymentWithheld,
    [dblASPPRecovery] = @dblASPPRecovery,
    [dblASPPCompensation] = @dblASPPCompensation,
    [dblOSPPRecovery] = @dblOSPPRecovery,
    [dblOSPPCompensation] = @dblOSPPCompensation,
    [lngFKRTILog] = @lngFKRTILog,
    [strRTIError] = @strRTIError,
    [dblNICHoliday] = @dblNICHoliday,
    [strNotes] = @strNotes,
    [strNotes2] = @strNotes2,
    [blnP32ReportRun] = @blnP32ReportRun,
    [dblEmploymentAllowance] = @dblEmploymentAllowance,
    [dblShPPRecovery] = @dblShPPRecovery,
    [dblShPPCompensation] = @dblShPPCompensation,
    [dblEmpAllowanceDue] = @dblEmpAllowanceDue,
    [lngWPKEOYTotal] = @lngWPKEOYTotal,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [dblApprenticeLevyPaid] = @dblApprenticeLevyPaid,
    [dblApprenticeLevyAllowanceYTD] = @dblApprenticeLevyAllowanceYTD,
    [dblApprenticeLevyCreditYTD] = @dblApprenticeLevyCreditYTD,
    [dblApprenticeLevyCredit] = @dblApprenticeLevyCredit,
    [dblApprenticeLevyDue] = @dblApprenticeLevyDue,
    [lngFKEOYTotalPreviousYear] = @lngFKEOYTotalPreviousYear,
    [strID] = @strID
WHERE [lngPKEOYTotal] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateEmployee]
    @lngFKCompany int,
    @lngFKBankAccount int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @lngFKLUTitle int,
    @lngFKLUNICode int,
    @lngFKLUPayrollStatus int,
    @lngFKLUPaymentMethod int,
    @lngFKLUVPDBName int,
    @blnRecLock bit,
    @blnQPayMode bit,
    @strStaffNo varchar(20),
    @strCostCode varchar(25),
    @strSurname varchar(50),
    @strForenames varchar(50),
    @strSalutation varchar(60),
    @lngGender int,
    @strEmailAddress varchar(255),
    @strAddress1 varchar(50),
    @strAddress2 varchar(50),
    @strAddress3 varchar(50),
    @strAddress4 varchar(50),
    @strPostcode varchar(9),
    @strPhoneNumber varchar(20),
    @lngMaritalStatus int,
    @dtmDOB datetime,
    @dtmJoinDate datetime,
    @dtmLeaveDate datetime,
    @blnDirector bit,
    @dtmDirectorDate datetime,
    @blnApplyDirectorNIRules bit,
    @blnClearDirectorBFNI bit,
    @strCurTaxCode varchar(8),
    @blnCumulativeTaxBasis bit,
    @lngCalculationType int,
    @strNINumber varchar(9),
    @blnNIHoliday bit,
    @blnNICodeChanged bit,
    @blnProRataFirstPayment bit,
    @lngProRataCalculationType int,
    @dblProRataDaysWorked float,
    @dblPayRate float,
    @blnSalaried bit,
    @dtmPayDate datetime,
    @dblStdHours float,
    @blnPayOvertime bit,
    @blnStudentLoan bit,
    @lngCurTaxPeriodWM int,
    @lngCurTaxAtWM int,
    @lngLastPayWM int,
    @lngLastTaxWM int,
    @lngLastPayStatus int,
    @blnSSPAllowed bit,
    @dtmSSPStartDate datetime,
    @lngSSPQualifyingDays int,
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @dblHolsTaken float,
    @dblHolidayGPPer float,
    @blnPensWks bit,
    @dblP45GP float,
    @dblP45Tax float,
    @blnPaid bit,
    @blnIR35 bit,
    @strNotes varchar(1073741823),
    @blnLocked bit,
    @dtmLockedDate datetime,
    @strLockedBy varchar(15),
    @dtmCreationDate datetime,
    @dtmModificationDate datetime,
    @lngStartPayWM int,
    @dblSalary float,
    @strIRPRNumber varchar(35),
    @lngNoWeeksSSP int,
    @dtmLastPIWDate datetime,
    @blnHolCreditsChanged bit,
    @blnHolDaysChanged bit,
    @blnRecalcHolCredits bit,
    @dblBFHolidayCreditsAccrued float,
    @dblCFHolidayCreditsAccrued float,
    @dblBFHolidayCreditsTaken float,
    @dblCFHolidayCreditsTaken float,
    @dblBFHolidayCreditsAdjustment float,
    @dblCFHolidayCreditsAdjustment float,
    @dtmStudentLoanStartDate datetime,
    @lngFKLUPayFrequency int,
    @lngCityEmployeeCode int,
    @blnP14P60Printed bit,
    @blnIRRemittancePrinted bit,
    @blnP60Printed bit,
    @strEmailPassword varchar(40),
    @lngPaymentType int,
    @blnFurtherPaymentToBeMade bit,
    @blnP38Sdeclaration bit,
    @dtmP45EnteredDate datetime,
    @strP451CorrelationID varchar(50),
    @strP451Status varchar(1),
    @blnWNUDue bit,
    @strWNUCorrelationID varchar(32),
    @strWNUStatus varchar(1),
    @blnUserDefinedFlag1 bit,
    @blnUserDefinedFlag2 bit,
    @blnUserDefinedFlag3 bit,
    @blnUserDefinedFlag4 bit,
    @blnUserDefinedFlag5 bit,
    @strNewTaxCode varchar(8),
    @blnNewTaxCodeTaxBasis bit,
    @dtmNewTaxCodeEffectiveDate datetime,
    @dtmSLoanStopDate datetime,
    @strP451Error varchar(250),
    @strWNUError varchar(250),
    @strOldStaffNo varchar(20),
    @dblSubContractorUTR float,
    @strTradingName varchar(56),
    @strCompanyRegistrationNumber varchar(8),
    @strSubcontractorVerificationNumber varchar(13),
    @lngTaxTreatment int,
    @strCISCorrelationID varchar(32),
    @strCISStatus varchar(1),
    @strCISError varchar(250),
    @lngBusinessType int,
    @dblPartnershipUTR float,
    @strPartnershipName varchar(56),
    @blnP6Details bit,
    @blnSubcontractor bit,
    @strHRVerificatioNo varchar(13),
    @dtmP453Received datetime,
    @dtmP46Received datetime,
    @blnSpouseBereaved bit,
    @strP46PenCorrId varchar(32),
    @strP46PenStatus varchar(1),
    @strP46PenError varchar(250),
    @blnResetHolidayCredits bit,
    @dtmTUPE datetime,
    @strPhoneNumber2 varchar(20),
    @blnApprentice bit,
    @dtmEffectiveDateOfCurrentTaxCode datetime,
    @blnMigrationDone bit,
    @strOldIRPRNo varchar(35),
    @strPassportNo varchar(35),
    @strForeignCountry varchar(35),
    @blnIrregularPayment bit,
    @strNormalHoursWorked varchar(1),
    @blnFPSSubmitted bit,
    @dtmLongTermSicknessenddate datetime,
    @dtmWorkerPostponeDate datetime,
    @dtmJobholderOptOut datetime,
    @dtmOptInEnrolment datetime,
    @strNVRCorrID varchar(50),
    @strNVRStatus varchar(1),
    @blnCasualWorker bit,
    @lngAECategory int,
    @lngFKLUPensionSchemeType int,
    @blnExludedFromAE bit,
    @blnEmpInQualifyingSchemePriorToStaging bit,
    @dblEYUTaxablePay float,
    @dtmAssessAfterOptIn datetime,
    @blnEJTriggeredDuringQualifyingPension bit,
    @dtmEmpPostponementEndDate datetime,
    @dtmDateEmpLastOptedOut datetime,
    @dtmDateEmpCeasedContribs datetime,
    @blnAlreadyInQualifyingScheme bit,
    @blnActiveAEPension bit,
    @blnImpracticalToReportWork bit,
    @strOptoutRef varchar(20),
    @blnOldPayrollIDUnknown bit,
    @dtmEJPostponementDate datetime,
    @blnQualTransferToAE bit,
    @blnPostponementLetterReceived bit,
    @blnPensionProviderNotifiedLeaver bit,
    @dtmContractualEnrolment datetime,
    @lngNOWPensionRecordType int,
    @lngRetirementAge int,
    @dtmAESchemeJoinDate datetime,
    @dtmAEEmployeeEligibleDate datetime,
    @dblQualifyingEarnings float,
    @dtmCategorisationDate datetime,
    @strVATNumber varchar(12),
    @dtmDateSetToLeft datetime,
    @lngWPKEmployee int,
    @dtmBFAlreadyPayingIntoAEScheme datetime,
    @dtmBFAlreadyPayingIntoQualifyingScheme datetime,
    @dblAlreadyPaidEEPension float,
    @dblAlreadyPaidERPension float,
    @dblAlreadyPaidAVCPension float,
    @lngenmPortalRowStatus int,
    @dtmEnrolWorkersSubmissionSent datetime,
    @lngenmStudentLoanPlanType int,
    @dtmApprenticeshipEndDate datetime,
    @lngenm3YearReenromentStatus int,
    @lngWFKCompany int,
    @strAutoEnrolmentNotes varchar(1073741823),
    @blnNoPostponement bit,
    @lngWFKPortalRegistration int,
    @blnLeaverSubmittedToPensionSync bit,
    @lngFKPensionSyncTransactionWhereLeaverSubmitted int,
    @lngPeriodAEAssessWorkersTurnedOn int,
    @lngOptOutViaAPI int,
    @dblTaxableBenefitsYTD float,
    @dtmDateAEAssessWorkersTurnedOn datetime,
    @lngFKEmployeePreviousYear int,
    @lngFKPayrollGroup int,
    @strID varchar(36),
    @lngPKGeneric int
AS
UPDATE [tblEmployee] SET
    [lngFKCompany] = @lngFKCompany,
    [lngFKBankAccount] = @lngFKBankAccount,
    [lngFKDivision] = @lngFKDivision,
    [lngFKDepartment] = @lngFKDepartment,
    [lngFKLocation] = @lngFKLocation,
    [lngFKLUTitle] = @lngFKLUTitle,
    [lngFKLUNICode] = @lngFKLUNICode,
    [lngFKLUPayrollStatus] = @lngFKLUPayrollStatus,
    [lngFKLUPaymentMethod] = @lngFKLUPaymentMethod,
    [lngFKLUVPDBName] = @lngFKLUVPDBName,
    [blnRecLock] = @blnRecLock,
    [blnQPayMode] = @blnQPayMode,
    [strStaffNo] = @strStaffNo,
    [strCostCode] = @strCostCode,
    [strSurname] = @strSurname,
    [strForenames] = @strForenames,
    [strSalutation] = @strSalutation,
    [lngGender] = @lngGender,
    [strEmailAddress] = @strEmailAddress,
    [strAddress1] = @strAddress1,
    [strAddress2] = @strAddress2,
    [strAddress3] = @strAddress3,
    [strAddress4] = @strAddress4,
    [strPostcode] = @strPostcode,
    [strPhoneNumber] = @strPhoneNumber,
    [lngMaritalStatus] = @lngMaritalStatus,
    [dtmDOB] = @dtmDOB,
    [dtmJoinDate] = @dtmJoinDate,
    [dtmLeaveDate] = @dtmLeaveDate,
    [blnDirector] = @blnDirector,
    [dtmDirectorDate] = @dtmDirectorDate,
    [blnApplyDirectorNIRules] = @blnApplyDirectorNIRules,
    [blnClearDirectorBFNI] = @blnClearDirectorBFNI,
    [strCurTaxCode] = @strCurTaxCode,
    [blnCumulativeTaxBasis] = @blnCumulativeTaxBasis,
    [lngCalculationType] = @lngCalculationType,
    [strNINumber] = @strNINumber,
    [blnNIHoliday] = @blnNIHoliday,
    [blnNICodeChanged] = @blnNICodeChanged,
    [blnProRataFirstPayment] = @blnProRataFirstPayment,
    [lngProRataCalculationType] = @lngProRataCalculationType,
    [dblProRataDaysWorked] = @dblProRataDaysWorked,
    [dblPayRate] = @dblPayRate,
    [blnSalaried] = @blnSalaried,
    [dtmPayDate] = @dtmPayDate,
    [dblStdHours] = @dblStdHours,
    [blnPayOvertime] = @blnPayOvertime,
    [blnStudentLoan] = @blnStudentLoan,
    [lngCurTaxPeriodWM] = @lngCurTaxPeriodWM,
    [lngCurTaxAtWM] = @lngCurTaxAtWM,
    [lngLastPayWM] = @lngLastPayWM,
    [lngLastTaxWM] = @lngLastTaxWM,
    [lngLastPayStatus] = @lngLastPayStatus,
    [blnSSPAllowed] = @blnSSPAllowed,
    [dtmSSPStartDate] = @dtmSSPStartDate,
    [lngSSPQualifyingDays] = @lngSSPQualifyingDays,
    [blnHolidayHours] = @blnHolidayHours,
    [dblHolsAllowance] = @dblHolsAllowance,
    [dblHolsTaken] = @dblHolsTaken,
    [dblHolidayGPPer] = @dblHolidayGPPer,
    [blnPensWks] = @blnPensWks,
    [dblP45GP] = @dblP45GP,
    [dblP45Tax] = @dblP45Tax,
    [blnPaid] = @blnPaid,
    [blnIR35] = @blnIR35,
    [strNotes] = @strNotes,
    [blnLocked] = @blnLocked,
    [dtmLockedDate] = @dtmLockedDate,
    [strLockedBy] = @strLockedBy,
    [dtmCreationDate] = @dtmCreationDate,
    [dtmModificationDate] = @dtmModificationDate,
    [lngStartPayWM] = @lngStartPayWM,
    [dblSalary] = @dblSalary,
    [strIRPRNumber] = @strIRPRNumber,
    [lngNoWeeksSSP] = @lngNoWeeksSSP,
    [dtmLastPIWDate] = @dtmLastPIWDate,
    [blnHolCreditsChanged] = @blnHolCreditsChanged,
    [blnHolDaysChanged] = @blnHolDaysChanged,
    [blnRecalcHolCredits] = @blnRecalcHolCredits,
    [dblBFHolidayCreditsAccrued] = @dblBFHolidayCreditsAccrued,
    [dblCFHolidayCreditsAccrued] = @dblCFHolidayCreditsAccrued,
    [dblBFHolidayCreditsTaken] = @dblBFHolidayCreditsTaken,
    [dblCFHolidayCreditsTaken] = @dblCFHolidayCreditsTaken,
    [dblBFHolidayCreditsAdjustment] = @dblBFHolidayCreditsAdjustment,
    [dblCFHolidayCreditsAdjustment] = @dblCFHolidayCreditsAdjustment,
    [dtmStudentLoanStartDate] = @dtmStudentLoanStartDate,
    [lngFKLUPayFrequency] = @lngFKLUPayFrequency,
    [lngCityEmployeeCode] = @lngCityEmployeeCode,
    [blnP14P60Printed] = @blnP14P60Printed,
    [blnIRRemittancePrinted] = @blnIRRemittancePrinted,
    [blnP60Printed] = @blnP60Printed,
    [strEmailPassword] = @strEmailPassword,
    [lngPaymentType] = @lngPaymentType,
    [blnFurtherPaymentToBeMade] = @blnFurtherPaymentToBeMade,
    [blnP38Sdeclaration] = @blnP38Sdeclaration,
    [dtmP45EnteredDate] = @dtmP45EnteredDate,
    [strP451CorrelationID] = @strP451CorrelationID,
    [strP451Status] = @strP451Status,
    [blnWNUDue] = @blnWNUDue,
    [strWNUCorrelationID] = @strWNUCorrelationID,
    [strWNUStatus] = @strWNUStatus,
    [blnUserDefinedFlag1] = @blnUserDefinedFlag1,
    [blnUserDefinedFlag2] = @blnUserDefinedFlag2,
    [blnUserDefinedFlag3] = @blnUserDefinedFlag3,
    [blnUserDefinedFlag4] = @blnUserDefinedFlag4,
    [blnUserDefinedFlag5] = @blnUserDefinedFlag5,
    [strNewTaxCode] = @strNewTaxCode,
    [blnNewTaxCodeTaxBasis] = @blnNewTaxCodeTaxBasis,
    [dtmNewTaxCodeEffectiveDate] = @dtmNewTaxCodeEffectiveDate,
    [dtmSLoanStopDate] = @dtmSLoanStopDate,
    [strP451Error] = @strP451Error,
    [strWNUError] = @strWNUError,
    [strOldStaffNo] = @strOldStaffNo,
    [dblSubContractorUTR] = @dblSubContractorUTR,
    [strTradingName] = @strTradingName,
    [strCompanyRegistrationNumber] = @strCompanyRegistrationNumber,
    [strSubcontractorVerificationNumber] = @strSubcontractorVerificationNumber,
    [lngTaxTreatment] = @lngTaxTreatment,
    [strCISCorrelationID] = @strCISCorrelationID,
    [strCISStatus] = @strCISStatus,
    [strCISError] = @strCISError,
    [lngBusinessType] = @lngBusinessType,
    [dblPartnershipUTR] = @dblPartnershipUTR,
    [strPartnershipName] = @strPartnershipName,
    [blnP6Details] = @blnP6Details,
    [blnSubcontractor] = @blnSubcontractor,
    [strHRVerificatioNo] = @strHRVerificatioNo,
    [dtmP453Received] = @dtmP453Received,
    [dtmP46Received] = @dtmP46Received,
    [blnSpouseBereaved] = @blnSpouseBereaved,
    [strP46PenCorrId] = @strP46PenCorrId,
    [strP46PenStatus] = @strP46PenStatus,
    [strP46PenError] = @strP46PenError,
    [blnResetHolidayCredits] = @blnResetHolidayCredits,
    [dtmTUPE] = @dtmTUPE,
    [strPhoneNumber2] = @strPhoneNumber2,
    [blnApprentice] = @blnApprentice,
    [dtmEffectiveDateOfCurrentTaxCode] = @dtmEffectiveDateOfCurrentTaxCode,
    [blnMigrationDone] = @blnMigrationDone,
    [strOldIRPRNo] = @strOldIRPRNo,
    [strPassportNo] = @strPassportNo,
    [strForeignCountry] = @strForeignCountry,
    [blnIrregularPayment] = @blnIrregularPayment,
    [strNormalHoursWorked] = @strNormalHoursWorked,
    [blnFPSSubmitted] = @blnFPSSubmitted,
    [dtmLongTermSicknessenddate] = @dtmLongTermSicknessenddate,
    [dtmWorkerPostponeDate] = @dtmWorkerPostponeDate,
    [dtmJobholderOptOut] = @dtmJobholderOptOut,
    [dtmOptInEnrolment] = @dtmOptInEnrolment,
    [strNVRCorrID] = @strNVRCorrID,
    [strNVRStatus] = @strNVRStatus,
    [blnCasualWorker] = @blnCasualWorker,
    [lngAECategory] = @lngAECategory,
    [lngFKLUPensionSchemeType] = @lngFKLUPensionSchemeType,
    [blnExludedFromAE] = @blnExludedFromAE,
    [blnEmpInQualifyingSchemePriorToStaging] = @blnEmpInQualifyingSchemePriorToStaging,
    [dblEYUTaxablePay] = @dblEYUTaxablePay,
    [dtmAssessAfterOptIn] = @dtmAssessAfterOptIn,
    [blnEJTriggeredDuringQualifyingPension] = @blnEJTriggeredDuringQualifyingPension,
    [dtmEmpPostponementEndDate] = @dtmEmpPostponementEndDate,
    [dtmDateEmpLastOptedOut] = @dtmDateEmpLastOptedOut,
    [dtmDateEmpCeasedContribs] = @dtmDateEmpCeasedContribs,
    [blnAlreadyInQualifyingScheme] = @blnAlreadyInQualifyingScheme,
    [blnActiveAEPension] = @blnActiveAEPension,
    [blnImpracticalToReportWork] = @blnImpracticalToReportWork,
    [strOptoutRef] = @strOptoutRef,
    [blnOldPayrollIDUnknown] = @blnOldPayrollIDUnknown,
    [dtmEJPostponementDate] = @dtmEJPostponementDate,
    [blnQualTransferToAE] = @blnQualTransferToAE,
    [blnPostponementLetterReceived] = @blnPostponementLetterReceived,
    [blnPensionProviderNotifiedLeaver] = @blnPensionProviderNotifiedLeaver,
    [dtmContractualEnrolment] = @dtmContractualEnrolment,
    [lngNOWPensionRecordType] = @lngNOWPensionRecordType,
    [lngRetirementAge] = @lngRetirementAge,
    [dtmAESchemeJoinDate] = @dtmAESchemeJoinDate,
    [dtmAEEmployeeEligibleDate] = @dtmAEEmployeeEligibleDate,
    [dblQualifyingEarnings] = @dblQualifyingEarnings,
    [dtmCategorisationDate] = @dtmCategorisationDate,
    [strVATNumber] = @strVATNumber,
    [dtmDateSetToLeft] = @dtmDateSetToLeft,
    [lngWPKEmployee] = @lngWPKEmployee,
    [dtmBFAlreadyPayingIntoAEScheme] = @dtmBFAlreadyPayingIntoAEScheme,
    [dtmBFAlreadyPayingIntoQualifyingScheme] = @dtmBFAlreadyPayingIntoQualifyingScheme,
    [dblAlreadyPaidEEPension] = @dblAlreadyPaidEEPension,
    [dblAlreadyPaidERPension] = @dblAlreadyPaidERPension,
    [dblAlreadyPaidAVCPension] = @dblAlreadyPaidAVCPension,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [dtmEnrolWorkersSubmissionSent] = @dtmEnrolWorkersSubmissionSent,
    [lngenmStudentLoanPlanType] = @lngenmStudentLoanPlanType,
    [dtmApprenticeshipEndDate] = @dtmApprenticeshipEndDate,
    [lngenm3YearReenromentStatus] = @lngenm3YearReenromentStatus,
    [lngWFKCompany] = @lngWFKCompany,
    [strAutoEnrolmentNotes] = @strAutoEnrolmentNotes,
    [blnNoPostponement] = @blnNoPostponement,
    [lngWFKPortalRegistration] = @lngWFKPortalRegistration,
    [blnLeaverSubmittedToPensionSync] = @blnLeaverSubmittedToPensionSync,
    [lngFKPensionSyncTransactionWhereLeaverSubmitted] = @lngFKPensionSyncTransactionWhereLeaverSubmitted,
    [lngPeriodAEAssessWorkersTurnedOn] = @lngPeriodAEAssessWorkersTurnedOn,
    [lngOptOutViaAPI] = @lngOptOutViaAPI,
    [dblTaxableBenefitsYTD] = @dblTaxableBenefitsYTD,
    [dtmDateAEAssessWorkersTurnedOn] = @dtmDateAEAssessWorkersTurnedOn,
    [lngFKEmployeePreviousYear] = @lngFKEmployeePreviousYear,
    [lngFKPayrollGroup] = @lngFKPayrollGroup,
    [strID] = @strID
WHERE [lngPKEmployee] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateEmployeeAEO]
    @lngFKEmployee int,
    @lngFKLUAEO int,
    @dblValue money,
    @dblLoanAmount money,
    @dblBFLoanAmount money,
    @dblLoanDeduction money,
    @dblBFLoanDeduction money,
    @dtmRBStartDate datetime,
    @strAEOReferenceNumber varchar(50),
    @dtmAEODateOfIssue datetime,
    @dtmAEODateReceived datetime,
    @dtmFinishDate datetime,
    @strAOEIssuingBodyReference varchar(50),
    @blnAEOApplyAdminCharge bit,
    @dblProtectedEarnings money,
    @blnPaymentsFinished bit,
    @blnCAOEARequired bit,
    @lngFKEmployeeAEOPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblEmployeeAEO] SET
    [lngFKEmployee] = @lngFKEmployee,
    [lngFKLUAEO] = @lngFKLUAEO,
    [dblValue] = @dblValue,
    [dblLoanAmount] = @dblLoanAmount,
    [dblBFLoanAmount] = @dblBFLoanAmount,
    [dblLoanDeduction] = @dblLoanDeduction,
    [dblBFLoanDeduction] = @dblBFLoanDeduction,
    [dtmRBStartDate] = @dtmRBStartDate,
    [strAEOReferenceNumber] = @strAEOReferenceNumber,
    [dtmAEODateOfIssue] = @dtmAEODateOfIssue,
    [dtmAEODateReceived] = @dtmAEODateReceived,
    [dtmFinishDate] = @dtmFinishDate,
    [strAOEIssuingBodyReference] = @strAOEIssuingBodyReference,
    [blnAEOApplyAdminCharge] = @blnAEOApplyAdminCharge,
    [dblProtectedEarnings] = @dblProtectedEarnings,
    [blnPaymentsFinished] = @blnPaymentsFinished,
    [blnCAOEARequired] = @blnCAOEARequired,
    [lngFKEmployeeAEOPreviousYear] = @lngFKEmployeeAEOPreviousYear
WHERE [lngPKEmployeeAEO] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateEmployeeAdditionDeduction]
    @lngFKAdditionDeduction int,
    @lngFKEmployee int,
    @blnHours bit,
    @dblValue money,
    @dblLoanAmount money,
    @dblBFLoanAmount money,
    @dblLoanDeduction money,
    @dblBFLoanDeduction money,
    @dtmRBStartDate datetime,
    @lngFKLUPaymentMethod int,
    @lngFKBankAccount int,
    @blnCISDedn bit,
    @strPayandBillRef varchar(15),
    @blnUmbrellaExp bit,
    @dblRate money,
    @lngFKGeneralLedger int,
    @lngFKDepartment int,
    @lngFKEmployeeAdditionDeductionPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblEmployeeAdditionDeduction] SET
    [lngFKAdditionDeduction] = @lngFKAdditionDeduction,
    [lngFKEmployee] = @lngFKEmployee,
    [blnHours] = @blnHours,
    [dblValue] = @dblValue,
    [dblLoanAmount] = @dblLoanAmount,
    [dblBFLoanAmount] = @dblBFLoanAmount,
    [dblLoanDeduction] = @dblLoanDeduction,
    [dblBFLoanDeduction] = @dblBFLoanDeduction,
    [dtmRBStartDate] = @dtmRBStartDate,
    [lngFKLUPaymentMethod] = @lngFKLUPaymentMethod,
    [lngFKBankAccount] = @lngFKBankAccount,
    [blnCISDedn] = @blnCISDedn,
    [strPayandBillRef] = @strPayandBillRef,
    [blnUmbrellaExp] = @blnUmbrellaExp,
    [dblRate] = @dblRate,
    [lngFKGeneralLedger] = @lngFKGeneralLedger,
    [lngFKDepartment] = @lngFKDepartment,
    [lngFKEmployeeAdditionDeductionPreviousYear] = @lngFKEmployeeAdditionDeductionPreviousYear
WHERE [lngPKEmployeeAdditionDeduction] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateEmployeeBFNI]
    @lngFKEmployee int,
    @lngFKLUNICode int,
    @dblNIGross float,
    @dblNIEe float,
    @dblNIEr float,
    @dblNITotal float,
    @dblNIEeRebate float,
    @dblNIErRebate float,
    @dblNIEarnings float,
    @dblLELToETEarnings float,
    @dblETToUELEarnings float,
    @dblAboveUEL float,
    @dblUpToLELEarnings float,
    @dblLELToEeTEarnings float,
    @dblEeTToErTEarnings float,
    @dblErTToUELEarnings float,
    @lngNICodeOrder int,
    @dblET2UAP float,
    @dblUAP2UEL float,
    @dblLELToSecTEarnings float,
    @dblSecTToPriTEarnings float,
    @dblPriTToUAPEarnings float,
    @dblLELToPriTEarnings float,
    @dblPriTToSecTEarnings float,
    @dblSecTToUAPEarnings float,
    @dblSecTToUELEarnings float,
    @lngFKEmployeeBFNIPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblEmployeeBFNI] SET
    [lngFKEmployee] = @lngFKEmployee,
    [lngFKLUNICode] = @lngFKLUNICode,
    [dblNIGross] = @dblNIGross,
    [dblNIEe] = @dblNIEe,
    [dblNIEr] = @dblNIEr,
    [dblNITotal] = @dblNITotal,
    [dblNIEeRebate] = @dblNIEeRebate,
    [dblNIErRebate] = @dblNIErRebate,
    [dblNIEarnings] = @dblNIEarnings,
    [dblLELToETEarnings] = @dblLELToETEarnings,
    [dblETToUELEarnings] = @dblETToUELEarnings,
    [dblAboveUEL] = @dblAboveUEL,
    [dblUpToLELEarnings] = @dblUpToLELEarnings,
    [dblLELToEeTEarnings] = @dblLELToEeTEarnings,
    [dblEeTToErTEarnings] = @dblEeTToErTEarnings,
    [dblErTToUELEarnings] = @dblErTToUELEarnings,
    [lngNICodeOrder] = @lngNICodeOrder,
    [dblET2UAP] = @dblET2UAP,
    [dblUAP2UEL] = @dblUAP2UEL,
    [dblLELToSecTEarnings] = @dblLELToSecTEarnings,
    [dblSecTToPriTEarnings] = @dblSecTToPriTEarnings,
    [dblPriTToUAPEarnings] = @dblPriTToUAPEarnings,
    [dblLELToPriTEarnings] = @dblLELToPriTEarnings,
    [dblPriTToSecTEarnings] = @dblPriTToSecTEarnings,
    [dblSecTToUAPEarnings] = @dblSecTToUAPEarnings,
    [dblSecTToUELEarnings] = @dblSecTToUELEarnings,
    [lngFKEmployeeBFNIPreviousYear] = @lngFKEmployeeBFNIPreviousYear
WHERE [lngPKEmployeeBFNI] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateEmployeePensionFund]
    @lngFKEmployee int,
    @lngFKPensionFund int,
    @lngFKLUPensionSchemeType int,
    @strEmployeeSchemeRef varchar(25),
    @dblMPEE float,
    @dblMPER float,
    @blnMainPension bit,
    @blnEmployeePercentage bit,
    @blnEmployerPercentage bit,
    @dblEePercent float,
    @dblErPercent float,
    @blnLimits bit,
    @blnEmployerPaysEeNIRebate bit,
    @lngPenNo int,
    @blnOptedOut bit,
    @blnAEPension bit,
    @dtmPensionEndDate datetime,
    @blnEeAVCPercentage bit,
    @dblEmpAVCValue float,
    @dblEEPerAVCValue float,
    @blnDBTransitionalPeriod bit,
    @blnSalaryExchange bit,
    @dblErNICReinvestment float,
    @lngOptIn int,
    @lngFKAEGroup int,
    @lngFKPaymentSource int,
    @lngenmPostponementState int,
    @lngWPKEmployeePensionFund int,
    @lngenmPortalRowStatus int,
    @lngenmAERateUpliftState int,
    @lngFKEmployeePensionFundPreviousYear int,
    @blnReinvestAllEmployeeSavings bit,
    @strID varchar(36),
    @lngPKGeneric int
AS
UPDATE [tblEmployeePensionFund] SET
    [lngFKEmployee] = @lngFKEmployee,
    [lngFKPensionFund] = @lngFKPensionFund,
    [lngFKLUPensionSchemeType] = @lngFKLUPensionSchemeType,
    [strEmployeeSchemeRef] = @strEmployeeSchemeRef,
    [dblMPEE] = @dblMPEE,
    [dblMPER] = @dblMPER,
    [blnMainPension] = @blnMainPension,
    [blnEmployeePercentage] = @blnEmployeePercentage,
    [blnEmployerPercentage] = @blnEmployerPercentage,
    [dblEePercent] = @dblEePercent,
    [dblErPercent] = @dblErPercent,
    [blnLimits] = @blnLimits,
    [blnEmployerPaysEeNIRebate] = @blnEmployerPaysEeNIRebate,
    [lngPenNo] = @lngPenNo,
    [blnOptedOut] = @blnOptedOut,
    [blnAEPension] = @blnAEPension,
    [dtmPensionEndDate] = @dtmPensionEndDate,
    [blnEeAVCPercentage] = @blnEeAVCPercentage,
    [dblEmpAVCValue] = @dblEmpAVCValue,
    [dblEEPerAVCValue] = @dblEEPerAVCValue,
    [blnDBTransitionalPeriod] = @blnDBTransitionalPeriod,
    [blnSalaryExchange] = @blnSalaryExchange,
    [dblErNICReinvestment] = @dblErNICReinvestment,
    [lngOptIn] = @lngOptIn,
    [lngFKAEGroup] = @lngFKAEGroup,
    [lngFKPaymentSource] = @lngFKPaymentSource,
    [lngenmPostponementState] = @lngenmPostponementState,
    [lngWPKEmployeePensionFund] = @lngWPKEmployeePensionFund,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [lngenmAERateUpliftState] = @lngenmAERateUpliftState,
    [lngFKEmployeePensionFundPreviousYear] = @lngFKEmployeePensionFundPreviousYear,
    [blnReinvestAllEmployeeSavings] = @blnReinvestAllEmployeeSavings,
    [strID] = @strID
WHERE [lngPKEmployeePensionFund] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateEmployeeSAP]
    @lngFKEmployee int,
    @dtmMatchNotified datetime,
    @dtmExpectedDate datetime,
    @dtmActualDate datetime,
    @dtmNotifiedLeaveStart datetime,
    @dtmSAPStop datetime,
    @lngBasicAdjustment int,
    @dblAverageWeeklyEarnings float,
    @dblLEL float,
    @lngLatestWeekNo int,
    @dtmNotifiedLeaveEnd datetime,
    @lngFKEmployeeSAPPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblEmployeeSAP] SET
    [lngFKEmployee] = @lngFKEmployee,
    [dtmMatchNotified] = @dtmMatchNotified,
    [dtmExpectedDate] = @dtmExpectedDate,
    [dtmActualDate] = @dtmActualDate,
    [dtmNotifiedLeaveStart] = @dtmNotifiedLeaveStart,
    [dtmSAPStop] = @dtmSAPStop,
    [lngBasicAdjustment] = @lngBasicAdjustment,
    [dblAverageWeeklyEarnings] = @dblAverageWeeklyEarnings,
    [dblLEL] = @dblLEL,
    [lngLatestWeekNo] = @lngLatestWeekNo,
    [dtmNotifiedLeaveEnd] = @dtmNotifiedLeaveEnd,
    [lngFKEmployeeSAPPreviousYear] = @lngFKEmployeeSAPPreviousYear
WHERE [lngPKEmployeeSAP] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateEmployeeSMP]
    @lngFKEmployee int,
    @dtmExpectedDate datetime,
    @dtmActualDate datetime,
    @blnStillBirth bit,
    @dtmPRIstart datetime,
    @dtmNotifiedLeaveStart datetime,
    @dtmSMPStop datetime,
    @dblMAPaid float,
    @lngBasicAdjustment int,
    @dblAverageWeeklyEarnings float,
    @blnMATB1Provided bit,
    @dblLEL float,
    @lngLatestWeekNo int,
    @dtmNotifiedLeaveEnd datetime,
    @lngFKEmployeeSMPPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblEmployeeSMP] SET
    [lngFKEmployee] = @lngFKEmployee,
    [dtmExpectedDate] = @dtmExpectedDate,
    [dtmActualDate] = @dtmActualDate,
    [blnStillBirth] = @blnStillBirth,
    [dtmPRIstart] = @dtmPRIstart,
    [dtmNotifiedLeaveStart] = @dtmNotifiedLeaveStart,
    [dtmSMPStop] = @dtmSMPStop,
    [dblMAPaid] = @dblMAPaid,
    [lngBasicAdjustment] = @lngBasicAdjustment,
    [dblAverageWeeklyEarnings] = @dblAverageWeeklyEarnings,
    [blnMATB1Provided] = @blnMATB1Provided,
    [dblLEL] = @dblLEL,
    [lngLatestWeekNo] = @lngLatestWeekNo,
    [dtmNotifiedLeaveEnd] = @dtmNotifiedLeaveEnd,
    [lngFKEmployeeSMPPreviousYear] = @lngFKEmployeeSMPPreviousYear
WHERE [lngPKEmployeeSMP] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateEmployeeSPP]
    @lngFKEmployee int,
    @blnAdoption bit,
    @dtmMatchNotified datetime,
    @dtmExpectedDate datetime,
    @dtmActualDate datetime,
    @blnStillBirth bit,
    @dtmNotifiedLeaveStart datetime,
    @dtmSPPStop datetime,
    @lngBasicAdjustment int,
    @dblAverageWeeklyEarnings float,
    @blnSC3Provided bit,
    @dblLEL float,
    @dtmNotifiedLeaveEnd datetime,
    @lngFKEmployeeSPPPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblEmployeeSPP] SET
    [lngFKEmployee] = @lngFKEmployee,
    [blnAdoption] = @blnAdoption,
    [dtmMatchNotified] = @dtmMatchNotified,
    [dtmExpectedDate] = @dtmExpectedDate,
    [dtmActualDate] = @dtmActualDate,
    [blnStillBirth] = @blnStillBirth,
    [dtmNotifiedLeaveStart] = @dtmNotifiedLeaveStart,
    [dtmSPPStop] = @dtmSPPStop,
    [lngBasicAdjustment] = @lngBasicAdjustment,
    [dblAverageWeeklyEarnings] = @dblAverageWeeklyEarnings,
    [blnSC3Provided] = @blnSC3Provided,
    [dblLEL] = @dblLEL,
    [dtmNotifiedLeaveEnd] = @dtmNotifiedLeaveEnd,
    [lngFKEmployeeSPPPreviousYear] = @lngFKEmployeeSPPPreviousYear
WHERE [lngPKEmployeeSPP] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateEmployeeSharedPL]
    @lngFKEmployee int,
    @lngFKPartnerDetails int,
    @dtmDOBorAdoptionCertIssued datetime,
    @blnAdoption bit,
    @dtmExpectedDateofBirthOrAdoption datetime,
    @dtmActualDateofBirthOrAdoption datetime,
    @dtmLeaveStartDate datetime,
    @dtmLeaveStopDate datetime,
    @blnDeclarationProvided bit,
    @lngBasicPayAdjustmentType int,
    @dblAverageWeeklyEarnings float,
    @dblLELOfCurrentTaxYear float,
    @lngFKRTILog int,
    @strFPSStatus varchar(1),
    @lngFKEmployeeSharedPLPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblEmployeeSharedPL] SET
    [lngFKEmployee] = @lngFKEmployee,
    [lngFKPartnerDetails] = @lngFKPartnerDetails,
    [dtmDOBorAdoptionCertIssued] = @dtmDOBorAdoptionCertIssued,
    [blnAdoption] = @blnAdoption,
    [dtmExpectedDateofBirthOrAdoption] = @dtmExpectedDateofBirthOrAdoption,
    [dtmActualDateofBirthOrAdoption] = @dtmActualDateofBirthOrAdoption,
    [dtmLeaveStartDate] = @dtmLeaveStartDate,
    [dtmLeaveStopDate] = @dtmLeaveStopDate,
    [blnDeclarationProvided] = @blnDeclarationProvided,
    [lngBasicPayAdjustmentType] = @lngBasicPayAdjustmentType,
    [dblAverageWeeklyEarnings] = @dblAverageWeeklyEarnings,
    [dblLELOfCurrentTaxYear] = @dblLELOfCurrentTaxYear,
    [lngFKRTILog] = @lngFKRTILog,
    [strFPSStatus] = @strFPSStatus,
    [lngFKEmployeeSharedPLPreviousYear] = @lngFKEmployeeSharedPLPreviousYear
WHERE [lngPKEmployeeSharedPL] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateFBIRegistration]
    @lngFKContact int,
    @strSenderId varchar(50),
    @strAuthenicationValue varchar(50),
    @strEmailAddress varchar(50),
    @strAgentID varchar(35),
    @strCompany varchar(50),
    @strAgentAddressLine1 varchar(35),
    @strAgentAddressLine2 varchar(35),
    @strAgentAddressLine3 varchar(35),
    @strAgentAddressLine4 varchar(35),
    @strAgentPostCode varchar(9),
    @strAgentCountry varchar(50),
    @strDefaultCurrency varchar(3),
    @lngFKLUSender int,
    @lngFKFBIRegistrationPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblFBIRegistration] SET
    [lngFKContact] = @lngFKContact,
    [strSenderId] = @strSenderId,
    [strAuthenicationValue] = @strAuthenicationValue,
    [strEmailAddress] = @strEmailAddress,
    [strAgentID] = @strAgentID,
    [strCompany] = @strCompany,
    [strAgentAddressLine1] = @strAgentAddressLine1,
    [strAgentAddressLine2] = @strAgentAddressLine2,
    [strAgentAddressLine3] = @strAgentAddressLine3,
    [strAgentAddressLine4] = @strAgentAddressLine4,
    [strAgentPostCode] = @strAgentPostCode,
    [strAgentCountry] = @strAgentCountry,
    [strDefaultCurrency] = @strDefaultCurrency,
    [lngFKLUSender] = @lngFKLUSender,
    [lngFKFBIRegistrationPreviousYear] = @lngFKFBIRegistrationPreviousYear
WHERE [lngPKFBIRegistration] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateGeneralLedger]
    @lngFKCompany int,
    @strGLCode varchar(20),
    @blnModifiable bit,
    @strGLDescription varchar(40),
    @lngFKGeneralLedgerPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblGeneralLedger] SET
    [lngFKCompany] = @lngFKCompany,
    [strGLCode] = @strGLCode,
    [blnModifiable] = @blnModifiable,
    [strGLDescription] = @strGLDescription,
    [lngFKGeneralLedgerPreviousYear] = @lngFKGeneralLedgerPreviousYear
WHERE [lngPKGeneralLedger] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateLUBank]
    @lngSortOrder int,
    @blnModifiable bit,
    @strBankName varchar(30),
    @strBankSortCode varchar(8),
    @strBankBranch varchar(30),
    @lngFKLUBankPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblLUBank] SET
    [lngSortOrder] = @lngSortOrder,
    [blnModifiable] = @blnModifiable,
    [strBankName] = @strBankName,
    [strBankSortCode] = @strBankSortCode,
    [strBankBranch] = @strBankBranch,
    [lngFKLUBankPreviousYear] = @lngFKLUBankPreviousYear
WHERE [lngPKLUBank] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateLocation]
    @lngFKCompany int,
    @blnModifiable bit,
    @strLocationName varchar(40),
    @strShortCode varchar(10),
    @strLocationGLCode varchar(20),
    @lngenmPortalRowStatus int,
    @lngWPKLocation int,
    @lngFKLocationPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(36),
    @lngPKGeneric int
AS
UPDATE [tblLocation] SET
    [lngFKCompany] = @lngFKCompany,
    [blnModifiable] = @blnModifiable,
    [strLocationName] = @strLocationName,
    [strShortCode] = @strShortCode,
    [strLocationGLCode] = @strLocationGLCode,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [lngWPKLocation] = @lngWPKLocation,
    [lngFKLocationPreviousYear] = @lngFKLocationPreviousYear,
    [lngenmPortalStatus] = @lngenmPortalStatus,
    [strID] = @strID
WHERE [lngPKLocation] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateP35Detail]
    @lngFKCompany int,
    @dblSAPRecovered float,
    @dblSAPCompensation float,
    @dblSMPRecovered float,
    @dblSMPCompensation float,
    @dblSPPRecovered float,
    @dblSPPCompensation float,
    @dblSSPRecovered float,
    @dblStatutoryFunding float,
    @dblCISDeductions float,
    @dblSubContractorDeductions float,
    @dblTaxNIAlreadyPaid float,
    @dblTaxAdvance float,
    @dblTaxCreditFunding float,
    @dblTaxCredits float,
    @dblTotalNICs float,
    @dblTotalTax float,
    @dblTotalTaxandNIC float,
    @dblTotalSLoan float,
    @dblIncentivePayment float,
    @blnP14Enclosed bit,
    @blnFormForEveryone bit,
    @blnFreeOfTaxPayments bit,
    @blnExpensesorBenefits bit,
    @blnEmpOutOfUK bit,
    @blnEmpOutOfUKIsInc bit,
    @blnEmpPaidtoThirdParty bit,
    @blnEmpPaidtoThirdPartyIsInc bit,
    @blnServicePayments bit,
    @blnServicePaymentsIsInc bit,
    @lngNoParts int,
    @blnP38ADue bit,
    @blnP11DDue bit,
    @dblOSPPRecovered float,
    @dblOSPPCompensation float,
    @dblASPPRecovered float,
    @dblASPPCompensation float,
    @lngFKP35DetailPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblP35Detail] SET
    [lngFKCompany] = @lngFKCompany,
    [dblSAPRecovered] = @dblSAPRecovered,
    [dblSAPCompensation] = @dblSAPCompensation,
    [dblSMPRecovered] = @dblSMPRecovered,
    [dblSMPCompensation] = @dblSMPCompensation,
    [dblSPPRecovered] = @dblSPPRecovered,
    [dblSPPCompensation] = @dblSPPCompensation,
    [dblSSPRecovered] = @dblSSPRecovered,
    [dblStatutoryFunding] = @dblStatutoryFunding,
    [dblCISDeductions] = @dblCISDeductions,
    [dblSubContractorDeductions] = @dblSubContractorDeductions,
    [dblTaxNIAlreadyPaid] = @dblTaxNIAlreadyPaid,
    [dblTaxAdvance] = @dblTaxAdvance,
    [dblTaxCreditFunding] = @dblTaxCreditFunding,
    [dblTaxCredits] = @dblTaxCredits,
    [dblTotalNICs] = @dblTotalNICs,
    [dblTotalTax] = @dblTotalTax,
    [dblTotalTaxandNIC] = @dblTotalTaxandNIC,
    [dblTotalSLoan] = @dblTotalSLoan,
    [dblIncentivePayment] = @dblIncentivePayment,
    [blnP14Enclosed] = @blnP14Enclosed,
    [blnFormForEveryone] = @blnFormForEveryone,
    [blnFreeOfTaxPayments] = @blnFreeOfTaxPayments,
    [blnExpensesorBenefits] = @blnExpensesorBenefits,
    [blnEmpOutOfUK] = @blnEmpOutOfUK,
    [blnEmpOutOfUKIsInc] = @blnEmpOutOfUKIsInc,
    [blnEmpPaidtoThirdParty] = @blnEmpPaidtoThirdParty,
    [blnEmpPaidtoThirdPartyIsInc] = @blnEmpPaidtoThirdPartyIsInc,
    [blnServicePayments] = @blnServicePayments,
    [blnServicePaymentsIsInc] = @blnServicePaymentsIsInc,
    [lngNoParts] = @lngNoParts,
    [blnP38ADue] = @blnP38ADue,
    [blnP11DDue] = @blnP11DDue,
    [dblOSPPRecovered] = @dblOSPPRecovered,
    [dblOSPPCompensation] = @dblOSPPCompensation,
    [dblASPPRecovered] = @dblASPPRecovered,
    [dblASPPCompensation] = @dblASPPCompensation,
    [lngFKP35DetailPreviousYear] = @lngFKP35DetailPreviousYear
WHERE [lngPKP35Detail] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateP46Declaration]
    @lngFKEmployee int,
    @blnDeclaration1 bit,
    @blnDeclaration2 bit,
    @blnDeclaration3 bit,
    @lngP46Class int,
    @strP46CorrelationID varchar(32),
    @strP46Status varchar(1),
    @blnPrinted bit,
    @strP46Error varchar(250),
    @blnSLoan bit,
    @BLNDECLARATION4 bit,
    @lngFKP46DeclarationPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblP46Declaration] SET
    [lngFKEmployee] = @lngFKEmployee,
    [blnDeclaration1] = @blnDeclaration1,
    [blnDeclaration2] = @blnDeclaration2,
    [blnDeclaration3] = @blnDeclaration3,
    [lngP46Class] = @lngP46Class,
    [strP46CorrelationID] = @strP46CorrelationID,
    [strP46Status] = @strP46Status,
    [blnPrinted] = @blnPrinted,
    [strP46Error] = @strP46Error,
    [blnSLoan] = @blnSLoan,
    [BLNDECLARATION4] = @BLNDECLARATION4,
    [lngFKP46DeclarationPreviousYear] = @lngFKP46DeclarationPreviousYear
WHERE [lngPKP46Declaration] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdatePay]
    @lngFKEmployee int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @lngFKLUTaxYear int,
    @lngFKLUPayFrequency int,
    @lngFKLUNICode int,
    @lngFKLUPaymentMethod int,
    @blnQPayMode bit,
    @lngTaxWM int,
    @lngPayWM int,
    @dtmPayDate datetime,
    @strTaxCode varchar(8),
    @blnCumulativeTaxBasis bit,
    @blnDirector bit,
    @dtmDirectorDate datetime,
    @dblBFNIEarnings float,
    @dblBFNIGrs float,
    @dblBFSSP float,
    @dblBFSMP float,
    @dblBFSPP float,
    @dblBFSAP float,
    @dblBFSLoan float,
    @dblBFWFTC float,
    @dblP45GP float,
    @dblP45Tax float,
    @dblBFGP float,
    @dblBFTax float,
    @dblBFKTax float,
    @dblBFRound float,
    @dblBFHolsTaken float,
    @dblBasicHrs float,
    @dblBasicRate float,
    @dblBasicPay float,
    @dblProRataDaysWorked float,
    @dblProRataDaysInPeriod float,
    @lngSSPDays int,
    @dblSSPAmount float,
    @lngSSPStdDays int,
    @lngSSPBasicAdj int,
    @dblSSP float,
    @dblSMP float,
    @dblSPP float,
    @dblSAP float,
    @dblSMPReclaim float,
    @dblHolDays float,
    @blnCalculateStudentLoan bit,
    @dblSLoanDedn float,
    @dblNICars float,
    @dblTaxGrs float,
    @dblNIEE float,
    @dblNIER float,
    @dblNITotal float,
    @dblNIEeRebate float,
    @dblNIErRebate float,
    @dblTax float,
    @dblNIEeRefund float,
    @dblNIErRefund float,
    @strNIRefundNICode varchar(1),
    @dblNetPay float,
    @dblPayForPeriod float,
    @dblPayCF float,
    @lngCFPeriods int,
    @dblKTaxUnpaid float,
    @dblGrossPay float,
    @dblTaxCredits float,
    @dblPensionDeductions float,
    @dblOtherDeductions float,
    @dblCFRound float,
    @lngNoWksPay int,
    @blnGrossToNet bit,
    @blnExactNICMethod bit,
    @lngPayStatus int,
    @lngFKPayBackProcessFirst int,
    @lngFKPayBackProcessPrevious int,
    @lngFKPayBackProcessNext int,
    @dtmCreationDate datetime,
    @blnPrintAssistantRecord bit,
    @dblSPPReclaim float,
    @dblSAPReclaim float,
    @dblHolidayPayCredits float,
    @blnReportsIgnore bit,
    @dblCFHolsTaken float,
    @dblHolAllowance float,
    @blnHolidayHours bit,
    @dblCFTotalFreePayTD float,
    @dblCFTotalTaxablePayTD float,
    @dblBFTaxGrs float,
    @lngNIRecalcFromPeriod int,
    @blnPayslipPrinted bit,
    @blnP11NIPrinted bit,
    @blnP11TaxPrinted bit,
    @blnP11ComboPrinted bit,
    @blnP45Printed bit,
    @blnFinalPayment bit,
    @strPayslipMessage varchar(50),
    @lngChequeNumber int,
    @dblBFGrossPay float,
    @dblCFGrossPay float,
    @dblOSPP float,
    @dblOSPPReclaim float,
    @dblBFOSPP float,
    @blnDirectorsNIApplied bit,
    @lngFKRTILog int,
    @strBACSReference varchar(4),
    @dblQEPRP float,
    @dblDedTaxNIC float,
    @dblDedNoTaxNIC float,
    @dblDedTaxNoNIC float,
    @dblDedNoTaxNoNIC float,
    @dblUKlessForiegnTaxDeduction float,
    @blnForiegnTaxDeduction bit,
    @dblBFUKlessForiegnTaxDeduction float,
    @dblBFForeignTax float,
    @dblQualifyingEarnings float,
    @lngLateSubmissionReason int,
    @lngAEContZeroReason int,
    @dblErNICSaving float,
    @dblErNICReinvestment float,
    @blnStarterInPeriod bit,
    @blnLeaverInPeriod bit,
    @dtmPRPStartDate datetime,
    @dtmPRPEndDate datetime,
    @dblSharedPL float,
    @dblBFSharedPL float,
    @dblSharedPLReclaim float,
    @dtmDatePayslipEmailed datetime,
    @lngWPKPay int,
    @lngenmPortalRowStatus int,
    @dtmUpdateContributionSubmissionsSent datetime,
    @lngenmPRPDefinition int,
    @dblPensionablePay float,
    @lngenmContributionSubmissionMethod int,
    @lngenmContributionSubmissionStatus int,
    @lngWFKEmployee int,
    @lngenmInvoiceStatus int,
    @lngWFKPortalRegistration int,
    @dblTaxableBenefitTP float,
    @dblBFTaxableBenefit float,
    @blnBroughtForward bit,
    @lngenmReprocessingReason int,
    @lngenmReprocessingCharge int,
    @lngFKPayrollGroup int,
    @dblEENICReinvestment float,
    @dblEETaxReinvestment float,
    @dblSmartPensionReinvestment float,
    @strID varchar(36),
    @lngPKGeneric int
AS
UPDATE [tblPay] SET
    [lngFKEmployee] = @lngFKEmployee,
    [lngFKDivision] = @lngFKDivision,
    [lngFKDepartment] = @lngFKDepartment,
    [lngFKLocation] = @lngFKLocation,
    [lngFKLUTaxYear] = @lngFKLUTaxYear,
    [lngFKLUPayFrequency] = @lngFKLUPayFrequency,
    [lngFKLUNICode] = @lngFKLUNICode,
    [lngFKLUPaymentMethod] = @lngFKLUPaymentMethod,
    [blnQPayMode] = @blnQPayMode,
    [lngTaxWM] = @lngTaxWM,
    [lngPayWM] = @lngPayWM,
    [dtmPayDate] = @dtmPayDate,
    [strTaxCode] = @strTaxCode,
    [blnCumulativeTaxBasis] = @blnCumulativeTaxBasis,
    [blnDirector] = @blnDirector,
    [dtmDirectorDate] = @dtmDirectorDate,
    [dblBFNIEarnings] = @dblBFNIEarnings,
    [dblBFNIGrs] = @dblBFNIGrs,
    [dblBFSSP] = @dblBFSSP,
    [dblBFSMP] = @dblBFSMP,
    [dblBFSPP] = @dblBFSPP,
    [dblBFSAP] = @dblBFSAP,
    [dblBFSLoan] = @dblBFSLoan,
    [dblBFWFTC] = @dblBFWFTC,
    [dblP45GP] = @dblP45GP,
    [dblP45Tax] = @dblP45Tax,
    [dblBFGP] = @dblBFGP,
    [dblBFTax] = @dblBFTax,
    [dblBFKTax] = @dblBFKTax,
    [dblBFRound] = @dblBFRound,
    [dblBFHolsTaken] = @dblBFHolsTaken,
    [dblBasicHrs] = @dblBasicHrs,
    [dblBasicRate] = @dblBasicRate,
    [dblBasicPay] = @dblBasicPay,
    [dblProRataDaysWorked] = @dblProRataDaysWorked,
    [dblProRataDaysInPeriod] = @dblProRataDaysInPeriod,
    [lngSSPDays] = @lngSSPDays,
    [dblSSPAmount] = @dblSSPAmount,
    [lngSSPStdDays] = @lngSSPStdDays,
    [lngSSPBasicAdj] = @lngSSPBasicAdj,
    [dblSSP] = @dblSSP,
    [dblSMP] = @dblSMP,
    [dblSPP] = @dblSPP,
    [dblSAP] = @dblSAP,
    [dblSMPReclaim] = @dblSMPReclaim,
    [dblHolDays] = @dblHolDays,
    [blnCalculateStudentLoan] = @blnCalculateStudentLoan,
    [dblSLoanDedn] = @dblSLoanDedn,
    [dblNICars] = @dblNICars,
    [dblTaxGrs] = @dblTaxGrs,
    [dblNIEE] = @dblNIEE,
    [dblNIER] = @dblNIER,
    [dblNITotal] = @dblNITotal,
    [dblNIEeRebate] = @dblNIEeRebate,
    [dblNIErRebate] = @dblNIErRebate,
    [dblTax] = @dblTax,
    [dblNIEeRefund] = @dblNIEeRefund,
    [dblNIErRefund] = @dblNIErRefund,
    [strNIRefundNICode] = @strNIRefundNICode,
    [dblNetPay] = @dblNetPay,
    [dblPayForPeriod] = @dblPayForPeriod,
    [dblPayCF] = @dblPayCF,
    [lngCFPeriods] = @lngCFPeriods,
    [dblKTaxUnpaid] = @dblKTaxUnpaid,
    [dblGrossPay] = @dblGrossPay,
    [dblTaxCredits] = @dblTaxCredits,
    [dblPensionDeductions] = @dblPensionDeductions,
    [dblOtherDeductions] = @dblOtherDeductions,
    [dblCFRound] = @dblCFRound,
    [lngNoWksPay] = @lngNoWksPay,
    [blnGrossToNet] = @blnGrossToNet,
    [blnExactNICMethod] = @blnExactNICMethod,
    [lngPayStatus] = @lngPayStatus,
    [lngFKPayBackProcessFirst] = @lngFKPayBackProcessFirst,
    [lngFKPayBackProcessPrevious] = @lngFKPayBackProcessPrevious,
    [lngFKPayBackProcessNext] = @lngFKPayBackProcessNext,
    [dtmCreationDate] = @dtmCreationDate,
    [blnPrintAssistantRecord] = @blnPrintAssistantRecord,
    [dblSPPReclaim] = @dblSPPReclaim,
    [dblSAPReclaim] = @dblSAPReclaim,
    [dblHolidayPayCredits] = @dblHolidayPayCredits,
    [blnReportsIgnore] = @blnReportsIgnore,
    [dblCFHolsTaken] = @dblCFHolsTaken,
    [dblHolAllowance] = @dblHolAllowance,
    [blnHolidayHours] = @blnHolidayHours,
    [dblCFTotalFreePayTD] = @dblCFTotalFreePayTD,
    [dblCFTotalTaxablePayTD] = @dblCFTotalTaxablePayTD,
    [dblBFTaxGrs] = @dblBFTaxGrs,
    [lngNIRecalcFromPeriod] = @lngNIRecalcFromPeriod,
    [blnPayslipPrinted] = @blnPayslipPrinted,
    [blnP11NIPrinted] = @blnP11NIPrinted,
    [blnP11TaxPrinted] = @blnP11TaxPrinted,
    [blnP11ComboPrinted] = @blnP11ComboPrinted,
    [blnP45Printed] = @blnP45Printed,
    [blnFinalPayment] = @blnFinalPayment,
    [strPayslipMessage] = @strPayslipMessage,
    [lngChequeNumber] = @lngChequeNumber,
    [dblBFGrossPay] = @dblBFGrossPay,
    [dblCFGrossPay] = @dblCFGrossPay,
    [dblOSPP] = @dblOSPP,
    [dblOSPPReclaim] = @dblOSPPReclaim,
    [dblBFOSPP] = @dblBFOSPP,
    [blnDirectorsNIApplied] = @blnDirectorsNIApplied,
    [lngFKRTILog] = @lngFKRTILog,
    [strBACSReference] = @strBACSReference,
    [dblQEPRP] = @dblQEPRP,
    [dblDedTaxNIC] = @dblDedTaxNIC,
    [dblDedNoTaxNIC] = @dblDedNoTaxNIC,
    [dblDedTaxNoNIC] = @dblDedTaxNoNIC,
    [dblDedNoTaxNoNIC] = @dblDedNoTaxNoNIC,
    [dblUKlessForiegnTaxDeduction] = @dblUKlessForiegnTaxDeduction,
    [blnForiegnTaxDeduction] = @blnForiegnTaxDeduction,
    [dblBFUKlessForiegnTaxDeduction] = @dblBFUKlessForiegnTaxDeduction,
    [dblBFForeignTax] = @dblBFForeignTax,
    [dblQualifyingEarnings] = @dblQualifyingEarnings,
    [lngLateSubmissionReason] = @lngLateSubmissionReason,
    [lngAEContZeroReason] = @lngAEContZeroReason,
    [dblErNICSaving] = @dblErNICSaving,
    [dblErNICReinvestment] = @dblErNICReinvestment,
    [blnStarterInPeriod] = @blnStarterInPeriod,
    [blnLeaverInPeriod] = @blnLeaverInPeriod,
    [dtmPRPStartDate] = @dtmPRPStartDate,
    [dtmPRPEndDate] = @dtmPRPEndDate,
    [dblSharedPL] = @dblSharedPL,
    [dblBFSharedPL] = @dblBFSharedPL,
    [dblSharedPLReclaim] = @dblSharedPLReclaim,
    [dtmDatePayslipEmailed] = @dtmDatePayslipEmailed,
    [lngWPKPay] = @lngWPKPay,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [dtmUpdateContributionSubmissionsSent] = @dtmUpdateContributionSubmissionsSent,
    [lngenmPRPDefinition] = @lngenmPRPDefinition,
    [dblPensionablePay] = @dblPensionablePay,
    [lngenmContributionSubmissionMethod] = @lngenmContributionSubmissionMethod,
    [lngenmContributionSubmissionStatus] = @lngenmContributionSubmissionStatus,
    [lngWFKEmployee] = @lngWFKEmployee,
    [lngenmInvoiceStatus] = @lngenmInvoiceStatus,
    [lngWFKPortalRegistration] = @lngWFKPortalRegistration,
    [dblTaxableBenefitTP] = @dblTaxableBenefitTP,
    [dblBFTaxableBenefit] = @dblBFTaxableBenefit,
    [blnBroughtForward] = @blnBroughtForward,
    [lngenmReprocessingReason] = @lngenmReprocessingReason,
    [lngenmReprocessingCharge] = @lngenmReprocessingCharge,
    [lngFKPayrollGroup] = @lngFKPayrollGroup,
    [dblEENICReinvestment] = @dblEENICReinvestment,
    [dblEETaxReinvestment] = @dblEETaxReinvestment,
    [dblSmartPensionReinvestment] = @dblSmartPensionReinvestment,
    [strID] = @strID
WHERE [lngPKPay] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdatePayAbsence]
    @lngFKPay int,
    @dtmAbsenceStartDate datetime,
    @dtmAbsenceEndDate datetime,
    @lngAbsenceHours int,
    @blnAbsenceAuthorised bit,
    @strAbsenceDescription varchar(60),
    @lngFKEmployeeAbsence int,
    @lngPKGeneric int
AS
UPDATE [tblPayAbsence] SET
    [lngFKPay] = @lngFKPay,
    [dtmAbsenceStartDate] = @dtmAbsenceStartDate,
    [dtmAbsenceEndDate] = @dtmAbsenceEndDate,
    [lngAbsenceHours] = @lngAbsenceHours,
    [blnAbsenceAuthorised] = @blnAbsenceAuthorised,
    [strAbsenceDescription] = @strAbsenceDescription,
    [lngFKEmployeeAbsence] = @lngFKEmployeeAbsence
WHERE [lngPKPayAbsence] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdatePayHistory]
    @lngFKEmployee int,
    @lngFKPayFrequency int,
    @dtmStartDate datetime,
    @blnSalaried bit,
    @dblPayRate float,
    @dblStdHours float,
    @dblSalary float,
    @lngCalculationType int,
    @lngPKGeneric int
AS
UPDATE [tblPayHistory] SET
    [lngFKEmployee] = @lngFKEmployee,
    [lngFKPayFrequency] = @lngFKPayFrequency,
    [dtmStartDate] = @dtmStartDate,
    [blnSalaried] = @blnSalaried,
    [dblPayRate] = @dblPayRate,
    [dblStdHours] = @dblStdHours,
    [dblSalary] = @dblSalary,
    [lngCalculationType] = @lngCalculationType
WHERE [lngPKPayHistory] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdatePensionFund]
    @lngFKCompany int,
    @lngFKGeneralLedger int,
    @strPensionFundName varchar(40),
    @strSchemeRef varchar(25),
    @strSCONCOMP varchar(7),
    @strSCONCOMPSuffix varchar(1),
    @lngSCONCOMPSchemeType int,
    @strSCONCOSR varchar(7),
    @strSCONCOSRSuffix varchar(1),
    @lngSCONCOSRSchemeType int,
    @blnIRAPP bit,
    @lngECONSCONSelection int,
    @blnGrossLessBasicRateTax bit,
    @blnHoliday bit,
    @dtmLockedDate datetime,
    @strLockedBy varchar(15),
    @dtmCreationDate datetime,
    @dtmModificationDate datetime,
    @blnEeGrossLessBasicRateTax bit,
    @blnErGrossLessBasicRateTax bit,
    @blnEeCalcBetweenLELandUAP bit,
    @blnErCalcBetweenLELandUAP bit,
    @blnEeCalcBetweenLELandUEL bit,
    @blnErCalcBetweenLELandUEL bit,
    @blnErPaysEeNIRebate bit,
    @dblEePercentage float,
    @dblErPercentage float,
    @blnEeAboveUEL bit,
    @blnErAboveUEL bit,
    @blnQualifyingScheme bit,
    @dblMaximumContribution float,
    @blnNetPayArrangement bit,
    @blnMaxContribution bit,
    @blnEmployeeCalcBetweenAELowerAndUpper bit,
    @blnErCalcBetweenAELowerAndUpper bit,
    @dblMinEEContribution float,
    @dblMinTotalContribution float,
    @lngFKBeneficiary int,
    @blnDefaultAEPension bit,
    @lngAEPensionType int,
    @blnSelfCertified bit,
    @blnSalaryExchange bit,
    @dblErNICReinvestment float,
    @strNOWPayCode varchar(10),
    @strNOWERCode varchar(10),
    @strNOWSchemeCode varchar(10),
    @blnPapdisFormat bit,
    @lngFKAEGroup int,
    @lngFKPaymentSource int,
    @blnUseQEDefinitionForPensionablePay bit,
    @lngWPKPensionFund int,
    @lngenmPortalRowStatus int,
    @dtmSchemeSetupSubmissionSent datetime,
    @lngAcknowledgementId int,
    @blnPensionSyncScopeSubmitted bit,
    @blnUsePensionProviderAPI bit,
    @lngFKSchemeSetupSubmissionID int,
    @lngenmPensionSchemeStatus int,
    @lngenmEmployeeReferenceTypeForComms int,
    @strPensionSchemeRegistryNumber varchar(10),
    @lngFKPensionFundPreviousYear int,
    @blnReinvestAllEmployeeSavings bit,
    @strID varchar(36),
    @lngPKGeneric int
AS
UPDATE [tblPensionFund] SET
    [lngFKCompany] = @lngFKCompany,
    [lngFKGeneralLedger] = @lngFKGeneralLedger,
    [strPensionFundName] = @strPensionFundName,
    [strSchemeRef] = @strSchemeRef,
    [strSCONCOMP] = @strSCONCOMP,
    [strSCONCOMPSuffix] = @strSCONCOMPSuffix,
    [lngSCONCOMPSchemeType] = @lngSCONCOMPSchemeType,
    [strSCONCOSR] = @strSCONCOSR,
    [strSCONCOSRSuffix] = @strSCONCOSRSuffix,
    [lngSCONCOSRSchemeType] = @lngSCONCOSRSchemeType,
    [blnIRAPP] = @blnIRAPP,
    [lngECONSCONSelection] = @lngECONSCONSelection,
    [blnGrossLessBasicRateTax] = @blnGrossLessBasicRateTax,
    [blnHoliday] = @blnHoliday,
    [dtmLockedDate] = @dtmLockedDate,
    [strLockedBy] = @strLockedBy,
    [dtmCreationDate] = @dtmCreationDate,
    [dtmModificationDate] = @dtmModificationDate,
    [blnEeGrossLessBasicRateTax] = @blnEeGrossLessBasicRateTax,
    [blnErGrossLessBasicRateTax] = @blnErGrossLessBasicRateTax,
    [blnEeCalcBetweenLELandUAP] = @blnEeCalcBetweenLELandUAP,
    [blnErCalcBetweenLELandUAP] = @blnErCalcBetweenLELandUAP,
    [blnEeCalcBetweenLELandUEL] = @blnEeCalcBetweenLELandUEL,
    [blnErCalcBetweenLELandUEL] = @blnErCalcBetweenLELandUEL,
    [blnErPaysEeNIRebate] = @blnErPaysEeNIRebate,
    [dblEePercentage] = @dblEePercentage,
    [dblErPercentage] = @dblErPercentage,
    [blnEeAboveUEL] = @blnEeAboveUEL,
    [blnErAboveUEL] = @blnErAboveUEL,
    [blnQualifyingScheme] = @blnQualifyingScheme,
    [dblMaximumContribution] = @dblMaximumContribution,
    [blnNetPayArrangement] = @blnNetPayArrangement,
    [blnMaxContribution] = @blnMaxContribution,
    [blnEmployeeCalcBetweenAELowerAndUpper] = @blnEmployeeCalcBetweenAELowerAndUpper,
    [blnErCalcBetweenAELowerAndUpper] = @blnErCalcBetweenAELowerAndUpper,
    [dblMinEEContribution] = @dblMinEEContribution,
    [dblMinTotalContribution] = @dblMinTotalContribution,
    [lngFKBeneficiary] = @lngFKBeneficiary,
    [blnDefaultAEPension] = @blnDefaultAEPension,
    [lngAEPensionType] = @lngAEPensionType,
    [blnSelfCertified] = @blnSelfCertified,
    [blnSalaryExchange] = @blnSalaryExchange,
    [dblErNICReinvestment] = @dblErNICReinvestment,
    [strNOWPayCode] = @strNOWPayCode,
    [strNOWERCode] = @strNOWERCode,
    [strNOWSchemeCode] = @strNOWSchemeCode,
    [blnPapdisFormat] = @blnPapdisFormat,
    [lngFKAEGroup] = @lngFKAEGroup,
    [lngFKPaymentSource] = @lngFKPaymentSource,
    [blnUseQEDefinitionForPensionablePay] = @blnUseQEDefinitionForPensionablePay,
    [lngWPKPensionFund] = @lngWPKPensionFund,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [dtmSchemeSetupSubmissionSent] = @dtmSchemeSetupSubmissionSent,
    [lngAcknowledgementId] = @lngAcknowledgementId,
    [blnPensionSyncScopeSubmitted] = @blnPensionSyncScopeSubmitted,
    [blnUsePensionProviderAPI] = @blnUsePensionProviderAPI,
    [lngFKSchemeSetupSubmissionID] = @lngFKSchemeSetupSubmissionID,
    [lngenmPensionSchemeStatus] = @lngenmPensionSchemeStatus,
    [lngenmEmployeeReferenceTypeForComms] = @lngenmEmployeeReferenceTypeForComms,
    [strPensionSchemeRegistryNumber] = @strPensionSchemeRegistryNumber,
    [lngFKPensionFundPreviousYear] = @lngFKPensionFundPreviousYear,
    [blnReinvestAllEmployeeSavings] = @blnReinvestAllEmployeeSavings,
    [strID] = @strID
WHERE [lngPKPensionFund] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdatePreviousEmployment]
    @lngFKEmployee int,
    @lngFKTaxDistrict int,
    @dtmDateLeft datetime,
    @strTaxCode varchar(8),
    @blnCumulativeTaxBasis bit,
    @blnStudentLoan bit,
    @strP453CorrelationID varchar(35),
    @strP453Status varchar(1),
    @blnPrinted bit,
    @strTaxRef varchar(15),
    @strEOYP45Part3Error varchar(250),
    @lngLastPayPeriod int,
    @blnWeekly bit,
    @dblP11Tax float,
    @blnNoPayUntilApril bit,
    @dblP45Tax float,
    @dblP45GP float,
    @lngFKPreviousEmploymentPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblPreviousEmployment] SET
    [lngFKEmployee] = @lngFKEmployee,
    [lngFKTaxDistrict] = @lngFKTaxDistrict,
    [dtmDateLeft] = @dtmDateLeft,
    [strTaxCode] = @strTaxCode,
    [blnCumulativeTaxBasis] = @blnCumulativeTaxBasis,
    [blnStudentLoan] = @blnStudentLoan,
    [strP453CorrelationID] = @strP453CorrelationID,
    [strP453Status] = @strP453Status,
    [blnPrinted] = @blnPrinted,
    [strTaxRef] = @strTaxRef,
    [strEOYP45Part3Error] = @strEOYP45Part3Error,
    [lngLastPayPeriod] = @lngLastPayPeriod,
    [blnWeekly] = @blnWeekly,
    [dblP11Tax] = @dblP11Tax,
    [blnNoPayUntilApril] = @blnNoPayUntilApril,
    [dblP45Tax] = @dblP45Tax,
    [dblP45GP] = @dblP45GP,
    [lngFKPreviousEmploymentPreviousYear] = @lngFKPreviousEmploymentPreviousYear
WHERE [lngPKPreviousEmployment] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateRTILog]
    @lngFKCompany int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @lngFKEmployee int,
    @strRTIMessageType varchar(3),
    @dtmDateCreated datetime,
    @dtmDateSubmitted datetime,
    @dtmDateResponseReceived datetime,
    @lngStartPeriod int,
    @lngEndPeriod int,
    @strStatus varchar(1),
    @strErrorMessage varchar(250),
    @strRTICorrelationID varchar(50),
    @lngFKLUPayFrequency int,
    @strPKsOfCompaniesWithSameTaxRef varchar(max),
    @dblFPSYTDTax float,
    @dblFPSYTDStudentLoan float,
    @dblFPSYTDErNI float,
    @dblFPSYTDEeNI float,
    @dblFPSYTDLiability float,
    @dblFPSTPTax float,
    @dblFPSTPStudentLoan float,
    @dblFPSTPErNI float,
    @dblFPSTPEeNI float,
    @dblFPSTPLiability float,
    @dblEPSCISDedn float,
    @dblEPSNICHol float,
    @dblEPSTotalRecovery float,
    @dblEPSTotalCompensation float,
    @dtmInactivityFromDate datetime,
    @dtmInactivityToDate datetime,
    @blnDeclarationsSubmitted bit,
    @lngFKRTILogPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblRTILog] SET
    [lngFKCompany] = @lngFKCompany,
    [lngFKDivision] = @lngFKDivision,
    [lngFKDepartment] = @lngFKDepartment,
    [lngFKLocation] = @lngFKLocation,
    [lngFKEmployee] = @lngFKEmployee,
    [strRTIMessageType] = @strRTIMessageType,
    [dtmDateCreated] = @dtmDateCreated,
    [dtmDateSubmitted] = @dtmDateSubmitted,
    [dtmDateResponseReceived] = @dtmDateResponseReceived,
    [lngStartPeriod] = @lngStartPeriod,
    [lngEndPeriod] = @lngEndPeriod,
    [strStatus] = @strStatus,
    [strErrorMessage] = @strErrorMessage,
    [strRTICorrelationID] = @strRTICorrelationID,
    [lngFKLUPayFrequency] = @lngFKLUPayFrequency,
    [strPKsOfCompaniesWithSameTaxRef] = @strPKsOfCompaniesWithSameTaxRef,
    [dblFPSYTDTax] = @dblFPSYTDTax,
    [dblFPSYTDStudentLoan] = @dblFPSYTDStudentLoan,
    [dblFPSYTDErNI] = @dblFPSYTDErNI,
    [dblFPSYTDEeNI] = @dblFPSYTDEeNI,
    [dblFPSYTDLiability] = @dblFPSYTDLiability,
    [dblFPSTPTax] = @dblFPSTPTax,
    [dblFPSTPStudentLoan] = @dblFPSTPStudentLoan,
    [dblFPSTPErNI] = @dblFPSTPErNI,
    [dblFPSTPEeNI] = @dblFPSTPEeNI,
    [dblFPSTPLiability] = @dblFPSTPLiability,
    [dblEPSCISDedn] = @dblEPSCISDedn,
    [dblEPSNICHol] = @dblEPSNICHol,
    [dblEPSTotalRecovery] = @dblEPSTotalRecovery,
    [dblEPSTotalCompensation] = @dblEPSTotalCompensation,
    [dtmInactivityFromDate] = @dtmInactivityFromDate,
    [dtmInactivityToDate] = @dtmInactivityToDate,
    [blnDeclarationsSubmitted] = @blnDeclarationsSubmitted,
    [lngFKRTILogPreviousYear] = @lngFKRTILogPreviousYear
WHERE [lngPKRTILog] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateRegistration]
    @strRegistrationName varchar(40),
    @strRegistrationCompany varchar(40),
    @strRegistrationPINGroup1 varchar(4),
    @strRegistrationPINGroup2 varchar(4),
    @strRegistrationPINGroup3 varchar(4),
    @strRegistrationPINGroup4 varchar(4),
    @dtmLicenseExpiryDate datetime,
    @lngFKRegistrationPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblRegistration] SET
    [strRegistrationName] = @strRegistrationName,
    [strRegistrationCompany] = @strRegistrationCompany,
    [strRegistrationPINGroup1] = @strRegistrationPINGroup1,
    [strRegistrationPINGroup2] = @strRegistrationPINGroup2,
    [strRegistrationPINGroup3] = @strRegistrationPINGroup3,
    [strRegistrationPINGroup4] = @strRegistrationPINGroup4,
    [dtmLicenseExpiryDate] = @dtmLicenseExpiryDate,
    [lngFKRegistrationPreviousYear] = @lngFKRegistrationPreviousYear
WHERE [lngPKRegistration] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateSection]
    @blnModifiable bit,
    @strDescription varchar(35),
    @strSection varchar(20),
    @lngFKSectionPreviousYear int,
    @lngenmSectionMigrationStatus int,
    @lngPKGeneric int
AS
UPDATE [tblSection] SET
    [blnModifiable] = @blnModifiable,
    [strDescription] = @strDescription,
    [strSection] = @strSection,
    [lngFKSectionPreviousYear] = @lngFKSectionPreviousYear,
    [lngenmSectionMigrationStatus] = @lngenmSectionMigrationStatus
WHERE [lngPKSection] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateSubmission]
    @lngFKCompany int,
    @dtmFBIScheduleDateTime datetime,
    @strEOYFileName varchar(250),
    @lngFKSubmissionPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblSubmission] SET
    [lngFKCompany] = @lngFKCompany,
    [dtmFBIScheduleDateTime] = @dtmFBIScheduleDateTime,
    [strEOYFileName] = @strEOYFileName,
    [lngFKSubmissionPreviousYear] = @lngFKSubmissionPreviousYear
WHERE [lngPKSubmission] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateTaxDistrict]
    @strTaxDistrict varchar(12),
    @strDescription varchar(50),
    @lngFKTaxDistrictPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblTaxDistrict] SET
    [strTaxDistrict] = @strTaxDistrict,
    [strDescription] = @strDescription,
    [lngFKTaxDistrictPreviousYear] = @lngFKTaxDistrictPreviousYear
WHERE [lngPKTaxDistrict] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateUser]
    @strUserName varchar(15),
    @strPassword varchar(100),
    @blnLocked bit,
    @blnLoggedOn bit,
    @blnSupervisor bit,
    @lngFKCompany int,
    @lngFKEmployee int,
    @blnRestoreWindowState bit,
    @blnShowSplashScreen bit,
    @blnRestoreCurrentCompany bit,
    @blnRestoreCurrentEmployee bit,
    @blnRestoreGroupingPriority bit,
    @lngMDIWindowState int,
    @blnQPayMode bit,
    @blnArchive bit,
    @blnQPayModeAllowed bit,
    @blnShowReportSelection bit,
    @blnShowReportMaximized bit,
    @lngReportZoomLevel int,
    @strDefaultArchivePath varchar(200),
    @blnCreateCompanies bit,
    @lngFKCurrentSection int,
    @blnFBIAllowed bit,
    @strUserDefinedLabel1 varchar(50),
    @strUserDefinedLabel2 varchar(50),
    @strUserDefinedLabel3 varchar(50),
    @strUserDefinedLabel4 varchar(50),
    @strUserDefinedLabel5 varchar(50),
    @blnDisableQuerySub bit,
    @lngSelectNumberOfCompanies int,
    @blnBackupAllowed bit,
    @lngCompanyIndex int,
    @lngBulletinNumber int,
    @blnHideBulletinMsg bit,
    @blnHideXMLMsg bit,
    @lngLoginCount int,
    @dtmLastLoggedIn datetime,
    @blnRTIUIEnabled bit,
    @strHMRCExportFolderPath varchar(250),
    @lngSearchField int,
    @lngComparisonField int,
    @blnAutoGenerateEmpLetters bit,
    @blnProduceExportFilesAfterPayrollClosed bit,
    @strDisplayName varchar(100),
    @lngFKRole int,
    @blnDataSecurityAdviceRejected bit,
    @lngFKUserPreviousYear int,
    @blnProcessPortalUpdates bit,
    @lngenmPasswordStatus int,
    @dtmPasswordLastChanged datetime,
    @lngPKGeneric int
AS
UPDATE [tblUser] SET
    [strUserName] = @strUserName,
    [strPassword] = @strPassword,
    [blnLocked] = @blnLocked,
    [blnLoggedOn] = @blnLoggedOn,
    [blnSupervisor] = @blnSupervisor,
    [lngFKCompany] = @lngFKCompany,
    [lngFKEmployee] = @lngFKEmployee,
    [blnRestoreWindowState] = @blnRestoreWindowState,
    [blnShowSplashScreen] = @blnShowSplashScreen,
    [blnRestoreCurrentCompany] = @blnRestoreCurrentCompany,
    [blnRestoreCurrentEmployee] = @blnRestoreCurrentEmployee,
    [blnRestoreGroupingPriority] = @blnRestoreGroupingPriority,
    [lngMDIWindowState] = @lngMDIWindowState,
    [blnQPayMode] = @blnQPayMode,
    [blnArchive] = @blnArchive,
    [blnQPayModeAllowed] = @blnQPayModeAllowed,
    [blnShowReportSelection] = @blnShowReportSelection,
    [blnShowReportMaximized] = @blnShowReportMaximized,
    [lngReportZoomLevel] = @lngReportZoomLevel,
    [strDefaultArchivePath] = @strDefaultArchivePath,
    [blnCreateCompanies] = @blnCreateCompanies,
    [lngFKCurrentSection] = @lngFKCurrentSection,
    [blnFBIAllowed] = @blnFBIAllowed,
    [strUserDefinedLabel1] = @strUserDefinedLabel1,
    [strUserDefinedLabel2] = @strUserDefinedLabel2,
    [strUserDefinedLabel3] = @strUserDefinedLabel3,
    [strUserDefinedLabel4] = @strUserDefinedLabel4,
    [strUserDefinedLabel5] = @strUserDefinedLabel5,
    [blnDisableQuerySub] = @blnDisableQuerySub,
    [lngSelectNumberOfCompanies] = @lngSelectNumberOfCompanies,
    [blnBackupAllowed] = @blnBackupAllowed,
    [lngCompanyIndex] = @lngCompanyIndex,
    [lngBulletinNumber] = @lngBulletinNumber,
    [blnHideBulletinMsg] = @blnHideBulletinMsg,
    [blnHideXMLMsg] = @blnHideXMLMsg,
    [lngLoginCount] = @lngLoginCount,
    [dtmLastLoggedIn] = @dtmLastLoggedIn,
    [blnRTIUIEnabled] = @blnRTIUIEnabled,
    [strHMRCExportFolderPath] = @strHMRCExportFolderPath,
    [lngSearchField] = @lngSearchField,
    [lngComparisonField] = @lngComparisonField,
    [blnAutoGenerateEmpLetters] = @blnAutoGenerateEmpLetters,
    [blnProduceExportFilesAfterPayrollClosed] = @blnProduceExportFilesAfterPayrollClosed,
    [strDisplayName] = @strDisplayName,
    [lngFKRole] = @lngFKRole,
    [blnDataSecurityAdviceRejected] = @blnDataSecurityAdviceRejected,
    [lngFKUserPreviousYear] = @lngFKUserPreviousYear,
    [blnProcessPortalUpdates] = @blnProcessPortalUpdates,
    [lngenmPasswordStatus] = @lngenmPasswordStatus,
    [dtmPasswordLastChanged] = @dtmPasswordLastChanged
WHERE [lngPKUser] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateUserCompany]
    @lngFKUser int,
    @lngFKCompany int,
    @blnEmployeeView bit,
    @blnEmployeeEdit bit,
    @blnEmployeeBackProcess bit,
    @blnEmployeeDelete bit,
    @blnCompanyView bit,
    @blnCompanyEdit bit,
    @lngRTIActionAfterPayslip int,
    @lngRTIActionAfterP32 int,
    @lngFKUserCompanyPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblUserCompany] SET
    [lngFKUser] = @lngFKUser,
    [lngFKCompany] = @lngFKCompany,
    [blnEmployeeView] = @blnEmployeeView,
    [blnEmployeeEdit] = @blnEmployeeEdit,
    [blnEmployeeBackProcess] = @blnEmployeeBackProcess,
    [blnEmployeeDelete] = @blnEmployeeDelete,
    [blnCompanyView] = @blnCompanyView,
    [blnCompanyEdit] = @blnCompanyEdit,
    [lngRTIActionAfterPayslip] = @lngRTIActionAfterPayslip,
    [lngRTIActionAfterP32] = @lngRTIActionAfterP32,
    [lngFKUserCompanyPreviousYear] = @lngFKUserCompanyPreviousYear
WHERE [lngPKUserCompany] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdateVariant]
    @lngVariantType int,
    @strApplicationTitle varchar(255),
    @blnEnableVPLink bit,
    @strVPFileLocation varchar(255),
    @blnVPImportLocked bit,
    @blnBatchImportLocked bit,
    @strBatchLockedUser varchar(50),
    @strBatchPath varchar(255),
    @strImportFilePath varchar(255),
    @strPaySSFilePath varchar(255),
    @strCSVEmployeeImportPath varchar(255),
    @strCSVCompanyExportPath varchar(255),
    @strCompanyName varchar(255),
    @strTelephoneNumber varchar(50),
    @strRenewWebsite varchar(255),
    @strOrderformWebsite varchar(255),
    @strBulletinWebsite varchar(255),
    @lngFKVariantPreviousYear int,
    @lngPKGeneric int
AS
UPDATE [tblVariant] SET
    [lngVariantType] = @lngVariantType,
    [strApplicationTitle] = @strApplicationTitle,
    [blnEnableVPLink] = @blnEnableVPLink,
    [strVPFileLocation] = @strVPFileLocation,
    [blnVPImportLocked] = @blnVPImportLocked,
    [blnBatchImportLocked] = @blnBatchImportLocked,
    [strBatchLockedUser] = @strBatchLockedUser,
    [strBatchPath] = @strBatchPath,
    [strImportFilePath] = @strImportFilePath,
    [strPaySSFilePath] = @strPaySSFilePath,
    [strCSVEmployeeImportPath] = @strCSVEmployeeImportPath,
    [strCSVCompanyExportPath] = @strCSVCompanyExportPath,
    [strCompanyName] = @strCompanyName,
    [strTelephoneNumber] = @strTelephoneNumber,
    [strRenewWebsite] = @strRenewWebsite,
    [strOrderformWebsite] = @strOrderformWebsite,
    [strBulletinWebsite] = @strBulletinWebsite,
    [lngFKVariantPreviousYear] = @lngFKVariantPreviousYear
WHERE [lngPKVariant] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryUpdatetempbatchinput]
    @lngFKEmployee int,
    @lngFKAdditionDeduction int,
    @lngBatchExtraInputType int,
    @lngBatchCode int,
    @lngSequenceNumber int,
    @dblHours float,
    @dblAmount float,
    @lngFKCompany int,
    @strValue varchar(50),
    @blnFileImport bit,
    @dtmCreatedDate datetime,
    @blnProcessed bit,
    @strVarName varchar(50),
    @strShortCode varchar(10),
    @lngPKGeneric int
AS
UPDATE [tblTempBatchInput] SET
    [lngFKEmployee] = @lngFKEmployee,
    [lngFKAdditionDeduction] = @lngFKAdditionDeduction,
    [lngBatchExtraInputType] = @lngBatchExtraInputType,
    [lngBatchCode] = @lngBatchCode,
    [lngSequenceNumber] = @lngSequenceNumber,
    [dblHours] = @dblHours,
    [dblAmount] = @dblAmount,
    [lngFKCompany] = @lngFKCompany,
    [strValue] = @strValue,
    [blnFileImport] = @blnFileImport,
    [dtmCreatedDate] = @dtmCreatedDate,
    [blnProcessed] = @blnProcessed,
    [strVarName] = @strVarName,
    [strShortCode] = @strShortCode
WHERE [lngPKTempBatchInput] = @lngPKGeneric",
"CREATE PROCEDURE [dbo].[qryReportRTIEPSSubmissions]
AS
SELECT tblCompany.strCompanyName, tblCompany.strClientNumber, tblRTILog.lngStartPeriod, tblRTILog.lngEndPeriod, tblRTILog.dblEPSCISDedn, tblRTILog.dblEPSNICHol,
    tblRTILog.dblEPSTotalRecovery, tblRTILog.dblEPSTotalCompensation, tblRTILog.dtmInactivityFromDate, tblRTILog.dtmInactivityToDate
FROM tblRTILog
INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblRTILog.lngFKCompany
WHERE tblRTILog.strRTIMessageType = 'EPS'",
"CREATE PROCEDURE [dbo].[qryReportRTIFPSSubmissions]
AS
SELECT tblCompany.strCompanyName, tblCompany.strClientNumber, tblRTILog.lngStartPeriod, tblRTILog.lngEndPeriod, tblRTILog.dblFPSYTDTax, tblRTILog.dblFPSYTDStudentLoan,
    tblRTILog.dblFPSYTDErNI, tblRTILog.dblFPSYTDEeNI, tblRTILog.dblFPSYTDLiability, tblRTILog.dblFPSTPTax, tblRTILog.dblFPSTPStudentLoan, tblRTILog.dblFPSTPErNI,
    tblRTILog.dblFPSTPEeNI, tblRTILog.dblFPSTPLiability
FROM tblRTILog
INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblRTILog.lngFKCompany
WHERE tblRTILog.strRTIMessageType = 'FPS'",
"CREATE PROCEDURE [dbo].[qryReportRTIEmployerPSStatus]
AS
SELECT tblRTILog.lngPKRTILog, tblRTILog.lngFKCompany, tblRTILog.lngFKDivision, tblRTILog.lngFKDepartment, tblRTILog.lngFKLocation, tblRTILog.lngFKEmployee,
    tblRTILog.strRTIMessageType, tblRTILog.lngStartPeriod, tblRTILog.lngEndPeriod, tblRTILog.strStatus, tblRTILog.strErrorMessage, tblRTILog.strRTICorrelationID,
    tblLUPayFrequency.strPayFrequency, tblCompany.strCompanyName, tblCompany.strClientNumber, tblRTILog.lngFKLUPayFrequency, tblRTILog.dtmDateCreated,
    tblRTILog.dtmDateSubmitted, tblRTILog.dtmDateResponseReceived
FROM tblRTILog
INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblRTILog.lngFKCompany
LEFT JOIN tblLUPayFrequency ON tblLUPayFrequency.lngPKLUPayFrequency = tblRTILog.lngFKLUPayFrequency
WHERE tblRTILog.strRTIMessageType = 'EPS'",
"CREATE PROCEDURE [dbo].[qryReportRTIFullPSStatus]
AS
SELECT tblRTILog.lngPKRTILog, tblRTILog.lngFKCompany, tblRTILog.lngFKDivision, tblRTILog.lngFKDepartment, tblRTILog.lngFKLocation, tblRTILog.lngFKEmployee,
    tblRTILog.strRTIMessageType, tblRTILog.lngStartPeriod, tblRTILog.lngEndPeriod, tblRTILog.strStatus, tblRTILog.strErrorMessage, tblRTILog.strRTICorrelationID,
    tblDepartment.strDepartmentName, tblLocation.strLocationName, tblDivision.strDivisionName, tblLUPayFrequency.strPayFrequency, tblCompany.strCompanyName,
    tblCompany.strClientNumber, tblRTILog.lngFKLUPayFrequency, tblEmployee.strStaffNo, tblEmployee.strSurname, tblEmployee.strForenames, tblRTILog.dtmDateCreated,
    tblRTILog.dtmDateSubmitted, tblRTILog.dtmDateResponseReceived
FROM tblRTILog
INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblRTILog.lngFKCompany
LEFT JOIN tblLUPayFrequency ON tblLUPayFrequency.lngPKLUPayFrequency = tblRTILog.lngFKLUPayFrequency
LEFT JOIN tblDivision ON tblDivision.lngPKDivision = tblRTILog.lngFKDivision
LEFT JOIN tblDepartment ON tblDepartment.lngPKDepartment = tblRTILog.lngFKDepartment
LEFT JOIN tblLocation ON tblLocation.lngPKLocation = tblRTILog.lngFKLocation
LEFT JOIN tblEmployee ON tblEmployee.lngPKEmployee = tblRTILog.lngFKEmployee
WHERE tblRTILog.strRTIMessageType = 'FPS'",
"CREATE PROCEDURE [dbo].[qryReportSSRSRTILogReport]
AS
SELECT tblRTILog.lngPKRTILog, tblRTILog.lngFKCompany, tblRTILog.lngFKDivision, tblRTILog.lngFKDepartment, tblRTILog.lngFKLocation, tblRTILog.lngFKEmployee,
    tblRTILog.strRTIMessageType, tblRTILog.dtmDateSubmitted, tblRTILog.dtmDateResponseReceived, tblRTILog.lngStartPeriod, tblRTILog.lngEndPeriod, tblRTILog.strStatus,
    tblRTILog.strRTICorrelationID, tblDivision.strShortCode AS strDivShortCode, tblDivision.strDivisionName, tblLocation.strShortCode AS strLocationShortCode,
    tblLocation.strLocationName, tblDepartment.strShortCode AS strDeptShortCode, tblCompany.strCompanyName, tblCompany.strClientNumber, tblRTILog.strErrorMessage,
    tblDepartment.strDepartmentName, tblLUPayFrequency.strPayFrequency
FROM tblRTILog
INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblRTILog.lngFKCompany
LEFT JOIN tblLUPayFrequency ON tblLUPayFrequency.lngPKLUPayFrequency = tblRTILog.lngFKLUPayFrequency
LEFT JOIN tblDivision ON tblDivision.lngPKDivision = tblRTILog.lngFKDivision
LEFT JOIN tblDepartment ON tblDepartment.lngPKDepartment = tblRTILog.lngFKDepartment
LEFT JOIN tblLocation ON tblLocation.lngPKLocation = tblRTILog.lngFKLocation",
"CREATE PROCEDURE [dbo].[qryReportRTIDecStatus]
AS
SELECT tblCompany.strCompanyName, tblRTILog.blnDeclarationsSubmitted, tblRTILog.strRTIMessageType, tblRTILog.lngStartPeriod, tblRTILog.lngEndPeriod,
    tblRTILog.dtmDateSubmitted, tblRTILog.strRTICorrelationID
FROM tblRTILog
INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblRTILog.lngFKCompany",
"CREATE PROCEDURE [dbo].[qryReportPaymentsToHMRC]
AS
SELECT tblCompany.strCompanyName, tblCompany.strClientNumber, tblEOYTotal.lngMonthNumber, tblEOYTotal.dblCalculatedIRReturns, tblEOYTotal.dblIRPayments,
    tblEOYTotal.dblTaxFunding, tblEOYTotal.dblSAPSMPSPPSSPFunding, tblEOYTotal.dblIncentive, tblEOYTotal.dblCISDeductions, tblEOYTotal.dblOverpaymentWithheld
FROM tblEOYTotal
INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblEOYTotal.lngFKCompany",
"CREATE PROCEDURE [dbo].[qryReportIrregularPayment]
AS
SELECT tblCompany.lngPKCompany, tblEmployee.strSurname, tblEmployee.strStaffNo, tblEmployee.strForenames, tblCompany.strCompanyName, tblCompany.strClientNumber,
    tblEmployee.blnIrregularPayment, tblLUPayFrequency.strPayFrequency, tblLUTitle.strTitle, tblEmployee.blnCasualWorker, tblCompany.blnSortByStaffName,
    tblEmployee.lngPKEmployee
FROM tblEmployee
INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany
LEFT JOIN tblLUPayFrequency ON tblLUPayFrequency.lngPKLUPayFrequency = tblEmployee.lngFKLUPayFrequency
LEFT JOIN tblLUTitle ON tblLUTitle.lngPKLUTitle = tblEmployee.lngFKLUTitle
WHERE tblEmployee.blnIrregularPayment = 1",
"CREATE PROCEDURE [dbo].[qryReportAEActivityHistory]
AS
SELECT tblAutoEnrolHistory.lngPKAutoEnrolHistory, tblCompany.lngPKCompany, tblCompany.strCompanyName, tblEmployee.strStaffNo, tblEmployee.strSurname,
    tblEmployee.strForenames, tblAutoEnrolHistory.dtmTypeDate, tblAutoEnrolHistory.lngAutoEnrolType, tblCompany.blnSortByStaffNumber, tblCompany.blnSortByStaffName,
    tblCompany.blnSortByCurrentTaxPeriod, tblLUPayFrequency.strPayFrequency, tblEmployee.lngPKEmployee
FROM tblAutoEnrolHistory
INNER JOIN tblEmployee ON tblEmployee.lngPKEmployee = tblAutoEnrolHistory.lngFKEmployee
INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany
LEFT JOIN tblLUPayFrequency ON tblLUPayFrequency.lngPKLUPayFrequency = tblEmployee.lngFKLUPayFrequency",
"CREATE PROCEDURE [dbo].[qryReportBenefitsInKindDetail]
AS
SELECT tblCompany.lngPKCompany, tblCompany.strCompanyName, tblEmployee.strSurname, tblEmployee.strForenames, tblEmployee.strStaffNo, tblPay.lngTaxWM,
    tblLUPayFrequency.strPayFrequency, tblCompany.blnSortByStaffNumber, tblPayBenefitInKind.dblTaxableBenefit, tblPayBenefitInKind.lngenmBenefitInKindType
FROM tblPayBenefitInKind
INNER JOIN tblPay ON tblPay.lngPKPay = tblPayBenefitInKind.lngFKPay
INNER JOIN tblEmployee ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee
INNER JOIN tblCompany ON tblCompany.lngPKCompany = tblEmployee.lngFKCompany
LEFT JOIN tblLUPayFrequency ON tblLUPayFrequency.lngPKLUPayFrequency = tblPay.lngFKLUPayFrequency",
"CREATE PROCEDURE [dbo].[qryReportRTIEPSPayrollStatusMain]
AS
SELECT * FROM tblReportEPSPayrollStatus"}

  ' The portal procedures (CreatePortalStoredProcedures): the payroll's portal views read by IXVENOR and the portal tables IxneRex keeps.
  Public ReadOnly gstrPortalStoredProcedures() As String = {
"CREATE PROCEDURE [dbo].[spSelectByEnumForAEGroupByPortalRowStatus]
    @lngenm int
AS
SELECT * FROM [tblAEGroup] WHERE [lngenmPortalRowStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForAEGroupByPortalStatus]
    @lngenm int
AS
SELECT * FROM [tblAEGroup] WHERE [lngenmPortalStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spxSelectAccountLoginForPortal]
AS
SELECT [tblCredential].[strUsername], [tblCredential].[strPassword]
FROM [tblAccount]
INNER JOIN [tblCredential] ON [tblCredential].[lngPKCredential] = [tblAccount].[lngFKCredential]
WHERE [tblAccount].[lngenmAccountType] = 1",
"CREATE PROCEDURE [dbo].[spxSelectAccountCredentialForPortal]
AS
SELECT [tblCredential].* FROM [tblCredential]
INNER JOIN [tblAccount] ON [tblAccount].[lngFKCredential] = [tblCredential].[lngPKCredential]
WHERE [tblAccount].[lngenmAccountType] = 1",
"CREATE PROCEDURE [dbo].[spSelectByEnumForAdditionDeductionByPortalRowStatus]
    @lngenm int
AS
SELECT * FROM [tblAdditionDeduction] WHERE [lngenmPortalRowStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForBeneficiaryByPortalRowStatus]
    @lngenm int
AS
SELECT * FROM [tblBeneficiary] WHERE [lngenmPortalRowStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForCompanyByPortalSynchronisation]
    @lngenm int
AS
SELECT * FROM [tblCompany] WHERE [lngenmPortalSynchronisation] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForConfigurationByPortalActivationStatus]
    @lngenm int
AS
SELECT * FROM [tblConfiguration] WHERE [lngenmPortalActivationStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForDepartmentByPortalRowStatus]
    @lngenm int
AS
SELECT * FROM [tblDepartment] WHERE [lngenmPortalRowStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForDepartmentByPortalStatus]
    @lngenm int
AS
SELECT * FROM [tblDepartment] WHERE [lngenmPortalStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForDivisionByPortalRowStatus]
    @lngenm int
AS
SELECT * FROM [tblDivision] WHERE [lngenmPortalRowStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForDivisionByPortalStatus]
    @lngenm int
AS
SELECT * FROM [tblDivision] WHERE [lngenmPortalStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForEOYTotalByPortalRowStatus]
    @lngenm int
AS
SELECT * FROM [tblEOYTotal] WHERE [lngenmPortalRowStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForEmployeePensionFundByPortalRowStatus]
    @lngenm int
AS
SELECT * FROM [tblEmployeePensionFund] WHERE [lngenmPortalRowStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForLocationByPortalRowStatus]
    @lngenm int
AS
SELECT * FROM [tblLocation] WHERE [lngenmPortalRowStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForLocationByPortalStatus]
    @lngenm int
AS
SELECT * FROM [tblLocation] WHERE [lngenmPortalStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spxDeletePayByWFKPortalRegistration]
    @lngWFK bigint
AS
DELETE FROM [tblPay] WHERE [lngWFKPortalRegistration] = @lngWFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForPaymentSourceByPortalRowStatus]
    @lngenm int
AS
SELECT * FROM [tblPaymentSource] WHERE [lngenmPortalRowStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForPaymentSourceByPortalStatus]
    @lngenm int
AS
SELECT * FROM [tblPaymentSource] WHERE [lngenmPortalStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForPayrollGroupByPortalStatus]
    @lngenm int
AS
SELECT * FROM [tblPayrollGroup] WHERE [lngenmPortalStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spxSelectPortalAEGroupPendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalAEGroup]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalAEGroupPendingUploadWhereParentSent]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalAEGroup]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKCompany] <> 0",
"CREATE PROCEDURE [dbo].[spxSelectPortalAEGroupPendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngFKCompany int
AS
SELECT * FROM [vwPortalAEGroup]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalAEGroupByCompanyWhereNotDoNothing]
    @lngFKCompany int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalAEGroup]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalAEGroupByCompany]
    @lngFKCompany int
AS
SELECT * FROM [vwPortalAEGroup]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalAdditionDeduction]
    @lngPK int
AS
SELECT * FROM [vwPortalAdditionDeduction]
WHERE [lngPKAdditionDeduction] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalAdditionDeductionAll]
AS
SELECT * FROM [vwPortalAdditionDeduction]",
"CREATE PROCEDURE [dbo].[spxSelectPortalAdditionDeductionPendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalAdditionDeduction]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalAdditionDeductionPendingUploadWhereParentSent]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalAdditionDeduction]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKCompany] <> 0",
"CREATE PROCEDURE [dbo].[spxSelectPortalAdditionDeductionPendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngFKCompany int
AS
SELECT * FROM [vwPortalAdditionDeduction]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalAdditionDeductionByCompanyWhereNotDoNothing]
    @lngFKCompany int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalAdditionDeduction]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalAdditionDeductionByCompany]
    @lngFKCompany int
AS
SELECT * FROM [vwPortalAdditionDeduction]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalBeneficiary]
    @lngPK int
AS
SELECT * FROM [vwPortalBeneficiary]
WHERE [lngPKBeneficiary] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalBeneficiaryAll]
AS
SELECT * FROM [vwPortalBeneficiary]",
"CREATE PROCEDURE [dbo].[spxSelectPortalBeneficiaryPendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalBeneficiary]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalBeneficiaryPendingUploadWhereNotDoNothing]
AS
SELECT * FROM [vwPortalBeneficiary]
WHERE [lngenmPortalRowStatus] <> 1",
"CREATE PROCEDURE [dbo].[spxSelectPortalCompany]
    @lngPK int
AS
SELECT * FROM [vwPortalCompany]
WHERE [lngPKCompany] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalCompanyAll]
AS
SELECT * FROM [vwPortalCompany]",
"CREATE PROCEDURE [dbo].[spxSelectPortalCompanyPendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalCompany]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalCompanyPendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngPKCompany int
AS
SELECT * FROM [vwPortalCompany]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngPKCompany] = @lngPKCompany",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalCompanyByCompany]
    @lngPKCompany int
AS
SELECT * FROM [vwPortalCompany]
WHERE [lngPKCompany] = @lngPKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalCompanyPendingUploadBySection]
    @lngenmPortalRowStatus int,
    @lngFKSection int
AS
SELECT * FROM [vwPortalCompany]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKSection] = @lngFKSection",
"CREATE PROCEDURE [dbo].[spxSelectPortalCompanyPendingUploadWhereNotDoNothing]
AS
SELECT * FROM [vwPortalCompany]
WHERE [lngenmPortalRowStatus] <> 1",
"CREATE PROCEDURE [dbo].[spxSelectPortalDepartmentPendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalDepartment]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalDepartmentPendingUploadWhereParentSent]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalDepartment]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKCompany] <> 0",
"CREATE PROCEDURE [dbo].[spxSelectPortalDepartmentPendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngFKCompany int
AS
SELECT * FROM [vwPortalDepartment]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalDepartmentByCompanyWhereNotDoNothing]
    @lngFKCompany int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalDepartment]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalDepartmentByCompany]
    @lngFKCompany int
AS
SELECT * FROM [vwPortalDepartment]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalDivisionPendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalDivision]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalDivisionPendingUploadWhereParentSent]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalDivision]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKCompany] <> 0",
"CREATE PROCEDURE [dbo].[spxSelectPortalDivisionPendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngFKCompany int
AS
SELECT * FROM [vwPortalDivision]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalDivisionByCompany]
    @lngFKCompany int
AS
SELECT * FROM [vwPortalDivision]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalDivisionByCompanyWhereNotDoNothing]
    @lngFKCompany int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalDivision]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalEOYTotal]
    @lngPK int
AS
SELECT * FROM [vwPortalEOYTotal]
WHERE [lngPKEOYTotal] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalEOYTotalAll]
AS
SELECT * FROM [vwPortalEOYTotal]",
"CREATE PROCEDURE [dbo].[spxSelectPortalEOYTotalPendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalEOYTotal]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalEOYTotalPendingUploadWhereParentSent]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalEOYTotal]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKCompany] <> 0",
"CREATE PROCEDURE [dbo].[spxSelectPortalEOYTotalPendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngFKCompany int
AS
SELECT * FROM [vwPortalEOYTotal]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalEOYTotalPendingUploadByWFKPortalCompany]
    @lngenmPortalRowStatus int,
    @lngWFKCompany bigint
AS
SELECT * FROM [vwPortalEOYTotal]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKCompany] = @lngWFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalEOYTotalByCompany]
    @lngFKCompany int
AS
SELECT * FROM [vwPortalEOYTotal]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalEOYTotalByCompanyWhereNotDoNothing]
    @lngFKCompany int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalEOYTotal]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployee]
    @lngPK int
AS
SELECT * FROM [vwPortalEmployee]
WHERE [lngPKEmployee] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeeAll]
AS
SELECT * FROM [vwPortalEmployee]",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeePendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalEmployee]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeePendingUploadBySection]
    @lngenmPortalRowStatus int,
    @lngFKSection int
AS
SELECT * FROM [vwPortalEmployee]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKSection] = @lngFKSection",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeePendingUploadByEmployee]
    @lngenmPortalRowStatus int,
    @lngFKEmployee int
AS
SELECT * FROM [vwPortalEmployee]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngPKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeePendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngPKCompany int
AS
SELECT * FROM [vwPortalEmployee]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngPKCompany",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalEmployeeByCompany]
    @lngPKCompany int
AS
SELECT * FROM [vwPortalEmployee]
WHERE [lngFKCompany] = @lngPKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeeByCompanyWhereNotDoNothing]
    @lngFKCompany int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalEmployee]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeePensionFundPendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalEmployeePensionFund]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeePensionFundPendingUploadWhereParentSent]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalEmployeePensionFund]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKEmployee] <> 0",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeePensionFundPendingUploadByEmployee]
    @lngenmPortalRowStatus int,
    @lngFKEmployee int
AS
SELECT * FROM [vwPortalEmployeePensionFund]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalEmployeePensionFundByEmployee]
    @lngFKEmployee int
AS
SELECT * FROM [vwPortalEmployeePensionFund]
WHERE [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeePensionFundPendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngFKCompany int
AS
SELECT * FROM [vwPortalEmployeePensionFund]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeePensionFundByEmployeeWhereNotDoNothing]
    @lngFKEmployee int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalEmployeePensionFund]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeePensionFund]
    @lngPK int
AS
SELECT * FROM [vwPortalEmployeePensionFund]
WHERE [lngPKEmployeePensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalEmployeePensionFundAll]
AS
SELECT * FROM [vwPortalEmployeePensionFund]",
"CREATE PROCEDURE [dbo].[spSelect1PortalJob]
    @lngPK int
AS
SELECT * FROM [tblPortalJob] WHERE [lngPKPortalJob] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalJob]
AS
SELECT * FROM [tblPortalJob]",
"CREATE PROCEDURE [dbo].[spDelete1PortalJob]
    @lngPK int
AS
DELETE FROM [tblPortalJob] WHERE [lngPKPortalJob] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalJob]
AS
DELETE FROM [tblPortalJob]",
"CREATE PROCEDURE [dbo].[spInsertPortalJob]
    @lngFKPortalTransaction int,
    @strJobId varchar(max),
    @lngenmJobStatus int,
    @lngPercentageCompletion int,
    @strData varchar(max),
    @lngenmJobStage int,
    @lngTaxWM int,
    @lngenmPayFrequency int,
    @dtmCreated datetime
AS
SET NOCOUNT ON
INSERT INTO [tblPortalJob] ([lngFKPortalTransaction], [strJobId], [lngenmJobStatus], [lngPercentageCompletion], [strData], [lngenmJobStage], [lngTaxWM], [lngenmPayFrequency], [dtmCreated])
VALUES (@lngFKPortalTransaction, @strJobId, @lngenmJobStatus, @lngPercentageCompletion, @strData, @lngenmJobStage, @lngTaxWM, @lngenmPayFrequency, @dtmCreated)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePortalJob]
    @lngPK int,
    @lngFKPortalTransaction int,
    @strJobId varchar(max),
    @lngenmJobStatus int,
    @lngPercentageCompletion int,
    @strData varchar(max),
    @lngenmJobStage int,
    @lngTaxWM int,
    @lngenmPayFrequency int,
    @dtmCreated datetime
AS
UPDATE [tblPortalJob] SET
    [lngFKPortalTransaction] = @lngFKPortalTransaction,
    [strJobId] = @strJobId,
    [lngenmJobStatus] = @lngenmJobStatus,
    [lngPercentageCompletion] = @lngPercentageCompletion,
    [strData] = @strData,
    [lngenmJobStage] = @lngenmJobStage,
    [lngTaxWM] = @lngTaxWM,
    [lngenmPayFrequency] = @lngenmPayFrequency,
    [dtmCreated] = @dtmCreated
WHERE [lngPKPortalJob] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalJobByPortalTransaction]
    @lngFK int
AS
SELECT * FROM [tblPortalJob] WHERE [lngFKPortalTransaction] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForPortalJobByJobStatus]
    @lngenm int
AS
SELECT * FROM [tblPortalJob] WHERE [lngenmJobStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForPortalJobByJobStage]
    @lngenm int
AS
SELECT * FROM [tblPortalJob] WHERE [lngenmJobStage] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForPortalJobByPayFrequency]
    @lngenm int
AS
SELECT * FROM [tblPortalJob] WHERE [lngenmPayFrequency] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalJobByPortalTransaction]
    @lngFK int
AS
DELETE FROM [tblPortalJob] WHERE [lngFKPortalTransaction] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalJobByEnumPayFrequencyAndTaxWM]
    @lngTaxWM int,
    @lngValue int
AS
SELECT * FROM [tblPortalJob]
WHERE [lngTaxWM] = @lngTaxWM
  AND [lngenmPayFrequency] = @lngValue",
"CREATE PROCEDURE [dbo].[spxSelectPortalJobByCompanyAndJobStatus]
    @lngFKCompany int,
    @lngValue int
AS
SELECT [tblPortalJob].* FROM [tblPortalJob]
INNER JOIN [tblPortalTransaction] ON [tblPortalTransaction].[lngPKPortalTransaction] = [tblPortalJob].[lngFKPortalTransaction]
WHERE [tblPortalTransaction].[lngFKCompany] = @lngFKCompany
  AND [tblPortalJob].[lngenmJobStatus] = @lngValue",
"CREATE PROCEDURE [dbo].[spxSelectPortalJobByCompanyAndEnumPayFrequencyAndTaxWM]
    @lngenmTransactionType int,
    @lngFKCompany int,
    @lngTaxWM int,
    @lngValue int,
    @lngValue2 int
AS
SELECT [tblPortalJob].* FROM [tblPortalJob]
INNER JOIN [tblPortalTransaction] ON [tblPortalTransaction].[lngPKPortalTransaction] = [tblPortalJob].[lngFKPortalTransaction]
WHERE [tblPortalTransaction].[lngFKCompany] = @lngFKCompany
  AND [tblPortalTransaction].[strURI] = CASE @lngenmTransactionType WHEN 1 THEN 'CompanyPayslips' WHEN 2 THEN 'CompanyP45s' WHEN 3 THEN 'CompanyP60s' END
  AND [tblPortalJob].[lngTaxWM] = @lngTaxWM
  AND [tblPortalJob].[lngenmPayFrequency] = @lngValue
  AND [tblPortalJob].[lngenmJobStatus] = @lngValue2",
"CREATE PROCEDURE [dbo].[spxSelectPortalJobByJobId]
    @strJobId varchar(max)
AS
SELECT * FROM [tblPortalJob]
WHERE [strJobId] = @strJobId",
"CREATE PROCEDURE [dbo].[spxSelectPortalLocationPendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngFKCompany int
AS
SELECT * FROM [vwPortalLocation]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalLocationPendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalLocation]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalLocationPendingUploadWhereParentSent]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalLocation]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKCompany] <> 0",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalLocationByCompany]
    @lngFKCompany int
AS
SELECT * FROM [vwPortalLocation]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalLocationByCompanyWhereNotDoNothing]
    @lngFKCompany int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalLocation]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalP45ByCompany]
    @lngPKCompany int,
    @lngFKLUPayFrequency int,
    @lngTaxWM int
AS
SELECT * FROM [vwPortalP45]
WHERE [lngFKCompany] = @lngPKCompany
  AND [lngFKLUPayFrequency] = @lngFKLUPayFrequency
  AND [lngTaxWM] = @lngTaxWM",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalP45ByEmployee]
    @lngPKEmployee int
AS
SELECT * FROM [vwPortalP45]
WHERE [lngFKEmployee] = @lngPKEmployee",
"CREATE PROCEDURE [dbo].[spxSelectPortalP60s]
    @lngPKCompany int = NULL,
    @lngPKEmployee int = NULL
AS
SELECT * FROM [vwPortalP60]
WHERE [lngFKCompany] = ISNULL(@lngPKCompany, [lngFKCompany])
  AND [lngFKEmployee] = ISNULL(@lngPKEmployee, [lngFKEmployee])",
"CREATE PROCEDURE [dbo].[spxSelectPortalPay]
    @lngPK int
AS
SELECT * FROM [vwPortalPay]
WHERE [lngPKPay] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayAll]
AS
SELECT * FROM [vwPortalPay]",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayByEmployee]
    @lngFKEmployee int
AS
SELECT * FROM [vwPortalPay]
WHERE [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayPendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPay]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayPendingUploadByEmployee]
    @lngenmPortalRowStatus int,
    @lngFKEmployee int
AS
SELECT * FROM [vwPortalPay]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayPendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngFKCompany int
AS
SELECT * FROM [vwPortalPay]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayPendingUploadByCompanyAndTaxPeriod]
    @lngenmPortalRowStatus int,
    @lngFKCompany int,
    @lngTaxPeriod int,
    @lngenmPayFrequency int
AS
SELECT * FROM [vwPortalPay]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany
  AND [lngTaxWM] = @lngTaxPeriod
  AND [lngenmPayFrequency] = @lngenmPayFrequency",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayPendingUploadBySection]
    @lngenmPortalRowStatus int,
    @lngFKSection int
AS
SELECT * FROM [vwPortalPay]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKSection] = @lngFKSection",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayPendingUploadWhereParentSent]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPay]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKEmployee] <> 0",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayPendingUploadWhereParentSentByCompany]
    @lngPKCompany int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPay]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKEmployee] <> 0
  AND [lngFKCompany] = @lngPKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayPendingUploadByEmployeeAndTaxPeriod]
    @lngenmPortalRowStatus int,
    @lngFKEmployee int,
    @lngTaxPeriod int,
    @lngenmPayFrequency int
AS
SELECT * FROM [vwPortalPay]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKEmployee] = @lngFKEmployee
  AND [lngTaxWM] = @lngTaxPeriod
  AND [lngenmPayFrequency] = @lngenmPayFrequency",
"CREATE PROCEDURE [dbo].[spxUpdatePortalPayRowStatusByCompanyAndTaxPeriod]
    @lngenmPortalRowStatus int,
    @lngWFKCompany int,
    @lngTaxPeriod int,
    @lngenmPayFrequency int
AS
UPDATE [tblPay] SET [lngenmPortalRowStatus] = @lngenmPortalRowStatus
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblEmployee].[lngFKCompany]
INNER JOIN [tblLUPayFrequency] ON [tblLUPayFrequency].[lngPKLUPayFrequency] = [tblPay].[lngFKLUPayFrequency]
WHERE [tblCompany].[lngWPKCompany] = @lngWFKCompany
  AND [tblPay].[lngTaxWM] = @lngTaxPeriod
  AND [tblLUPayFrequency].[lngenmPayFrequency] = @lngenmPayFrequency
UPDATE [tblEmployee] SET [lngenmPortalRowStatus] = @lngenmPortalRowStatus
FROM [tblEmployee]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblEmployee].[lngFKCompany]
WHERE [tblCompany].[lngWPKCompany] = @lngWFKCompany
UPDATE [tblAdditionDeduction] SET [lngenmPortalRowStatus] = @lngenmPortalRowStatus
FROM [tblAdditionDeduction]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblAdditionDeduction].[lngFKCompany]
WHERE [tblCompany].[lngWPKCompany] = @lngWFKCompany",
"CREATE PROCEDURE [dbo].[spxUpdatePortalPayRowStatusByEmployeeAndTaxPeriod]
    @lngenmPortalRowStatus int,
    @lngWFKEmployee int,
    @lngTaxPeriod int,
    @lngenmPayFrequency int
AS
UPDATE [tblPay] SET [lngenmPortalRowStatus] = @lngenmPortalRowStatus
FROM [tblPay]
INNER JOIN [tblLUPayFrequency] ON [tblLUPayFrequency].[lngPKLUPayFrequency] = [tblPay].[lngFKLUPayFrequency]
WHERE [tblPay].[lngWFKEmployee] = @lngWFKEmployee
  AND [tblPay].[lngTaxWM] = @lngTaxPeriod
  AND [tblLUPayFrequency].[lngenmPayFrequency] = @lngenmPayFrequency
UPDATE [tblEmployee] SET [lngenmPortalRowStatus] = @lngenmPortalRowStatus WHERE [lngWPKEmployee] = @lngWFKEmployee",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayByEmployeeWhereNotDoNothing]
    @lngFKEmployee int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPay]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayAEO]
    @lngPK int
AS
SELECT * FROM [vwPortalPayAEO]
WHERE [lngPKPayAEO] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayAEOAll]
AS
SELECT * FROM [vwPortalPayAEO]",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayAEOByPay]
    @lngFK int
AS
SELECT * FROM [vwPortalPayAEO]
WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayAEOByPayWhereNotDoNothing]
    @lngFKPay int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPayAEO]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayAdditionDeductionByPayWhereNotDoNothing]
    @lngFKPay int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPayAdditionDeduction]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayAdditionDeduction]
    @lngPK int
AS
SELECT * FROM [vwPortalPayAdditionDeduction]
WHERE [lngPKPayAdditionDeduction] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayAdditionDeductionByPay]
    @lngFK int
AS
SELECT * FROM [vwPortalPayAdditionDeduction]
WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayAdditionDeductionAll]
AS
SELECT * FROM [vwPortalPayAdditionDeduction]",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayHolidayByPayWhereNotDoNothing]
    @lngFKPay int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPayHoliday]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayHoliday]
    @lngPK int
AS
SELECT * FROM [vwPortalPayHoliday]
WHERE [lngPKPayHoliday] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayHolidayByPay]
    @lngFK int
AS
SELECT * FROM [vwPortalPayHoliday]
WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayHolidayAll]
AS
SELECT * FROM [vwPortalPayHoliday]",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayNI]
    @lngPK int
AS
SELECT * FROM [vwPortalPayNI]
WHERE [lngPKPayNI] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayNIByPay]
    @lngFK int
AS
SELECT * FROM [vwPortalPayNI]
WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayNIAll]
AS
SELECT * FROM [vwPortalPayNI]",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayNIByPayWhereNotDoNothing]
    @lngFKPay int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPayNI]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayPensionFund]
    @lngPK int
AS
SELECT * FROM [vwPortalPayPensionFund]
WHERE [lngPKPayPensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayPensionFundByPay]
    @lngFK int
AS
SELECT * FROM [vwPortalPayPensionFund]
WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayPensionFundAll]
AS
SELECT * FROM [vwPortalPayPensionFund]",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayPensionFundByPayWhereNotDoNothing]
    @lngFKPay int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPayPensionFund]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySAP]
    @lngPK int
AS
SELECT * FROM [vwPortalPaySAP]
WHERE [lngPKPaySAP] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySAPByPay]
    @lngFK int
AS
SELECT * FROM [vwPortalPaySAP]
WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySAPAll]
AS
SELECT * FROM [vwPortalPaySAP]",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySAPByPayWhereNotDoNothing]
    @lngFKPay int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPaySAP]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySMP]
    @lngPK int
AS
SELECT * FROM [vwPortalPaySMP]
WHERE [lngPKPaySMP] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySMPByPay]
    @lngFK int
AS
SELECT * FROM [vwPortalPaySMP]
WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySMPAll]
AS
SELECT * FROM [vwPortalPaySMP]",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySMPByPayWhereNotDoNothing]
    @lngFKPay int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPaySMP]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySPPByPayWhereNotDoNothing]
    @lngFKPay int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPaySPP]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySPP]
    @lngPK int
AS
SELECT * FROM [vwPortalPaySPP]
WHERE [lngPKPaySPP] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySPPByPay]
    @lngFK int
AS
SELECT * FROM [vwPortalPaySPP]
WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySPPAll]
AS
SELECT * FROM [vwPortalPaySPP]",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySharedPLByPay]
    @lngFK int
AS
SELECT * FROM [vwPortalPaySharedPL]
WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySharedPLByPayWhereNotDoNothing]
    @lngFKPay int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPaySharedPL]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySickByPayWhereNotDoNothing]
    @lngFKPay int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPaySick]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKPay] = @lngFKPay",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySick]
    @lngPK int
AS
SELECT * FROM [vwPortalPaySick]
WHERE [lngPKPaySick] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySickByPay]
    @lngFK int
AS
SELECT * FROM [vwPortalPaySick]
WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaySickAll]
AS
SELECT * FROM [vwPortalPaySick]",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaymentSourcePendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPaymentSource]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaymentSourcePendingUploadWhereParentSent]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPaymentSource]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKCompany] <> 0",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaymentSourcePendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngFKCompany int
AS
SELECT * FROM [vwPortalPaymentSource]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalPaymentSourceByCompany]
    @lngFKCompany int
AS
SELECT * FROM [vwPortalPaymentSource]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalPaymentSourceByCompanyWhereNotDoNothing]
    @lngFKCompany int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPaymentSource]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayrollGroupPendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngFKCompany int
AS
SELECT * FROM [vwPortalPayrollGroup]
WHERE [lngenmPortalStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayrollGroupPendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPayrollGroup]
WHERE [lngenmPortalStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayrollGroupPendingUploadWhereParentSent]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPayrollGroup]
WHERE [lngenmPortalStatus] = @lngenmPortalRowStatus
  AND [lngWFKCompany] <> 0",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalPayrollGroupByCompany]
    @lngFKCompany int
AS
SELECT * FROM [vwPortalPayrollGroup]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalPayrollGroupByCompanyWhereNotDoNothing]
    @lngFKCompany int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPayrollGroup]
WHERE [lngenmPortalStatus] <> @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalPensionFund]
    @lngPK int
AS
SELECT * FROM [vwPortalPensionFund]
WHERE [lngPKPensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalPensionFundAll]
AS
SELECT * FROM [vwPortalPensionFund]",
"CREATE PROCEDURE [dbo].[spxSelectPortalPensionFundPendingUpload]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPensionFund]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalPensionFundPendingUploadWhereParentSent]
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPensionFund]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKCompany] <> 0",
"CREATE PROCEDURE [dbo].[spxSelectPortalPensionFundPendingUploadByWFKPortalCompany]
    @lngenmPortalRowStatus int,
    @lngWFKCompany bigint
AS
SELECT * FROM [vwPortalPensionFund]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngWFKCompany] = @lngWFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalPensionFundPendingUploadByCompany]
    @lngenmPortalRowStatus int,
    @lngFKCompany int
AS
SELECT * FROM [vwPortalPensionFund]
WHERE [lngenmPortalRowStatus] = @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectAllPortalPensionFundByCompany]
    @lngFKCompany int
AS
SELECT * FROM [vwPortalPensionFund]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPortalPensionFundByCompanyWhereNotDoNothing]
    @lngFKCompany int,
    @lngenmPortalRowStatus int
AS
SELECT * FROM [vwPortalPensionFund]
WHERE [lngenmPortalRowStatus] <> @lngenmPortalRowStatus
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spSelect1PortalTransaction]
    @lngPK int
AS
SELECT * FROM [tblPortalTransaction] WHERE [lngPKPortalTransaction] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalTransaction]
AS
SELECT * FROM [tblPortalTransaction]",
"CREATE PROCEDURE [dbo].[spDelete1PortalTransaction]
    @lngPK int
AS
DELETE FROM [tblPortalTransaction] WHERE [lngPKPortalTransaction] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalTransaction]
AS
DELETE FROM [tblPortalTransaction]",
"CREATE PROCEDURE [dbo].[spInsertPortalTransaction]
    @lngFKUser int,
    @strToken varchar(max),
    @strURI varchar(max),
    @strDataReceived varchar(max),
    @strDataSent varchar(max),
    @strRefreshToken varchar(max),
    @lngenmPortalSubmissionStatus int,
    @lngFKPortalTransactionPreviousYear int,
    @lngFKCompany int
AS
SET NOCOUNT ON
INSERT INTO [tblPortalTransaction] ([lngFKUser], [strToken], [strURI], [strDataReceived], [strDataSent], [strRefreshToken], [lngenmPortalSubmissionStatus], [lngFKPortalTransactionPreviousYear], [lngFKCompany])
VALUES (@lngFKUser, @strToken, @strURI, @strDataReceived, @strDataSent, @strRefreshToken, @lngenmPortalSubmissionStatus, @lngFKPortalTransactionPreviousYear, @lngFKCompany)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePortalTransaction]
    @lngPK int,
    @lngFKUser int,
    @strToken varchar(max),
    @strURI varchar(max),
    @strDataReceived varchar(max),
    @strDataSent varchar(max),
    @strRefreshToken varchar(max),
    @lngenmPortalSubmissionStatus int,
    @lngFKPortalTransactionPreviousYear int,
    @lngFKCompany int
AS
UPDATE [tblPortalTransaction] SET
    [lngFKUser] = @lngFKUser,
    [strToken] = @strToken,
    [strURI] = @strURI,
    [strDataReceived] = @strDataReceived,
    [strDataSent] = @strDataSent,
    [strRefreshToken] = @strRefreshToken,
    [lngenmPortalSubmissionStatus] = @lngenmPortalSubmissionStatus,
    [lngFKPortalTransactionPreviousYear] = @lngFKPortalTransactionPreviousYear,
    [lngFKCompany] = @lngFKCompany
WHERE [lngPKPortalTransaction] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalTransactionByUser]
    @lngFK int
AS
SELECT * FROM [tblPortalTransaction] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalTransactionByPortalTransactionPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPortalTransaction] WHERE [lngFKPortalTransactionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalTransactionByCompany]
    @lngFK int
AS
SELECT * FROM [tblPortalTransaction] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForPortalTransactionByPortalSubmissionStatus]
    @lngenm int
AS
SELECT * FROM [tblPortalTransaction] WHERE [lngenmPortalSubmissionStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalTransactionByUser]
    @lngFK int
AS
DELETE FROM [tblPortalTransaction] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalTransactionByPortalTransactionPreviousYear]
    @lngFK int
AS
DELETE FROM [tblPortalTransaction] WHERE [lngFKPortalTransactionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalTransactionByCompany]
    @lngFK int
AS
DELETE FROM [tblPortalTransaction] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalTransactionMaxRow]
AS
SELECT TOP 1 * FROM [tblPortalTransaction] ORDER BY [lngPKPortalTransaction] DESC",
"CREATE PROCEDURE [dbo].[spxSelectPortalTransactionTransactionByCompanyAndStatus]
    @lngFK int,
    @lngenmPortalSubmissionStatus int
AS
SELECT * FROM [tblPortalTransaction]
WHERE [lngFKCompany] = @lngFK
  AND [lngenmPortalSubmissionStatus] = @lngenmPortalSubmissionStatus",
"CREATE PROCEDURE [dbo].[spSelect1PortalAEGroup]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalAEGroup] WHERE [lngWPKPortalAEGroup] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalAEGroup]
AS
SELECT * FROM [tblPortalAEGroup]",
"CREATE PROCEDURE [dbo].[spDelete1PortalAEGroup]
    @lngWPK bigint
AS
DELETE FROM [tblPortalAEGroup] WHERE [lngWPKPortalAEGroup] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalAEGroup]
AS
DELETE FROM [tblPortalAEGroup]",
"CREATE PROCEDURE [dbo].[spInsertPortalAEGroup]
    @lngPKPortalAEGroup int,
    @lngWFKCompany int,
    @lngFKCompany int,
    @strAEGroup nvarchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPortalAEGroup] ([lngPKPortalAEGroup], [lngWFKCompany], [lngFKCompany], [strAEGroup])
VALUES (@lngPKPortalAEGroup, @lngWFKCompany, @lngFKCompany, @strAEGroup)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalAEGroup]
    @lngWPK bigint,
    @lngPKPortalAEGroup int,
    @lngWFKCompany int,
    @lngFKCompany int,
    @strAEGroup nvarchar(max)
AS
UPDATE [tblPortalAEGroup] SET
    [lngPKPortalAEGroup] = @lngPKPortalAEGroup,
    [lngWFKCompany] = @lngWFKCompany,
    [lngFKCompany] = @lngFKCompany,
    [strAEGroup] = @strAEGroup
WHERE [lngWPKPortalAEGroup] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalAEGroupByCompany]
    @lngFK int
AS
SELECT * FROM [tblPortalAEGroup] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalAEGroupByCompany]
    @lngFK int
AS
DELETE FROM [tblPortalAEGroup] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalAdditionDeduction]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalAdditionDeduction] WHERE [lngWPKPortalAdditionDeduction] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalAdditionDeduction]
AS
SELECT * FROM [tblPortalAdditionDeduction]",
"CREATE PROCEDURE [dbo].[spDelete1PortalAdditionDeduction]
    @lngWPK bigint
AS
DELETE FROM [tblPortalAdditionDeduction] WHERE [lngWPKPortalAdditionDeduction] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalAdditionDeduction]
AS
DELETE FROM [tblPortalAdditionDeduction]",
"CREATE PROCEDURE [dbo].[spInsertPortalAdditionDeduction]
    @lngPKPortalAdditionDeduction int,
    @lngWFKCompany int,
    @lngFKCompany int,
    @strDescription nvarchar(max),
    @strShortDesc nvarchar(max),
    @blnAddition bit,
    @blnTax bit,
    @blnNIC bit,
    @blnPension bit,
    @blnHoliday bit,
    @blnGrossUp bit,
    @dblMultiplier float,
    @dblOptionalRate float,
    @blnReduceBalance bit,
    @blnCarryForwardDeficit bit,
    @lngPayslipPriority int,
    @blnBACSDeduction bit,
    @blnHolidayCredits bit,
    @blnHolidayPay bit,
    @blnCISDedn bit,
    @blnUmbrellaExp bit,
    @blnVar bit,
    @blnAttachableEarnings bit,
    @blnQualifyingEarnings bit,
    @blnSalaryExchange bit
AS
SET NOCOUNT ON
INSERT INTO [tblPortalAdditionDeduction] ([lngPKPortalAdditionDeduction], [lngWFKCompany], [lngFKCompany], [strDescription], [strShortDesc], [blnAddition], [blnTax], [blnNIC], [blnPension], [blnHoliday], [blnGrossUp], [dblMultiplier], [dblOptionalRate], [blnReduceBalance], [blnCarryForwardDeficit], [lngPayslipPriority], [blnBACSDeduction], [blnHolidayCredits], [blnHolidayPay], [blnCISDedn], [blnUmbrellaExp], [blnVar], [blnAttachableEarnings], [blnQualifyingEarnings], [blnSalaryExchange])
VALUES (@lngPKPortalAdditionDeduction, @lngWFKCompany, @lngFKCompany, @strDescription, @strShortDesc, @blnAddition, @blnTax, @blnNIC, @blnPension, @blnHoliday, @blnGrossUp, @dblMultiplier, @dblOptionalRate, @blnReduceBalance, @blnCarryForwardDeficit, @lngPayslipPriority, @blnBACSDeduction, @blnHolidayCredits, @blnHolidayPay, @blnCISDedn, @blnUmbrellaExp, @blnVar, @blnAttachableEarnings, @blnQualifyingEarnings, @blnSalaryExchange)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalAdditionDeduction]
    @lngWPK bigint,
    @lngPKPortalAdditionDeduction int,
    @lngWFKCompany int,
    @lngFKCompany int,
    @strDescription nvarchar(max),
    @strShortDesc nvarchar(max),
    @blnAddition bit,
    @blnTax bit,
    @blnNIC bit,
    @blnPension bit,
    @blnHoliday bit,
    @blnGrossUp bit,
    @dblMultiplier float,
    @dblOptionalRate float,
    @blnReduceBalance bit,
    @blnCarryForwardDeficit bit,
    @lngPayslipPriority int,
    @blnBACSDeduction bit,
    @blnHolidayCredits bit,
    @blnHolidayPay bit,
    @blnCISDedn bit,
    @blnUmbrellaExp bit,
    @blnVar bit,
    @blnAttachableEarnings bit,
    @blnQualifyingEarnings bit,
    @blnSalaryExchange bit
AS
UPDATE [tblPortalAdditionDeduction] SET
    [lngPKPortalAdditionDeduction] = @lngPKPortalAdditionDeduction,
    [lngWFKCompany] = @lngWFKCompany,
    [lngFKCompany] = @lngFKCompany,
    [strDescription] = @strDescription,
    [strShortDesc] = @strShortDesc,
    [blnAddition] = @blnAddition,
    [blnTax] = @blnTax,
    [blnNIC] = @blnNIC,
    [blnPension] = @blnPension,
    [blnHoliday] = @blnHoliday,
    [blnGrossUp] = @blnGrossUp,
    [dblMultiplier] = @dblMultiplier,
    [dblOptionalRate] = @dblOptionalRate,
    [blnReduceBalance] = @blnReduceBalance,
    [blnCarryForwardDeficit] = @blnCarryForwardDeficit,
    [lngPayslipPriority] = @lngPayslipPriority,
    [blnBACSDeduction] = @blnBACSDeduction,
    [blnHolidayCredits] = @blnHolidayCredits,
    [blnHolidayPay] = @blnHolidayPay,
    [blnCISDedn] = @blnCISDedn,
    [blnUmbrellaExp] = @blnUmbrellaExp,
    [blnVar] = @blnVar,
    [blnAttachableEarnings] = @blnAttachableEarnings,
    [blnQualifyingEarnings] = @blnQualifyingEarnings,
    [blnSalaryExchange] = @blnSalaryExchange
WHERE [lngWPKPortalAdditionDeduction] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalAdditionDeductionByCompany]
    @lngFK int
AS
SELECT * FROM [tblPortalAdditionDeduction] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalAdditionDeductionByCompany]
    @lngFK int
AS
DELETE FROM [tblPortalAdditionDeduction] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalBeneficiary]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalBeneficiary] WHERE [lngWPKPortalBeneficiary] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalBeneficiary]
AS
SELECT * FROM [tblPortalBeneficiary]",
"CREATE PROCEDURE [dbo].[spDelete1PortalBeneficiary]
    @lngWPK bigint
AS
DELETE FROM [tblPortalBeneficiary] WHERE [lngWPKPortalBeneficiary] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalBeneficiary]
AS
DELETE FROM [tblPortalBeneficiary]",
"CREATE PROCEDURE [dbo].[spInsertPortalBeneficiary]
AS
SET NOCOUNT ON
INSERT INTO [tblPortalBeneficiary] DEFAULT VALUES
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spSelect1PortalCompany]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalCompany] WHERE [lngWPKPortalCompany] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalCompany]
AS
SELECT * FROM [tblPortalCompany]",
"CREATE PROCEDURE [dbo].[spDelete1PortalCompany]
    @lngWPK bigint
AS
DELETE FROM [tblPortalCompany] WHERE [lngWPKPortalCompany] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalCompany]
AS
DELETE FROM [tblPortalCompany]",
"CREATE PROCEDURE [dbo].[spInsertPortalCompany]
    @lngFKTaxDistrict int,
    @lngFKAEPensionSchemeType int,
    @lngWFKPortalRegistration bigint
AS
SET NOCOUNT ON
INSERT INTO [tblPortalCompany] ([lngFKTaxDistrict], [lngFKAEPensionSchemeType], [lngWFKPortalRegistration])
VALUES (@lngFKTaxDistrict, @lngFKAEPensionSchemeType, @lngWFKPortalRegistration)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalCompany]
    @lngWPK bigint,
    @lngFKTaxDistrict int,
    @lngFKAEPensionSchemeType int,
    @lngWFKPortalRegistration bigint
AS
UPDATE [tblPortalCompany] SET
    [lngFKTaxDistrict] = @lngFKTaxDistrict,
    [lngFKAEPensionSchemeType] = @lngFKAEPensionSchemeType,
    [lngWFKPortalRegistration] = @lngWFKPortalRegistration
WHERE [lngWPKPortalCompany] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalCompanyByTaxDistrict]
    @lngFK int
AS
SELECT * FROM [tblPortalCompany] WHERE [lngFKTaxDistrict] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalCompanyByAEPensionSchemeType]
    @lngFK int
AS
SELECT * FROM [tblPortalCompany] WHERE [lngFKAEPensionSchemeType] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalCompanyByPortalRegistration]
    @lngWFK bigint
AS
SELECT * FROM [tblPortalCompany] WHERE [lngWFKPortalRegistration] = @lngWFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalCompanyByTaxDistrict]
    @lngFK int
AS
DELETE FROM [tblPortalCompany] WHERE [lngFKTaxDistrict] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalCompanyByAEPensionSchemeType]
    @lngFK int
AS
DELETE FROM [tblPortalCompany] WHERE [lngFKAEPensionSchemeType] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByWFKForPortalCompanyByPortalRegistration]
    @lngWFK bigint
AS
DELETE FROM [tblPortalCompany] WHERE [lngWFKPortalRegistration] = @lngWFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalCompanyByRegistrant]
    @lngWFKPortalRegistration bigint
AS
SELECT * FROM [tblPortalCompany]
WHERE [lngWFKPortalRegistration] = @lngWFKPortalRegistration",
"CREATE PROCEDURE [dbo].[spSelect1PortalEOYTotals]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalEOYTotals] WHERE [lngWPKPortalEOYTotals] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalEOYTotals]
AS
SELECT * FROM [tblPortalEOYTotals]",
"CREATE PROCEDURE [dbo].[spDelete1PortalEOYTotals]
    @lngWPK bigint
AS
DELETE FROM [tblPortalEOYTotals] WHERE [lngWPKPortalEOYTotals] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalEOYTotals]
AS
DELETE FROM [tblPortalEOYTotals]",
"CREATE PROCEDURE [dbo].[spInsertPortalEOYTotals]
    @lngPKPortalEOYTotals int,
    @lngWFKCompany int,
    @lngFKCompany int,
    @lngTaxYear int,
    @lngMonthNumber int,
    @dblTaxFunding float,
    @dblSAPSMPSPPSSPFunding float,
    @dblCISDeductions float,
    @dblSubContractorPayments float,
    @dblIRPayments float,
    @dblSSPRecovery float,
    @dblSMPRecovery float,
    @dblSMPNIComp float,
    @dblSPPRecovery float,
    @dblSPPNIComp float,
    @dblSAPRecovery float,
    @dblSAPNIComp float,
    @dblCalculatedIRReturns float,
    @blnAlreadySentByBACS bit,
    @strCISMRCorrelationID nvarchar(max),
    @strCISMRStatus nvarchar(max),
    @strCISMRError nvarchar(max),
    @dblOverpaymentWithheld float,
    @dblOSPPRecovery float,
    @dblOSPPCompensation float,
    @strRTIError nvarchar(max),
    @dblNICHoliday float,
    @strNotes nvarchar(max),
    @strNotes2 nvarchar(max),
    @blnP32ReportRun bit,
    @dblEmploymentAllowance float,
    @dblCreditFromEmpAllow float,
    @dblShPPRecovery float,
    @dblShPPCompensation float,
    @dblEmpAllowanceDue float,
    @dblCFEmpAllowanceTaken float
AS
SET NOCOUNT ON
INSERT INTO [tblPortalEOYTotals] ([lngPKPortalEOYTotals], [lngWFKCompany], [lngFKCompany], [lngTaxYear], [lngMonthNumber], [dblTaxFunding], [dblSAPSMPSPPSSPFunding], [dblCISDeductions], [dblSubContractorPayments], [dblIRPayments], [dblSSPRecovery], [dblSMPRecovery], [dblSMPNIComp], [dblSPPRecovery], [dblSPPNIComp], [dblSAPRecovery], [dblSAPNIComp], [dblCalculatedIRReturns], [blnAlreadySentByBACS], [strCISMRCorrelationID], [strCISMRStatus], [strCISMRError], [dblOverpaymentWithheld], [dblOSPPRecovery], [dblOSPPCompensation], [strRTIError], [dblNICHoliday], [strNotes], [strNotes2], [blnP32ReportRun], [dblEmploymentAllowance], [dblCreditFromEmpAllow], [dblShPPRecovery], [dblShPPCompensation], [dblEmpAllowanceDue], [dblCFEmpAllowanceTaken])
VALUES (@lngPKPortalEOYTotals, @lngWFKCompany, @lngFKCompany, @lngTaxYear, @lngMonthNumber, @dblTaxFunding, @dblSAPSMPSPPSSPFunding, @dblCISDeductions, @dblSubContractorPayments, @dblIRPayments, @dblSSPRecovery, @dblSMPRecovery, @dblSMPNIComp, @dblSPPRecovery, @dblSPPNIComp, @dblSAPRecovery, @dblSAPNIComp, @dblCalculatedIRReturns, @blnAlreadySentByBACS, @strCISMRCorrelationID, @strCISMRStatus, @strCISMRError, @dblOverpaymentWithheld, @dblOSPPRecovery, @dblOSPPCompensation, @strRTIError, @dblNICHoliday, @strNotes, @strNotes2, @blnP32ReportRun, @dblEmploymentAllowance, @dblCreditFromEmpAllow, @dblShPPRecovery, @dblShPPCompensation, @dblEmpAllowanceDue, @dblCFEmpAllowanceTaken)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalEOYTotals]
    @lngWPK bigint,
    @lngPKPortalEOYTotals int,
    @lngWFKCompany int,
    @lngFKCompany int,
    @lngTaxYear int,
    @lngMonthNumber int,
    @dblTaxFunding float,
    @dblSAPSMPSPPSSPFunding float,
    @dblCISDeductions float,
    @dblSubContractorPayments float,
    @dblIRPayments float,
    @dblSSPRecovery float,
    @dblSMPRecovery float,
    @dblSMPNIComp float,
    @dblSPPRecovery float,
    @dblSPPNIComp float,
    @dblSAPRecovery float,
    @dblSAPNIComp float,
    @dblCalculatedIRReturns float,
    @blnAlreadySentByBACS bit,
    @strCISMRCorrelationID nvarchar(max),
    @strCISMRStatus nvarchar(max),
    @strCISMRError nvarchar(max),
    @dblOverpaymentWithheld float,
    @dblOSPPRecovery float,
    @dblOSPPCompensation float,
    @strRTIError nvarchar(max),
    @dblNICHoliday float,
    @strNotes nvarchar(max),
    @strNotes2 nvarchar(max),
    @blnP32ReportRun bit,
    @dblEmploymentAllowance float,
    @dblCreditFromEmpAllow float,
    @dblShPPRecovery float,
    @dblShPPCompensation float,
    @dblEmpAllowanceDue float,
    @dblCFEmpAllowanceTaken float
AS
UPDATE [tblPortalEOYTotals] SET
    [lngPKPortalEOYTotals] = @lngPKPortalEOYTotals,
    [lngWFKCompany] = @lngWFKCompany,
    [lngFKCompany] = @lngFKCompany,
    [lngTaxYear] = @lngTaxYear,
    [lngMonthNumber] = @lngMonthNumber,
    [dblTaxFunding] = @dblTaxFunding,
    [dblSAPSMPSPPSSPFunding] = @dblSAPSMPSPPSSPFunding,
    [dblCISDeductions] = @dblCISDeductions,
    [dblSubContractorPayments] = @dblSubContractorPayments,
    [dblIRPayments] = @dblIRPayments,
    [dblSSPRecovery] = @dblSSPRecovery,
    [dblSMPRecovery] = @dblSMPRecovery,
    [dblSMPNIComp] = @dblSMPNIComp,
    [dblSPPRecovery] = @dblSPPRecovery,
    [dblSPPNIComp] = @dblSPPNIComp,
    [dblSAPRecovery] = @dblSAPRecovery,
    [dblSAPNIComp] = @dblSAPNIComp,
    [dblCalculatedIRReturns] = @dblCalculatedIRReturns,
    [blnAlreadySentByBACS] = @blnAlreadySentByBACS,
    [strCISMRCorrelationID] = @strCISMRCorrelationID,
    [strCISMRStatus] = @strCISMRStatus,
    [strCISMRError] = @strCISMRError,
    [dblOverpaymentWithheld] = @dblOverpaymentWithheld,
    [dblOSPPRecovery] = @dblOSPPRecovery,
    [dblOSPPCompensation] = @dblOSPPCompensation,
    [strRTIError] = @strRTIError,
    [dblNICHoliday] = @dblNICHoliday,
    [strNotes] = @strNotes,
    [strNotes2] = @strNotes2,
    [blnP32ReportRun] = @blnP32ReportRun,
    [dblEmploymentAllowance] = @dblEmploymentAllowance,
    [dblCreditFromEmpAllow] = @dblCreditFromEmpAllow,
    [dblShPPRecovery] = @dblShPPRecovery,
    [dblShPPCompensation] = @dblShPPCompensation,
    [dblEmpAllowanceDue] = @dblEmpAllowanceDue,
    [dblCFEmpAllowanceTaken] = @dblCFEmpAllowanceTaken
WHERE [lngWPKPortalEOYTotals] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEOYTotalsByCompany]
    @lngFK int
AS
SELECT * FROM [tblPortalEOYTotals] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEOYTotalsByCompany]
    @lngFK int
AS
DELETE FROM [tblPortalEOYTotals] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalEmployee]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngWPKPortalEmployee] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalEmployee]
AS
SELECT * FROM [tblPortalEmployee]",
"CREATE PROCEDURE [dbo].[spDelete1PortalEmployee]
    @lngWPK bigint
AS
DELETE FROM [tblPortalEmployee] WHERE [lngWPKPortalEmployee] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalEmployee]
AS
DELETE FROM [tblPortalEmployee]",
"CREATE PROCEDURE [dbo].[spInsertPortalEmployee]
    @lngPKEmployee bigint,
    @lngWFKCompany bigint,
    @lngFKCompany bigint,
    @lngFKBankAccount int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @lngFKLUTitle int,
    @lngFKLUNICode int,
    @lngFKLUPayrollStatus int,
    @lngFKLUPaymentMethod int,
    @strStaffNo varchar(max),
    @strSurname varchar(max),
    @strForenames varchar(max),
    @lngGender int,
    @strEmailAddress varchar(max),
    @strAddress1 varchar(max),
    @strAddress2 varchar(max),
    @strAddress3 varchar(max),
    @strAddress4 varchar(max),
    @strPostcode varchar(max),
    @strPhoneNumber varchar(max),
    @lngMaritalStatus int,
    @dtmDOB datetime,
    @dtmJoinDate datetime,
    @dtmLeaveDate datetime,
    @blnDirector bit,
    @dtmDirectorDate datetime,
    @blnApplyDirectorNIRules bit,
    @strCurTaxCode varchar(max),
    @blnCumulativeTaxBasis bit,
    @strNINumber varchar(max),
    @dblPayRate float,
    @blnSalaried bit,
    @dtmPayDate datetime,
    @dblStdHours float,
    @blnStudentLoan bit,
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @dblHolsTaken float,
    @dblP45GP float,
    @dblP45Tax float,
    @dblSalary float,
    @strIRPRNumber varchar(max),
    @lngFKLUPayFrequency int,
    @dblSubContractorUTR float,
    @strTradingName varchar(max),
    @strCompanyRegistrationNumber varchar(max),
    @strSubcontractorVerificationNumber varchar(max),
    @lngTaxTreatment int,
    @strCISCorrelationID varchar(max),
    @strCISStatus varchar(max),
    @strCISError varchar(max),
    @lngBusinessType int,
    @dblPartnershipUTR float,
    @strPartnershipName varchar(max),
    @blnSubcontractor bit,
    @strHRVerificatioNo varchar(max),
    @strPhoneNumber2 varchar(max),
    @strPassportNo varchar(max),
    @strForeignCountry varchar(max),
    @blnIrregularPayment bit,
    @strNormalHoursWorked varchar(max),
    @dtmWorkerPostponeDate datetime,
    @dtmJobholderOptOut datetime,
    @dtmOptInEnrolment datetime,
    @lngAECategory int,
    @lngFKLUPensionSchemeType int,
    @blnExludedFromAE bit,
    @blnEmpInQualifyingSchemePriorToStaging bit,
    @blnEJTriggeredDuringQualifyingPension bit,
    @dtmEmpPostponementEndDate datetime,
    @dtmDateEmpLastOptedOut datetime,
    @dtmDateEmpCeasedContribs datetime,
    @blnAlreadyInQualifyingScheme bit,
    @blnActiveAEPension bit,
    @strOptoutRef varchar(max),
    @blnOldPayrollIDUnknown bit,
    @dtmEJPostponementDate datetime,
    @blnPostponementLetterReceived bit,
    @lngFKAEGroup int,
    @lngFKPaymentSource int,
    @dtmContractualEnrolment datetime,
    @lngNOWPensionRecordType int,
    @lngRetirementAge int,
    @dtmAESchemeJoinDate datetime,
    @dtmAEEmployeeEligibleDate datetime,
    @dblQualifyingEarnings float,
    @dtmCategorisationDate datetime,
    @strVATNumber varchar(max),
    @lngenmPortalRowStatus int,
    @lngWFKPortalRegistration bigint
AS
SET NOCOUNT ON
INSERT INTO [tblPortalEmployee] ([lngPKEmployee], [lngWFKCompany], [lngFKCompany], [lngFKBankAccount], [lngFKDivision], [lngFKDepartment], [lngFKLocation], [lngFKLUTitle], [lngFKLUNICode], [lngFKLUPayrollStatus], [lngFKLUPaymentMethod], [strStaffNo], [strSurname], [strForenames], [lngGender], [strEmailAddress], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostcode], [strPhoneNumber], [lngMaritalStatus], [dtmDOB], [dtmJoinDate], [dtmLeaveDate], [blnDirector], [dtmDirectorDate], [blnApplyDirectorNIRules], [strCurTaxCode], [blnCumulativeTaxBasis], [strNINumber], [dblPayRate], [blnSalaried], [dtmPayDate], [dblStdHours], [blnStudentLoan], [blnHolidayHours], [dblHolsAllowance], [dblHolsTaken], [dblP45GP], [dblP45Tax], [dblSalary], [strIRPRNumber], [lngFKLUPayFrequency], [dblSubContractorUTR], [strTradingName], [strCompanyRegistrationNumber], [strSubcontractorVerificationNumber], [lngTaxTreatment], [strCISCorrelationID], [strCISStatus], [strCISError], [lngBusinessType], [dblPartnershipUTR], [strPartnershipName], [blnSubcontractor], [strHRVerificatioNo], [strPhoneNumber2], [strPassportNo], [strForeignCountry], [blnIrregularPayment], [strNormalHoursWorked], [dtmWorkerPostponeDate], [dtmJobholderOptOut], [dtmOptInEnrolment], [lngAECategory], [lngFKLUPensionSchemeType], [blnExludedFromAE], [blnEmpInQualifyingSchemePriorToStaging], [blnEJTriggeredDuringQualifyingPension], [dtmEmpPostponementEndDate], [dtmDateEmpLastOptedOut], [dtmDateEmpCeasedContribs], [blnAlreadyInQualifyingScheme], [blnActiveAEPension], [strOptoutRef], [blnOldPayrollIDUnknown], [dtmEJPostponementDate], [blnPostponementLetterReceived], [lngFKAEGroup], [lngFKPaymentSource], [dtmContractualEnrolment], [lngNOWPensionRecordType], [lngRetirementAge], [dtmAESchemeJoinDate], [dtmAEEmployeeEligibleDate], [dblQualifyingEarnings], [dtmCategorisationDate], [strVATNumber], [lngenmPortalRowStatus], [lngWFKPortalRegistration])
VALUES (@lngPKEmployee, @lngWFKCompany, @lngFKCompany, @lngFKBankAccount, @lngFKDivision, @lngFKDepartment, @lngFKLocation, @lngFKLUTitle, @lngFKLUNICode, @lngFKLUPayrollStatus, @lngFKLUPaymentMethod, @strStaffNo, @strSurname, @strForenames, @lngGender, @strEmailAddress, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostcode, @strPhoneNumber, @lngMaritalStatus, @dtmDOB, @dtmJoinDate, @dtmLeaveDate, @blnDirector, @dtmDirectorDate, @blnApplyDirectorNIRules, @strCurTaxCode, @blnCumulativeTaxBasis, @strNINumber, @dblPayRate, @blnSalaried, @dtmPayDate, @dblStdHours, @blnStudentLoan, @blnHolidayHours, @dblHolsAllowance, @dblHolsTaken, @dblP45GP, @dblP45Tax, @dblSalary, @strIRPRNumber, @lngFKLUPayFrequency, @dblSubContractorUTR, @strTradingName, @strCompanyRegistrationNumber, @strSubcontractorVerificationNumber, @lngTaxTreatment, @strCISCorrelationID, @strCISStatus, @strCISError, @lngBusinessType, @dblPartnershipUTR, @strPartnershipName, @blnSubcontractor, @strHRVerificatioNo, @strPhoneNumber2, @strPassportNo, @strForeignCountry, @blnIrregularPayment, @strNormalHoursWorked, @dtmWorkerPostponeDate, @dtmJobholderOptOut, @dtmOptInEnrolment, @lngAECategory, @lngFKLUPensionSchemeType, @blnExludedFromAE, @blnEmpInQualifyingSchemePriorToStaging, @blnEJTriggeredDuringQualifyingPension, @dtmEmpPostponementEndDate, @dtmDateEmpLastOptedOut, @dtmDateEmpCeasedContribs, @blnAlreadyInQualifyingScheme, @blnActiveAEPension, @strOptoutRef, @blnOldPayrollIDUnknown, @dtmEJPostponementDate, @blnPostponementLetterReceived, @lngFKAEGroup, @lngFKPaymentSource, @dtmContractualEnrolment, @lngNOWPensionRecordType, @lngRetirementAge, @dtmAESchemeJoinDate, @dtmAEEmployeeEligibleDate, @dblQualifyingEarnings, @dtmCategorisationDate, @strVATNumber, @lngenmPortalRowStatus, @lngWFKPortalRegistration)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalEmployee]
    @lngPK bigint,
    @lngPKEmployee bigint,
    @lngWFKCompany bigint,
    @lngFKCompany bigint,
    @lngFKBankAccount int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @lngFKLUTitle int,
    @lngFKLUNICode int,
    @lngFKLUPayrollStatus int,
    @lngFKLUPaymentMethod int,
    @strStaffNo varchar(max),
    @strSurname varchar(max),
    @strForenames varchar(max),
    @lngGender int,
    @strEmailAddress varchar(max),
    @strAddress1 varchar(max),
    @strAddress2 varchar(max),
    @strAddress3 varchar(max),
    @strAddress4 varchar(max),
    @strPostcode varchar(max),
    @strPhoneNumber varchar(max),
    @lngMaritalStatus int,
    @dtmDOB datetime,
    @dtmJoinDate datetime,
    @dtmLeaveDate datetime,
    @blnDirector bit,
    @dtmDirectorDate datetime,
    @blnApplyDirectorNIRules bit,
    @strCurTaxCode varchar(max),
    @blnCumulativeTaxBasis bit,
    @strNINumber varchar(max),
    @dblPayRate float,
    @blnSalaried bit,
    @dtmPayDate datetime,
    @dblStdHours float,
    @blnStudentLoan bit,
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @dblHolsTaken float,
    @dblP45GP float,
    @dblP45Tax float,
    @dblSalary float,
    @strIRPRNumber varchar(max),
    @lngFKLUPayFrequency int,
    @dblSubContractorUTR float,
    @strTradingName varchar(max),
    @strCompanyRegistrationNumber varchar(max),
    @strSubcontractorVerificationNumber varchar(max),
    @lngTaxTreatment int,
    @strCISCorrelationID varchar(max),
    @strCISStatus varchar(max),
    @strCISError varchar(max),
    @lngBusinessType int,
    @dblPartnershipUTR float,
    @strPartnershipName varchar(max),
    @blnSubcontractor bit,
    @strHRVerificatioNo varchar(max),
    @strPhoneNumber2 varchar(max),
    @strPassportNo varchar(max),
    @strForeignCountry varchar(max),
    @blnIrregularPayment bit,
    @strNormalHoursWorked varchar(max),
    @dtmWorkerPostponeDate datetime,
    @dtmJobholderOptOut datetime,
    @dtmOptInEnrolment datetime,
    @lngAECategory int,
    @lngFKLUPensionSchemeType int,
    @blnExludedFromAE bit,
    @blnEmpInQualifyingSchemePriorToStaging bit,
    @blnEJTriggeredDuringQualifyingPension bit,
    @dtmEmpPostponementEndDate datetime,
    @dtmDateEmpLastOptedOut datetime,
    @dtmDateEmpCeasedContribs datetime,
    @blnAlreadyInQualifyingScheme bit,
    @blnActiveAEPension bit,
    @strOptoutRef varchar(max),
    @blnOldPayrollIDUnknown bit,
    @dtmEJPostponementDate datetime,
    @blnPostponementLetterReceived bit,
    @lngFKAEGroup int,
    @lngFKPaymentSource int,
    @dtmContractualEnrolment datetime,
    @lngNOWPensionRecordType int,
    @lngRetirementAge int,
    @dtmAESchemeJoinDate datetime,
    @dtmAEEmployeeEligibleDate datetime,
    @dblQualifyingEarnings float,
    @dtmCategorisationDate datetime,
    @strVATNumber varchar(max),
    @lngenmPortalRowStatus int,
    @lngWFKPortalRegistration bigint
AS
UPDATE [tblPortalEmployee] SET
    [lngPKEmployee] = @lngPKEmployee,
    [lngWFKCompany] = @lngWFKCompany,
    [lngFKCompany] = @lngFKCompany,
    [lngFKBankAccount] = @lngFKBankAccount,
    [lngFKDivision] = @lngFKDivision,
    [lngFKDepartment] = @lngFKDepartment,
    [lngFKLocation] = @lngFKLocation,
    [lngFKLUTitle] = @lngFKLUTitle,
    [lngFKLUNICode] = @lngFKLUNICode,
    [lngFKLUPayrollStatus] = @lngFKLUPayrollStatus,
    [lngFKLUPaymentMethod] = @lngFKLUPaymentMethod,
    [strStaffNo] = @strStaffNo,
    [strSurname] = @strSurname,
    [strForenames] = @strForenames,
    [lngGender] = @lngGender,
    [strEmailAddress] = @strEmailAddress,
    [strAddress1] = @strAddress1,
    [strAddress2] = @strAddress2,
    [strAddress3] = @strAddress3,
    [strAddress4] = @strAddress4,
    [strPostcode] = @strPostcode,
    [strPhoneNumber] = @strPhoneNumber,
    [lngMaritalStatus] = @lngMaritalStatus,
    [dtmDOB] = @dtmDOB,
    [dtmJoinDate] = @dtmJoinDate,
    [dtmLeaveDate] = @dtmLeaveDate,
    [blnDirector] = @blnDirector,
    [dtmDirectorDate] = @dtmDirectorDate,
    [blnApplyDirectorNIRules] = @blnApplyDirectorNIRules,
    [strCurTaxCode] = @strCurTaxCode,
    [blnCumulativeTaxBasis] = @blnCumulativeTaxBasis,
    [strNINumber] = @strNINumber,
    [dblPayRate] = @dblPayRate,
    [blnSalaried] = @blnSalaried,
    [dtmPayDate] = @dtmPayDate,
    [dblStdHours] = @dblStdHours,
    [blnStudentLoan] = @blnStudentLoan,
    [blnHolidayHours] = @blnHolidayHours,
    [dblHolsAllowance] = @dblHolsAllowance,
    [dblHolsTaken] = @dblHolsTaken,
    [dblP45GP] = @dblP45GP,
    [dblP45Tax] = @dblP45Tax,
    [dblSalary] = @dblSalary,
    [strIRPRNumber] = @strIRPRNumber,
    [lngFKLUPayFrequency] = @lngFKLUPayFrequency,
    [dblSubContractorUTR] = @dblSubContractorUTR,
    [strTradingName] = @strTradingName,
    [strCompanyRegistrationNumber] = @strCompanyRegistrationNumber,
    [strSubcontractorVerificationNumber] = @strSubcontractorVerificationNumber,
    [lngTaxTreatment] = @lngTaxTreatment,
    [strCISCorrelationID] = @strCISCorrelationID,
    [strCISStatus] = @strCISStatus,
    [strCISError] = @strCISError,
    [lngBusinessType] = @lngBusinessType,
    [dblPartnershipUTR] = @dblPartnershipUTR,
    [strPartnershipName] = @strPartnershipName,
    [blnSubcontractor] = @blnSubcontractor,
    [strHRVerificatioNo] = @strHRVerificatioNo,
    [strPhoneNumber2] = @strPhoneNumber2,
    [strPassportNo] = @strPassportNo,
    [strForeignCountry] = @strForeignCountry,
    [blnIrregularPayment] = @blnIrregularPayment,
    [strNormalHoursWorked] = @strNormalHoursWorked,
    [dtmWorkerPostponeDate] = @dtmWorkerPostponeDate,
    [dtmJobholderOptOut] = @dtmJobholderOptOut,
    [dtmOptInEnrolment] = @dtmOptInEnrolment,
    [lngAECategory] = @lngAECategory,
    [lngFKLUPensionSchemeType] = @lngFKLUPensionSchemeType,
    [blnExludedFromAE] = @blnExludedFromAE,
    [blnEmpInQualifyingSchemePriorToStaging] = @blnEmpInQualifyingSchemePriorToStaging,
    [blnEJTriggeredDuringQualifyingPension] = @blnEJTriggeredDuringQualifyingPension,
    [dtmEmpPostponementEndDate] = @dtmEmpPostponementEndDate,
    [dtmDateEmpLastOptedOut] = @dtmDateEmpLastOptedOut,
    [dtmDateEmpCeasedContribs] = @dtmDateEmpCeasedContribs,
    [blnAlreadyInQualifyingScheme] = @blnAlreadyInQualifyingScheme,
    [blnActiveAEPension] = @blnActiveAEPension,
    [strOptoutRef] = @strOptoutRef,
    [blnOldPayrollIDUnknown] = @blnOldPayrollIDUnknown,
    [dtmEJPostponementDate] = @dtmEJPostponementDate,
    [blnPostponementLetterReceived] = @blnPostponementLetterReceived,
    [lngFKAEGroup] = @lngFKAEGroup,
    [lngFKPaymentSource] = @lngFKPaymentSource,
    [dtmContractualEnrolment] = @dtmContractualEnrolment,
    [lngNOWPensionRecordType] = @lngNOWPensionRecordType,
    [lngRetirementAge] = @lngRetirementAge,
    [dtmAESchemeJoinDate] = @dtmAESchemeJoinDate,
    [dtmAEEmployeeEligibleDate] = @dtmAEEmployeeEligibleDate,
    [dblQualifyingEarnings] = @dblQualifyingEarnings,
    [dtmCategorisationDate] = @dtmCategorisationDate,
    [strVATNumber] = @strVATNumber,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [lngWFKPortalRegistration] = @lngWFKPortalRegistration
WHERE [lngWPKPortalEmployee] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalEmployeeByCompany]
    @lngWFK bigint
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngWFKCompany] = @lngWFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByCompany]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByBankAccount]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKBankAccount] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByDivision]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKDivision] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByDepartment]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKDepartment] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByLocation]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKLocation] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByLUTitle]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKLUTitle] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKLUNICode] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByLUPayrollStatus]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKLUPayrollStatus] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByLUPaymentMethod]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKLUPaymentMethod] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKLUPayFrequency] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByLUPensionSchemeType]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKLUPensionSchemeType] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByAEGroup]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKAEGroup] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeeByPaymentSource]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngFKPaymentSource] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalEmployeeByPortalRegistration]
    @lngWFK bigint
AS
SELECT * FROM [tblPortalEmployee] WHERE [lngWFKPortalRegistration] = @lngWFK",
"CREATE PROCEDURE [dbo].[spDeleteByWFKForPortalEmployeeByCompany]
    @lngWFK bigint
AS
DELETE FROM [tblPortalEmployee] WHERE [lngWFKCompany] = @lngWFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByCompany]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByBankAccount]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKBankAccount] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByDivision]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKDivision] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByDepartment]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKDepartment] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByLocation]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKLocation] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByLUTitle]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKLUTitle] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByLUNICode]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKLUNICode] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByLUPayrollStatus]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKLUPayrollStatus] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByLUPaymentMethod]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKLUPaymentMethod] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByLUPayFrequency]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKLUPayFrequency] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByLUPensionSchemeType]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKLUPensionSchemeType] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByAEGroup]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKAEGroup] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeeByPaymentSource]
    @lngFK int
AS
DELETE FROM [tblPortalEmployee] WHERE [lngFKPaymentSource] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByWFKForPortalEmployeeByPortalRegistration]
    @lngWFK bigint
AS
DELETE FROM [tblPortalEmployee] WHERE [lngWFKPortalRegistration] = @lngWFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalEmployeePensionFund]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalEmployeePensionFund] WHERE [lngWPKPortalEmployeePensionFund] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalEmployeePensionFund]
AS
SELECT * FROM [tblPortalEmployeePensionFund]",
"CREATE PROCEDURE [dbo].[spDelete1PortalEmployeePensionFund]
    @lngWPK bigint
AS
DELETE FROM [tblPortalEmployeePensionFund] WHERE [lngWPKPortalEmployeePensionFund] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalEmployeePensionFund]
AS
DELETE FROM [tblPortalEmployeePensionFund]",
"CREATE PROCEDURE [dbo].[spInsertPortalEmployeePensionFund]
    @lngPKPortalEmployeePensionFund int,
    @lngWFKEmployee int,
    @lngFKEmployee int,
    @lngWFKPensionFund int,
    @strEmployeeSchemeRef nvarchar(max),
    @dblMPEE float,
    @dblMPER float,
    @blnMainPension bit,
    @blnEmployeePercentage bit,
    @blnEmployerPercentage bit,
    @dblEePercent float,
    @dblErPercent float,
    @blnLimits bit,
    @blnEmployerPaysEeNiRebate bit,
    @lngPenNo int,
    @blnOptedOut bit,
    @blnAEPension bit,
    @dtmPensionEndDate datetime,
    @blnEeAVCPercentage bit,
    @dblEmpAVCValue float,
    @dblEEPerAVCValue float,
    @blnDBTransitionalPeriod bit,
    @blnSalaryExchange bit,
    @dblErNICReinvestment float,
    @lngOptIn int,
    @lngWFKAEGroup int,
    @lngWFKPaymentSource int
AS
SET NOCOUNT ON
INSERT INTO [tblPortalEmployeePensionFund] ([lngPKPortalEmployeePensionFund], [lngWFKEmployee], [lngFKEmployee], [lngWFKPensionFund], [strEmployeeSchemeRef], [dblMPEE], [dblMPER], [blnMainPension], [blnEmployeePercentage], [blnEmployerPercentage], [dblEePercent], [dblErPercent], [blnLimits], [blnEmployerPaysEeNiRebate], [lngPenNo], [blnOptedOut], [blnAEPension], [dtmPensionEndDate], [blnEeAVCPercentage], [dblEmpAVCValue], [dblEEPerAVCValue], [blnDBTransitionalPeriod], [blnSalaryExchange], [dblErNICReinvestment], [lngOptIn], [lngWFKAEGroup], [lngWFKPaymentSource])
VALUES (@lngPKPortalEmployeePensionFund, @lngWFKEmployee, @lngFKEmployee, @lngWFKPensionFund, @strEmployeeSchemeRef, @dblMPEE, @dblMPER, @blnMainPension, @blnEmployeePercentage, @blnEmployerPercentage, @dblEePercent, @dblErPercent, @blnLimits, @blnEmployerPaysEeNiRebate, @lngPenNo, @blnOptedOut, @blnAEPension, @dtmPensionEndDate, @blnEeAVCPercentage, @dblEmpAVCValue, @dblEEPerAVCValue, @blnDBTransitionalPeriod, @blnSalaryExchange, @dblErNICReinvestment, @lngOptIn, @lngWFKAEGroup, @lngWFKPaymentSource)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalEmployeePensionFund]
    @lngWPK bigint,
    @lngPKPortalEmployeePensionFund int,
    @lngWFKEmployee int,
    @lngFKEmployee int,
    @lngWFKPensionFund int,
    @strEmployeeSchemeRef nvarchar(max),
    @dblMPEE float,
    @dblMPER float,
    @blnMainPension bit,
    @blnEmployeePercentage bit,
    @blnEmployerPercentage bit,
    @dblEePercent float,
    @dblErPercent float,
    @blnLimits bit,
    @blnEmployerPaysEeNiRebate bit,
    @lngPenNo int,
    @blnOptedOut bit,
    @blnAEPension bit,
    @dtmPensionEndDate datetime,
    @blnEeAVCPercentage bit,
    @dblEmpAVCValue float,
    @dblEEPerAVCValue float,
    @blnDBTransitionalPeriod bit,
    @blnSalaryExchange bit,
    @dblErNICReinvestment float,
    @lngOptIn int,
    @lngWFKAEGroup int,
    @lngWFKPaymentSource int
AS
UPDATE [tblPortalEmployeePensionFund] SET
    [lngPKPortalEmployeePensionFund] = @lngPKPortalEmployeePensionFund,
    [lngWFKEmployee] = @lngWFKEmployee,
    [lngFKEmployee] = @lngFKEmployee,
    [lngWFKPensionFund] = @lngWFKPensionFund,
    [strEmployeeSchemeRef] = @strEmployeeSchemeRef,
    [dblMPEE] = @dblMPEE,
    [dblMPER] = @dblMPER,
    [blnMainPension] = @blnMainPension,
    [blnEmployeePercentage] = @blnEmployeePercentage,
    [blnEmployerPercentage] = @blnEmployerPercentage,
    [dblEePercent] = @dblEePercent,
    [dblErPercent] = @dblErPercent,
    [blnLimits] = @blnLimits,
    [blnEmployerPaysEeNiRebate] = @blnEmployerPaysEeNiRebate,
    [lngPenNo] = @lngPenNo,
    [blnOptedOut] = @blnOptedOut,
    [blnAEPension] = @blnAEPension,
    [dtmPensionEndDate] = @dtmPensionEndDate,
    [blnEeAVCPercentage] = @blnEeAVCPercentage,
    [dblEmpAVCValue] = @dblEmpAVCValue,
    [dblEEPerAVCValue] = @dblEEPerAVCValue,
    [blnDBTransitionalPeriod] = @blnDBTransitionalPeriod,
    [blnSalaryExchange] = @blnSalaryExchange,
    [dblErNICReinvestment] = @dblErNICReinvestment,
    [lngOptIn] = @lngOptIn,
    [lngWFKAEGroup] = @lngWFKAEGroup,
    [lngWFKPaymentSource] = @lngWFKPaymentSource
WHERE [lngWPKPortalEmployeePensionFund] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalEmployeePensionFundByEmployee]
    @lngFK int
AS
SELECT * FROM [tblPortalEmployeePensionFund] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalEmployeePensionFundByEmployee]
    @lngFK int
AS
DELETE FROM [tblPortalEmployeePensionFund] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalLUAEO]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalLUAEO] WHERE [lngWPKPortalLUAEO] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalLUAEO]
AS
SELECT * FROM [tblPortalLUAEO]",
"CREATE PROCEDURE [dbo].[spDelete1PortalLUAEO]
    @lngWPK bigint
AS
DELETE FROM [tblPortalLUAEO] WHERE [lngWPKPortalLUAEO] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalLUAEO]
AS
DELETE FROM [tblPortalLUAEO]",
"CREATE PROCEDURE [dbo].[spInsertPortalLUAEO]
    @lngPKPortalLUAEO int,
    @lngSortOrder int,
    @strDescription nvarchar(max),
    @blnCFDeficit bit
AS
SET NOCOUNT ON
INSERT INTO [tblPortalLUAEO] ([lngPKPortalLUAEO], [lngSortOrder], [strDescription], [blnCFDeficit])
VALUES (@lngPKPortalLUAEO, @lngSortOrder, @strDescription, @blnCFDeficit)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalLUAEO]
    @lngWPK bigint,
    @lngPKPortalLUAEO int,
    @lngSortOrder int,
    @strDescription nvarchar(max),
    @blnCFDeficit bit
AS
UPDATE [tblPortalLUAEO] SET
    [lngPKPortalLUAEO] = @lngPKPortalLUAEO,
    [lngSortOrder] = @lngSortOrder,
    [strDescription] = @strDescription,
    [blnCFDeficit] = @blnCFDeficit
WHERE [lngWPKPortalLUAEO] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPay]
    @lngWPK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngWPKPay] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPay]
AS
SELECT * FROM [tblPortalPay]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPay]
    @lngPK int
AS
DELETE FROM [tblPortalPay] WHERE [lngWPKPay] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPay]
AS
DELETE FROM [tblPortalPay]",
"CREATE PROCEDURE [dbo].[spInsertPortalPay]
    @lngWFKEmployee bigint,
    @lngFKEmployee int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @lngFKLUTaxYear int,
    @lngFKLUPayFrequency int,
    @lngFKLUNICode int,
    @lngFKLUPaymentMethod int,
    @lngFKPayBackProcessFirst int,
    @lngFKPayBackProcessPrevious int,
    @lngFKPayBackProcessNext int,
    @lngFKRTILog int
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPay] ([lngWFKEmployee], [lngFKEmployee], [lngFKDivision], [lngFKDepartment], [lngFKLocation], [lngFKLUTaxYear], [lngFKLUPayFrequency], [lngFKLUNICode], [lngFKLUPaymentMethod], [lngFKPayBackProcessFirst], [lngFKPayBackProcessPrevious], [lngFKPayBackProcessNext], [lngFKRTILog])
VALUES (@lngWFKEmployee, @lngFKEmployee, @lngFKDivision, @lngFKDepartment, @lngFKLocation, @lngFKLUTaxYear, @lngFKLUPayFrequency, @lngFKLUNICode, @lngFKLUPaymentMethod, @lngFKPayBackProcessFirst, @lngFKPayBackProcessPrevious, @lngFKPayBackProcessNext, @lngFKRTILog)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPay]
    @lngWPK bigint,
    @lngWFKEmployee bigint,
    @lngFKEmployee int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @lngFKLUTaxYear int,
    @lngFKLUPayFrequency int,
    @lngFKLUNICode int,
    @lngFKLUPaymentMethod int,
    @lngFKPayBackProcessFirst int,
    @lngFKPayBackProcessPrevious int,
    @lngFKPayBackProcessNext int,
    @lngFKRTILog int
AS
UPDATE [tblPortalPay] SET
    [lngWFKEmployee] = @lngWFKEmployee,
    [lngFKEmployee] = @lngFKEmployee,
    [lngFKDivision] = @lngFKDivision,
    [lngFKDepartment] = @lngFKDepartment,
    [lngFKLocation] = @lngFKLocation,
    [lngFKLUTaxYear] = @lngFKLUTaxYear,
    [lngFKLUPayFrequency] = @lngFKLUPayFrequency,
    [lngFKLUNICode] = @lngFKLUNICode,
    [lngFKLUPaymentMethod] = @lngFKLUPaymentMethod,
    [lngFKPayBackProcessFirst] = @lngFKPayBackProcessFirst,
    [lngFKPayBackProcessPrevious] = @lngFKPayBackProcessPrevious,
    [lngFKPayBackProcessNext] = @lngFKPayBackProcessNext,
    [lngFKRTILog] = @lngFKRTILog
WHERE [lngWPKPay] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayByEmployee]
    @lngFK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayByDivision]
    @lngFK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngFKDivision] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayByDepartment]
    @lngFK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngFKDepartment] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayByLocation]
    @lngFK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngFKLocation] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayByLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngFKLUTaxYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayByLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngFKLUPayFrequency] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayByLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngFKLUNICode] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayByLUPaymentMethod]
    @lngFK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngFKLUPaymentMethod] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayByPayBackProcessFirst]
    @lngFK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngFKPayBackProcessFirst] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayByPayBackProcessPrevious]
    @lngFK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngFKPayBackProcessPrevious] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayByPayBackProcessNext]
    @lngFK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngFKPayBackProcessNext] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayByRTILog]
    @lngFK int
AS
SELECT * FROM [tblPortalPay] WHERE [lngFKRTILog] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayByEmployee]
    @lngFK int
AS
DELETE FROM [tblPortalPay] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayByDivision]
    @lngFK int
AS
DELETE FROM [tblPortalPay] WHERE [lngFKDivision] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayByDepartment]
    @lngFK int
AS
DELETE FROM [tblPortalPay] WHERE [lngFKDepartment] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayByLocation]
    @lngFK int
AS
DELETE FROM [tblPortalPay] WHERE [lngFKLocation] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayByLUTaxYear]
    @lngFK int
AS
DELETE FROM [tblPortalPay] WHERE [lngFKLUTaxYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayByLUPayFrequency]
    @lngFK int
AS
DELETE FROM [tblPortalPay] WHERE [lngFKLUPayFrequency] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayByLUNICode]
    @lngFK int
AS
DELETE FROM [tblPortalPay] WHERE [lngFKLUNICode] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayByLUPaymentMethod]
    @lngFK int
AS
DELETE FROM [tblPortalPay] WHERE [lngFKLUPaymentMethod] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayByPayBackProcessFirst]
    @lngFK int
AS
DELETE FROM [tblPortalPay] WHERE [lngFKPayBackProcessFirst] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayByPayBackProcessPrevious]
    @lngFK int
AS
DELETE FROM [tblPortalPay] WHERE [lngFKPayBackProcessPrevious] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayByPayBackProcessNext]
    @lngFK int
AS
DELETE FROM [tblPortalPay] WHERE [lngFKPayBackProcessNext] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayByRTILog]
    @lngFK int
AS
DELETE FROM [tblPortalPay] WHERE [lngFKRTILog] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPayAEO]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalPayAEO] WHERE [lngWPKPortalPayAEO] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPayAEO]
AS
SELECT * FROM [tblPortalPayAEO]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPayAEO]
    @lngWPK bigint
AS
DELETE FROM [tblPortalPayAEO] WHERE [lngWPKPortalPayAEO] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPayAEO]
AS
DELETE FROM [tblPortalPayAEO]",
"CREATE PROCEDURE [dbo].[spInsertPortalPayAEO]
    @lngPKPortalPayAEO int,
    @lngWFKPay int,
    @lngFKPay int,
    @lngFKLUAEO int,
    @dblAmount float,
    @dblBFLoanAmount float,
    @dblBFLoanDeduction float,
    @dblAdminCharge float,
    @dblCFDeficitAmount float,
    @dblCFPERAmount float,
    @strReason nvarchar(max),
    @dtmStartDate datetime,
    @dtmEndDate datetime
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPayAEO] ([lngPKPortalPayAEO], [lngWFKPay], [lngFKPay], [lngFKLUAEO], [dblAmount], [dblBFLoanAmount], [dblBFLoanDeduction], [dblAdminCharge], [dblCFDeficitAmount], [dblCFPERAmount], [strReason], [dtmStartDate], [dtmEndDate])
VALUES (@lngPKPortalPayAEO, @lngWFKPay, @lngFKPay, @lngFKLUAEO, @dblAmount, @dblBFLoanAmount, @dblBFLoanDeduction, @dblAdminCharge, @dblCFDeficitAmount, @dblCFPERAmount, @strReason, @dtmStartDate, @dtmEndDate)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPayAEO]
    @lngWPK bigint,
    @lngPKPortalPayAEO int,
    @lngWFKPay int,
    @lngFKPay int,
    @lngFKLUAEO int,
    @dblAmount float,
    @dblBFLoanAmount float,
    @dblBFLoanDeduction float,
    @dblAdminCharge float,
    @dblCFDeficitAmount float,
    @dblCFPERAmount float,
    @strReason nvarchar(max),
    @dtmStartDate datetime,
    @dtmEndDate datetime
AS
UPDATE [tblPortalPayAEO] SET
    [lngPKPortalPayAEO] = @lngPKPortalPayAEO,
    [lngWFKPay] = @lngWFKPay,
    [lngFKPay] = @lngFKPay,
    [lngFKLUAEO] = @lngFKLUAEO,
    [dblAmount] = @dblAmount,
    [dblBFLoanAmount] = @dblBFLoanAmount,
    [dblBFLoanDeduction] = @dblBFLoanDeduction,
    [dblAdminCharge] = @dblAdminCharge,
    [dblCFDeficitAmount] = @dblCFDeficitAmount,
    [dblCFPERAmount] = @dblCFPERAmount,
    [strReason] = @strReason,
    [dtmStartDate] = @dtmStartDate,
    [dtmEndDate] = @dtmEndDate
WHERE [lngWPKPortalPayAEO] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayAEOByPay]
    @lngFK int
AS
SELECT * FROM [tblPortalPayAEO] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalPayAEOByPortalPay]
    @lngWFK int
AS
SELECT * FROM [tblPortalPayAEO] WHERE [lngWFKPay] = @lngWFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayAEOByLUAEO]
    @lngFK int
AS
SELECT * FROM [tblPortalPayAEO] WHERE [lngFKLUAEO] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayAEOByPay]
    @lngFK int
AS
DELETE FROM [tblPortalPayAEO] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayAEOByLUAEO]
    @lngFK int
AS
DELETE FROM [tblPortalPayAEO] WHERE [lngFKLUAEO] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPayAdditionDeduction]
    @lngPK int
AS
SELECT * FROM [tblPortalPayAdditionDeduction] WHERE [lngWPKPayAdditionDeduction] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPayAdditionDeduction]
AS
SELECT * FROM [tblPortalPayAdditionDeduction]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPayAdditionDeduction]
    @lngPK int
AS
DELETE FROM [tblPortalPayAdditionDeduction] WHERE [lngWPKPayAdditionDeduction] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPayAdditionDeduction]
AS
DELETE FROM [tblPortalPayAdditionDeduction]",
"CREATE PROCEDURE [dbo].[spInsertPortalPayAdditionDeduction]
    @lngWFKPay int,
    @lngFKPay int,
    @lngFKAdditionDeduction int,
    @blnHours bit,
    @dblNumberOfHours float,
    @dblRate float,
    @dblAmount float,
    @dblGrossedUpAmount float,
    @dblBFLoanAmount float,
    @dblBFLoanDeduction float,
    @blnCISDedn bit,
    @blnUmbrellaExp bit,
    @StrVarName nchar(1),
    @lngFKDepartment int,
    @blnSalaryExchange bit
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPayAdditionDeduction] ([lngWFKPay], [lngFKPay], [lngFKAdditionDeduction], [blnHours], [dblNumberOfHours], [dblRate], [dblAmount], [dblGrossedUpAmount], [dblBFLoanAmount], [dblBFLoanDeduction], [blnCISDedn], [blnUmbrellaExp], [StrVarName], [lngFKDepartment], [blnSalaryExchange])
VALUES (@lngWFKPay, @lngFKPay, @lngFKAdditionDeduction, @blnHours, @dblNumberOfHours, @dblRate, @dblAmount, @dblGrossedUpAmount, @dblBFLoanAmount, @dblBFLoanDeduction, @blnCISDedn, @blnUmbrellaExp, @StrVarName, @lngFKDepartment, @blnSalaryExchange)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPayAdditionDeduction]
    @lngPK int,
    @lngWFKPay int,
    @lngFKPay int,
    @lngFKAdditionDeduction int,
    @blnHours bit,
    @dblNumberOfHours float,
    @dblRate float,
    @dblAmount float,
    @dblGrossedUpAmount float,
    @dblBFLoanAmount float,
    @dblBFLoanDeduction float,
    @blnCISDedn bit,
    @blnUmbrellaExp bit,
    @StrVarName nchar(1),
    @lngFKDepartment int,
    @blnSalaryExchange bit
AS
UPDATE [tblPortalPayAdditionDeduction] SET
    [lngWFKPay] = @lngWFKPay,
    [lngFKPay] = @lngFKPay,
    [lngFKAdditionDeduction] = @lngFKAdditionDeduction,
    [blnHours] = @blnHours,
    [dblNumberOfHours] = @dblNumberOfHours,
    [dblRate] = @dblRate,
    [dblAmount] = @dblAmount,
    [dblGrossedUpAmount] = @dblGrossedUpAmount,
    [dblBFLoanAmount] = @dblBFLoanAmount,
    [dblBFLoanDeduction] = @dblBFLoanDeduction,
    [blnCISDedn] = @blnCISDedn,
    [blnUmbrellaExp] = @blnUmbrellaExp,
    [StrVarName] = @StrVarName,
    [lngFKDepartment] = @lngFKDepartment,
    [blnSalaryExchange] = @blnSalaryExchange
WHERE [lngWPKPayAdditionDeduction] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayAdditionDeductionByPay]
    @lngFK int
AS
SELECT * FROM [tblPortalPayAdditionDeduction] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalPayAdditionDeductionByPortalPay]
    @lngWFK int
AS
SELECT * FROM [tblPortalPayAdditionDeduction] WHERE [lngWFKPay] = @lngWFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayAdditionDeductionByAdditionDeduction]
    @lngFK int
AS
SELECT * FROM [tblPortalPayAdditionDeduction] WHERE [lngFKAdditionDeduction] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayAdditionDeductionByDepartment]
    @lngFK int
AS
SELECT * FROM [tblPortalPayAdditionDeduction] WHERE [lngFKDepartment] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayAdditionDeductionByPay]
    @lngFK int
AS
DELETE FROM [tblPortalPayAdditionDeduction] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayAdditionDeductionByAdditionDeduction]
    @lngFK int
AS
DELETE FROM [tblPortalPayAdditionDeduction] WHERE [lngFKAdditionDeduction] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayAdditionDeductionByDepartment]
    @lngFK int
AS
DELETE FROM [tblPortalPayAdditionDeduction] WHERE [lngFKDepartment] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPayHoliday]
    @lngPK int
AS
SELECT * FROM [tblPortalPayHoliday] WHERE [lngWPKPayHoliday] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPayHoliday]
AS
SELECT * FROM [tblPortalPayHoliday]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPayHoliday]
    @lngPK int
AS
DELETE FROM [tblPortalPayHoliday] WHERE [lngWPKPayHoliday] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPayHoliday]
AS
DELETE FROM [tblPortalPayHoliday]",
"CREATE PROCEDURE [dbo].[spInsertPortalPayHoliday]
    @lngWFKPay int,
    @lngFKPay int,
    @dtmStartDate datetime,
    @dtmEndDate datetime,
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @dblHolidayTaken float,
    @dblHolidayGPPer float,
    @dblHolidayPayCreditsTaken float,
    @dblBRHolidayPayCreditsAccrued float,
    @dblBFHolidayPayCreditsTaken float,
    @dblHolidayPayCreditsAccruedThisPeriod float,
    @dblHolidayCreditsAdjustment float,
    @blnReleaseHolCreds bit
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPayHoliday] ([lngWFKPay], [lngFKPay], [dtmStartDate], [dtmEndDate], [blnHolidayHours], [dblHolsAllowance], [dblHolidayTaken], [dblHolidayGPPer], [dblHolidayPayCreditsTaken], [dblBRHolidayPayCreditsAccrued], [dblBFHolidayPayCreditsTaken], [dblHolidayPayCreditsAccruedThisPeriod], [dblHolidayCreditsAdjustment], [blnReleaseHolCreds])
VALUES (@lngWFKPay, @lngFKPay, @dtmStartDate, @dtmEndDate, @blnHolidayHours, @dblHolsAllowance, @dblHolidayTaken, @dblHolidayGPPer, @dblHolidayPayCreditsTaken, @dblBRHolidayPayCreditsAccrued, @dblBFHolidayPayCreditsTaken, @dblHolidayPayCreditsAccruedThisPeriod, @dblHolidayCreditsAdjustment, @blnReleaseHolCreds)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPayHoliday]
    @lngPK bigint,
    @lngWFKPay int,
    @lngFKPay int,
    @dtmStartDate datetime,
    @dtmEndDate datetime,
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @dblHolidayTaken float,
    @dblHolidayGPPer float,
    @dblHolidayPayCreditsTaken float,
    @dblBRHolidayPayCreditsAccrued float,
    @dblBFHolidayPayCreditsTaken float,
    @dblHolidayPayCreditsAccruedThisPeriod float,
    @dblHolidayCreditsAdjustment float,
    @blnReleaseHolCreds bit
AS
UPDATE [tblPortalPayHoliday] SET
    [lngWFKPay] = @lngWFKPay,
    [lngFKPay] = @lngFKPay,
    [dtmStartDate] = @dtmStartDate,
    [dtmEndDate] = @dtmEndDate,
    [blnHolidayHours] = @blnHolidayHours,
    [dblHolsAllowance] = @dblHolsAllowance,
    [dblHolidayTaken] = @dblHolidayTaken,
    [dblHolidayGPPer] = @dblHolidayGPPer,
    [dblHolidayPayCreditsTaken] = @dblHolidayPayCreditsTaken,
    [dblBRHolidayPayCreditsAccrued] = @dblBRHolidayPayCreditsAccrued,
    [dblBFHolidayPayCreditsTaken] = @dblBFHolidayPayCreditsTaken,
    [dblHolidayPayCreditsAccruedThisPeriod] = @dblHolidayPayCreditsAccruedThisPeriod,
    [dblHolidayCreditsAdjustment] = @dblHolidayCreditsAdjustment,
    [blnReleaseHolCreds] = @blnReleaseHolCreds
WHERE [lngWPKPayHoliday] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayHolidayByPay]
    @lngFK int
AS
SELECT * FROM [tblPortalPayHoliday] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalPayHolidayByPortalPay]
    @lngWFK int
AS
SELECT * FROM [tblPortalPayHoliday] WHERE [lngWFKPay] = @lngWFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayHolidayByPay]
    @lngFK int
AS
DELETE FROM [tblPortalPayHoliday] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPayNI]
    @lngPK int
AS
SELECT * FROM [tblPortalPayNI] WHERE [lngWPKPayNI] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPayNI]
AS
SELECT * FROM [tblPortalPayNI]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPayNI]
    @lngPK int
AS
DELETE FROM [tblPortalPayNI] WHERE [lngWPKPayNI] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPayNI]
AS
DELETE FROM [tblPortalPayNI]",
"CREATE PROCEDURE [dbo].[spInsertPortalPayNI]
    @lngWFKPay bigint,
    @lngFKPay int,
    @lngFKLUNICode int,
    @dblNIErRefund float,
    @dblBFNIEarnings float,
    @dblBFNIGrs float,
    @dblBFUP2LELEarn float,
    @dblBFLEL2ETEarn float,
    @dblBFLEL2EeTEarn float,
    @dblBFEeT2ErTEarn float,
    @dblBFErT2UELEarn float,
    @dblBFET2UELEarn float,
    @dblBFAboveUELEarn float,
    @dblBFNIEE float,
    @dblBFNIER float,
    @dblBFNITotal float,
    @dblBFNIEeRebate float,
    @dblBFNIErRebate float,
    @dblBFCOutEarn float,
    @dblBFCOutContributions float,
    @dblNIEarnings float,
    @dblNIGrs float,
    @dblUP2LELEarn float,
    @dblLEL2ETEarn float,
    @dblLEL2EeTEarn float,
    @dblEeT2ErTEarn float,
    @dblErT2UELEarn float,
    @dblET2UELEarn float,
    @dblAboveUELEarn float,
    @dblNIEE float,
    @dblNIER float,
    @dblNITotal float,
    @dblNIEeRebate float,
    @dblNIErRebate float,
    @dblNIHolAmt float,
    @dblCOutEarn float,
    @dblCOutContributions float,
    @dblNIEeRefund float,
    @strNIRefundNICode nvarchar(max),
    @dblBFNIEeRefund float,
    @dblBFNIErRefund float,
    @dblBFET2UAP float,
    @dblBFUAP2UEL float,
    @dblET2UAP float,
    @dblUAP2UEL float,
    @dblLELToSecTEarn float,
    @dblSecTToPriTEarn float,
    @dblPriTToUAPEarn float,
    @dblBFLELToSecTEarn float,
    @dblBFSecTToPriTEarn float,
    @dblBFPriTToUAPEarn float,
    @dblLELToPriTEarn float,
    @dblPriTToSecTEarn float,
    @dblSecTToUAPEarn float,
    @dblBFLELToPriTEarn float,
    @dblBFPritToSecTEarn float,
    @dblBFSecTToUAPEarn float
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPayNI] ([lngWFKPay], [lngFKPay], [lngFKLUNICode], [dblNIErRefund], [dblBFNIEarnings], [dblBFNIGrs], [dblBFUP2LELEarn], [dblBFLEL2ETEarn], [dblBFLEL2EeTEarn], [dblBFEeT2ErTEarn], [dblBFErT2UELEarn], [dblBFET2UELEarn], [dblBFAboveUELEarn], [dblBFNIEE], [dblBFNIER], [dblBFNITotal], [dblBFNIEeRebate], [dblBFNIErRebate], [dblBFCOutEarn], [dblBFCOutContributions], [dblNIEarnings], [dblNIGrs], [dblUP2LELEarn], [dblLEL2ETEarn], [dblLEL2EeTEarn], [dblEeT2ErTEarn], [dblErT2UELEarn], [dblET2UELEarn], [dblAboveUELEarn], [dblNIEE], [dblNIER], [dblNITotal], [dblNIEeRebate], [dblNIErRebate], [dblNIHolAmt], [dblCOutEarn], [dblCOutContributions], [dblNIEeRefund], [strNIRefundNICode], [dblBFNIEeRefund], [dblBFNIErRefund], [dblBFET2UAP], [dblBFUAP2UEL], [dblET2UAP], [dblUAP2UEL], [dblLELToSecTEarn], [dblSecTToPriTEarn], [dblPriTToUAPEarn], [dblBFLELToSecTEarn], [dblBFSecTToPriTEarn], [dblBFPriTToUAPEarn], [dblLELToPriTEarn], [dblPriTToSecTEarn], [dblSecTToUAPEarn], [dblBFLELToPriTEarn], [dblBFPritToSecTEarn], [dblBFSecTToUAPEarn])
VALUES (@lngWFKPay, @lngFKPay, @lngFKLUNICode, @dblNIErRefund, @dblBFNIEarnings, @dblBFNIGrs, @dblBFUP2LELEarn, @dblBFLEL2ETEarn, @dblBFLEL2EeTEarn, @dblBFEeT2ErTEarn, @dblBFErT2UELEarn, @dblBFET2UELEarn, @dblBFAboveUELEarn, @dblBFNIEE, @dblBFNIER, @dblBFNITotal, @dblBFNIEeRebate, @dblBFNIErRebate, @dblBFCOutEarn, @dblBFCOutContributions, @dblNIEarnings, @dblNIGrs, @dblUP2LELEarn, @dblLEL2ETEarn, @dblLEL2EeTEarn, @dblEeT2ErTEarn, @dblErT2UELEarn, @dblET2UELEarn, @dblAboveUELEarn, @dblNIEE, @dblNIER, @dblNITotal, @dblNIEeRebate, @dblNIErRebate, @dblNIHolAmt, @dblCOutEarn, @dblCOutContributions, @dblNIEeRefund, @strNIRefundNICode, @dblBFNIEeRefund, @dblBFNIErRefund, @dblBFET2UAP, @dblBFUAP2UEL, @dblET2UAP, @dblUAP2UEL, @dblLELToSecTEarn, @dblSecTToPriTEarn, @dblPriTToUAPEarn, @dblBFLELToSecTEarn, @dblBFSecTToPriTEarn, @dblBFPriTToUAPEarn, @dblLELToPriTEarn, @dblPriTToSecTEarn, @dblSecTToUAPEarn, @dblBFLELToPriTEarn, @dblBFPritToSecTEarn, @dblBFSecTToUAPEarn)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPayNI]
    @lngWPK bigint,
    @lngWFKPay bigint,
    @lngFKPay int,
    @lngFKLUNICode int,
    @dblNIErRefund float,
    @dblBFNIEarnings float,
    @dblBFNIGrs float,
    @dblBFUP2LELEarn float,
    @dblBFLEL2ETEarn float,
    @dblBFLEL2EeTEarn float,
    @dblBFEeT2ErTEarn float,
    @dblBFErT2UELEarn float,
    @dblBFET2UELEarn float,
    @dblBFAboveUELEarn float,
    @dblBFNIEE float,
    @dblBFNIER float,
    @dblBFNITotal float,
    @dblBFNIEeRebate float,
    @dblBFNIErRebate float,
    @dblBFCOutEarn float,
    @dblBFCOutContributions float,
    @dblNIEarnings float,
    @dblNIGrs float,
    @dblUP2LELEarn float,
    @dblLEL2ETEarn float,
    @dblLEL2EeTEarn float,
    @dblEeT2ErTEarn float,
    @dblErT2UELEarn float,
    @dblET2UELEarn float,
    @dblAboveUELEarn float,
    @dblNIEE float,
    @dblNIER float,
    @dblNITotal float,
    @dblNIEeRebate float,
    @dblNIErRebate float,
    @dblNIHolAmt float,
    @dblCOutEarn float,
    @dblCOutContributions float,
    @dblNIEeRefund float,
    @strNIRefundNICode nvarchar(max),
    @dblBFNIEeRefund float,
    @dblBFNIErRefund float,
    @dblBFET2UAP float,
    @dblBFUAP2UEL float,
    @dblET2UAP float,
    @dblUAP2UEL float,
    @dblLELToSecTEarn float,
    @dblSecTToPriTEarn float,
    @dblPriTToUAPEarn float,
    @dblBFLELToSecTEarn float,
    @dblBFSecTToPriTEarn float,
    @dblBFPriTToUAPEarn float,
    @dblLELToPriTEarn float,
    @dblPriTToSecTEarn float,
    @dblSecTToUAPEarn float,
    @dblBFLELToPriTEarn float,
    @dblBFPritToSecTEarn float,
    @dblBFSecTToUAPEarn float
AS
UPDATE [tblPortalPayNI] SET
    [lngWFKPay] = @lngWFKPay,
    [lngFKPay] = @lngFKPay,
    [lngFKLUNICode] = @lngFKLUNICode,
    [dblNIErRefund] = @dblNIErRefund,
    [dblBFNIEarnings] = @dblBFNIEarnings,
    [dblBFNIGrs] = @dblBFNIGrs,
    [dblBFUP2LELEarn] = @dblBFUP2LELEarn,
    [dblBFLEL2ETEarn] = @dblBFLEL2ETEarn,
    [dblBFLEL2EeTEarn] = @dblBFLEL2EeTEarn,
    [dblBFEeT2ErTEarn] = @dblBFEeT2ErTEarn,
    [dblBFErT2UELEarn] = @dblBFErT2UELEarn,
    [dblBFET2UELEarn] = @dblBFET2UELEarn,
    [dblBFAboveUELEarn] = @dblBFAboveUELEarn,
    [dblBFNIEE] = @dblBFNIEE,
    [dblBFNIER] = @dblBFNIER,
    [dblBFNITotal] = @dblBFNITotal,
    [dblBFNIEeRebate] = @dblBFNIEeRebate,
    [dblBFNIErRebate] = @dblBFNIErRebate,
    [dblBFCOutEarn] = @dblBFCOutEarn,
    [dblBFCOutContributions] = @dblBFCOutContributions,
    [dblNIEarnings] = @dblNIEarnings,
    [dblNIGrs] = @dblNIGrs,
    [dblUP2LELEarn] = @dblUP2LELEarn,
    [dblLEL2ETEarn] = @dblLEL2ETEarn,
    [dblLEL2EeTEarn] = @dblLEL2EeTEarn,
    [dblEeT2ErTEarn] = @dblEeT2ErTEarn,
    [dblErT2UELEarn] = @dblErT2UELEarn,
    [dblET2UELEarn] = @dblET2UELEarn,
    [dblAboveUELEarn] = @dblAboveUELEarn,
    [dblNIEE] = @dblNIEE,
    [dblNIER] = @dblNIER,
    [dblNITotal] = @dblNITotal,
    [dblNIEeRebate] = @dblNIEeRebate,
    [dblNIErRebate] = @dblNIErRebate,
    [dblNIHolAmt] = @dblNIHolAmt,
    [dblCOutEarn] = @dblCOutEarn,
    [dblCOutContributions] = @dblCOutContributions,
    [dblNIEeRefund] = @dblNIEeRefund,
    [strNIRefundNICode] = @strNIRefundNICode,
    [dblBFNIEeRefund] = @dblBFNIEeRefund,
    [dblBFNIErRefund] = @dblBFNIErRefund,
    [dblBFET2UAP] = @dblBFET2UAP,
    [dblBFUAP2UEL] = @dblBFUAP2UEL,
    [dblET2UAP] = @dblET2UAP,
    [dblUAP2UEL] = @dblUAP2UEL,
    [dblLELToSecTEarn] = @dblLELToSecTEarn,
    [dblSecTToPriTEarn] = @dblSecTToPriTEarn,
    [dblPriTToUAPEarn] = @dblPriTToUAPEarn,
    [dblBFLELToSecTEarn] = @dblBFLELToSecTEarn,
    [dblBFSecTToPriTEarn] = @dblBFSecTToPriTEarn,
    [dblBFPriTToUAPEarn] = @dblBFPriTToUAPEarn,
    [dblLELToPriTEarn] = @dblLELToPriTEarn,
    [dblPriTToSecTEarn] = @dblPriTToSecTEarn,
    [dblSecTToUAPEarn] = @dblSecTToUAPEarn,
    [dblBFLELToPriTEarn] = @dblBFLELToPriTEarn,
    [dblBFPritToSecTEarn] = @dblBFPritToSecTEarn,
    [dblBFSecTToUAPEarn] = @dblBFSecTToUAPEarn
WHERE [lngWPKPayNI] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayNIByPay]
    @lngFK int
AS
SELECT * FROM [tblPortalPayNI] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalPayNIByPortalPay]
    @lngWFK int
AS
SELECT * FROM [tblPortalPayNI] WHERE [lngWFKPay] = @lngWFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayNIByLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPortalPayNI] WHERE [lngFKLUNICode] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayNIByPay]
    @lngFK int
AS
DELETE FROM [tblPortalPayNI] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayNIByLUNICode]
    @lngFK int
AS
DELETE FROM [tblPortalPayNI] WHERE [lngFKLUNICode] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPayPensionFund]
    @lngPK int
AS
SELECT * FROM [tblPortalPayPensionFund] WHERE [lngWPKPayPensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPayPensionFund]
AS
SELECT * FROM [tblPortalPayPensionFund]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPayPensionFund]
    @lngPK int
AS
DELETE FROM [tblPortalPayPensionFund] WHERE [lngWPKPayPensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPayPensionFund]
AS
DELETE FROM [tblPortalPayPensionFund]",
"CREATE PROCEDURE [dbo].[spInsertPortalPayPensionFund]
    @lngWFKPay int,
    @lngFKPay int,
    @lngFKPensionFund int,
    @strEmployeeSchemeRef varchar(max),
    @dblMPEE float,
    @dblMPER float,
    @blnMainPension bit,
    @blnEmployeePercentage bit,
    @blnEmployerPercentage bit,
    @dblEePercent float,
    @dblErPercent float,
    @blnLimites bit,
    @blnEmployerPaysEeNIRebate bit,
    @dblEePensionablePay float,
    @dblErPensionablePay float,
    @BlnAEPension bit,
    @lngFKPaymentSource int,
    @blnSalaryExchange bit,
    @lngFKAEGroup int,
    @blnERNISavingIncluded bit
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPayPensionFund] ([lngWFKPay], [lngFKPay], [lngFKPensionFund], [strEmployeeSchemeRef], [dblMPEE], [dblMPER], [blnMainPension], [blnEmployeePercentage], [blnEmployerPercentage], [dblEePercent], [dblErPercent], [blnLimites], [blnEmployerPaysEeNIRebate], [dblEePensionablePay], [dblErPensionablePay], [BlnAEPension], [lngFKPaymentSource], [blnSalaryExchange], [lngFKAEGroup], [blnERNISavingIncluded])
VALUES (@lngWFKPay, @lngFKPay, @lngFKPensionFund, @strEmployeeSchemeRef, @dblMPEE, @dblMPER, @blnMainPension, @blnEmployeePercentage, @blnEmployerPercentage, @dblEePercent, @dblErPercent, @blnLimites, @blnEmployerPaysEeNIRebate, @dblEePensionablePay, @dblErPensionablePay, @BlnAEPension, @lngFKPaymentSource, @blnSalaryExchange, @lngFKAEGroup, @blnERNISavingIncluded)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPayPensionFund]
    @lngPK int,
    @lngWFKPay int,
    @lngFKPay int,
    @lngFKPensionFund int,
    @strEmployeeSchemeRef varchar(max),
    @dblMPEE float,
    @dblMPER float,
    @blnMainPension bit,
    @blnEmployeePercentage bit,
    @blnEmployerPercentage bit,
    @dblEePercent float,
    @dblErPercent float,
    @blnLimites bit,
    @blnEmployerPaysEeNIRebate bit,
    @dblEePensionablePay float,
    @dblErPensionablePay float,
    @BlnAEPension bit,
    @lngFKPaymentSource int,
    @blnSalaryExchange bit,
    @lngFKAEGroup int,
    @blnERNISavingIncluded bit
AS
UPDATE [tblPortalPayPensionFund] SET
    [lngWFKPay] = @lngWFKPay,
    [lngFKPay] = @lngFKPay,
    [lngFKPensionFund] = @lngFKPensionFund,
    [strEmployeeSchemeRef] = @strEmployeeSchemeRef,
    [dblMPEE] = @dblMPEE,
    [dblMPER] = @dblMPER,
    [blnMainPension] = @blnMainPension,
    [blnEmployeePercentage] = @blnEmployeePercentage,
    [blnEmployerPercentage] = @blnEmployerPercentage,
    [dblEePercent] = @dblEePercent,
    [dblErPercent] = @dblErPercent,
    [blnLimites] = @blnLimites,
    [blnEmployerPaysEeNIRebate] = @blnEmployerPaysEeNIRebate,
    [dblEePensionablePay] = @dblEePensionablePay,
    [dblErPensionablePay] = @dblErPensionablePay,
    [BlnAEPension] = @BlnAEPension,
    [lngFKPaymentSource] = @lngFKPaymentSource,
    [blnSalaryExchange] = @blnSalaryExchange,
    [lngFKAEGroup] = @lngFKAEGroup,
    [blnERNISavingIncluded] = @blnERNISavingIncluded
WHERE [lngWPKPayPensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayPensionFundByPay]
    @lngFK int
AS
SELECT * FROM [tblPortalPayPensionFund] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalPayPensionFundByPortalPay]
    @lngWFK int
AS
SELECT * FROM [tblPortalPayPensionFund] WHERE [lngWFKPay] = @lngWFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayPensionFundByPensionFund]
    @lngFK int
AS
SELECT * FROM [tblPortalPayPensionFund] WHERE [lngFKPensionFund] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayPensionFundByPaymentSource]
    @lngFK int
AS
SELECT * FROM [tblPortalPayPensionFund] WHERE [lngFKPaymentSource] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPayPensionFundByAEGroup]
    @lngFK int
AS
SELECT * FROM [tblPortalPayPensionFund] WHERE [lngFKAEGroup] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayPensionFundByPay]
    @lngFK int
AS
DELETE FROM [tblPortalPayPensionFund] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayPensionFundByPensionFund]
    @lngFK int
AS
DELETE FROM [tblPortalPayPensionFund] WHERE [lngFKPensionFund] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayPensionFundByPaymentSource]
    @lngFK int
AS
DELETE FROM [tblPortalPayPensionFund] WHERE [lngFKPaymentSource] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPayPensionFundByAEGroup]
    @lngFK int
AS
DELETE FROM [tblPortalPayPensionFund] WHERE [lngFKAEGroup] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPaySAP]
    @lngPK int
AS
SELECT * FROM [tblPortalPaySAP] WHERE [lngWPKPaySAP] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPaySAP]
AS
SELECT * FROM [tblPortalPaySAP]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPaySAP]
    @lngPK int
AS
DELETE FROM [tblPortalPaySAP] WHERE [lngWPKPaySAP] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPaySAP]
AS
DELETE FROM [tblPortalPaySAP]",
"CREATE PROCEDURE [dbo].[spInsertPortalPaySAP]
    @lngWFKPay int,
    @lngFKPay int,
    @dtmSAPStartDate datetime,
    @dtmSAPEndDate datetime,
    @dblSAPAmount float,
    @blnSAPNotDue bit,
    @strSAPNotDueReason varchar(max),
    @dblBFKITDays float,
    @dblKITDays float,
    @lngWeekNo int,
    @blnFirstSixWeeks bit
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPaySAP] ([lngWFKPay], [lngFKPay], [dtmSAPStartDate], [dtmSAPEndDate], [dblSAPAmount], [blnSAPNotDue], [strSAPNotDueReason], [dblBFKITDays], [dblKITDays], [lngWeekNo], [blnFirstSixWeeks])
VALUES (@lngWFKPay, @lngFKPay, @dtmSAPStartDate, @dtmSAPEndDate, @dblSAPAmount, @blnSAPNotDue, @strSAPNotDueReason, @dblBFKITDays, @dblKITDays, @lngWeekNo, @blnFirstSixWeeks)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPaySAP]
    @lngPK int,
    @lngWFKPay int,
    @lngFKPay int,
    @dtmSAPStartDate datetime,
    @dtmSAPEndDate datetime,
    @dblSAPAmount float,
    @blnSAPNotDue bit,
    @strSAPNotDueReason varchar(max),
    @dblBFKITDays float,
    @dblKITDays float,
    @lngWeekNo int,
    @blnFirstSixWeeks bit
AS
UPDATE [tblPortalPaySAP] SET
    [lngWFKPay] = @lngWFKPay,
    [lngFKPay] = @lngFKPay,
    [dtmSAPStartDate] = @dtmSAPStartDate,
    [dtmSAPEndDate] = @dtmSAPEndDate,
    [dblSAPAmount] = @dblSAPAmount,
    [blnSAPNotDue] = @blnSAPNotDue,
    [strSAPNotDueReason] = @strSAPNotDueReason,
    [dblBFKITDays] = @dblBFKITDays,
    [dblKITDays] = @dblKITDays,
    [lngWeekNo] = @lngWeekNo,
    [blnFirstSixWeeks] = @blnFirstSixWeeks
WHERE [lngWPKPaySAP] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPaySAPByPay]
    @lngFK int
AS
SELECT * FROM [tblPortalPaySAP] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalPaySAPByPortalPay]
    @lngWFK int
AS
SELECT * FROM [tblPortalPaySAP] WHERE [lngWFKPay] = @lngWFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPaySAPByPay]
    @lngFK int
AS
DELETE FROM [tblPortalPaySAP] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPaySMP]
    @lngPK int
AS
SELECT * FROM [tblPortalPaySMP] WHERE [lngWPKPaySMP] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPaySMP]
AS
SELECT * FROM [tblPortalPaySMP]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPaySMP]
    @lngPK int
AS
DELETE FROM [tblPortalPaySMP] WHERE [lngWPKPaySMP] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPaySMP]
AS
DELETE FROM [tblPortalPaySMP]",
"CREATE PROCEDURE [dbo].[spInsertPortalPaySMP]
    @lngWFKPay int,
    @lngFKPay int,
    @dtmSMPStartDate datetime,
    @dtmSMPEndDate datetime,
    @dblSMPAmount float,
    @blnSMPNotDue bit,
    @strSMPNotDueReason varchar(max),
    @blnFirstSixWeeks bit,
    @dblBFKITDays float,
    @dblKITDays float,
    @lngWeeksNo int
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPaySMP] ([lngWFKPay], [lngFKPay], [dtmSMPStartDate], [dtmSMPEndDate], [dblSMPAmount], [blnSMPNotDue], [strSMPNotDueReason], [blnFirstSixWeeks], [dblBFKITDays], [dblKITDays], [lngWeeksNo])
VALUES (@lngWFKPay, @lngFKPay, @dtmSMPStartDate, @dtmSMPEndDate, @dblSMPAmount, @blnSMPNotDue, @strSMPNotDueReason, @blnFirstSixWeeks, @dblBFKITDays, @dblKITDays, @lngWeeksNo)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPaySMP]
    @lngPK int,
    @lngWFKPay int,
    @lngFKPay int,
    @dtmSMPStartDate datetime,
    @dtmSMPEndDate datetime,
    @dblSMPAmount float,
    @blnSMPNotDue bit,
    @strSMPNotDueReason varchar(max),
    @blnFirstSixWeeks bit,
    @dblBFKITDays float,
    @dblKITDays float,
    @lngWeeksNo int
AS
UPDATE [tblPortalPaySMP] SET
    [lngWFKPay] = @lngWFKPay,
    [lngFKPay] = @lngFKPay,
    [dtmSMPStartDate] = @dtmSMPStartDate,
    [dtmSMPEndDate] = @dtmSMPEndDate,
    [dblSMPAmount] = @dblSMPAmount,
    [blnSMPNotDue] = @blnSMPNotDue,
    [strSMPNotDueReason] = @strSMPNotDueReason,
    [blnFirstSixWeeks] = @blnFirstSixWeeks,
    [dblBFKITDays] = @dblBFKITDays,
    [dblKITDays] = @dblKITDays,
    [lngWeeksNo] = @lngWeeksNo
WHERE [lngWPKPaySMP] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalPaySMPByPortalPay]
    @lngWFK int
AS
SELECT * FROM [tblPortalPaySMP] WHERE [lngWFKPay] = @lngWFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPaySMPByPay]
    @lngFK int
AS
DELETE FROM [tblPortalPaySMP] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPaySPP]
    @lngPK int
AS
SELECT * FROM [tblPortalPaySPP] WHERE [lngWPKPaySPP] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPaySPP]
AS
SELECT * FROM [tblPortalPaySPP]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPaySPP]
    @lngPK int
AS
DELETE FROM [tblPortalPaySPP] WHERE [lngWPKPaySPP] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPaySPP]
AS
DELETE FROM [tblPortalPaySPP]",
"CREATE PROCEDURE [dbo].[spInsertPortalPaySPP]
    @lngWFKPay int,
    @lngFKPay int,
    @dtmSPPStartDate datetime,
    @stmSPPEndDate datetime,
    @dblSPPAmount float,
    @blnSPPNotDue bit,
    @strSPPNotDueReason nvarchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPaySPP] ([lngWFKPay], [lngFKPay], [dtmSPPStartDate], [stmSPPEndDate], [dblSPPAmount], [blnSPPNotDue], [strSPPNotDueReason])
VALUES (@lngWFKPay, @lngFKPay, @dtmSPPStartDate, @stmSPPEndDate, @dblSPPAmount, @blnSPPNotDue, @strSPPNotDueReason)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPaySPP]
    @lngPK int,
    @lngWFKPay int,
    @lngFKPay int,
    @dtmSPPStartDate datetime,
    @stmSPPEndDate datetime,
    @dblSPPAmount float,
    @blnSPPNotDue bit,
    @strSPPNotDueReason nvarchar(max)
AS
UPDATE [tblPortalPaySPP] SET
    [lngWFKPay] = @lngWFKPay,
    [lngFKPay] = @lngFKPay,
    [dtmSPPStartDate] = @dtmSPPStartDate,
    [stmSPPEndDate] = @stmSPPEndDate,
    [dblSPPAmount] = @dblSPPAmount,
    [blnSPPNotDue] = @blnSPPNotDue,
    [strSPPNotDueReason] = @strSPPNotDueReason
WHERE [lngWPKPaySPP] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPaySPPByPay]
    @lngFK int
AS
SELECT * FROM [tblPortalPaySPP] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalPaySPPByPortalPay]
    @lngWFK int
AS
SELECT * FROM [tblPortalPaySPP] WHERE [lngWFKPay] = @lngWFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPaySPPByPay]
    @lngFK int
AS
DELETE FROM [tblPortalPaySPP] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPaySharedPL]
    @lngPK int
AS
SELECT * FROM [tblPortalPaySharedPL] WHERE [lngWPKPaySharedPL] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPaySharedPL]
AS
SELECT * FROM [tblPortalPaySharedPL]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPaySharedPL]
    @lngPK int
AS
DELETE FROM [tblPortalPaySharedPL] WHERE [lngWPKPaySharedPL] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPaySharedPL]
AS
DELETE FROM [tblPortalPaySharedPL]",
"CREATE PROCEDURE [dbo].[spInsertPortalPaySharedPL]
    @lngWFKPay int,
    @lngFKPay int,
    @lngFKPartnerDetails int,
    @dtmSharedPLThisPeriodStartDate datetime,
    @dtmSharedPLThisPeriodEndDate datetime,
    @dblSharedPLThisPeriodAmount float,
    @blnSharedNotDue bit,
    @strSharedNotDueReason varchar(max),
    @dblBFSplitDaysTaken float,
    @dblSplitDaysTakenThisPeriod float,
    @lngWeekNo int
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPaySharedPL] ([lngWFKPay], [lngFKPay], [lngFKPartnerDetails], [dtmSharedPLThisPeriodStartDate], [dtmSharedPLThisPeriodEndDate], [dblSharedPLThisPeriodAmount], [blnSharedNotDue], [strSharedNotDueReason], [dblBFSplitDaysTaken], [dblSplitDaysTakenThisPeriod], [lngWeekNo])
VALUES (@lngWFKPay, @lngFKPay, @lngFKPartnerDetails, @dtmSharedPLThisPeriodStartDate, @dtmSharedPLThisPeriodEndDate, @dblSharedPLThisPeriodAmount, @blnSharedNotDue, @strSharedNotDueReason, @dblBFSplitDaysTaken, @dblSplitDaysTakenThisPeriod, @lngWeekNo)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPaySharedPL]
    @lngPK int,
    @lngWFKPay int,
    @lngFKPay int,
    @lngFKPartnerDetails int,
    @dtmSharedPLThisPeriodStartDate datetime,
    @dtmSharedPLThisPeriodEndDate datetime,
    @dblSharedPLThisPeriodAmount float,
    @blnSharedNotDue bit,
    @strSharedNotDueReason varchar(max),
    @dblBFSplitDaysTaken float,
    @dblSplitDaysTakenThisPeriod float,
    @lngWeekNo int
AS
UPDATE [tblPortalPaySharedPL] SET
    [lngWFKPay] = @lngWFKPay,
    [lngFKPay] = @lngFKPay,
    [lngFKPartnerDetails] = @lngFKPartnerDetails,
    [dtmSharedPLThisPeriodStartDate] = @dtmSharedPLThisPeriodStartDate,
    [dtmSharedPLThisPeriodEndDate] = @dtmSharedPLThisPeriodEndDate,
    [dblSharedPLThisPeriodAmount] = @dblSharedPLThisPeriodAmount,
    [blnSharedNotDue] = @blnSharedNotDue,
    [strSharedNotDueReason] = @strSharedNotDueReason,
    [dblBFSplitDaysTaken] = @dblBFSplitDaysTaken,
    [dblSplitDaysTakenThisPeriod] = @dblSplitDaysTakenThisPeriod,
    [lngWeekNo] = @lngWeekNo
WHERE [lngWPKPaySharedPL] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPaySharedPLByPay]
    @lngFK int
AS
SELECT * FROM [tblPortalPaySharedPL] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalPaySharedPLByPortalPay]
    @lngWFK int
AS
SELECT * FROM [tblPortalPaySharedPL] WHERE [lngWFKPay] = @lngWFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPaySharedPLByPartnerDetails]
    @lngFK int
AS
SELECT * FROM [tblPortalPaySharedPL] WHERE [lngFKPartnerDetails] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPaySharedPLByPay]
    @lngFK int
AS
DELETE FROM [tblPortalPaySharedPL] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPaySharedPLByPartnerDetails]
    @lngFK int
AS
DELETE FROM [tblPortalPaySharedPL] WHERE [lngFKPartnerDetails] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPaySick]
    @lngPK int
AS
SELECT * FROM [tblPortalPaySick] WHERE [lngWPKPaySick] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPaySick]
AS
SELECT * FROM [tblPortalPaySick]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPaySick]
    @lngPK int
AS
DELETE FROM [tblPortalPaySick] WHERE [lngWPKPaySick] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPaySick]
AS
DELETE FROM [tblPortalPaySick]",
"CREATE PROCEDURE [dbo].[spInsertPortalPaySick]
    @lngWFKPay int,
    @lngFKPay int,
    @dtmSickStartDate datetime,
    @dtmSickEndDate datetime,
    @lngSickHours int,
    @dtmStartPIW datetime,
    @dtmEndPIW datetime,
    @dblSSPDue float,
    @blnSSPNotDue bit,
    @strSSPNotDueReason varchar(max),
    @lngQualifyingDays int,
    @dblAverageWeeklyEarnings float,
    @dblTotalNumberOfWeeks float,
    @lngWaitingDays int,
    @lngTotalWaitingDays int
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPaySick] ([lngWFKPay], [lngFKPay], [dtmSickStartDate], [dtmSickEndDate], [lngSickHours], [dtmStartPIW], [dtmEndPIW], [dblSSPDue], [blnSSPNotDue], [strSSPNotDueReason], [lngQualifyingDays], [dblAverageWeeklyEarnings], [dblTotalNumberOfWeeks], [lngWaitingDays], [lngTotalWaitingDays])
VALUES (@lngWFKPay, @lngFKPay, @dtmSickStartDate, @dtmSickEndDate, @lngSickHours, @dtmStartPIW, @dtmEndPIW, @dblSSPDue, @blnSSPNotDue, @strSSPNotDueReason, @lngQualifyingDays, @dblAverageWeeklyEarnings, @dblTotalNumberOfWeeks, @lngWaitingDays, @lngTotalWaitingDays)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPaySick]
    @lngPK int,
    @lngWFKPay int,
    @lngFKPay int,
    @dtmSickStartDate datetime,
    @dtmSickEndDate datetime,
    @lngSickHours int,
    @dtmStartPIW datetime,
    @dtmEndPIW datetime,
    @dblSSPDue float,
    @blnSSPNotDue bit,
    @strSSPNotDueReason varchar(max),
    @lngQualifyingDays int,
    @dblAverageWeeklyEarnings float,
    @dblTotalNumberOfWeeks float,
    @lngWaitingDays int,
    @lngTotalWaitingDays int
AS
UPDATE [tblPortalPaySick] SET
    [lngWFKPay] = @lngWFKPay,
    [lngFKPay] = @lngFKPay,
    [dtmSickStartDate] = @dtmSickStartDate,
    [dtmSickEndDate] = @dtmSickEndDate,
    [lngSickHours] = @lngSickHours,
    [dtmStartPIW] = @dtmStartPIW,
    [dtmEndPIW] = @dtmEndPIW,
    [dblSSPDue] = @dblSSPDue,
    [blnSSPNotDue] = @blnSSPNotDue,
    [strSSPNotDueReason] = @strSSPNotDueReason,
    [lngQualifyingDays] = @lngQualifyingDays,
    [dblAverageWeeklyEarnings] = @dblAverageWeeklyEarnings,
    [dblTotalNumberOfWeeks] = @dblTotalNumberOfWeeks,
    [lngWaitingDays] = @lngWaitingDays,
    [lngTotalWaitingDays] = @lngTotalWaitingDays
WHERE [lngWPKPaySick] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPaySickByPay]
    @lngFK int
AS
SELECT * FROM [tblPortalPaySick] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalPaySickByPortalPay]
    @lngWFK int
AS
SELECT * FROM [tblPortalPaySick] WHERE [lngWFKPay] = @lngWFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPaySickByPay]
    @lngFK int
AS
DELETE FROM [tblPortalPaySick] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPaymentSource]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalPaymentSource] WHERE [lngWPKPortalPaymentSource] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPaymentSource]
AS
SELECT * FROM [tblPortalPaymentSource]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPaymentSource]
    @lngWPK bigint
AS
DELETE FROM [tblPortalPaymentSource] WHERE [lngWPKPortalPaymentSource] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPaymentSource]
AS
DELETE FROM [tblPortalPaymentSource]",
"CREATE PROCEDURE [dbo].[spInsertPortalPaymentSource]
    @lngPKPortalPaymentSource int,
    @lngWFKCompany int,
    @lngFKCompany int,
    @strPaymentSource nvarchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPaymentSource] ([lngPKPortalPaymentSource], [lngWFKCompany], [lngFKCompany], [strPaymentSource])
VALUES (@lngPKPortalPaymentSource, @lngWFKCompany, @lngFKCompany, @strPaymentSource)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPaymentSource]
    @lngWPK bigint,
    @lngPKPortalPaymentSource int,
    @lngWFKCompany int,
    @lngFKCompany int,
    @strPaymentSource nvarchar(max)
AS
UPDATE [tblPortalPaymentSource] SET
    [lngPKPortalPaymentSource] = @lngPKPortalPaymentSource,
    [lngWFKCompany] = @lngWFKCompany,
    [lngFKCompany] = @lngFKCompany,
    [strPaymentSource] = @strPaymentSource
WHERE [lngWPKPortalPaymentSource] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPaymentSourceByCompany]
    @lngFK int
AS
SELECT * FROM [tblPortalPaymentSource] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPaymentSourceByCompany]
    @lngFK int
AS
DELETE FROM [tblPortalPaymentSource] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalPensionFund]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalPensionFund] WHERE [lngWPKPortalPensionFund] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalPensionFund]
AS
SELECT * FROM [tblPortalPensionFund]",
"CREATE PROCEDURE [dbo].[spDelete1PortalPensionFund]
    @lngWPK bigint
AS
DELETE FROM [tblPortalPensionFund] WHERE [lngWPKPortalPensionFund] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalPensionFund]
AS
DELETE FROM [tblPortalPensionFund]",
"CREATE PROCEDURE [dbo].[spInsertPortalPensionFund]
    @lngFKCompany int
AS
SET NOCOUNT ON
INSERT INTO [tblPortalPensionFund] ([lngFKCompany])
VALUES (@lngFKCompany)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalPensionFund]
    @lngWPK bigint,
    @lngFKCompany int
AS
UPDATE [tblPortalPensionFund] SET
    [lngFKCompany] = @lngFKCompany
WHERE [lngWPKPortalPensionFund] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalPensionFundByCompany]
    @lngFK int
AS
SELECT * FROM [tblPortalPensionFund] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalPensionFundByCompany]
    @lngFK int
AS
DELETE FROM [tblPortalPensionFund] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalRegistrationByEmailAddressAndPassword]
    @strEmailAddress nvarchar(max),
    @strPassword nvarchar(max)
AS
SELECT * FROM [tblPortalRegistration]
WHERE [strEmailAddress] = @strEmailAddress
  AND [strPassword] = @strPassword",
"CREATE PROCEDURE [dbo].[spxSelectPortalRegistrationByEmailAddress]
    @strEmailAddress nvarchar(max)
AS
SELECT * FROM [tblPortalRegistration]
WHERE [strEmailAddress] = @strEmailAddress",
"CREATE PROCEDURE [dbo].[spxUpdatePortalRegistrationConnectionCodeAndInitialStatuses]
    @strConnectionCode nvarchar(max),
    @strEmailConfirmationHash nvarchar(max),
    @lngWPK bigint
AS
UPDATE [tblPortalRegistration] SET
    [strConnectionCode] = @strConnectionCode,
    [strEmailConfirmationHash] = @strEmailConfirmationHash
WHERE [lngWPKPortalRegistration] = @lngWPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalRegistrationByEmailConfirmationHash]
    @strEmailConfirmationHash nvarchar(max)
AS
SELECT * FROM [tblPortalRegistration]
WHERE [strEmailConfirmationHash] = @strEmailConfirmationHash",
"CREATE PROCEDURE [dbo].[spxSelectPortalRegistrationByCredentialsAndTalmevikActivationCode]
    @strEmailAddress nvarchar(max),
    @strActivationCode nvarchar(max)
AS
SELECT * FROM [tblPortalRegistration]
WHERE [strEmailAddress] = @strEmailAddress
  AND [strActivationCode] = @strActivationCode",
"CREATE PROCEDURE [dbo].[spSelect1PortalRegistration]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalRegistration] WHERE [lngWPKPortalRegistration] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalRegistration]
AS
SELECT * FROM [tblPortalRegistration]",
"CREATE PROCEDURE [dbo].[spDelete1PortalRegistration]
    @lngWPK bigint
AS
DELETE FROM [tblPortalRegistration] WHERE [lngWPKPortalRegistration] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalRegistration]
AS
DELETE FROM [tblPortalRegistration]",
"CREATE PROCEDURE [dbo].[spInsertPortalRegistration]
    @strEmailAddress nvarchar(max),
    @strPassword nvarchar(max),
    @strEmailConfirmationHash nvarchar(max),
    @strConnectionCode nvarchar(max),
    @strActivationCode nvarchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPortalRegistration] ([strEmailAddress], [strPassword], [strEmailConfirmationHash], [strConnectionCode], [strActivationCode])
VALUES (@strEmailAddress, @strPassword, @strEmailConfirmationHash, @strConnectionCode, @strActivationCode)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalRegistration]
    @lngWPK bigint,
    @strEmailAddress nvarchar(max),
    @strPassword nvarchar(max),
    @strEmailConfirmationHash nvarchar(max),
    @strConnectionCode nvarchar(max),
    @strActivationCode nvarchar(max)
AS
UPDATE [tblPortalRegistration] SET
    [strEmailAddress] = @strEmailAddress,
    [strPassword] = @strPassword,
    [strEmailConfirmationHash] = @strEmailConfirmationHash,
    [strConnectionCode] = @strConnectionCode,
    [strActivationCode] = @strActivationCode
WHERE [lngWPKPortalRegistration] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelect1PortalReport]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalReport] WHERE [lngWPKPortalReport] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalReport]
AS
SELECT * FROM [tblPortalReport]",
"CREATE PROCEDURE [dbo].[spDelete1PortalReport]
    @lngWPK bigint
AS
DELETE FROM [tblPortalReport] WHERE [lngWPKPortalReport] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalReport]
AS
DELETE FROM [tblPortalReport]",
"CREATE PROCEDURE [dbo].[spInsertPortalReport]
    @lngWFKCompany bigint,
    @lngWFKEmployee bigint,
    @lngenmPayFrequency int,
    @lngStartTaxWM int,
    @lngEndTaxWM int,
    @lngenmReportType int,
    @lngReportID int,
    @bytReport varbinary(max),
    @lngWFKDivision bigint,
    @lngWFKDepartment bigint,
    @lngWFKLocation bigint
AS
SET NOCOUNT ON
INSERT INTO [tblPortalReport] ([lngWFKCompany], [lngWFKEmployee], [lngenmPayFrequency], [lngStartTaxWM], [lngEndTaxWM], [lngenmReportType], [lngReportID], [bytReport], [lngWFKDivision], [lngWFKDepartment], [lngWFKLocation])
VALUES (@lngWFKCompany, @lngWFKEmployee, @lngenmPayFrequency, @lngStartTaxWM, @lngEndTaxWM, @lngenmReportType, @lngReportID, @bytReport, @lngWFKDivision, @lngWFKDepartment, @lngWFKLocation)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalReport]
    @lngWPK bigint,
    @lngWFKCompany bigint,
    @lngWFKEmployee bigint,
    @lngenmPayFrequency int,
    @lngStartTaxWM int,
    @lngEndTaxWM int,
    @lngenmReportType int,
    @lngReportID int,
    @bytReport varbinary(max),
    @lngWFKDivision bigint,
    @lngWFKDepartment bigint,
    @lngWFKLocation bigint
AS
UPDATE [tblPortalReport] SET
    [lngWFKCompany] = @lngWFKCompany,
    [lngWFKEmployee] = @lngWFKEmployee,
    [lngenmPayFrequency] = @lngenmPayFrequency,
    [lngStartTaxWM] = @lngStartTaxWM,
    [lngEndTaxWM] = @lngEndTaxWM,
    [lngenmReportType] = @lngenmReportType,
    [lngReportID] = @lngReportID,
    [bytReport] = @bytReport,
    [lngWFKDivision] = @lngWFKDivision,
    [lngWFKDepartment] = @lngWFKDepartment,
    [lngWFKLocation] = @lngWFKLocation
WHERE [lngWPKPortalReport] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalReportByEmployee]
    @lngFK int
AS
SELECT * FROM [tblPortalReport] WHERE [lngWFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPortalReportByCompany]
    @lngFK int
AS
SELECT * FROM [tblPortalReport] WHERE [lngWFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalReportByCompany]
    @lngFK int
AS
DELETE FROM [tblPortalReport] WHERE [lngWFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPortalReportByEmployee]
    @lngFK int
AS
DELETE FROM [tblPortalReport] WHERE [lngWFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PortalTempUpdates]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalTempUpdates] WHERE [lngWPKPortalTempUpdates] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalTempUpdates]
AS
SELECT * FROM [tblPortalTempUpdates]",
"CREATE PROCEDURE [dbo].[spDelete1PortalTempUpdates]
    @lngWPK bigint
AS
DELETE FROM [tblPortalTempUpdates] WHERE [lngWPKPortalTempUpdates] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalTempUpdates]
AS
DELETE FROM [tblPortalTempUpdates]",
"CREATE PROCEDURE [dbo].[spInsertPortalTempUpdates]
    @strTableName nvarchar(max),
    @strFieldName nvarchar(max),
    @strNewValue nvarchar(max),
    @strOldValue nvarchar(max),
    @strUpdatedByUser nvarchar(max),
    @dtmUpdated datetime,
    @lngenmStatus int,
    @lngWebPrimaryKey int,
    @strDataType nvarchar(max),
    @lngWFKPortalRegistration bigint,
    @lngWFKPortalCompany bigint
AS
SET NOCOUNT ON
INSERT INTO [tblPortalTempUpdates] ([strTableName], [strFieldName], [strNewValue], [strOldValue], [strUpdatedByUser], [dtmUpdated], [lngenmStatus], [lngWebPrimaryKey], [strDataType], [lngWFKPortalRegistration], [lngWFKPortalCompany])
VALUES (@strTableName, @strFieldName, @strNewValue, @strOldValue, @strUpdatedByUser, @dtmUpdated, @lngenmStatus, @lngWebPrimaryKey, @strDataType, @lngWFKPortalRegistration, @lngWFKPortalCompany)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalTempUpdates]
    @lngWPK bigint,
    @strTableName nvarchar(max),
    @strFieldName nvarchar(max),
    @strNewValue nvarchar(max),
    @strOldValue nvarchar(max),
    @strUpdatedByUser nvarchar(max),
    @dtmUpdated datetime,
    @lngenmStatus int,
    @lngWebPrimaryKey int,
    @strDataType nvarchar(max),
    @lngWFKPortalRegistration bigint,
    @lngWFKPortalCompany bigint
AS
UPDATE [tblPortalTempUpdates] SET
    [strTableName] = @strTableName,
    [strFieldName] = @strFieldName,
    [strNewValue] = @strNewValue,
    [strOldValue] = @strOldValue,
    [strUpdatedByUser] = @strUpdatedByUser,
    [dtmUpdated] = @dtmUpdated,
    [lngenmStatus] = @lngenmStatus,
    [lngWebPrimaryKey] = @lngWebPrimaryKey,
    [strDataType] = @strDataType,
    [lngWFKPortalRegistration] = @lngWFKPortalRegistration,
    [lngWFKPortalCompany] = @lngWFKPortalCompany
WHERE [lngWPKPortalTempUpdates] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalTempUpdatesByPortalRegistration]
    @lngWFK bigint
AS
SELECT * FROM [tblPortalTempUpdates] WHERE [lngWFKPortalRegistration] = @lngWFK",
"CREATE PROCEDURE [dbo].[spxSelectPortalRegistrationOrUserByEmailAddressAndPassword]
    @strEmailAddress nvarchar(max),
    @strPassword nvarchar(max)
AS
SELECT [lngWPKPortalUser], [lngWFKPortalRegistration], [strEmailAddress] FROM [tblPortalUser] WHERE [strEmailAddress] = @strEmailAddress AND [strPassword] = @strPassword
UNION ALL
SELECT 0, [lngWPKPortalRegistration], [strEmailAddress] FROM [tblPortalRegistration] WHERE [strEmailAddress] = @strEmailAddress AND [strPassword] = @strPassword",
"CREATE PROCEDURE [dbo].[spxSelectPortalRegistrationOrUserByEmailAddressAndSessionToken]
    @strEmailAddress nvarchar(max),
    @strSessionToken nvarchar(max)
AS
SELECT [lngWPKPortalUser], [lngWFKPortalRegistration], [strEmailAddress] FROM [tblPortalUser]
WHERE [strEmailAddress] = @strEmailAddress
  AND [strSessionToken] = @strSessionToken",
"CREATE PROCEDURE [dbo].[spxSelectPortalRegistrationOrUserByEmailAddress]
    @strEmailAddress nvarchar(max)
AS
SELECT [lngWPKPortalUser], [lngWFKPortalRegistration], [strEmailAddress] FROM [tblPortalUser] WHERE [strEmailAddress] = @strEmailAddress
UNION ALL
SELECT 0, [lngWPKPortalRegistration], [strEmailAddress] FROM [tblPortalRegistration] WHERE [strEmailAddress] = @strEmailAddress",
"CREATE PROCEDURE [dbo].[spxSelectPortalUserByEmailConfirmationHash]
    @strEmailConfirmationHash nvarchar(max)
AS
SELECT * FROM [tblPortalUser]
WHERE [strEmailConfirmationHash] = @strEmailConfirmationHash",
"CREATE PROCEDURE [dbo].[spxSelectPortalUserByFKPortalCompany]
    @lngWFKPortalCompany bigint
AS
SELECT [tblPortalUser].* FROM [tblPortalUser]
INNER JOIN [tblPortalUserToCompany] ON [tblPortalUserToCompany].[lngWFKPortalUser] = [tblPortalUser].[lngWPKPortalUser]
WHERE [tblPortalUserToCompany].[lngWFKPortalCompany] = @lngWFKPortalCompany",
"CREATE PROCEDURE [dbo].[spSelect1PortalUser]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalUser] WHERE [lngWPKPortalUser] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalUser]
AS
SELECT * FROM [tblPortalUser]",
"CREATE PROCEDURE [dbo].[spDelete1PortalUser]
    @lngWPK bigint
AS
DELETE FROM [tblPortalUser] WHERE [lngWPKPortalUser] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalUser]
AS
DELETE FROM [tblPortalUser]",
"CREATE PROCEDURE [dbo].[spInsertPortalUser]
    @lngWFKPortalRegistration bigint,
    @strEmailAddress nvarchar(max),
    @strPassword nvarchar(max),
    @strMobileNumber nvarchar(max),
    @strEmailConfirmationHash nvarchar(max),
    @lngEmailConfirmed int,
    @strForename nvarchar(max),
    @strSurname nvarchar(max),
    @strSessionToken nvarchar(max),
    @lngenmRole int,
    @dtmCreated datetime
AS
SET NOCOUNT ON
INSERT INTO [tblPortalUser] ([lngWFKPortalRegistration], [strEmailAddress], [strPassword], [strMobileNumber], [strEmailConfirmationHash], [lngEmailConfirmed], [strForename], [strSurname], [strSessionToken], [lngenmRole], [dtmCreated])
VALUES (@lngWFKPortalRegistration, @strEmailAddress, @strPassword, @strMobileNumber, @strEmailConfirmationHash, @lngEmailConfirmed, @strForename, @strSurname, @strSessionToken, @lngenmRole, @dtmCreated)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalUser]
    @lngWPK bigint,
    @lngWFKPortalRegistration bigint,
    @strEmailAddress nvarchar(max),
    @strPassword nvarchar(max),
    @strMobileNumber nvarchar(max),
    @strEmailConfirmationHash nvarchar(max),
    @lngEmailConfirmed int,
    @strForename nvarchar(max),
    @strSurname nvarchar(max),
    @strSessionToken nvarchar(max),
    @lngenmRole int,
    @dtmCreated datetime
AS
UPDATE [tblPortalUser] SET
    [lngWFKPortalRegistration] = @lngWFKPortalRegistration,
    [strEmailAddress] = @strEmailAddress,
    [strPassword] = @strPassword,
    [strMobileNumber] = @strMobileNumber,
    [strEmailConfirmationHash] = @strEmailConfirmationHash,
    [lngEmailConfirmed] = @lngEmailConfirmed,
    [strForename] = @strForename,
    [strSurname] = @strSurname,
    [strSessionToken] = @strSessionToken,
    [lngenmRole] = @lngenmRole,
    [dtmCreated] = @dtmCreated
WHERE [lngWPKPortalUser] = @lngWPK",
"CREATE PROCEDURE [dbo].[spxSelectPortalUserSessionByEmailAddressAndStatus]
    @strEmailAddress nvarchar(max),
    @lngenmStatus int
AS
SELECT * FROM [tblPortalUserSession]
WHERE [strEmailAddress] = @strEmailAddress
  AND [lngenmStatus] = @lngenmStatus",
"CREATE PROCEDURE [dbo].[spxSelectPortalUserSessionByEmailAddressAndRefreshToken]
    @strEmailAddress nvarchar(max),
    @lngRefreshToken nvarchar(max)
AS
SELECT * FROM [tblPortalUserSession]
WHERE [strEmailAddress] = @strEmailAddress
  AND [strRefreshToken] = @lngRefreshToken",
"CREATE PROCEDURE [dbo].[spSelect1PortalUserSession]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalUserSession] WHERE [lngWPKPortalUserSession] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalUserSession]
AS
SELECT * FROM [tblPortalUserSession]",
"CREATE PROCEDURE [dbo].[spDelete1PortalUserSession]
    @lngWPK bigint
AS
DELETE FROM [tblPortalUserSession] WHERE [lngWPKPortalUserSession] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalUserSession]
AS
DELETE FROM [tblPortalUserSession]",
"CREATE PROCEDURE [dbo].[spInsertPortalUserSession]
    @strEmailAddress nvarchar(max),
    @strAccessToken nvarchar(max),
    @strRefreshToken nvarchar(max),
    @strHost nvarchar(max),
    @intPortNo int,
    @strBrowser nvarchar(max),
    @dtmDateTime datetime,
    @lngenmStatus int,
    @dtmAccesstokenExpiryDateTime datetime
AS
SET NOCOUNT ON
INSERT INTO [tblPortalUserSession] ([strEmailAddress], [strAccessToken], [strRefreshToken], [strHost], [intPortNo], [strBrowser], [dtmDateTime], [lngenmStatus], [dtmAccesstokenExpiryDateTime])
VALUES (@strEmailAddress, @strAccessToken, @strRefreshToken, @strHost, @intPortNo, @strBrowser, @dtmDateTime, @lngenmStatus, @dtmAccesstokenExpiryDateTime)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalUserSession]
    @lngWPK bigint,
    @strEmailAddress nvarchar(max),
    @strAccessToken nvarchar(max),
    @strRefreshToken nvarchar(max),
    @strHost nvarchar(max),
    @intPortNo int,
    @strBrowser nvarchar(max),
    @dtmDateTime datetime,
    @lngenmStatus int,
    @dtmAccesstokenExpiryDateTime datetime
AS
UPDATE [tblPortalUserSession] SET
    [strEmailAddress] = @strEmailAddress,
    [strAccessToken] = @strAccessToken,
    [strRefreshToken] = @strRefreshToken,
    [strHost] = @strHost,
    [intPortNo] = @intPortNo,
    [strBrowser] = @strBrowser,
    [dtmDateTime] = @dtmDateTime,
    [lngenmStatus] = @lngenmStatus,
    [dtmAccesstokenExpiryDateTime] = @dtmAccesstokenExpiryDateTime
WHERE [lngWPKPortalUserSession] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelect1PortalUserToCompany]
    @lngWPK bigint
AS
SELECT * FROM [tblPortalUserToCompany] WHERE [lngWPKPortalUserToCompany] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectAllPortalUserToCompany]
AS
SELECT * FROM [tblPortalUserToCompany]",
"CREATE PROCEDURE [dbo].[spDelete1PortalUserToCompany]
    @lngWPK bigint
AS
DELETE FROM [tblPortalUserToCompany] WHERE [lngWPKPortalUserToCompany] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPortalUserToCompany]
AS
DELETE FROM [tblPortalUserToCompany]",
"CREATE PROCEDURE [dbo].[spInsertPortalUserToCompany]
    @lngWFKPortalUser bigint,
    @lngWFKPortalCompany bigint
AS
SET NOCOUNT ON
INSERT INTO [tblPortalUserToCompany] ([lngWFKPortalUser], [lngWFKPortalCompany])
VALUES (@lngWFKPortalUser, @lngWFKPortalCompany)
SELECT CAST(SCOPE_IDENTITY() AS bigint)",
"CREATE PROCEDURE [dbo].[spUpdatePortalUserToCompany]
    @lngWPK bigint,
    @lngWFKPortalUser bigint,
    @lngWFKPortalCompany bigint
AS
UPDATE [tblPortalUserToCompany] SET
    [lngWFKPortalUser] = @lngWFKPortalUser,
    [lngWFKPortalCompany] = @lngWFKPortalCompany
WHERE [lngWPKPortalUserToCompany] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalUserToCompanyByPortalCompany]
    @lngWFK bigint
AS
SELECT * FROM [tblPortalUserToCompany] WHERE [lngWFKPortalCompany] = @lngWFK",
"CREATE PROCEDURE [dbo].[spSelectByWFKForPortalUserToCompanyByPortalUser]
    @lngWFK bigint
AS
SELECT * FROM [tblPortalUserToCompany] WHERE [lngWFKPortalUser] = @lngWFK",
"CREATE PROCEDURE [dbo].[spDeleteByWFKForPortalUserToCompanyByPortalCompany]
    @lngWFK bigint
AS
DELETE FROM [tblPortalUserToCompany] WHERE [lngWFKPortalCompany] = @lngWFK",
"CREATE PROCEDURE [dbo].[spDeleteByWFKForPortalUserToCompanyByPortalUser]
    @lngWFK bigint
AS
DELETE FROM [tblPortalUserToCompany] WHERE [lngWFKPortalUser] = @lngWFK"}
End Module
