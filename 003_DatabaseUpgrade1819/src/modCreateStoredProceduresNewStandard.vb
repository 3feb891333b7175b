Imports System.Data.SqlClient

Partial Module modCreateProcsNewStandard

  ''' <summary>
  ''' Creates the views the typed DataSets read, one SQL text each. The first error is shown through DisplayError and
  ''' stops the rest; the result is then False.
  ''' </summary>
  Public Function CreateViewsNewStandard(ByVal vcnn As SqlConnection) As Boolean
    Return ExecuteScripts(vcnn, gstrViewsNewStandard, "CreateViewsNewStandard")
  End Function

  ''' <summary>
  ''' Creates the sp and spx stored procedures the SqlClient data layers (IXVENOR, IxneRex) call, one SQL text each. The first error is shown through DisplayError and
  ''' stops the rest; the result is then False.
  ''' </summary>
  Public Function CreateStoredProceduresNewStandard(ByVal vcnn As SqlConnection) As Boolean
    Return ExecuteScripts(vcnn, gstrStoredProceduresNewStandard, "CreateStoredProceduresNewStandard")
  End Function

  ' The views the typed DataSets read: each portal view is its payroll table with the portal keys, names and decimal columns the typed table adds.
  Public ReadOnly gstrViewsNewStandard() As String = {
"CREATE VIEW [dbo].[vwPortalAEGroup]
AS
SELECT [tblAEGroup].*,
    [Company].[lngWPKCompany] AS [lngWFKCompany],
    [Company].[strID] AS [strCompanyId]
FROM [tblAEGroup]
LEFT JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [tblAEGroup].[lngFKCompany]",
"CREATE VIEW [dbo].[vwPortalAdditionDeduction]
AS
SELECT [tblAdditionDeduction].*,
    [Company].[lngWPKCompany] AS [lngWFKCompany],
    CAST([tblAdditionDeduction].[dblMultiplier] AS decimal(18,4)) AS [decMultiplier],
    CAST([tblAdditionDeduction].[dblOptionalRate] AS decimal(18,4)) AS [decOptionalRate],
    [Company].[strID] AS [strCompanyID]
FROM [tblAdditionDeduction]
LEFT JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [tblAdditionDeduction].[lngFKCompany]",
"CREATE VIEW [dbo].[vwPortalBeneficiary]
AS
SELECT [tblBeneficiary].*
FROM [tblBeneficiary]",
"CREATE VIEW [dbo].[vwPortalCompany]
AS
SELECT [tblCompany].*,
    [TaxDistrict].[strTaxDistrict] AS [strTaxDistrict]
FROM [tblCompany]
LEFT JOIN [tblTaxDistrict] AS [TaxDistrict] ON [TaxDistrict].[lngPKTaxDistrict] = [tblCompany].[lngFKTaxDistrict]",
"CREATE VIEW [dbo].[vwPortalDepartment]
AS
SELECT [tblDepartment].*,
    [Company].[lngWPKCompany] AS [lngWFKCompany],
    [Company].[strID] AS [strCompanyID]
FROM [tblDepartment]
LEFT JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [tblDepartment].[lngFKCompany]",
"CREATE VIEW [dbo].[vwPortalDivision]
AS
SELECT [tblDivision].*,
    [Company].[lngWPKCompany] AS [lngWFKCompany],
    [Company].[strID] AS [strCompanyID]
FROM [tblDivision]
LEFT JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [tblDivision].[lngFKCompany]",
"CREATE VIEW [dbo].[vwPortalEOYTotal]
AS
SELECT [tblEOYTotal].*,
    [Company].[lngWPKCompany] AS [lngWFKCompany],
    [Company].[strID] AS [strCompanyID]
FROM [tblEOYTotal]
LEFT JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [tblEOYTotal].[lngFKCompany]",
"CREATE VIEW [dbo].[vwPortalEmployee]
AS
SELECT [tblEmployee].*,
    [LUTitle].[strTitle] AS [strTitle],
    [LUNICode].[strNICode] AS [strNICode],
    [LUPayrollStatus].[lngenmPayrollStatus] AS [lngenmPayrollStatus],
    [LUPaymentMethod].[lngenmPaymentMethod] AS [lngenmPaymentMethod],
    CAST([tblEmployee].[dblPayRate] AS decimal(18,4)) AS [decPayRate],
    CAST([tblEmployee].[dblStdHours] AS decimal(18,4)) AS [decStdHours],
    CAST([tblEmployee].[dblHolsAllowance] AS decimal(18,4)) AS [decHolsAllowance],
    CAST([tblEmployee].[dblHolsTaken] AS decimal(18,4)) AS [decHolsTaken],
    CAST([tblEmployee].[dblP45GP] AS decimal(18,4)) AS [decP45GP],
    CAST([tblEmployee].[dblP45Tax] AS decimal(18,4)) AS [decP45Tax],
    CAST([tblEmployee].[dblSalary] AS decimal(18,4)) AS [decSalary],
    [LUPayFrequency].[lngenmPayFrequency] AS [lngenmPayFrequency],
    CAST([tblEmployee].[dblQualifyingEarnings] AS decimal(18,4)) AS [decQualifyingEarnings],
    [Division].[lngWPKDivision] AS [lngWFKDivision],
    [Department].[lngWPKDepartment] AS [lngWFKDepartment],
    [Location].[lngWPKLocation] AS [lngWFKLocation],
    ISNULL([PayrollGroup].[lngWPKPayrollGroup], 0) AS [lngWFKPayrollGroup],
    [Company].[strID] AS [strCompanyId],
    [Division].[strID] AS [strDivisionId],
    [Department].[strID] AS [strDepartmentId],
    [Location].[strID] AS [strLocationId],
    ISNULL([PayrollGroup].[strID], '') AS [strPayrollGroupId],
    [Company].[lngFKSection] AS [lngFKSection]
FROM [tblEmployee]
LEFT JOIN [tblLUTitle] AS [LUTitle] ON [LUTitle].[lngPKLUTitle] = [tblEmployee].[lngFKLUTitle]
LEFT JOIN [tblLUNICode] AS [LUNICode] ON [LUNICode].[lngPKLUNICode] = [tblEmployee].[lngFKLUNICode]
LEFT JOIN [tblLUPayrollStatus] AS [LUPayrollStatus] ON [LUPayrollStatus].[lngPKLUPayrollStatus] = [tblEmployee].[lngFKLUPayrollStatus]
LEFT JOIN [tblLUPaymentMethod] AS [LUPaymentMethod] ON [LUPaymentMethod].[lngPKLUPaymentMethod] = [tblEmployee].[lngFKLUPaymentMethod]
LEFT JOIN [tblLUPayFrequency] AS [LUPayFrequency] ON [LUPayFrequency].[lngPKLUPayFrequency] = [tblEmployee].[lngFKLUPayFrequency]
LEFT JOIN [tblDivision] AS [Division] ON [Division].[lngPKDivision] = [tblEmployee].[lngFKDivision]
LEFT JOIN [tblDepartment] AS [Department] ON [Department].[lngPKDepartment] = [tblEmployee].[lngFKDepartment]
LEFT JOIN [tblLocation] AS [Location] ON [Location].[lngPKLocation] = [tblEmployee].[lngFKLocation]
LEFT JOIN [tblPayrollGroup] AS [PayrollGroup] ON [PayrollGroup].[lngPKPayrollGroup] = [tblEmployee].[lngFKPayrollGroup]
LEFT JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [tblEmployee].[lngFKCompany]",
"CREATE VIEW [dbo].[vwPortalEmployeePensionFund]
AS
SELECT [tblEmployeePensionFund].*,
    [Employee].[lngWPKEmployee] AS [lngWFKEmployee],
    [PensionFund].[lngWPKPensionFund] AS [lngWFKPensionFund],
    CAST([tblEmployeePensionFund].[dblMPEE] AS decimal(18,4)) AS [decMPEE],
    CAST([tblEmployeePensionFund].[dblMPER] AS decimal(18,4)) AS [decMPER],
    CAST([tblEmployeePensionFund].[dblEePercent] AS decimal(18,4)) AS [decEePercent],
    CAST([tblEmployeePensionFund].[dblErPercent] AS decimal(18,4)) AS [decErPercent],
    CAST([tblEmployeePensionFund].[dblEmpAVCValue] AS decimal(18,4)) AS [decEmpAVCValue],
    CAST([tblEmployeePensionFund].[dblEEPerAVCValue] AS decimal(18,4)) AS [decEEPerAVCValue],
    CAST([tblEmployeePensionFund].[dblErNICReinvestment] AS decimal(18,4)) AS [decErNICReinvestment],
    [AEGroup].[lngWPKAEGroup] AS [lngWFKAEGroup],
    [PaymentSource].[lngWPKPaymentSource] AS [lngWFKPaymentSource],
    [Employee].[strID] AS [strEmployeeId],
    [PensionFund].[strID] AS [strPensionFundId],
    [AEGroup].[strID] AS [strAEGroupId],
    [PaymentSource].[strID] AS [strPaymentSourceId],
    [Employee].[lngFKCompany] AS [lngFKCompany]
FROM [tblEmployeePensionFund]
LEFT JOIN [tblEmployee] AS [Employee] ON [Employee].[lngPKEmployee] = [tblEmployeePensionFund].[lngFKEmployee]
LEFT JOIN [tblPensionFund] AS [PensionFund] ON [PensionFund].[lngPKPensionFund] = [tblEmployeePensionFund].[lngFKPensionFund]
LEFT JOIN [tblAEGroup] AS [AEGroup] ON [AEGroup].[lngPKAEGroup] = [tblEmployeePensionFund].[lngFKAEGroup]
LEFT JOIN [tblPaymentSource] AS [PaymentSource] ON [PaymentSource].[lngPKPaymentSource] = [tblEmployeePensionFund].[lngFKPaymentSource]",
"CREATE VIEW [dbo].[vwPortalLocation]
AS
SELECT [tblLocation].*,
    [Company].[lngWPKCompany] AS [lngWFKCompany],
    [Company].[strID] AS [strCompanyId]
FROM [tblLocation]
LEFT JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [tblLocation].[lngFKCompany]",
"CREATE VIEW [dbo].[vwPortalP45]
AS
SELECT [tblPay].[lngFKEmployee],
    [tblPay].[lngFKLUPayFrequency],
    [Employee].[lngFKCompany] AS [lngFKCompany],
    [tblPay].[blnCumulativeTaxBasis],
    [tblPay].[blnCalculateStudentLoan] AS [blnStudentLoan],
    CAST([tblPay].[dblBFTax] + [tblPay].[dblTax] AS decimal(18,4)) AS [decTotalTaxInThisEmployment],
    CAST([tblPay].[dblP45Tax] + [tblPay].[dblBFTax] + [tblPay].[dblTax] AS decimal(18,4)) AS [decTotalTaxToDate],
    CAST([tblPay].[dblBFTaxGrs] + [tblPay].[dblTaxGrs] AS decimal(18,4)) AS [decTotalTaxablePayInThisEmployment],
    CAST([tblPay].[dblP45GP] + [tblPay].[dblBFTaxGrs] + [tblPay].[dblTaxGrs] AS decimal(18,4)) AS [decTotalTaxablePayToDate],
    [tblPay].[dtmCreationDate] AS [dtmCreated],
    [Employee].[dtmDOB],
    [tblPay].[dtmPayDate] AS [dtmDatePrinted],
    [Employee].[dtmLeaveDate],
    [tblPay].[lngTaxWM],
    [Employee].[lngWPKEmployee] AS [lngWFKEmployee],
    [Employee].[lngGender] AS [lngenmGender],
    [LUPayFrequency].[lngenmPayFrequency] AS [lngenmPayFrequency],
    [Company].[strCompanyName],
    [Employee].[strAddress1] AS [strEmployeeAddress1],
    [Employee].[strAddress2] AS [strEmployeeAddress2],
    [Employee].[strAddress3] AS [strEmployeeAddress3],
    [Employee].[strAddress4] AS [strEmployeeAddress4],
    [Employee].[strID] AS [strEmployeeId],
    [Employee].[strPostcode] AS [strEmployeePostcode],
    [Company].[strAddress1] AS [strEmployerAddress1],
    [Company].[strAddress2] AS [strEmployerAddress2],
    [Company].[strAddress3] AS [strEmployerAddress3],
    [Company].[strAddress4] AS [strEmployerAddress4],
    [Company].[strPostcode] AS [strEmployerPostcode],
    [Company].[strID] AS [strCompanyId],
    [Employee].[strForenames],
    [Employee].[strNINumber],
    [Employee].[strStaffNo],
    [Employee].[strSurname],
    [tblPay].[strTaxCode],
    ISNULL([TaxDistrict].[strTaxDistrict], '') AS [strTaxDistrict],
    [Company].[strTaxRef],
    ISNULL([LUTitle].[strTitle], '') AS [strTitle]
FROM [tblPay]
INNER JOIN [tblEmployee] AS [Employee] ON [Employee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
INNER JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [Employee].[lngFKCompany]
LEFT JOIN [tblLUPayFrequency] AS [LUPayFrequency] ON [LUPayFrequency].[lngPKLUPayFrequency] = [tblPay].[lngFKLUPayFrequency]
LEFT JOIN [tblTaxDistrict] AS [TaxDistrict] ON [TaxDistrict].[lngPKTaxDistrict] = [Company].[lngFKTaxDistrict]
LEFT JOIN [tblLUTitle] AS [LUTitle] ON [LUTitle].[lngPKLUTitle] = [Employee].[lngFKLUTitle]
WHERE [tblPay].[blnLeaverInPeriod] = 1",
"CREATE VIEW [dbo].[vwPortalP60]
AS
SELECT [Employee].[lngPKEmployee] AS [lngFKEmployee],
    [Employee].[lngFKCompany],
    [Company].[strID] AS [strCompanyId],
    [Employee].[lngWPKEmployee] AS [lngWFKEmployee],
    [Pays].[dtmCreated],
    [Employee].[strSurname],
    [Employee].[strForenames] AS [strForename],
    [Employee].[strNINumber],
    [Employee].[strStaffNo],
    CAST([Pays].[dblP45GP] AS decimal(18,4)) AS [decTaxablePayPreviousEmployment],
    CAST([Pays].[dblP45Tax] AS decimal(18,4)) AS [decTaxPreviousEmployment],
    CAST([Pays].[dblTaxGrs] AS decimal(18,4)) AS [decTaxablePayCurrentEmployment],
    CAST([Pays].[dblTax] AS decimal(18,4)) AS [decTaxCurrentEmployment],
    CAST([Pays].[dblP45GP] + [Pays].[dblTaxGrs] AS decimal(18,4)) AS [decTotalTaxablePayForYear],
    CAST([Pays].[dblP45Tax] + [Pays].[dblTax] AS decimal(18,4)) AS [decTotalTaxForYear],
    [Employee].[strCurTaxCode] AS [strTaxCode],
    ISNULL([LUNICode].[strNICode], '') AS [strNICode],
    ISNULL((SELECT [NICode].[strNICode],
            CAST(SUM([tblPayNI].[dblUP2LELEarn]) AS decimal(18,2)) AS [decEarningsAtLEL],
            CAST(SUM([tblPayNI].[dblLEL2ETEarn]) AS decimal(18,2)) AS [decEarningsLELToPT],
            CAST(SUM([tblPayNI].[dblET2UELEarn]) AS decimal(18,2)) AS [decEarningsPTToUEL],
            CAST(SUM([tblPayNI].[dblNIEE]) AS decimal(18,2)) AS [decEmployeeContributions]
        FROM [tblPayNI]
        INNER JOIN [tblPay] AS [NIPay] ON [NIPay].[lngPKPay] = [tblPayNI].[lngFKPay]
        INNER JOIN [tblLUNICode] AS [NICode] ON [NICode].[lngPKLUNICode] = [tblPayNI].[lngFKLUNICode]
        WHERE [NIPay].[lngFKEmployee] = [Employee].[lngPKEmployee] AND [NIPay].[lngPayStatus] <> 4
        GROUP BY [NICode].[strNICode]
        FOR XML PATH('NICBand'), ROOT('NICBands')), '') AS [xmlNICBands],
    (SELECT CAST([Pays].[dblSMP] AS decimal(18,2)) AS [decSMP], CAST([Pays].[dblSPP] AS decimal(18,2)) AS [decSPP],
            CAST([Pays].[dblSAP] AS decimal(18,2)) AS [decSAP], CAST([Pays].[dblSharedPL] AS decimal(18,2)) AS [decShPP]
        FOR XML PATH('StatutoryPay')) AS [xmlStatutoryPay],
    CAST([Pays].[dblSLoanDedn] AS decimal(18,4)) AS [decStudentLoan],
    ISNULL([LUTitle].[strTitle], '') AS [strTitle],
    [Employee].[strAddress1] AS [strEmployeeAddress1],
    [Employee].[strAddress2] AS [strEmployeeAddress2],
    [Employee].[strAddress3] AS [strEmployeeAddress3],
    [Employee].[strAddress4] AS [strEmployeeAddress4],
    [Employee].[strPostcode] AS [strEmployeePostcode],
    ISNULL([TaxDistrict].[strTaxDistrict], '') AS [strTaxDistrict],
    [Company].[strTaxRef],
    [Company].[strAddress1] AS [strEmployerAddress1],
    [Company].[strAddress2] AS [strEmployerAddress2],
    [Company].[strAddress3] AS [strEmployerAddress3],
    [Company].[strAddress4] AS [strEmployerAddress4],
    [Company].[strPostcode] AS [strEmployerPostcode],
    [Company].[strCompanyName],
    [Employee].[strID] AS [strEmployeeId]
FROM (SELECT [lngFKEmployee], MAX([dtmCreationDate]) AS [dtmCreated], MAX([dblP45GP]) AS [dblP45GP], MAX([dblP45Tax]) AS [dblP45Tax],
        SUM([dblTaxGrs]) AS [dblTaxGrs], SUM([dblTax]) AS [dblTax], SUM([dblSLoanDedn]) AS [dblSLoanDedn],
        SUM([dblSMP]) AS [dblSMP], SUM([dblSPP]) AS [dblSPP], SUM([dblSAP]) AS [dblSAP], SUM([dblSharedPL]) AS [dblSharedPL]
    FROM [tblPay]
    WHERE [lngPayStatus] <> 4
    GROUP BY [lngFKEmployee]) AS [Pays]
INNER JOIN [tblEmployee] AS [Employee] ON [Employee].[lngPKEmployee] = [Pays].[lngFKEmployee]
INNER JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [Employee].[lngFKCompany]
LEFT JOIN [tblLUNICode] AS [LUNICode] ON [LUNICode].[lngPKLUNICode] = [Employee].[lngFKLUNICode]
LEFT JOIN [tblTaxDistrict] AS [TaxDistrict] ON [TaxDistrict].[lngPKTaxDistrict] = [Company].[lngFKTaxDistrict]
LEFT JOIN [tblLUTitle] AS [LUTitle] ON [LUTitle].[lngPKLUTitle] = [Employee].[lngFKLUTitle]
WHERE [Employee].[dtmLeaveDate] IS NULL OR [Employee].[dtmLeaveDate] <= '18000101'",
"CREATE VIEW [dbo].[vwPortalPay]
AS
SELECT [tblPay].*,
    [LUPayFrequency].[lngenmPayFrequency] AS [lngenmPayFrequency],
    [LUNICode].[strNICode] AS [strNICode],
    [LUPaymentMethod].[lngenmPaymentMethod] AS [lngenmPaymentMethod],
    CAST([tblPay].[dblBFNIEarnings] AS decimal(18,4)) AS [decBFNIEarnings],
    CAST([tblPay].[dblBFNIGrs] AS decimal(18,4)) AS [decBFNIGrs],
    CAST([tblPay].[dblBFSSP] AS decimal(18,4)) AS [decBFSSP],
    CAST([tblPay].[dblBFSMP] AS decimal(18,4)) AS [decBFSMP],
    CAST([tblPay].[dblBFSPP] AS decimal(18,4)) AS [decBFSPP],
    CAST([tblPay].[dblBFSAP] AS decimal(18,4)) AS [decBFSAP],
    CAST([tblPay].[dblBFSLoan] AS decimal(18,4)) AS [decBFSLoan],
    CAST([tblPay].[dblP45GP] AS decimal(18,4)) AS [decP45GP],
    CAST([tblPay].[dblP45Tax] AS decimal(18,4)) AS [decP45Tax],
    CAST([tblPay].[dblBFGP] AS decimal(18,4)) AS [decBFGP],
    CAST([tblPay].[dblBFTax] AS decimal(18,4)) AS [decBFTax],
    CAST([tblPay].[dblBFKTax] AS decimal(18,4)) AS [decBFKTax],
    CAST([tblPay].[dblBasicHrs] AS decimal(18,4)) AS [decBasicHrs],
    CAST([tblPay].[dblBasicRate] AS decimal(18,4)) AS [decBasicRate],
    CAST([tblPay].[dblBasicPay] AS decimal(18,4)) AS [decBasicPay],
    CAST([tblPay].[dblSSP] AS decimal(18,4)) AS [decSSP],
    CAST([tblPay].[dblSMP] AS decimal(18,4)) AS [decSMP],
    CAST([tblPay].[dblSPP] AS decimal(18,4)) AS [decSPP],
    CAST([tblPay].[dblSAP] AS decimal(18,4)) AS [decSAP],
    CAST([tblPay].[dblSLoanDedn] AS decimal(18,4)) AS [decSLoanDedn],
    CAST([tblPay].[dblTaxGrs] AS decimal(18,4)) AS [decTaxGrs],
    CAST([tblPay].[dblNIEE] AS decimal(18,4)) AS [decNIEE],
    CAST([tblPay].[dblNIER] AS decimal(18,4)) AS [decNIER],
    CAST([tblPay].[dblNITotal] AS decimal(18,4)) AS [decNITotal],
    CAST([tblPay].[dblNIEeRebate] AS decimal(18,4)) AS [decNIEeRebate],
    CAST([tblPay].[dblNIErRebate] AS decimal(18,4)) AS [decNIErRebate],
    CAST([tblPay].[dblTax] AS decimal(18,4)) AS [decTax],
    CAST([tblPay].[dblNIEeRefund] AS decimal(18,4)) AS [decNIEeRefund],
    CAST([tblPay].[dblNIErRefund] AS decimal(18,4)) AS [decNIErRefund],
    CAST([tblPay].[dblNetPay] AS decimal(18,4)) AS [decNetPay],
    CAST([tblPay].[dblKTaxUnpaid] AS decimal(18,4)) AS [decKTaxUnpaid],
    CAST([tblPay].[dblGrossPay] AS decimal(18,4)) AS [decGrossPay],
    CAST([tblPay].[dblPensionablePay] AS decimal(18,4)) AS [decPensionablePay],
    CAST([tblPay].[dblPensionDeductions] AS decimal(18,4)) AS [decPensionDeductions],
    CAST([tblPay].[dblOtherDeductions] AS decimal(18,4)) AS [decOtherDeductions],
    CAST([tblPay].[dblBFTaxGrs] AS decimal(18,4)) AS [decBFTaxGrs],
    CAST([tblPay].[dblBFGrossPay] AS decimal(18,4)) AS [decBFGrossPay],
    CAST([tblPay].[dblOSPP] AS decimal(18,4)) AS [decOSPP],
    CAST([tblPay].[dblBFOSPP] AS decimal(18,4)) AS [decBFOSPP],
    CAST([tblPay].[dblSharedPL] AS decimal(18,4)) AS [decSharedPL],
    CAST([tblPay].[dblBFSharedPL] AS decimal(18,4)) AS [decBFSharedPL],
    [Department].[lngWPKDepartment] AS [lngWFKDepartment],
    [Division].[lngWPKDivision] AS [lngWFKDivision],
    [Location].[lngWPKLocation] AS [lngWFKLocation],
    ISNULL([PayrollGroup].[lngWPKPayrollGroup], 0) AS [lngWFKPayrollGroup],
    CAST([tblPay].[dblCFTotalTaxablePayTD] AS decimal(18,4)) AS [decCFTotalTaxablePayTD],
    CAST([tblPay].[dblBFTaxableBenefit] AS decimal(18,4)) AS [decBFTaxableBenefit],
    [Employee].[strID] AS [strEmployeeId],
    [Department].[strID] AS [strDepartmentId],
    [Division].[strID] AS [strDivisionId],
    [Location].[strID] AS [strLocationId],
    ISNULL([PayrollGroup].[strID], '') AS [strPayrollGroupId],
    [Employee].[lngFKCompany] AS [lngFKCompany],
    [Company].[lngFKSection] AS [lngFKSection],
    CAST(LEFT([LUTaxYear].[strTaxYear], 4) AS int) AS [lngTaxYear]
FROM [tblPay]
LEFT JOIN [tblLUTaxYear] AS [LUTaxYear] ON [LUTaxYear].[lngPKLUTaxYear] = [tblPay].[lngFKLUTaxYear]
LEFT JOIN [tblLUPayFrequency] AS [LUPayFrequency] ON [LUPayFrequency].[lngPKLUPayFrequency] = [tblPay].[lngFKLUPayFrequency]
LEFT JOIN [tblLUNICode] AS [LUNICode] ON [LUNICode].[lngPKLUNICode] = [tblPay].[lngFKLUNICode]
LEFT JOIN [tblLUPaymentMethod] AS [LUPaymentMethod] ON [LUPaymentMethod].[lngPKLUPaymentMethod] = [tblPay].[lngFKLUPaymentMethod]
LEFT JOIN [tblDepartment] AS [Department] ON [Department].[lngPKDepartment] = [tblPay].[lngFKDepartment]
LEFT JOIN [tblDivision] AS [Division] ON [Division].[lngPKDivision] = [tblPay].[lngFKDivision]
LEFT JOIN [tblLocation] AS [Location] ON [Location].[lngPKLocation] = [tblPay].[lngFKLocation]
LEFT JOIN [tblPayrollGroup] AS [PayrollGroup] ON [PayrollGroup].[lngPKPayrollGroup] = [tblPay].[lngFKPayrollGroup]
LEFT JOIN [tblEmployee] AS [Employee] ON [Employee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
LEFT JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [Employee].[lngFKCompany]",
"CREATE VIEW [dbo].[vwPortalPayAEO]
AS
SELECT [tblPayAEO].*,
    [Pay].[lngWPKPay] AS [lngWFKPay],
    CAST([tblPayAEO].[dblAmount] AS decimal(18,4)) AS [decAmount],
    CAST([tblPayAEO].[dblAdminCharge] AS decimal(18,4)) AS [decAdminCharge],
    [Pay].[strID] AS [strPayId],
    [Pay].[lngenmPortalRowStatus] AS [lngenmPortalRowStatus]
FROM [tblPayAEO]
LEFT JOIN [tblPay] AS [Pay] ON [Pay].[lngPKPay] = [tblPayAEO].[lngFKPay]",
"CREATE VIEW [dbo].[vwPortalPayAdditionDeduction]
AS
SELECT [tblPayAdditionDeduction].*,
    [Pay].[lngWPKPay] AS [lngWFKPay],
    [AdditionDeduction].[lngWPKAdditionDeduction] AS [lngWFKAdditionDeduction],
    CAST([tblPayAdditionDeduction].[dblNumberOfHours] AS decimal(18,4)) AS [decNumberOfHours],
    CAST([tblPayAdditionDeduction].[dblRate] AS decimal(18,4)) AS [decRate],
    CAST([tblPayAdditionDeduction].[dblAmount] AS decimal(18,4)) AS [decAmount],
    CAST([tblPayAdditionDeduction].[dblGrossedUpAmount] AS decimal(18,4)) AS [decGrossedUpAmount],
    [Department].[lngWPKDepartment] AS [lngWFKDepartment],
    [Pay].[strID] AS [strPayId],
    [AdditionDeduction].[strID] AS [strAdditionDeductionId],
    [Department].[strID] AS [strDepartmentId],
    [Pay].[lngenmPortalRowStatus] AS [lngenmPortalRowStatus]
FROM [tblPayAdditionDeduction]
LEFT JOIN [tblPay] AS [Pay] ON [Pay].[lngPKPay] = [tblPayAdditionDeduction].[lngFKPay]
LEFT JOIN [tblAdditionDeduction] AS [AdditionDeduction] ON [AdditionDeduction].[lngPKAdditionDeduction] = [tblPayAdditionDeduction].[lngFKAdditionDeduction]
LEFT JOIN [tblDepartment] AS [Department] ON [Department].[lngPKDepartment] = [tblPayAdditionDeduction].[lngFKDepartment]",
"CREATE VIEW [dbo].[vwPortalPayHoliday]
AS
SELECT [tblPayHoliday].*,
    [Pay].[lngWPKPay] AS [lngWFKPay],
    CAST([tblPayHoliday].[dblHolsAllowance] AS decimal(18,4)) AS [decHolsAllowance],
    CAST([tblPayHoliday].[dblHolidayTaken] AS decimal(18,4)) AS [decHolidayTaken],
    CAST([tblPayHoliday].[dblHolidayPayCreditsTaken] AS decimal(18,4)) AS [decHolidayPayCreditsTaken],
    CAST([tblPayHoliday].[dblBFHolidayPayCreditsTaken] AS decimal(18,4)) AS [decBFHolidayPayCreditsTaken],
    CAST([tblPayHoliday].[dblBFHolidayPayCreditsAccrued] AS decimal(18,4)) AS [decBFHolidayPayCreditsAccrued],
    CAST([tblPayHoliday].[dblHolidayPayCreditsAccruedThisPeriod] AS decimal(18,4)) AS [decHolidayPayCreditsAccruedThisPeriod],
    CAST([tblPayHoliday].[dblHolidayCreditsAdjustment] AS decimal(18,4)) AS [decHolidayCreditsAdjustment],
    CAST([tblPayHoliday].[dblBFHolCreditsAdjustment] AS decimal(18,4)) AS [decBFHolCreditsAdjustment],
    [Pay].[strID] AS [strPayId],
    [Pay].[lngenmPortalRowStatus] AS [lngenmPortalRowStatus]
FROM [tblPayHoliday]
LEFT JOIN [tblPay] AS [Pay] ON [Pay].[lngPKPay] = [tblPayHoliday].[lngFKPay]",
"CREATE VIEW [dbo].[vwPortalPayNI]
AS
SELECT [tblPayNI].*,
    [Pay].[lngWPKPay] AS [lngWFKPay],
    [Pay].[strID] AS [strPayID],
    [Pay].[lngenmPortalRowStatus] AS [lngenmPortalRowStatus],
    CAST([tblPayNI].[dblAboveUELEarn] AS decimal(18,4)) AS [decAboveUELEarn],
    CAST([tblPayNI].[dblBFAboveUELEarn] AS decimal(18,4)) AS [decBFAboveUELEarn],
    CAST([tblPayNI].[dblBFLELToPriTEarn] AS decimal(18,4)) AS [decBFLELToPriTEarn],
    CAST([tblPayNI].[dblBFPriTToSecTEarn] AS decimal(18,4)) AS [decBFPriTToSecTEarn],
    CAST([tblPayNI].[dblBFSecT2UEL] AS decimal(18,4)) AS [decBFSecT2UEL],
    CAST([tblPayNI].[dblBFUP2LELEarn] AS decimal(18,4)) AS [decBFUP2LELEarn],
    CAST([tblPayNI].[dblLELToPriTEarn] AS decimal(18,4)) AS [decLELToPriTEarn],
    CAST([tblPayNI].[dblPriTToSecTEarn] AS decimal(18,4)) AS [decPriTToSecTEarn],
    CAST([tblPayNI].[dblSecT2UEL] AS decimal(18,4)) AS [decSecT2UEL],
    CAST([tblPayNI].[dblUP2LELEarn] AS decimal(18,4)) AS [decUP2LELEarn],
    CAST([tblPayNI].[dblNIEE] AS decimal(18,4)) AS [decNIEE]
FROM [tblPayNI]
LEFT JOIN [tblPay] AS [Pay] ON [Pay].[lngPKPay] = [tblPayNI].[lngFKPay]",
"CREATE VIEW [dbo].[vwPortalPayPensionFund]
AS
SELECT [tblPayPensionFund].*,
    [Pay].[lngWPKPay] AS [lngWFKPay],
    [Pay].[lngenmPortalRowStatus] AS [lngenmPortalRowStatus],
    [PensionFund].[lngWPKPensionFund] AS [lngWFKPensionFund],
    CAST([tblPayPensionFund].[dblMPEE] AS decimal(18,4)) AS [decMPEE],
    CAST([tblPayPensionFund].[dblMPER] AS decimal(18,4)) AS [decMPER],
    CAST([tblPayPensionFund].[dblEePercent] AS decimal(18,4)) AS [decEePercent],
    CAST([tblPayPensionFund].[dblErPercent] AS decimal(18,4)) AS [decErPercent],
    CAST([tblPayPensionFund].[dblEePensionablePay] AS decimal(18,4)) AS [decEePensionablePay],
    CAST([tblPayPensionFund].[dblErPensionablePay] AS decimal(18,4)) AS [decErPensionablePay],
    [PaymentSource].[lngWPKPaymentSource] AS [lngWFKPaymentSource],
    [AEGroup].[lngWPKAEGroup] AS [lngWFKAEGroup],
    CAST([tblPayPensionFund].[dblEmpAVCValue] AS decimal(18,4)) AS [decEmpAVCValue],
    CAST([tblPayPensionFund].[dblEEPerAVCValue] AS decimal(18,4)) AS [decEEPerAVCValue]
FROM [tblPayPensionFund]
LEFT JOIN [tblPay] AS [Pay] ON [Pay].[lngPKPay] = [tblPayPensionFund].[lngFKPay]
LEFT JOIN [tblPensionFund] AS [PensionFund] ON [PensionFund].[lngPKPensionFund] = [tblPayPensionFund].[lngFKPensionFund]
LEFT JOIN [tblPaymentSource] AS [PaymentSource] ON [PaymentSource].[lngPKPaymentSource] = [tblPayPensionFund].[lngFKPaymentSource]
LEFT JOIN [tblAEGroup] AS [AEGroup] ON [AEGroup].[lngPKAEGroup] = [tblPayPensionFund].[lngFKAEGroup]",
"CREATE VIEW [dbo].[vwPortalPaySAP]
AS
SELECT [tblPaySAP].*,
    [Pay].[lngWPKPay] AS [lngWFKPay],
    CAST([tblPaySAP].[dblSAPAmount] AS decimal(18,4)) AS [decSAPAmount],
    [Pay].[strID] AS [strPayID],
    [Pay].[lngenmPortalRowStatus] AS [lngenmPortalRowStatus]
FROM [tblPaySAP]
LEFT JOIN [tblPay] AS [Pay] ON [Pay].[lngPKPay] = [tblPaySAP].[lngFKPay]",
"CREATE VIEW [dbo].[vwPortalPaySMP]
AS
SELECT [tblPaySMP].*,
    [Pay].[lngWPKPay] AS [lngWFKPay],
    [Pay].[strID] AS [strPayID],
    [Pay].[lngenmPortalRowStatus] AS [lngenmPortalRowStatus]
FROM [tblPaySMP]
LEFT JOIN [tblPay] AS [Pay] ON [Pay].[lngPKPay] = [tblPaySMP].[lngFKPay]",
"CREATE VIEW [dbo].[vwPortalPaySPP]
AS
SELECT [tblPaySPP].*,
    [Pay].[lngWPKPay] AS [lngWFKPay],
    CAST([tblPaySPP].[dblSPPAmount] AS decimal(18,4)) AS [decSPPAmount],
    [Pay].[strID] AS [strPayId],
    [Pay].[lngenmPortalRowStatus] AS [lngenmPortalRowStatus]
FROM [tblPaySPP]
LEFT JOIN [tblPay] AS [Pay] ON [Pay].[lngPKPay] = [tblPaySPP].[lngFKPay]",
"CREATE VIEW [dbo].[vwPortalPaySharedPL]
AS
SELECT [tblPaySharedPL].*,
    [Pay].[lngWPKPay] AS [lngWFKPay],
    CAST([tblPaySharedPL].[dblSharedPLThisPeriodAmount] AS decimal(18,4)) AS [decSharedPLThisPeriodAmount],
    CAST([tblPaySharedPL].[dblSplitDaysTakenThisPeriod] AS decimal(18,4)) AS [decSplitDaysTakenThisPeriod],
    [Pay].[strID] AS [strPayId],
    [Pay].[lngenmPortalRowStatus] AS [lngenmPortalRowStatus]
FROM [tblPaySharedPL]
LEFT JOIN [tblPay] AS [Pay] ON [Pay].[lngPKPay] = [tblPaySharedPL].[lngFKPay]",
"CREATE VIEW [dbo].[vwPortalPaySick]
AS
SELECT [tblPaySick].*,
    [Pay].[lngWPKPay] AS [lngWFKPay],
    CAST([tblPaySick].[dblSSPDue] AS decimal(18,4)) AS [decSSPDue],
    [Pay].[strID] AS [strPayId],
    [Pay].[lngenmPortalRowStatus] AS [lngenmPortalRowStatus]
FROM [tblPaySick]
LEFT JOIN [tblPay] AS [Pay] ON [Pay].[lngPKPay] = [tblPaySick].[lngFKPay]",
"CREATE VIEW [dbo].[vwPortalPaymentSource]
AS
SELECT [tblPaymentSource].*,
    [Company].[lngWPKCompany] AS [lngWFKCompany],
    [Company].[strID] AS [strCompanyID]
FROM [tblPaymentSource]
LEFT JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [tblPaymentSource].[lngFKCompany]",
"CREATE VIEW [dbo].[vwPortalPayrollGroup]
AS
SELECT [tblPayrollGroup].*,
    [Company].[lngWPKCompany] AS [lngWFKCompany],
    [Company].[strID] AS [strCompanyId]
FROM [tblPayrollGroup]
LEFT JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [tblPayrollGroup].[lngFKCompany]",
"CREATE VIEW [dbo].[vwPortalPensionFund]
AS
SELECT [tblPensionFund].*,
    [Company].[lngWPKCompany] AS [lngWFKCompany],
    [Beneficiary].[lngWPKBeneficiary] AS [lngWFKBeneficiary],
    [AEGroup].[lngWPKAEGroup] AS [lngWFKAEGroup],
    [PaymentSource].[lngWPKPaymentSource] AS [lngWFKPaymentSource],
    [Company].[strID] AS [strCompanyId],
    [Beneficiary].[strID] AS [strBeneficiaryId],
    [AEGroup].[strID] AS [strAEGroupId],
    [PaymentSource].[strID] AS [strPaymentSourceId]
FROM [tblPensionFund]
LEFT JOIN [tblCompany] AS [Company] ON [Company].[lngPKCompany] = [tblPensionFund].[lngFKCompany]
LEFT JOIN [tblBeneficiary] AS [Beneficiary] ON [Beneficiary].[lngPKBeneficiary] = [tblPensionFund].[lngFKBeneficiary]
LEFT JOIN [tblAEGroup] AS [AEGroup] ON [AEGroup].[lngPKAEGroup] = [tblPensionFund].[lngFKAEGroup]
LEFT JOIN [tblPaymentSource] AS [PaymentSource] ON [PaymentSource].[lngPKPaymentSource] = [tblPensionFund].[lngFKPaymentSource]",
"CREATE VIEW [dbo].[vwApprenticeLevyNIGrsByCompany]
AS
SELECT [tblEmployee].[lngFKCompany] AS [lngPKCompany], SUM([tblPayNI].[dblNIGrs]) AS [dblSumOfNIGrs]
FROM [tblPayNI]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPayNI].[lngFKPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
GROUP BY [tblEmployee].[lngFKCompany]",
"CREATE VIEW [dbo].[vwCompanyAutomatedReports]
AS
SELECT [tblCompanyAutomatedReport].[lngPKCompanyAutomatedReport], [tblCompanyAutomatedReport].[lngFKCompany], [tblCompany].[strCompanyName],
    [tblCompanyAutomatedReport].[lngReportNumber], [tblReport].[strReportName], [tblCompanyAutomatedReport].[lngEnumAction], [tblReport].[lngEnumReportEngine],
    [tblCompanyAutomatedReport].[lngenmRecipient], [tblCompanyAutomatedReport].[blnCheckingReport], [tblCompanyAutomatedReport].[blnFinalReport],
    [tblCompanyAutomatedReport].[lngFKLUPayFrequency], ISNULL([tblPayrollGroup].[lngPKPayrollGroup], 0) AS [lngPKPayrollGroup],
    ISNULL([tblPayrollGroup].[lngWPKPayrollGroup], 0) AS [lngWPKPayrollGroup], ISNULL([tblPayrollGroup].[strPayrollGroupName], '') AS [strPayrollGroupName],
    [tblCompanyAutomatedReport].[blnRestrictToEmployeesWithinPayrollGroup],
    [tblCompanyAutomatedReport].[lngFKDivision], [tblCompanyAutomatedReport].[lngFKDepartment], [tblCompanyAutomatedReport].[lngFKLocation],
    CASE [tblCompanyAutomatedReport].[lngenmGroupLevel1] WHEN 1 THEN 'Company' WHEN 2 THEN 'Department' WHEN 3 THEN 'Division' WHEN 4 THEN 'Location' ELSE '' END AS [strGroupLevel1],
    CASE [tblCompanyAutomatedReport].[lngenmGroupLevel2] WHEN 1 THEN 'Company' WHEN 2 THEN 'Department' WHEN 3 THEN 'Division' WHEN 4 THEN 'Location' ELSE '' END AS [strGroupLevel2],
    CASE [tblCompanyAutomatedReport].[lngenmGroupLevel3] WHEN 1 THEN 'Company' WHEN 2 THEN 'Department' WHEN 3 THEN 'Division' WHEN 4 THEN 'Location' ELSE '' END AS [strGroupLevel3],
    COALESCE('Division - ' + [tblDivision].[strDivisionName], 'Department - ' + [tblDepartment].[strDepartmentName], 'Location - ' + [tblLocation].[strLocationName], '') AS [strDivDepLoc],
    '' AS [strStatus]
FROM [tblCompanyAutomatedReport]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblCompanyAutomatedReport].[lngFKCompany]
INNER JOIN [tblReport] ON [tblReport].[lngReportNumber] = [tblCompanyAutomatedReport].[lngReportNumber]
LEFT JOIN [tblPayrollGroup] ON [tblPayrollGroup].[lngPKPayrollGroup] = [tblCompanyAutomatedReport].[lngFKPayrollGroup]
LEFT JOIN [tblDivision] ON [tblDivision].[lngPKDivision] = [tblCompanyAutomatedReport].[lngFKDivision]
LEFT JOIN [tblDepartment] ON [tblDepartment].[lngPKDepartment] = [tblCompanyAutomatedReport].[lngFKDepartment]
LEFT JOIN [tblLocation] ON [tblLocation].[lngPKLocation] = [tblCompanyAutomatedReport].[lngFKLocation]",
"CREATE VIEW [dbo].[vwCompanyAutoEnrolmentStatus2]
AS
SELECT [tblCompany].[lngPKCompany], [tblCompany].[lngFKSection], [tblCompany].[strCompanyName], [tblCompany].[dtmDutyStart],
    [tblCompany].[blnAllowTalmevikToAssessWorkers], ISNULL([Beneficiary].[strBeneficiary], '') AS [strBeneficiary],
    (SELECT ISNULL(100 * SUM(CASE WHEN [tblEmployee].[dtmCategorisationDate] > '18000101' THEN 1 ELSE 0 END) / NULLIF(COUNT(*), 0), 0)
     FROM [tblEmployee] WHERE [tblEmployee].[lngFKCompany] = [tblCompany].[lngPKCompany]) AS [intChecklistTasksCompleted]
FROM [tblCompany]
LEFT JOIN [tblPensionFund] AS [PensionFund] ON [PensionFund].[lngPKPensionFund] = (SELECT MIN([lngPKPensionFund]) FROM [tblPensionFund]
    WHERE [tblPensionFund].[lngFKCompany] = [tblCompany].[lngPKCompany] AND [tblPensionFund].[blnDefaultAEPension] = 1)
LEFT JOIN [tblBeneficiary] AS [Beneficiary] ON [Beneficiary].[lngPKBeneficiary] = [PensionFund].[lngFKBeneficiary]",
"CREATE VIEW [dbo].[vwAEPostStagingSummary]
AS
SELECT [tblCompany].[lngPKCompany], [tblCompany].[lngFKSection], [tblCompany].[strCompanyName], ISNULL([PensionFund].[strPensionFundName], '') AS [strPensionFundName],
    (SELECT COUNT(*) FROM [tblAutoEnrolHistory] INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblAutoEnrolHistory].[lngFKEmployee]
     WHERE [tblEmployee].[lngFKCompany] = [tblCompany].[lngPKCompany] AND [tblAutoEnrolHistory].[lngenmSubmissionStatus] IN (1, 6)) AS [lngSubmissionsCount],
    (SELECT COUNT(*) FROM [tblAutoEnrolHistory] INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblAutoEnrolHistory].[lngFKEmployee]
     WHERE [tblEmployee].[lngFKCompany] = [tblCompany].[lngPKCompany] AND [tblAutoEnrolHistory].[lngenmLetterStatus] = 4) AS [lngCommsCount],
    [tblCompany].[dtmLastSyncedWithPensionProvider], [tblCompany].[dtmReEnrolmentDate], [tblCompany].[dtmThreeYearAnniversary],
    [tblCompany].[blnAERedeclarationOfComplianceSubmitted],
    CASE WHEN [PensionFund].[lngPKPensionFund] IS NULL THEN 'Default AE scheme is required' ELSE '' END AS [strWarning]
FROM [tblCompany]
LEFT JOIN [tblPensionFund] AS [PensionFund] ON [PensionFund].[lngPKPensionFund] = (SELECT MIN([lngPKPensionFund]) FROM [tblPensionFund]
    WHERE [tblPensionFund].[lngFKCompany] = [tblCompany].[lngPKCompany] AND [tblPensionFund].[blnDefaultAEPension] = 1)
WHERE [tblCompany].[dtmDutyStart] > '18000101' AND [tblCompany].[dtmDutyStart] <= GETDATE()",
"CREATE VIEW [dbo].[vwPensionProviderAPISubmission]
AS
SELECT [tblCompany].[lngFKSection] AS [lngPKSection], [tblCompany].[lngPKCompany], [tblCompany].[strCompanyName],
    [tblEmployee].[strStaffNo], [tblEmployee].[strSurname], [tblEmployee].[strForenames],
    [tblAutoEnrolHistory].[lngAutoEnrolType], [tblAutoEnrolHistory].[dtmTypeDate],
    CASE [tblAutoEnrolHistory].[lngenmSubmissionStatus] WHEN 1 THEN 'Unsubmitted' WHEN 3 THEN 'Failed' WHEN 4 THEN 'Partial' WHEN 5 THEN 'Response' ELSE 'Pending' END AS [strSubmissionStatus]
FROM [tblAutoEnrolHistory]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblAutoEnrolHistory].[lngFKEmployee]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblEmployee].[lngFKCompany]
WHERE [tblAutoEnrolHistory].[lngenmSubmissionStatus] IN (1, 3, 4, 5, 6)",
"CREATE VIEW [dbo].[vwActivities]
AS
SELECT [tblActivityDetail].[lngFKSection] AS [lngPKSection], [tblActivityDetail].[lngFKCompany] AS [lngPKCompany], ISNULL([tblCompany].[strCompanyName], '') AS [strCompanyName],
    [tblActivity].[strSubject], [tblActivity].[lngenmState], [tblActivityDetail].[lngenmProgress], [tblActivity].[dtmDueDate],
    ISNULL([tblUser].[strUserName], '') AS [strAssignedTo],
    CASE WHEN [tblActivity].[dtmActualEnd] > '18000101' THEN 'Complete' ELSE 'New' END AS [Progress],
    CASE WHEN [tblActivity].[dtmActualEnd] <= '18000101' AND [tblActivity].[dtmDueDate] < GETDATE() THEN 'Overdue' ELSE '' END AS [strWarning]
FROM [tblActivityDetail]
INNER JOIN [tblActivity] ON [tblActivity].[lngPKActivity] = [tblActivityDetail].[lngFKActivity]
LEFT JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblActivityDetail].[lngFKCompany]
LEFT JOIN [tblUser] ON [tblUser].[lngPKUser] = [tblActivityDetail].[lngFKAssignedTo]",
"CREATE VIEW [dbo].[vwCompanyInvoiceStatus]
AS
SELECT [tblCompany].[lngPKCompany], [tblCompany].[lngFKSection], [tblCompany].[strCompanyName],
    ISNULL((SELECT CONVERT(varchar(10), MAX([tblInvoice].[dtmInvoiceDate]), 103) FROM [tblInvoice] WHERE [tblInvoice].[lngFKCompany] = [tblCompany].[lngPKCompany]), '') AS [strLastInvoiceDate],
    ISNULL((SELECT CONVERT(varchar(10), MIN([tblPay].[dtmPayDate]), 103) FROM [tblPay] INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
     WHERE [tblEmployee].[lngFKCompany] = [tblCompany].[lngPKCompany] AND [tblPay].[lngenmInvoiceStatus] = 0), '') AS [strPredictedNextInvoiceDue],
    (SELECT COUNT(*) FROM [tblPay] INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
     WHERE [tblEmployee].[lngFKCompany] = [tblCompany].[lngPKCompany] AND [tblPay].[lngenmInvoiceStatus] = 0) AS [lngPaysToInvoice]
FROM [tblCompany]
WHERE [tblCompany].[blnEnableInvoicing] = 1",
"CREATE VIEW [dbo].[vwInvoiceDashboard]
AS
SELECT [tblCompany].[strClientNumber], [tblCompany].[strCompanyName], [tblInvoice].[strInvoiceNumber],
    CONVERT(varchar(10), [tblInvoice].[dtmInvoiceDate], 103) AS [strInvoiceDate],
    CONVERT(varchar(20), CAST([tblInvoice].[dblTotalGross] AS decimal(18,2))) AS [strTotalGross],
    CONVERT(varchar(20), CAST([tblInvoice].[dblDiscountAmount] AS decimal(18,2))) AS [strDiscountAmount],
    CONVERT(varchar(20), CAST([tblInvoice].[dblTotalGross] - [tblInvoice].[dblDiscountAmount] AS decimal(18,2))) AS [strGrossLessDiscount],
    CONVERT(varchar(20), CAST([tblInvoice].[dblVAT] AS decimal(18,2))) AS [strVAT],
    CONVERT(varchar(20), CAST([tblInvoice].[dblTotalNet] AS decimal(18,2))) AS [strTotalNet],
    [tblCompany].[lngFKSection], [tblCompany].[lngPKCompany], [tblInvoice].[dtmInvoiceDate], [tblInvoice].[dblTotalNet],
    [tblInvoice].[lngenmStatus], [tblInvoice].[dtmPaymentDueDate]
FROM [tblInvoice]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblInvoice].[lngFKCompany]"}

  ' Named, with their parameters, after the SqlClient callers and their parameter classes.
  Public ReadOnly gstrStoredProceduresNewStandard() As String = {
"CREATE PROCEDURE [dbo].[spxSelectRowsGenderPayGapEmployee]
    @lngPKCompany int,
    @dtmLastDayInTaxYear datetime
AS
SELECT [tblEmployee].[strForenames], [tblEmployee].[strSurname], [tblEmployee].[strStaffNo], [tblEmployee].[lngPKEmployee], [tblEmployee].[lngFKCompany],
    [tblEmployee].[lngGender], [tblLUPayrollStatus].[strPayrollStatus], [tblPay].[lngPKPay], [tblPay].[lngTaxWM], [tblPay].[dtmPayDate],
    [tblPay].[dblSMP], [tblPay].[dblSSP], [tblPay].[dblSPP], [tblPay].[dblSAP], [tblPay].[dblBasicHrs], [tblPay].[dblBasicRate], [tblPay].[dblBasicPay],
    CAST(ISNULL([Additions].[dblAmount], 0) AS float) AS [dblAmount], CAST(ISNULL([Additions].[dblRate], 0) AS float) AS [dblRate],
    CAST(ISNULL([Additions].[blnHours], 0) AS bit) AS [blnHours], CAST(ISNULL([Additions].[dblNumberOfHours], 0) AS float) AS [dblNumberOfHours],
    CAST(ISNULL([Bonus].[dblSumofBonus], 0) AS float) AS [dblBonus],
    CAST(ISNULL([PayRecordFrequency].[lngenmPayFrequency], 0) AS int) AS [lngenmPayRecordPayFrequency],
    CAST(ISNULL([PayHistoryFrequency].[lngenmPayFrequency], 0) AS int) AS [lngenmPayHistoryPayFrequency],
    CAST(ISNULL([PayHistory].[dblPayRate], 0) AS float) AS [dblPayHistoryForPeriodPayRate], CAST(ISNULL([PayHistory].[dblSalary], 0) AS float) AS [dblPayHistoryForPeriodSalary],
    CAST(ISNULL([PayHistory].[blnSalaried], 0) AS bit) AS [dblPayHistoryForPeriodSalaried], CAST(ISNULL([PayHistory].[dblStdHours], 0) AS float) AS [dblPayHistoryForPeriodStdHours]
FROM [tblEmployee]
INNER JOIN [dbo].[fnSelectGenderPayEmployeeInFinalPeriod](@dtmLastDayInTaxYear) AS [FinalPeriod] ON [FinalPeriod].[lngFKEmployee] = [tblEmployee].[lngPKEmployee]
INNER JOIN [tblPay] ON [tblPay].[lngFKEmployee] = [tblEmployee].[lngPKEmployee]
LEFT JOIN [tblLUPayrollStatus] ON [tblLUPayrollStatus].[lngPKLUPayrollStatus] = [tblEmployee].[lngFKLUPayrollStatus]
LEFT JOIN [tblLUPayFrequency] AS [PayRecordFrequency] ON [PayRecordFrequency].[lngPKLUPayFrequency] = [tblPay].[lngFKLUPayFrequency]
LEFT JOIN [dbo].[fnSelectGenderPayGapAdditions]() AS [Additions] ON [Additions].[lngFKPay] = [tblPay].[lngPKPay]
LEFT JOIN [dbo].[fnSelectGenderPayGapBonusForYear]() AS [Bonus] ON [Bonus].[lngFKEmployee] = [tblEmployee].[lngPKEmployee]
LEFT JOIN [dbo].[fnSelectGenderPayGapPayHistoryForPeriod]() AS [PayHistory] ON [PayHistory].[lngPKPay] = [tblPay].[lngPKPay]
LEFT JOIN [tblLUPayFrequency] AS [PayHistoryFrequency] ON [PayHistoryFrequency].[lngPKLUPayFrequency] = [PayHistory].[lngFKPayFrequency]
WHERE [tblEmployee].[lngFKCompany] = @lngPKCompany
  AND [tblPay].[dtmPayDate] = (SELECT MAX([LastPay].[dtmPayDate]) FROM [tblPay] AS [LastPay]
                               WHERE [LastPay].[lngFKEmployee] = [tblEmployee].[lngPKEmployee] AND [LastPay].[dtmPayDate] <= @dtmLastDayInTaxYear)
ORDER BY [tblEmployee].[lngPKEmployee], [tblPay].[lngPKPay]",
"CREATE PROCEDURE [dbo].[spSelectByFKForAEContactByAEContactPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblAEContact] WHERE [lngFKAEContactPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1AEGroup]
    @lngPK int
AS
SELECT * FROM [tblAEGroup] WHERE [lngPKAEGroup] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllAEGroup]
AS
SELECT * FROM [tblAEGroup]",
"CREATE PROCEDURE [dbo].[spDelete1AEGroup]
    @lngPK int
AS
DELETE FROM [tblAEGroup] WHERE [lngPKAEGroup] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllAEGroup]
AS
DELETE FROM [tblAEGroup]",
"CREATE PROCEDURE [dbo].[spInsertAEGroup]
    @strAEGroup nvarchar(max),
    @lngFKCompany int,
    @strNestGroupReference nvarchar(max),
    @lngenmPortalRowStatus int,
    @lngWPKAEGroup int,
    @lngFKAEGroupPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblAEGroup] ([strAEGroup], [lngFKCompany], [strNestGroupReference], [lngenmPortalRowStatus], [lngWPKAEGroup], [lngFKAEGroupPreviousYear], [lngenmPortalStatus], [strID])
VALUES (@strAEGroup, @lngFKCompany, @strNestGroupReference, @lngenmPortalRowStatus, @lngWPKAEGroup, @lngFKAEGroupPreviousYear, @lngenmPortalStatus, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateAEGroup]
    @lngPK int,
    @strAEGroup nvarchar(max),
    @lngFKCompany int,
    @strNestGroupReference nvarchar(max),
    @lngenmPortalRowStatus int,
    @lngWPKAEGroup int,
    @lngFKAEGroupPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(max)
AS
UPDATE [tblAEGroup] SET
    [strAEGroup] = @strAEGroup,
    [lngFKCompany] = @lngFKCompany,
    [strNestGroupReference] = @strNestGroupReference,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [lngWPKAEGroup] = @lngWPKAEGroup,
    [lngFKAEGroupPreviousYear] = @lngFKAEGroupPreviousYear,
    [lngenmPortalStatus] = @lngenmPortalStatus,
    [strID] = @strID
WHERE [lngPKAEGroup] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAEGroupByCompany]
    @lngFK int
AS
SELECT * FROM [tblAEGroup] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAEGroupByAEGroupPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblAEGroup] WHERE [lngFKAEGroupPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectByWPKAEGroup]
    @lngWPK int
AS
SELECT * FROM [tblAEGroup] WHERE [lngWPKAEGroup] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAEGroupByCompany]
    @lngFK int
AS
DELETE FROM [tblAEGroup] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAEGroupByAEGroupPreviousYear]
    @lngFK int
AS
DELETE FROM [tblAEGroup] WHERE [lngFKAEGroupPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectAEGroupNoneRecordByFKCompany]
    @lngFK int
AS
SELECT * FROM [tblAEGroup] WHERE [lngFKCompany] = @lngFK AND [strAEGroup] = '(None)'",
"CREATE PROCEDURE [dbo].[spxSelectAEGroupByEmployee]
    @lngFKEmployee int
AS
SELECT [tblAEGroup].* FROM [tblAEGroup]
INNER JOIN [tblEmployeePensionFund] ON [tblEmployeePensionFund].[lngFKAEGroup] = [tblAEGroup].[lngPKAEGroup]
WHERE [tblEmployeePensionFund].[lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[spxSelectAEGroupByNameForCompany]
    @lngFKCompany int,
    @strAEGroup varchar(max)
AS
SELECT * FROM [tblAEGroup]
WHERE [lngFKCompany] = @lngFKCompany
  AND [strAEGroup] = @strAEGroup",
"CREATE PROCEDURE [dbo].[spxSelectAEGroupByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblAEGroup] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spxSelectAccountLoginByAccountTypeForCompany]
    @lngPKCompany int,
    @lngenmValue int
AS
SELECT [tblAccount].[strIdentifier], [tblCredential].[strUsername], [tblCredential].[strPassword]
FROM [tblAccount]
INNER JOIN [tblCredential] ON [tblCredential].[lngPKCredential] = [tblAccount].[lngFKCredential]
INNER JOIN [tblAccountCompany] ON [tblAccountCompany].[lngFKAccount] = [tblAccount].[lngPKAccount]
WHERE [tblAccountCompany].[lngFKCompany] = @lngPKCompany
  AND [tblAccount].[lngenmAccountType] = @lngenmValue",
"CREATE PROCEDURE [dbo].[spxSelectAccountsByCompany]
    @lngFKCompany int
AS
SELECT [tblAccount].*, [tblCredential].[strUsername], [tblCredential].[strPassword], [tblAccountCompany].[lngFKCompany]
FROM [tblAccount]
INNER JOIN [tblAccountCompany] ON [tblAccountCompany].[lngFKAccount] = [tblAccount].[lngPKAccount]
LEFT JOIN [tblCredential] ON [tblCredential].[lngPKCredential] = [tblAccount].[lngFKCredential]
WHERE [tblAccountCompany].[lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectAccountsByBureau]
    @lngFKBureau int
AS
SELECT [tblAccount].*, [tblCredential].[lngPKCredential], [tblCredential].[strUsername], [tblCredential].[strPassword], [tblAccountBureau].[lngFKAccount], [tblAccountBureau].[lngFKBureau]
FROM [tblAccount]
INNER JOIN [tblAccountBureau] ON [tblAccountBureau].[lngFKAccount] = [tblAccount].[lngPKAccount]
LEFT JOIN [tblCredential] ON [tblCredential].[lngPKCredential] = [tblAccount].[lngFKCredential]
WHERE [tblAccountBureau].[lngFKBureau] = @lngFKBureau",
"CREATE PROCEDURE [dbo].[spxSelectAccountsByDB]
AS
SELECT [tblAccount].*, [tblCredential].[strUsername], [tblCredential].[strPassword]
FROM [tblAccount]
LEFT JOIN [tblCredential] ON [tblCredential].[lngPKCredential] = [tblAccount].[lngFKCredential]
WHERE NOT EXISTS (SELECT * FROM [tblAccountCompany] WHERE [tblAccountCompany].[lngFKAccount] = [tblAccount].[lngPKAccount])
  AND NOT EXISTS (SELECT * FROM [tblAccountBureau] WHERE [tblAccountBureau].[lngFKAccount] = [tblAccount].[lngPKAccount])",
"CREATE PROCEDURE [dbo].[spxSelectPensionSyncIntermediary]
AS
SELECT [strIdentifier] FROM [tblAccount] WHERE [lngenmAccountType] = 3",
"CREATE PROCEDURE [dbo].[spSelect1Account]
    @lngPK int
AS
SELECT * FROM [tblAccount] WHERE [lngPKAccount] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllAccount]
AS
SELECT * FROM [tblAccount]",
"CREATE PROCEDURE [dbo].[spDelete1Account]
    @lngPK int
AS
DELETE FROM [tblAccount] WHERE [lngPKAccount] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllAccount]
AS
DELETE FROM [tblAccount]",
"CREATE PROCEDURE [dbo].[spInsertAccount]
    @lngFKCredential int,
    @lngenmAccountType int,
    @strIdentifier nvarchar(max),
    @lngFKAccountPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblAccount] ([lngFKCredential], [lngenmAccountType], [strIdentifier], [lngFKAccountPreviousYear])
VALUES (@lngFKCredential, @lngenmAccountType, @strIdentifier, @lngFKAccountPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateAccount]
    @lngPK int,
    @lngFKCredential int,
    @lngenmAccountType int,
    @strIdentifier nvarchar(max),
    @lngFKAccountPreviousYear int
AS
UPDATE [tblAccount] SET
    [lngFKCredential] = @lngFKCredential,
    [lngenmAccountType] = @lngenmAccountType,
    [strIdentifier] = @strIdentifier,
    [lngFKAccountPreviousYear] = @lngFKAccountPreviousYear
WHERE [lngPKAccount] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAccountByCredential]
    @lngFK int
AS
SELECT * FROM [tblAccount] WHERE [lngFKCredential] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAccountByAccountPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblAccount] WHERE [lngFKAccountPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForAccountByAccountType]
    @lngenm int
AS
SELECT * FROM [tblAccount] WHERE [lngenmAccountType] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAccountByCredential]
    @lngFK int
AS
DELETE FROM [tblAccount] WHERE [lngFKCredential] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAccountByAccountPreviousYear]
    @lngFK int
AS
DELETE FROM [tblAccount] WHERE [lngFKAccountPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1AccountBureau]
    @lngPK int
AS
SELECT * FROM [tblAccountBureau] WHERE [lngPKAccountBureau] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllAccountBureau]
AS
SELECT * FROM [tblAccountBureau]",
"CREATE PROCEDURE [dbo].[spDelete1AccountBureau]
    @lngPK int
AS
DELETE FROM [tblAccountBureau] WHERE [lngPKAccountBureau] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllAccountBureau]
AS
DELETE FROM [tblAccountBureau]",
"CREATE PROCEDURE [dbo].[spInsertAccountBureau]
    @lngFKAccount int,
    @lngFKBureau int,
    @lngFKAccountBureauPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblAccountBureau] ([lngFKAccount], [lngFKBureau], [lngFKAccountBureauPreviousYear])
VALUES (@lngFKAccount, @lngFKBureau, @lngFKAccountBureauPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateAccountBureau]
    @lngPK int,
    @lngFKAccount int,
    @lngFKBureau int,
    @lngFKAccountBureauPreviousYear int
AS
UPDATE [tblAccountBureau] SET
    [lngFKAccount] = @lngFKAccount,
    [lngFKBureau] = @lngFKBureau,
    [lngFKAccountBureauPreviousYear] = @lngFKAccountBureauPreviousYear
WHERE [lngPKAccountBureau] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAccountBureauByAccount]
    @lngFK int
AS
SELECT * FROM [tblAccountBureau] WHERE [lngFKAccount] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAccountBureauByBureau]
    @lngFK int
AS
SELECT * FROM [tblAccountBureau] WHERE [lngFKBureau] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAccountBureauByAccountBureauPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblAccountBureau] WHERE [lngFKAccountBureauPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAccountBureauByAccount]
    @lngFK int
AS
DELETE FROM [tblAccountBureau] WHERE [lngFKAccount] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAccountBureauByBureau]
    @lngFK int
AS
DELETE FROM [tblAccountBureau] WHERE [lngFKBureau] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAccountBureauByAccountBureauPreviousYear]
    @lngFK int
AS
DELETE FROM [tblAccountBureau] WHERE [lngFKAccountBureauPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1AccountCompany]
    @lngPK int
AS
SELECT * FROM [tblAccountCompany] WHERE [lngPKAccountCompany] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllAccountCompany]
AS
SELECT * FROM [tblAccountCompany]",
"CREATE PROCEDURE [dbo].[spDelete1AccountCompany]
    @lngPK int
AS
DELETE FROM [tblAccountCompany] WHERE [lngPKAccountCompany] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllAccountCompany]
AS
DELETE FROM [tblAccountCompany]",
"CREATE PROCEDURE [dbo].[spInsertAccountCompany]
    @lngFKAccount int,
    @lngFKCompany int,
    @lngFKAccountCompanyPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblAccountCompany] ([lngFKAccount], [lngFKCompany], [lngFKAccountCompanyPreviousYear])
VALUES (@lngFKAccount, @lngFKCompany, @lngFKAccountCompanyPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateAccountCompany]
    @lngPK int,
    @lngFKAccount int,
    @lngFKCompany int,
    @lngFKAccountCompanyPreviousYear int
AS
UPDATE [tblAccountCompany] SET
    [lngFKAccount] = @lngFKAccount,
    [lngFKCompany] = @lngFKCompany,
    [lngFKAccountCompanyPreviousYear] = @lngFKAccountCompanyPreviousYear
WHERE [lngPKAccountCompany] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAccountCompanyByAccount]
    @lngFK int
AS
SELECT * FROM [tblAccountCompany] WHERE [lngFKAccount] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAccountCompanyByCompany]
    @lngFK int
AS
SELECT * FROM [tblAccountCompany] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAccountCompanyByAccountCompanyPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblAccountCompany] WHERE [lngFKAccountCompanyPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAccountCompanyByAccount]
    @lngFK int
AS
DELETE FROM [tblAccountCompany] WHERE [lngFKAccount] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAccountCompanyByCompany]
    @lngFK int
AS
DELETE FROM [tblAccountCompany] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAccountCompanyByAccountCompanyPreviousYear]
    @lngFK int
AS
DELETE FROM [tblAccountCompany] WHERE [lngFKAccountCompanyPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertAccountDB]
    @lngFKAccount int,
    @lngFKAccountDBPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblAccountDB] ([lngFKAccount], [lngFKAccountDBPreviousYear])
VALUES (@lngFKAccount, @lngFKAccountDBPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateAccountDB]
    @lngPK int,
    @lngFKAccount int,
    @lngFKAccountDBPreviousYear int
AS
UPDATE [tblAccountDB] SET
    [lngFKAccount] = @lngFKAccount,
    [lngFKAccountDBPreviousYear] = @lngFKAccountDBPreviousYear
WHERE [lngPKAccountDB] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllAccountDB]
AS
SELECT * FROM [tblAccountDB]",
"CREATE PROCEDURE [dbo].[spSelect1Activity]
    @lngPK int
AS
SELECT * FROM [tblActivity] WHERE [lngPKActivity] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertActivity]
    @lngFKLUActivityType int,
    @lngFKLUPayFrequency int,
    @lngFKCreatedBy int,
    @lngFKAssignedTo int,
    @lngFKOwner int,
    @lngenmAction int,
    @lngenmProgress int,
    @lngenmState int,
    @strSubject nvarchar(max),
    @strDescription ntext,
    @dtmDueDate datetime,
    @blnRecurringActivity bit,
    @dblEstimatedDuration float,
    @dblActualDuration float,
    @dtmActualStart datetime,
    @dtmActualEnd datetime,
    @dtmCreatedOn datetime,
    @dtmModifiedOn datetime,
    @lngFKLUActivityGroup int,
    @lngenmRecurringType int,
    @lngenmDayOfWeek int,
    @lngenmWeekInMonth int,
    @lngDayInMonth int,
    @lngPayWM int,
    @dtmPayslipDate datetime,
    @strTaxYear nvarchar(max),
    @dtmTimeEstimatedDuration datetime,
    @dtmTimeActualDuration datetime,
    @lngFKActivityPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblActivity] ([lngFKLUActivityType], [lngFKLUPayFrequency], [lngFKCreatedBy], [lngFKAssignedTo], [lngFKOwner], [lngenmAction], [lngenmProgress], [lngenmState], [strSubject], [strDescription], [dtmDueDate], [blnRecurringActivity], [dblEstimatedDuration], [dblActualDuration], [dtmActualStart], [dtmActualEnd], [dtmCreatedOn], [dtmModifiedOn], [lngFKLUActivityGroup], [lngenmRecurringType], [lngenmDayOfWeek], [lngenmWeekInMonth], [lngDayInMonth], [lngPayWM], [dtmPayslipDate], [strTaxYear], [dtmTimeEstimatedDuration], [dtmTimeActualDuration], [lngFKActivityPreviousYear])
VALUES (@lngFKLUActivityType, @lngFKLUPayFrequency, @lngFKCreatedBy, @lngFKAssignedTo, @lngFKOwner, @lngenmAction, @lngenmProgress, @lngenmState, @strSubject, @strDescription, @dtmDueDate, @blnRecurringActivity, @dblEstimatedDuration, @dblActualDuration, @dtmActualStart, @dtmActualEnd, @dtmCreatedOn, @dtmModifiedOn, @lngFKLUActivityGroup, @lngenmRecurringType, @lngenmDayOfWeek, @lngenmWeekInMonth, @lngDayInMonth, @lngPayWM, @dtmPayslipDate, @strTaxYear, @dtmTimeEstimatedDuration, @dtmTimeActualDuration, @lngFKActivityPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelect1ActivityDetail]
    @lngPK int
AS
SELECT * FROM [tblActivityDetail] WHERE [lngPKActivityDetail] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllActivityDetail]
AS
SELECT * FROM [tblActivityDetail]",
"CREATE PROCEDURE [dbo].[spDelete1ActivityDetail]
    @lngPK int
AS
DELETE FROM [tblActivityDetail] WHERE [lngPKActivityDetail] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllActivityDetail]
AS
DELETE FROM [tblActivityDetail]",
"CREATE PROCEDURE [dbo].[spInsertActivityDetail]
    @lngFKActivity int,
    @lngFKAssignedTo int,
    @dtmStart datetime,
    @dtmEnd datetime,
    @dtmCreated datetime,
    @lngenmProgress int,
    @lngFKActivityDetailPreviousYear int,
    @lngFKCompany int,
    @lngFKSection int,
    @strFormName varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblActivityDetail] ([lngFKActivity], [lngFKAssignedTo], [dtmStart], [dtmEnd], [dtmCreated], [lngenmProgress], [lngFKActivityDetailPreviousYear], [lngFKCompany], [lngFKSection], [strFormName])
VALUES (@lngFKActivity, @lngFKAssignedTo, @dtmStart, @dtmEnd, @dtmCreated, @lngenmProgress, @lngFKActivityDetailPreviousYear, @lngFKCompany, @lngFKSection, @strFormName)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateActivityDetail]
    @lngPK int,
    @lngFKActivity int,
    @lngFKAssignedTo int,
    @dtmStart datetime,
    @dtmEnd datetime,
    @dtmCreated datetime,
    @lngenmProgress int,
    @lngFKActivityDetailPreviousYear int,
    @lngFKCompany int,
    @lngFKSection int,
    @strFormName varchar(max)
AS
UPDATE [tblActivityDetail] SET
    [lngFKActivity] = @lngFKActivity,
    [lngFKAssignedTo] = @lngFKAssignedTo,
    [dtmStart] = @dtmStart,
    [dtmEnd] = @dtmEnd,
    [dtmCreated] = @dtmCreated,
    [lngenmProgress] = @lngenmProgress,
    [lngFKActivityDetailPreviousYear] = @lngFKActivityDetailPreviousYear,
    [lngFKCompany] = @lngFKCompany,
    [lngFKSection] = @lngFKSection,
    [strFormName] = @strFormName
WHERE [lngPKActivityDetail] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForActivityDetailByActivity]
    @lngFK int
AS
SELECT * FROM [tblActivityDetail] WHERE [lngFKActivity] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForActivityDetailByAssignedTo]
    @lngFK int
AS
SELECT * FROM [tblActivityDetail] WHERE [lngFKAssignedTo] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForActivityDetailByActivityDetailPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblActivityDetail] WHERE [lngFKActivityDetailPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForActivityDetailByCompany]
    @lngFK int
AS
SELECT * FROM [tblActivityDetail] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForActivityDetailBySection]
    @lngFK int
AS
SELECT * FROM [tblActivityDetail] WHERE [lngFKSection] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForActivityDetailByProgress]
    @lngenm int
AS
SELECT * FROM [tblActivityDetail] WHERE [lngenmProgress] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForActivityDetailByActivity]
    @lngFK int
AS
DELETE FROM [tblActivityDetail] WHERE [lngFKActivity] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForActivityDetailByAssignedTo]
    @lngFK int
AS
DELETE FROM [tblActivityDetail] WHERE [lngFKAssignedTo] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForActivityDetailByActivityDetailPreviousYear]
    @lngFK int
AS
DELETE FROM [tblActivityDetail] WHERE [lngFKActivityDetailPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForActivityDetailByCompany]
    @lngFK int
AS
DELETE FROM [tblActivityDetail] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForActivityDetailBySection]
    @lngFK int
AS
DELETE FROM [tblActivityDetail] WHERE [lngFKSection] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1AdditionDeduction]
    @lngPK int
AS
SELECT * FROM [tblAdditionDeduction] WHERE [lngPKAdditionDeduction] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllAdditionDeduction]
AS
SELECT * FROM [tblAdditionDeduction]",
"CREATE PROCEDURE [dbo].[spDelete1AdditionDeduction]
    @lngPK int
AS
DELETE FROM [tblAdditionDeduction] WHERE [lngPKAdditionDeduction] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllAdditionDeduction]
AS
DELETE FROM [tblAdditionDeduction]",
"CREATE PROCEDURE [dbo].[spInsertAdditionDeduction]
    @lngFKCompany int,
    @lngFKGeneralLedger int,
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
    @blnReducingBalance bit,
    @blnCarryForwardDeficit bit,
    @blnModifiable bit,
    @blnDisplay bit,
    @lngPayslipPriority int,
    @dtmLockedDate datetime,
    @strLockedBy nvarchar(max),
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
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblAdditionDeduction] ([lngFKCompany], [lngFKGeneralLedger], [strDescription], [strShortDesc], [blnAddition], [blnTax], [blnNIC], [blnPension], [blnHoliday], [blnGrossUp], [dblMultiplier], [dblOptionalRate], [blnReducingBalance], [blnCarryForwardDeficit], [blnModifiable], [blnDisplay], [lngPayslipPriority], [dtmLockedDate], [strLockedBy], [dtmCreationDate], [dtmModificationDate], [blnBACSDeduction], [blnHolidayCredits], [blnHolidayPay], [blnCISDedn], [lngFKDepartment], [blnUmbrellaExp], [blnVar], [blnAttachableEarnings], [blnQualifyingEarnings], [blnSalaryExchange], [lngWPKAdditionDeduction], [lngenmPortalRowStatus], [lngenmPaymentType], [lngFKAdditionDeductionPreviousYear], [strID])
VALUES (@lngFKCompany, @lngFKGeneralLedger, @strDescription, @strShortDesc, @blnAddition, @blnTax, @blnNIC, @blnPension, @blnHoliday, @blnGrossUp, @dblMultiplier, @dblOptionalRate, @blnReducingBalance, @blnCarryForwardDeficit, @blnModifiable, @blnDisplay, @lngPayslipPriority, @dtmLockedDate, @strLockedBy, @dtmCreationDate, @dtmModificationDate, @blnBACSDeduction, @blnHolidayCredits, @blnHolidayPay, @blnCISDedn, @lngFKDepartment, @blnUmbrellaExp, @blnVar, @blnAttachableEarnings, @blnQualifyingEarnings, @blnSalaryExchange, @lngWPKAdditionDeduction, @lngenmPortalRowStatus, @lngenmPaymentType, @lngFKAdditionDeductionPreviousYear, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateAdditionDeduction]
    @lngPK int,
    @lngFKCompany int,
    @lngFKGeneralLedger int,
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
    @blnReducingBalance bit,
    @blnCarryForwardDeficit bit,
    @blnModifiable bit,
    @blnDisplay bit,
    @lngPayslipPriority int,
    @dtmLockedDate datetime,
    @strLockedBy nvarchar(max),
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
    @strID varchar(max)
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
WHERE [lngPKAdditionDeduction] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAdditionDeductionByCompany]
    @lngFK int
AS
SELECT * FROM [tblAdditionDeduction] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAdditionDeductionByGeneralLedger]
    @lngFK int
AS
SELECT * FROM [tblAdditionDeduction] WHERE [lngFKGeneralLedger] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAdditionDeductionByDepartment]
    @lngFK int
AS
SELECT * FROM [tblAdditionDeduction] WHERE [lngFKDepartment] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAdditionDeductionByAdditionDeductionPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblAdditionDeduction] WHERE [lngFKAdditionDeductionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForAdditionDeductionByPaymentType]
    @lngenm int
AS
SELECT * FROM [tblAdditionDeduction] WHERE [lngenmPaymentType] = @lngenm",
"CREATE PROCEDURE [dbo].[spxSelectByWPKAdditionDeduction]
    @lngWPK int
AS
SELECT * FROM [tblAdditionDeduction] WHERE [lngWPKAdditionDeduction] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAdditionDeductionByCompany]
    @lngFK int
AS
DELETE FROM [tblAdditionDeduction] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAdditionDeductionByGeneralLedger]
    @lngFK int
AS
DELETE FROM [tblAdditionDeduction] WHERE [lngFKGeneralLedger] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAdditionDeductionByDepartment]
    @lngFK int
AS
DELETE FROM [tblAdditionDeduction] WHERE [lngFKDepartment] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAdditionDeductionByAdditionDeductionPreviousYear]
    @lngFK int
AS
DELETE FROM [tblAdditionDeduction] WHERE [lngFKAdditionDeductionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectAdditionDeductionByPaymentTypeAndCompany]
    @lngFKCompany int,
    @lngPaymentType int
AS
SELECT * FROM [tblAdditionDeduction]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngenmPaymentType] = @lngPaymentType",
"CREATE PROCEDURE [dbo].[spxSelectAdditionDeductionByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblAdditionDeduction] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spxSelectApprenticeLevyNIGrsByCompany]
    @lngPKCompany int
AS
SELECT * FROM [vwApprenticeLevyNIGrsByCompany] WHERE [lngPKCompany] = @lngPKCompany",
"CREATE PROCEDURE [dbo].[spxSelectApprenticeLevyNIGrsByCompanyAndPeriodSUM]
    @lngPKCompany int,
    @intPayPeriod int
AS
SELECT ISNULL(SUM([tblPayNI].[dblNIGrs]), 0) FROM [tblPayNI]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPayNI].[lngFKPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngPKCompany
  AND [tblPay].[lngTaxWM] = @intPayPeriod",
"CREATE PROCEDURE [dbo].[spSelect1Audit]
    @lngPK int
AS
SELECT * FROM [tblAudit] WHERE [lngPKAudit] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllAudit]
AS
SELECT * FROM [tblAudit]",
"CREATE PROCEDURE [dbo].[spDelete1Audit]
    @lngPK int
AS
DELETE FROM [tblAudit] WHERE [lngPKAudit] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllAudit]
AS
DELETE FROM [tblAudit]",
"CREATE PROCEDURE [dbo].[spInsertAudit]
    @lngFKCompany int,
    @lngFKEmployee int,
    @dtmDateChanged datetime,
    @dtmTimeChanged datetime,
    @strChangeDescription nvarchar(max),
    @strOldValue nvarchar(max),
    @strNewValue nvarchar(max),
    @blnProcessing bit,
    @lngFKAuditPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblAudit] ([lngFKCompany], [lngFKEmployee], [dtmDateChanged], [dtmTimeChanged], [strChangeDescription], [strOldValue], [strNewValue], [blnProcessing], [lngFKAuditPreviousYear])
VALUES (@lngFKCompany, @lngFKEmployee, @dtmDateChanged, @dtmTimeChanged, @strChangeDescription, @strOldValue, @strNewValue, @blnProcessing, @lngFKAuditPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateAudit]
    @lngPK int,
    @lngFKCompany int,
    @lngFKEmployee int,
    @dtmDateChanged datetime,
    @dtmTimeChanged datetime,
    @strChangeDescription nvarchar(max),
    @strOldValue nvarchar(max),
    @strNewValue nvarchar(max),
    @blnProcessing bit,
    @lngFKAuditPreviousYear int
AS
UPDATE [tblAudit] SET
    [lngFKCompany] = @lngFKCompany,
    [lngFKEmployee] = @lngFKEmployee,
    [dtmDateChanged] = @dtmDateChanged,
    [dtmTimeChanged] = @dtmTimeChanged,
    [strChangeDescription] = @strChangeDescription,
    [strOldValue] = @strOldValue,
    [strNewValue] = @strNewValue,
    [blnProcessing] = @blnProcessing,
    [lngFKAuditPreviousYear] = @lngFKAuditPreviousYear
WHERE [lngPKAudit] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAuditByCompany]
    @lngFK int
AS
SELECT * FROM [tblAudit] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAuditByEmployee]
    @lngFK int
AS
SELECT * FROM [tblAudit] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForAuditByAuditPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblAudit] WHERE [lngFKAuditPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAuditByCompany]
    @lngFK int
AS
DELETE FROM [tblAudit] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAuditByEmployee]
    @lngFK int
AS
DELETE FROM [tblAudit] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForAuditByAuditPreviousYear]
    @lngFK int
AS
DELETE FROM [tblAudit] WHERE [lngFKAuditPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectAuditByFKCompanyWherestrChangeDescriptionEquals]
    @lngFK int,
    @strChangeDescription varchar(max)
AS
SELECT * FROM [tblAudit]
WHERE [lngFKCompany] = @lngFK
  AND [strChangeDescription] = @strChangeDescription",
"CREATE PROCEDURE [dbo].[spxSelectAuditByFKCompanyWherestrChangeDescriptionStartswith]
    @lngFK int,
    @strChangeDescription varchar(max)
AS
SELECT * FROM [tblAudit]
WHERE [lngFKCompany] = @lngFK
  AND [strChangeDescription] LIKE @strChangeDescription + '%'",
"CREATE PROCEDURE [dbo].[spxSelectAuditByFKCompanyWherestrChangeDescriptionContains]
    @lngFK int,
    @strChangeDescription varchar(max)
AS
SELECT * FROM [tblAudit]
WHERE [lngFKCompany] = @lngFK
  AND [strChangeDescription] LIKE '%' + @strChangeDescription + '%'",
"CREATE PROCEDURE [dbo].[spxSelectAuditByFKCompanyWherestrChangeDescriptionEndswith]
    @lngFK int,
    @strChangeDescription varchar(max)
AS
SELECT * FROM [tblAudit]
WHERE [lngFKCompany] = @lngFK
  AND [strChangeDescription] LIKE '%' + @strChangeDescription",
"CREATE PROCEDURE [dbo].[spxSelectAuditByFKCompanyWhereblnProcessingTrue]
    @lngFK int,
    @blnProcessing bit
AS
SELECT * FROM [tblAudit]
WHERE [lngFKCompany] = @lngFK
  AND [blnProcessing] = 1",
"CREATE PROCEDURE [dbo].[spxSelectAuditByFKCompanyWhereblnProcessingFalse]
    @lngFK int,
    @blnProcessing bit
AS
SELECT * FROM [tblAudit]
WHERE [lngFKCompany] = @lngFK
  AND [blnProcessing] = 0",
"CREATE PROCEDURE [dbo].[spxSelectAuditByFKCompanyWheredtmDateChangedEquals]
    @lngFK int,
    @dtmDateChanged datetime
AS
SELECT * FROM [tblAudit]
WHERE [lngFKCompany] = @lngFK
  AND [dtmDateChanged] = @dtmDateChanged",
"CREATE PROCEDURE [dbo].[spxSelectAuditByFKCompanyWheredtmDateChangedGreaterthan]
    @lngFK int,
    @dtmDateChanged datetime
AS
SELECT * FROM [tblAudit]
WHERE [lngFKCompany] = @lngFK
  AND [dtmDateChanged] > @dtmDateChanged",
"CREATE PROCEDURE [dbo].[spxSelectAuditByFKCompanyWheredtmDateChangedGreaterthanorequalto]
    @lngFK int,
    @dtmDateChanged datetime
AS
SELECT * FROM [tblAudit]
WHERE [lngFKCompany] = @lngFK
  AND [dtmDateChanged] >= @dtmDateChanged",
"CREATE PROCEDURE [dbo].[spxSelectAuditByFKCompanyWheredtmDateChangedLessthan]
    @lngFK int,
    @dtmDateChanged datetime
AS
SELECT * FROM [tblAudit]
WHERE [lngFKCompany] = @lngFK
  AND [dtmDateChanged] < @dtmDateChanged",
"CREATE PROCEDURE [dbo].[spxSelectAuditByFKCompanyWheredtmDateChangedLessthanorequalto]
    @lngFK int,
    @dtmDateChanged datetime
AS
SELECT * FROM [tblAudit]
WHERE [lngFKCompany] = @lngFK
  AND [dtmDateChanged] <= @dtmDateChanged",
"CREATE PROCEDURE [dbo].[spxSelectAuditByFKCompanyWheredtmDateChangedBetween]
    @lngFK int,
    @dtmDateChangedFrom datetime,
    @dtmDateChangedTo datetime
AS
SELECT * FROM [tblAudit]
WHERE [lngFKCompany] = @lngFK
  AND [dtmDateChanged] BETWEEN @dtmDateChangedFrom AND @dtmDateChangedTo",
"CREATE PROCEDURE [dbo].[spxSelectAuditWhereblnProcessingTrue]
AS
SELECT * FROM [tblAudit]
WHERE [blnProcessing] = 1",
"CREATE PROCEDURE [dbo].[spSelectByFKForAutoEnrolHistoryByEmployee]
    @lngFK int
AS
SELECT * FROM [tblAutoEnrolHistory] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1BankAccount]
    @lngPK int
AS
SELECT * FROM [tblBankAccount] WHERE [lngPKBankAccount] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllBankAccount]
AS
SELECT * FROM [tblBankAccount]",
"CREATE PROCEDURE [dbo].[spDelete1BankAccount]
    @lngPK int
AS
DELETE FROM [tblBankAccount] WHERE [lngPKBankAccount] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllBankAccount]
AS
DELETE FROM [tblBankAccount]",
"CREATE PROCEDURE [dbo].[spInsertBankAccount]
    @lngFKLUBank int,
    @strBankAccountNo varchar(max),
    @strBankAccountName varchar(max),
    @strBSocRollNo varchar(max),
    @strBOBSAutopayNo varchar(max),
    @blnBlank bit,
    @lngFKBankAccountPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblBankAccount] ([lngFKLUBank], [strBankAccountNo], [strBankAccountName], [strBSocRollNo], [strBOBSAutopayNo], [blnBlank], [lngFKBankAccountPreviousYear])
VALUES (@lngFKLUBank, @strBankAccountNo, @strBankAccountName, @strBSocRollNo, @strBOBSAutopayNo, @blnBlank, @lngFKBankAccountPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateBankAccount]
    @lngPK int,
    @lngFKLUBank int,
    @strBankAccountNo varchar(max),
    @strBankAccountName varchar(max),
    @strBSocRollNo varchar(max),
    @strBOBSAutopayNo varchar(max),
    @blnBlank bit,
    @lngFKBankAccountPreviousYear int
AS
UPDATE [tblBankAccount] SET
    [lngFKLUBank] = @lngFKLUBank,
    [strBankAccountNo] = @strBankAccountNo,
    [strBankAccountName] = @strBankAccountName,
    [strBSocRollNo] = @strBSocRollNo,
    [strBOBSAutopayNo] = @strBOBSAutopayNo,
    [blnBlank] = @blnBlank,
    [lngFKBankAccountPreviousYear] = @lngFKBankAccountPreviousYear
WHERE [lngPKBankAccount] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForBankAccountByLUBank]
    @lngFK int
AS
SELECT * FROM [tblBankAccount] WHERE [lngFKLUBank] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForBankAccountByBankAccountPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblBankAccount] WHERE [lngFKBankAccountPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForBankAccountByLUBank]
    @lngFK int
AS
DELETE FROM [tblBankAccount] WHERE [lngFKLUBank] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForBankAccountByBankAccountPreviousYear]
    @lngFK int
AS
DELETE FROM [tblBankAccount] WHERE [lngFKBankAccountPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1BatchNumber]
    @lngPK int
AS
SELECT * FROM [tblBatchNumber] WHERE [lngPKBatchNumber] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllBatchNumber]
AS
SELECT * FROM [tblBatchNumber]",
"CREATE PROCEDURE [dbo].[spDelete1BatchNumber]
    @lngPK int
AS
DELETE FROM [tblBatchNumber] WHERE [lngPKBatchNumber] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllBatchNumber]
AS
DELETE FROM [tblBatchNumber]",
"CREATE PROCEDURE [dbo].[spInsertBatchNumber]
    @lngBatchNumber int,
    @strDefaultPath nvarchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblBatchNumber] ([lngBatchNumber], [strDefaultPath])
VALUES (@lngBatchNumber, @strDefaultPath)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateBatchNumber]
    @lngPK int,
    @lngBatchNumber int,
    @strDefaultPath nvarchar(max)
AS
UPDATE [tblBatchNumber] SET
    [lngBatchNumber] = @lngBatchNumber,
    [strDefaultPath] = @strDefaultPath
WHERE [lngPKBatchNumber] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelect1BatchProcessing]
    @lngPK int
AS
SELECT * FROM [tblBatchProcessing] WHERE [lngPKBatchProcessing] = @lngPK",
"CREATE PROCEDURE [dbo].[spUpdateBatchProcessing]
    @lngPK int,
    @lngFKImportingUser int,
    @lngFKProcessingUser int,
    @lngenmBatchStatus int,
    @lngBatchNumber int,
    @dtmImported datetime,
    @dtmProcessingStartDate datetime,
    @dtmProcessingEndDate datetime,
    @lngFKCompany int
AS
UPDATE [tblBatchProcessing] SET
    [lngFKImportingUser] = @lngFKImportingUser,
    [lngFKProcessingUser] = @lngFKProcessingUser,
    [lngenmBatchStatus] = @lngenmBatchStatus,
    [lngBatchNumber] = @lngBatchNumber,
    [dtmImported] = @dtmImported,
    [dtmProcessingStartDate] = @dtmProcessingStartDate,
    [dtmProcessingEndDate] = @dtmProcessingEndDate,
    [lngFKCompany] = @lngFKCompany
WHERE [lngPKBatchProcessing] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertBatchProcessing]
    @lngFKImportingUser int,
    @lngFKProcessingUser int,
    @lngenmBatchStatus int,
    @lngBatchNumber int,
    @dtmImported datetime,
    @dtmProcessingStartDate datetime,
    @dtmProcessingEndDate datetime,
    @lngFKCompany int
AS
SET NOCOUNT ON
INSERT INTO [tblBatchProcessing] ([lngFKImportingUser], [lngFKProcessingUser], [lngenmBatchStatus], [lngBatchNumber], [dtmImported], [dtmProcessingStartDate], [dtmProcessingEndDate], [lngFKCompany])
VALUES (@lngFKImportingUser, @lngFKProcessingUser, @lngenmBatchStatus, @lngBatchNumber, @dtmImported, @dtmProcessingStartDate, @dtmProcessingEndDate, @lngFKCompany)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spxSelectBatchProcessingUserByenmBatchStatus]
    @lngenmBatchStatus int
AS
SELECT * FROM [tblBatchProcessing]
WHERE [lngenmBatchStatus] = @lngenmBatchStatus",
"CREATE PROCEDURE [dbo].[spxSelectBatchProcessingByFKCompanyAndenmBatchStatus]
    @lngFKCompany int,
    @lngenmBatchStatus int
AS
SELECT * FROM [tblBatchProcessing]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngenmBatchStatus] = @lngenmBatchStatus",
"CREATE PROCEDURE [dbo].[spxSelectBatchProcessingLockedByFKUser]
    @lngFKUser int
AS
SELECT * FROM [tblBatchProcessing]
WHERE [lngFKProcessingUser] = @lngFKUser
  AND [lngenmBatchStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectBatchProcessingLockedByFKUserAndFKCompany]
    @lngFKUser int,
    @lngFKCompany int
AS
SELECT * FROM [tblBatchProcessing]
WHERE [lngFKProcessingUser] = @lngFKUser
  AND [lngFKCompany] = @lngFKCompany
  AND [lngenmBatchStatus] = 1",
"CREATE PROCEDURE [dbo].[spxPopulatetblBatchProcess]
    @blnSearchAllCompaniesForEmployee bit
AS
INSERT INTO [tblBatchProcessing] ([lngFKImportingUser], [lngFKProcessingUser], [lngenmBatchStatus], [lngBatchNumber], [dtmImported], [dtmProcessingStartDate], [dtmProcessingEndDate], [lngFKCompany])
SELECT 0, 0, 0, [lngBatchCode], MIN([dtmCreatedDate]), '18000101', '18000101',
    CASE WHEN @blnSearchAllCompaniesForEmployee = 1 THEN 0 ELSE MIN([lngFKCompany]) END
FROM [tblTempBatchInput]
WHERE [blnProcessed] = 0
  AND NOT EXISTS (SELECT * FROM [tblBatchProcessing] WHERE [tblBatchProcessing].[lngBatchNumber] = [tblTempBatchInput].[lngBatchCode])
GROUP BY [lngBatchCode]",
"CREATE PROCEDURE [dbo].[spSelect1Beneficiary]
    @lngPK int
AS
SELECT * FROM [tblBeneficiary] WHERE [lngPKBeneficiary] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllBeneficiary]
AS
SELECT * FROM [tblBeneficiary]",
"CREATE PROCEDURE [dbo].[spDelete1Beneficiary]
    @lngPK int
AS
DELETE FROM [tblBeneficiary] WHERE [lngPKBeneficiary] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllBeneficiary]
AS
DELETE FROM [tblBeneficiary]",
"CREATE PROCEDURE [dbo].[spInsertBeneficiary]
    @lngFKBankAccount int,
    @blnPensions bit,
    @strBeneficiary nvarchar(max),
    @strAddress1 nvarchar(max),
    @strAddress2 nvarchar(max),
    @strAddress3 nvarchar(max),
    @strAddress4 nvarchar(max),
    @strPostcode nvarchar(max),
    @strPhoneNumber nvarchar(max),
    @strEmail nvarchar(max),
    @blnDefaultRecord bit,
    @strNOWScheme nvarchar(max),
    @strNOWSchemeCategory nvarchar(max),
    @strNOWPayPointCode nvarchar(max),
    @strNOWEmployerIdentifier nvarchar(max),
    @strNOWSchemeIndicator nvarchar(max),
    @strNESTEmployerRef nvarchar(max),
    @lngFKBeneficiaryType int,
    @lngWPKBeneficiary int,
    @lngenmPortalRowStatus int,
    @blnLocked bit,
    @lngFKBeneficiaryPreviousYear int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblBeneficiary] ([lngFKBankAccount], [blnPensions], [strBeneficiary], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostcode], [strPhoneNumber], [strEmail], [blnDefaultRecord], [strNOWScheme], [strNOWSchemeCategory], [strNOWPayPointCode], [strNOWEmployerIdentifier], [strNOWSchemeIndicator], [strNESTEmployerRef], [lngFKBeneficiaryType], [lngWPKBeneficiary], [lngenmPortalRowStatus], [blnLocked], [lngFKBeneficiaryPreviousYear], [strID])
VALUES (@lngFKBankAccount, @blnPensions, @strBeneficiary, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostcode, @strPhoneNumber, @strEmail, @blnDefaultRecord, @strNOWScheme, @strNOWSchemeCategory, @strNOWPayPointCode, @strNOWEmployerIdentifier, @strNOWSchemeIndicator, @strNESTEmployerRef, @lngFKBeneficiaryType, @lngWPKBeneficiary, @lngenmPortalRowStatus, @blnLocked, @lngFKBeneficiaryPreviousYear, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateBeneficiary]
    @lngPK int,
    @lngFKBankAccount int,
    @blnPensions bit,
    @strBeneficiary nvarchar(max),
    @strAddress1 nvarchar(max),
    @strAddress2 nvarchar(max),
    @strAddress3 nvarchar(max),
    @strAddress4 nvarchar(max),
    @strPostcode nvarchar(max),
    @strPhoneNumber nvarchar(max),
    @strEmail nvarchar(max),
    @blnDefaultRecord bit,
    @strNOWScheme nvarchar(max),
    @strNOWSchemeCategory nvarchar(max),
    @strNOWPayPointCode nvarchar(max),
    @strNOWEmployerIdentifier nvarchar(max),
    @strNOWSchemeIndicator nvarchar(max),
    @strNESTEmployerRef nvarchar(max),
    @lngFKBeneficiaryType int,
    @lngWPKBeneficiary int,
    @lngenmPortalRowStatus int,
    @blnLocked bit,
    @lngFKBeneficiaryPreviousYear int,
    @strID varchar(max)
AS
UPDATE [tblBeneficiary] SET
    [lngFKBankAccount] = @lngFKBankAccount,
    [blnPensions] = @blnPensions,
    [strBeneficiary] = @strBeneficiary,
    [strAddress1] = @strAddress1,
    [strAddress2] = @strAddress2,
    [strAddress3] = @strAddress3,
    [strAddress4] = @strAddress4,
    [strPostcode] = @strPostcode,
    [strPhoneNumber] = @strPhoneNumber,
    [strEmail] = @strEmail,
    [blnDefaultRecord] = @blnDefaultRecord,
    [strNOWScheme] = @strNOWScheme,
    [strNOWSchemeCategory] = @strNOWSchemeCategory,
    [strNOWPayPointCode] = @strNOWPayPointCode,
    [strNOWEmployerIdentifier] = @strNOWEmployerIdentifier,
    [strNOWSchemeIndicator] = @strNOWSchemeIndicator,
    [strNESTEmployerRef] = @strNESTEmployerRef,
    [lngFKBeneficiaryType] = @lngFKBeneficiaryType,
    [lngWPKBeneficiary] = @lngWPKBeneficiary,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [blnLocked] = @blnLocked,
    [lngFKBeneficiaryPreviousYear] = @lngFKBeneficiaryPreviousYear,
    [strID] = @strID
WHERE [lngPKBeneficiary] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForBeneficiaryByBankAccount]
    @lngFK int
AS
SELECT * FROM [tblBeneficiary] WHERE [lngFKBankAccount] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForBeneficiaryByBeneficiaryType]
    @lngFK int
AS
SELECT * FROM [tblBeneficiary] WHERE [lngFKBeneficiaryType] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForBeneficiaryByBeneficiaryPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblBeneficiary] WHERE [lngFKBeneficiaryPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectByWPKBeneficiary]
    @lngWPK int
AS
SELECT * FROM [tblBeneficiary] WHERE [lngWPKBeneficiary] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForBeneficiaryByBankAccount]
    @lngFK int
AS
DELETE FROM [tblBeneficiary] WHERE [lngFKBankAccount] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForBeneficiaryByBeneficiaryType]
    @lngFK int
AS
DELETE FROM [tblBeneficiary] WHERE [lngFKBeneficiaryType] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForBeneficiaryByBeneficiaryPreviousYear]
    @lngFK int
AS
DELETE FROM [tblBeneficiary] WHERE [lngFKBeneficiaryPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectBeneficiaryByBeneficiary]
    @strBeneficiary varchar(max)
AS
SELECT * FROM [tblBeneficiary]
WHERE [strBeneficiary] = @strBeneficiary",
"CREATE PROCEDURE [dbo].[spxSelectBeneficiaryByPKPay]
    @lngPKPay int
AS
SELECT DISTINCT [tblBeneficiary].* FROM [tblBeneficiary]
INNER JOIN [tblPensionFund] ON [tblPensionFund].[lngFKBeneficiary] = [tblBeneficiary].[lngPKBeneficiary]
INNER JOIN [tblPayPensionFund] ON [tblPayPensionFund].[lngFKPensionFund] = [tblPensionFund].[lngPKPensionFund]
WHERE [tblPayPensionFund].[lngFKPay] = @lngPKPay",
"CREATE PROCEDURE [dbo].[spSelect1BeneficiaryType]
    @lngPK int
AS
SELECT * FROM [tblBeneficiaryType] WHERE [lngPKBeneficiaryType] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForBeneficiaryTypeByBeneficiaryTypePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblBeneficiaryType] WHERE [lngFKBeneficiaryTypePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertBureau]
    @strBureauName nvarchar(max),
    @lngFKBureauPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblBureau] ([strBureauName], [lngFKBureauPreviousYear])
VALUES (@strBureauName, @lngFKBureauPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelectAllBureau]
AS
SELECT * FROM [tblBureau]",
"CREATE PROCEDURE [dbo].[spSelect1CISMonthlyReturn]
    @lngPK int
AS
SELECT * FROM [tblCISMonthlyReturn] WHERE [lngPKCISMonthlyReturn] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCISMonthlyReturn]
AS
SELECT * FROM [tblCISMonthlyReturn]",
"CREATE PROCEDURE [dbo].[spDelete1CISMonthlyReturn]
    @lngPK int
AS
DELETE FROM [tblCISMonthlyReturn] WHERE [lngPKCISMonthlyReturn] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllCISMonthlyReturn]
AS
DELETE FROM [tblCISMonthlyReturn]",
"CREATE PROCEDURE [dbo].[spInsertCISMonthlyReturn]
    @lngFKCompany int,
    @blnNilReturnIndicator bit,
    @blnEmploymentStatus bit,
    @blnSubcontractorVerification bit,
    @blnInformationCorrect bit,
    @blnInactivityIndicator bit,
    @lngFKCISMonthlyReturnPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblCISMonthlyReturn] ([lngFKCompany], [blnNilReturnIndicator], [blnEmploymentStatus], [blnSubcontractorVerification], [blnInformationCorrect], [blnInactivityIndicator], [lngFKCISMonthlyReturnPreviousYear])
VALUES (@lngFKCompany, @blnNilReturnIndicator, @blnEmploymentStatus, @blnSubcontractorVerification, @blnInformationCorrect, @blnInactivityIndicator, @lngFKCISMonthlyReturnPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateCISMonthlyReturn]
    @lngPK int,
    @lngFKCompany int,
    @blnNilReturnIndicator bit,
    @blnEmploymentStatus bit,
    @blnSubcontractorVerification bit,
    @blnInformationCorrect bit,
    @blnInactivityIndicator bit,
    @lngFKCISMonthlyReturnPreviousYear int
AS
UPDATE [tblCISMonthlyReturn] SET
    [lngFKCompany] = @lngFKCompany,
    [blnNilReturnIndicator] = @blnNilReturnIndicator,
    [blnEmploymentStatus] = @blnEmploymentStatus,
    [blnSubcontractorVerification] = @blnSubcontractorVerification,
    [blnInformationCorrect] = @blnInformationCorrect,
    [blnInactivityIndicator] = @blnInactivityIndicator,
    [lngFKCISMonthlyReturnPreviousYear] = @lngFKCISMonthlyReturnPreviousYear
WHERE [lngPKCISMonthlyReturn] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCISMonthlyReturnByCompany]
    @lngFK int
AS
SELECT * FROM [tblCISMonthlyReturn] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCISMonthlyReturnByCISMonthlyReturnPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblCISMonthlyReturn] WHERE [lngFKCISMonthlyReturnPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCISMonthlyReturnByCompany]
    @lngFK int
AS
DELETE FROM [tblCISMonthlyReturn] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCISMonthlyReturnByCISMonthlyReturnPreviousYear]
    @lngFK int
AS
DELETE FROM [tblCISMonthlyReturn] WHERE [lngFKCISMonthlyReturnPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1Company]
    @lngPK int
AS
SELECT * FROM [tblCompany] WHERE [lngPKCompany] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectCompanyByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblCompany] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spxSelectByWPKCompany]
    @lngWPK int
AS
SELECT * FROM [tblCompany] WHERE [lngWPKCompany] = @lngWPK",
"CREATE PROCEDURE [dbo].[spInsertCompany]
    @lngFKBankAccount int,
    @lngFKLUPayFrequency int,
    @lngFKLUBACSFileFormat int,
    @lngFKContact int,
    @lngFKPayslipReport int,
    @strGLCode nvarchar(max),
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
    @strVPCompanyRef nvarchar(max),
    @strCompanyName nvarchar(max),
    @strAddress1 nvarchar(max),
    @strAddress2 nvarchar(max),
    @strAddress3 nvarchar(max),
    @strAddress4 nvarchar(max),
    @strPostcode nvarchar(max),
    @strCountry nvarchar(max),
    @strPhoneNumber nvarchar(max),
    @strTaxRef nvarchar(max),
    @strAutoPayRef nvarchar(max),
    @strAutoPayAcNo nvarchar(max),
    @strAutoPayCustomerNumber nvarchar(max),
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
    @strEOYPermit nvarchar(max),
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
    @strECON nvarchar(max),
    @strECONSuffix nvarchar(max),
    @lngECONSchemeType int,
    @dtmLockedDate datetime,
    @strLockedBy nvarchar(max),
    @dtmCreationDate datetime,
    @dtmModificationDate datetime,
    @strBACSDefaultPath nvarchar(max),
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
    @strRemittersNarrative nvarchar(max),
    @strBeneficiaryNarrative nvarchar(max),
    @blnPageThrowSections bit,
    @blnSupressSupercededP11 bit,
    @blnParallelRun bit,
    @blnBacsReportIncOpenedEmp bit,
    @dtmGoLiveDate datetime,
    @lngFKTaxDistrict int,
    @strCompanyGLCode nvarchar(max),
    @blnDisableHolCreditWarning bit,
    @blnCalcAuditNINetRebate bit,
    @blnSuppressTitleShading bit,
    @blnHolCreditsIncStatPayments bit,
    @strSenderId nvarchar(max),
    @strAuthenicationValue nvarchar(max),
    @strP14UniqueID nvarchar(max),
    @blnEOYAccepted bit,
    @strClientNumber nvarchar(max),
    @lngCompanyIndex int,
    @lngAverageHoursPeriod int,
    @lngFontSize int,
    @blnShowEeCostIRRem bit,
    @blnEmployeePayAdvice bit,
    @lngFKSection int,
    @strEmailAddress varchar(max),
    @strAccountOfficeRef nvarchar(max),
    @strAccountOffice nvarchar(max),
    @strEmailPassword varchar(max),
    @dtmCessationDate datetime,
    @blnFBI2Registered bit,
    @blnCHAPSAdviceIndicator bit,
    @strCHAPSPaymentNarrative nvarchar(max),
    @strEOYCorreleationID nvarchar(max),
    @strEOYStatus nvarchar(max),
    @strEOYP35PartCorreleationID nvarchar(max),
    @strEOYP35PartStatus nvarchar(max),
    @strEOYP14PartCorreleationID nvarchar(max),
    @strEOYP14PartStatus nvarchar(max),
    @strEOYError nvarchar(max),
    @strEOYP35PartError nvarchar(max),
    @strEOYP14PartError nvarchar(max),
    @blnYTDIRRem bit,
    @strUserDefinedLabel1 nvarchar(max),
    @strUserDefinedLabel2 nvarchar(max),
    @strUserDefinedLabel3 nvarchar(max),
    @strUserDefinedLabel4 nvarchar(max),
    @strUserDefinedLabel5 nvarchar(max),
    @lngFKCompanyExtension int,
    @blnWindowedOHPZ1 bit,
    @strLogoLocation varchar(max),
    @imgLogo image,
    @strCoRegNo varchar(max),
    @strVATNo varchar(max),
    @strAccountNo varchar(max),
    @blnPrePrintedStationary bit,
    @blnNonDisclosure bit,
    @lngNextInvoiceNo int,
    @strPaymentTerms varchar(max),
    @strInvoiceSchedule varchar(max),
    @strInvoiceTemplate varchar(max),
    @lngInvoiceLines int,
    @strInvCellEmployeeNo varchar(max),
    @strInvCellEmployeeName varchar(max),
    @strInvCellPosition varchar(max),
    @strInvCellDescription varchar(max),
    @strInvCellRate varchar(max),
    @strInvCellHours varchar(max),
    @strInvCellValue varchar(max),
    @strInvCellReference varchar(max),
    @strInvCellCoRegNo varchar(max),
    @strInvCellVATNo varchar(max),
    @strInvCellInvoiceNo varchar(max),
    @strInvCellInvoiceDate varchar(max),
    @strInvCellPONumber varchar(max),
    @strInvCellAccountNo varchar(max),
    @strInvCellPaymentTerms varchar(max),
    @strInvCellLogo varchar(max),
    @strInvCellTotalNet varchar(max),
    @strInvCellTotalVAT varchar(max),
    @strInvCellInvoiceTotal varchar(max),
    @lngInvoiceDetailStartRow int,
    @strInvCellInvoiceHeading varchar(max),
    @strInvoiceFolder varchar(max),
    @strInvCellCustomerAddress varchar(max),
    @blnSuppressTreeView bit,
    @strSubmissionSerialNo varchar(max),
    @lngCompanyBacsNo int,
    @blnShowERNI bit,
    @blnAllowHolAccRelease bit,
    @strTemplateRef varchar(max),
    @lngMAMUTCompanyDatabaseID int,
    @lngBasicPayAdjustment int,
    @blnThreePartP45Stat bit,
    @lngBacsPaymentType int,
    @blnExcludeOnHold bit,
    @blnShowErsNIEarnOnCalcAudit bit,
    @blnPrintBoxesOnMasterMailer bit,
    @blnBankOfAmericaFormat bit,
    @strCMECReference nvarchar(max),
    @blnDEOFormat bit,
    @blnEncryptemail bit,
    @blnSuppressAddressOPHZ bit,
    @strAPACSBACSNumber varchar(max),
    @strAutoReportsFolder varchar(max),
    @blnEmailPayslipToEmp bit,
    @strPayFreqMigrated varchar(max),
    @blnSalaried bit,
    @lngTargetPK int,
    @blnRTIEnabled bit,
    @blnBACSTELIP bit,
    @lngFKRTILog int,
    @blnRTIOnboarded bit,
    @blnFinalSubmissionSubmitted bit,
    @blnIrregularPayment bit,
    @strNormalHoursWorked nchar(1),
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @lngFKLUPaymentMethod int,
    @dblPayRate float,
    @dblStdHours float,
    @lngFKLUPensionSchemeType int,
    @lngFKLUNICode int,
    @lngFKPensionFund int,
    @strFaxNumber nvarchar(max),
    @strWebsite nvarchar(max),
    @blnHMRCPaymentQuarterly bit,
    @strWorkTimes varchar(max),
    @strQuarterlyRptText ntext,
    @strQuartRptModified ntext,
    @strSignature ntext,
    @blnPayDirect bit,
    @dblTotalDue float,
    @dblEOYTotalSSPRecovery float,
    @strFooter nvarchar(max),
    @lngFKContactBureau int,
    @blnTotalLinesOnUmbrella bit,
    @dtmDutyStart datetime,
    @dtmDBPasingEnd datetime,
    @lngWeeklyPostponement int,
    @lngTwoWeeklyPostponement int,
    @lngFourWeeklyPostponement int,
    @lngMonthlyPostponement int,
    @lngEASNumberOfParts int,
    @strEASUniquePartID varchar(max),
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
    @strCOTAXUTR nvarchar(max),
    @strSAUTR nvarchar(max),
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
    @strEmailSmtpServer nvarchar(max),
    @lngEmailSmtpPortNo int,
    @strEmailLoginName nvarchar(max),
    @strEmailLoginPassword nvarchar(max),
    @strEmailSenderName nvarchar(max),
    @dblBFEmpAllowance float,
    @lngEASetAndEPSSubmittedPeriod int,
    @blnEmailSmtpSSL bit,
    @strEmailSenderAddress nvarchar(max),
    @dtmLastDateOfReportedInactivity datetime,
    @strEmailSubject ntext,
    @strEmailMessage ntext,
    @lngWPKCompany int,
    @lngenmPortalRowStatus int,
    @lngEABroughtForwardPeriod int,
    @blnAEActionPlanCreated bit,
    @blnAECostAnalysisProduced bit,
    @blnAEEmployerDataVerified bit,
    @blnAEDeclarationOfComplianceSubmitted bit,
    @blnTalmevikToSubmitAEComms bit,
    @blnTalmevikToProduceAELetters bit,
    @strCompanyEmailSubject ntext,
    @strCompanyEmailMessage ntext,
    @blnNestRetrieveCurrentSetupDetails bit,
    @lngenmMonthlyPayslipDateSetting int,
    @lngDayOfMonth int,
    @lngenmWeekInMonth int,
    @lngenmDayOfWeek int,
    @strAutoEnrolmentNotes ntext,
    @dtmNextThreeYearAnniversary datetime,
    @lngFKLUInvoiceFrequency int,
    @lngenmInvoiceMethod int,
    @lngInvoiceDueDays int,
    @lngenmAutoChaseLevel int,
    @blnVATApplicable bit,
    @blnEnableInvoicing bit,
    @strInvoicePrefix nvarchar(max),
    @strInvoiceSuffix nvarchar(max),
    @lngInvoiceNumberSeed int,
    @lngenmPayPeriodPRPType int,
    @strAutoEnrolmentLetter ntext,
    @strAutoEnrolmentInsert ntext,
    @strNonEnrolmentLetter ntext,
    @strPostponementLetter ntext,
    @dtmLastSyncedWithPensionProvider datetime,
    @dtmReEnrolmentDate datetime,
    @strCompaniesHouseNumber nvarchar(max),
    @strPensionsRegulatorLetterCode nvarchar(max),
    @blnCompanyAutoEnrolmentSettingsSelected bit,
    @blnQualifyingEarningsConfigured bit,
    @lngenmNetToGrossPensionOperation int,
    @strAccountingReference nvarchar(max),
    @lngenmBillingModel int,
    @lngWFKPortalRegistration bigint,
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
    @strBACSReference varchar(max),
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
    @strID varchar(max),
    @lngenmTriAnnualReEnrolmentType int
AS
SET NOCOUNT ON
INSERT INTO [tblCompany] ([lngFKBankAccount], [lngFKLUPayFrequency], [lngFKLUBACSFileFormat], [lngFKContact], [lngFKPayslipReport], [strGLCode], [lngGLCodeCompanyLength], [lngGLCodeDivisionLength], [lngGLCodeDepartmentLength], [lngGLCodeLocationLength], [lngGLCodeEventLength], [lngGLCodeCompanyPosition], [lngGLCodeDivisionPosition], [lngGLCodeDepartmentPosition], [lngGLCodeLocationPosition], [lngGLCodeEventPosition], [strVPCompanyRef], [strCompanyName], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostcode], [strCountry], [strPhoneNumber], [strTaxRef], [strAutoPayRef], [strAutoPayAcNo], [strAutoPayCustomerNumber], [blnDepartment], [blnDivision], [blnLocation], [lngViewByDepartment], [lngViewByDivision], [lngViewByLocation], [lngNICMethod], [lngCalculationType], [blnSERelief], [blnForenamesOnPayslip], [blnDisplayForenames], [blnShowPayMethod], [blnPrintZeroNetPay], [strEOYPermit], [dblRounding], [lngStaffNoLength], [blnPayPeriodsAccepted], [blnClosed], [blnLocked], [blnTaxCodesUplifted], [blnPrintSecurityPayslipBoxes], [blnSortByStaffNumber], [blnSortByStaffName], [blnSortByCurrentTaxPeriod], [blnIncludeLeavers], [blnAlwaysExpandDisplayTree], [lngMigrationToNextTaxYear], [blnSinglePayslipPerPage], [blnShowBACSHeader], [lngSchemeType], [strECON], [strECONSuffix], [lngECONSchemeType], [dtmLockedDate], [strLockedBy], [dtmCreationDate], [dtmModificationDate], [strBACSDefaultPath], [blnShowHolidayPay], [blnShowEmployersPension], [blnPrintSalutation], [blnSuppressTitles], [blnShowAddressOnPayrollLabels], [blnPayifNoHours], [dblHolidayGPPer], [dblGrossPayLimit], [lngTreeViewDisplayOrder], [blnShowHolidayCredits], [strRemittersNarrative], [strBeneficiaryNarrative], [blnPageThrowSections], [blnSupressSupercededP11], [blnParallelRun], [blnBacsReportIncOpenedEmp], [dtmGoLiveDate], [lngFKTaxDistrict], [strCompanyGLCode], [blnDisableHolCreditWarning], [blnCalcAuditNINetRebate], [blnSuppressTitleShading], [blnHolCreditsIncStatPayments], [strSenderId], [strAuthenicationValue], [strP14UniqueID], [blnEOYAccepted], [strClientNumber], [lngCompanyIndex], [lngAverageHoursPeriod], [lngFontSize], [blnShowEeCostIRRem], [blnEmployeePayAdvice], [lngFKSection], [strEmailAddress], [strAccountOfficeRef], [strAccountOffice], [strEmailPassword], [dtmCessationDate], [blnFBI2Registered], [blnCHAPSAdviceIndicator], [strCHAPSPaymentNarrative], [strEOYCorreleationID], [strEOYStatus], [strEOYP35PartCorreleationID], [strEOYP35PartStatus], [strEOYP14PartCorreleationID], [strEOYP14PartStatus], [strEOYError], [strEOYP35PartError], [strEOYP14PartError], [blnYTDIRRem], [strUserDefinedLabel1], [strUserDefinedLabel2], [strUserDefinedLabel3], [strUserDefinedLabel4], [strUserDefinedLabel5], [lngFKCompanyExtension], [blnWindowedOHPZ1], [strLogoLocation], [imgLogo], [strCoRegNo], [strVATNo], [strAccountNo], [blnPrePrintedStationary], [blnNonDisclosure], [lngNextInvoiceNo], [strPaymentTerms], [strInvoiceSchedule], [strInvoiceTemplate], [lngInvoiceLines], [strInvCellEmployeeNo], [strInvCellEmployeeName], [strInvCellPosition], [strInvCellDescription], [strInvCellRate], [strInvCellHours], [strInvCellValue], [strInvCellReference], [strInvCellCoRegNo], [strInvCellVATNo], [strInvCellInvoiceNo], [strInvCellInvoiceDate], [strInvCellPONumber], [strInvCellAccountNo], [strInvCellPaymentTerms], [strInvCellLogo], [strInvCellTotalNet], [strInvCellTotalVAT], [strInvCellInvoiceTotal], [lngInvoiceDetailStartRow], [strInvCellInvoiceHeading], [strInvoiceFolder], [strInvCellCustomerAddress], [blnSuppressTreeView], [strSubmissionSerialNo], [lngCompanyBacsNo], [blnShowERNI], [blnAllowHolAccRelease], [strTemplateRef], [lngMAMUTCompanyDatabaseID], [lngBasicPayAdjustment], [blnThreePartP45Stat], [lngBacsPaymentType], [blnExcludeOnHold], [blnShowErsNIEarnOnCalcAudit], [blnPrintBoxesOnMasterMailer], [blnBankOfAmericaFormat], [strCMECReference], [blnDEOFormat], [blnEncryptemail], [blnSuppressAddressOPHZ], [strAPACSBACSNumber], [strAutoReportsFolder], [blnEmailPayslipToEmp], [strPayFreqMigrated], [blnSalaried], [lngTargetPK], [blnRTIEnabled], [blnBACSTELIP], [lngFKRTILog], [blnRTIOnboarded], [blnFinalSubmissionSubmitted], [blnIrregularPayment], [strNormalHoursWorked], [blnHolidayHours], [dblHolsAllowance], [lngFKLUPaymentMethod], [dblPayRate], [dblStdHours], [lngFKLUPensionSchemeType], [lngFKLUNICode], [lngFKPensionFund], [strFaxNumber], [strWebsite], [blnHMRCPaymentQuarterly], [strWorkTimes], [strQuarterlyRptText], [strQuartRptModified], [strSignature], [blnPayDirect], [dblTotalDue], [dblEOYTotalSSPRecovery], [strFooter], [lngFKContactBureau], [blnTotalLinesOnUmbrella], [dtmDutyStart], [dtmDBPasingEnd], [lngWeeklyPostponement], [lngTwoWeeklyPostponement], [lngFourWeeklyPostponement], [lngMonthlyPostponement], [lngEASNumberOfParts], [strEASUniquePartID], [dtmEPSInactivityDate], [lngAnnualTaxMonth], [lngHMRCPayment], [blnSplitPAYEScheme], [blnOnePageCalcAuditReport], [blnForiegnTaxDeduction], [lngFKAdditionDeductionForiegnTax], [blnAllowTalmevikToAssessWorkers], [lngFKAEPensionSchemeType], [dtmThreeYearAnniversary], [blnStagingAssesmentRun], [lngEmploymentAllowance], [strCOTAXUTR], [strSAUTR], [lngFKBankAccountHMRC], [blnUseBankForHMRCREpayments], [blnBankAccountDetailsSentToHMRC], [dtmEmpAllowSubmissionDate], [blnMicroEmployerTempRelaxation], [blnPostponeAssessonStaging], [blnPostponeNewEmployees], [blnEnableEJPostponement], [blnPRPalignedToTaxperiod], [blnProRataAgreement], [dtmDelayAssessmentDate], [lngWeeklyPostponementNewEmp], [lngTwoWeeklyPostponementNewEmp], [lngFourWeeklyPostponementNewEmp], [lngMonthlyPostponementNewEmp], [lngPostponeAllNewEmps], [lngWeeklyPostponementEJ], [lngTwoWeeklyPostponementEJ], [lngFourWeeklyPostponementEJ], [lngMonthlyPostponementEJ], [lngPostponeAllEJs], [blnDefineOwnPostponementOnStaging], [blnWholeMonthPostponementOnNewEmp], [blnWholeMonthPostponementOnEJ], [lngEffectiveDateOption], [lngEmailDeliveryMethodEnum], [strEmailSmtpServer], [lngEmailSmtpPortNo], [strEmailLoginName], [strEmailLoginPassword], [strEmailSenderName], [dblBFEmpAllowance], [lngEASetAndEPSSubmittedPeriod], [blnEmailSmtpSSL], [strEmailSenderAddress], [dtmLastDateOfReportedInactivity], [strEmailSubject], [strEmailMessage], [lngWPKCompany], [lngenmPortalRowStatus], [lngEABroughtForwardPeriod], [blnAEActionPlanCreated], [blnAECostAnalysisProduced], [blnAEEmployerDataVerified], [blnAEDeclarationOfComplianceSubmitted], [blnTalmevikToSubmitAEComms], [blnTalmevikToProduceAELetters], [strCompanyEmailSubject], [strCompanyEmailMessage], [blnNestRetrieveCurrentSetupDetails], [lngenmMonthlyPayslipDateSetting], [lngDayOfMonth], [lngenmWeekInMonth], [lngenmDayOfWeek], [strAutoEnrolmentNotes], [dtmNextThreeYearAnniversary], [lngFKLUInvoiceFrequency], [lngenmInvoiceMethod], [lngInvoiceDueDays], [lngenmAutoChaseLevel], [blnVATApplicable], [blnEnableInvoicing], [strInvoicePrefix], [strInvoiceSuffix], [lngInvoiceNumberSeed], [lngenmPayPeriodPRPType], [strAutoEnrolmentLetter], [strAutoEnrolmentInsert], [strNonEnrolmentLetter], [strPostponementLetter], [dtmLastSyncedWithPensionProvider], [dtmReEnrolmentDate], [strCompaniesHouseNumber], [strPensionsRegulatorLetterCode], [blnCompanyAutoEnrolmentSettingsSelected], [blnQualifyingEarningsConfigured], [lngenmNetToGrossPensionOperation], [strAccountingReference], [lngenmBillingModel], [lngWFKPortalRegistration], [lngenmApprenticeLevyClaimStatus], [dblApprenticeLevyAllowance], [dblBFApprenticeLevyPaid], [lngApprenticeLevyBFPeriod], [blnAERedeclarationOfComplianceSubmitted], [dblInvoiceDiscountAmount], [blnBasicPlusHolidayInUmbrellaEarnings], [dblApprenticeLevyOverride], [dblApprenticeLevyAllowanceOverride], [lngenmInvoiceDateOption], [strBACSReference], [lngenmPortalSynchronisation], [lngFKCompanyPreviousYear], [lngenmEmployeePortalAccess], [lngenmEmployeePayslipReleaseTiming], [lngenmEmployeeP60ReleaseTiming], [lngenmEmployeeP45ReleaseTiming], [lngenmPayslipType], [lngenmCompanyPortalAccess], [lngenmAllowCompanyToSetRemittancePaid], [blnUsePayrollGroupsForReportDistribution], [strID], [lngenmTriAnnualReEnrolmentType])
VALUES (@lngFKBankAccount, @lngFKLUPayFrequency, @lngFKLUBACSFileFormat, @lngFKContact, @lngFKPayslipReport, @strGLCode, @lngGLCodeCompanyLength, @lngGLCodeDivisionLength, @lngGLCodeDepartmentLength, @lngGLCodeLocationLength, @lngGLCodeEventLength, @lngGLCodeCompanyPosition, @lngGLCodeDivisionPosition, @lngGLCodeDepartmentPosition, @lngGLCodeLocationPosition, @lngGLCodeEventPosition, @strVPCompanyRef, @strCompanyName, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostcode, @strCountry, @strPhoneNumber, @strTaxRef, @strAutoPayRef, @strAutoPayAcNo, @strAutoPayCustomerNumber, @blnDepartment, @blnDivision, @blnLocation, @lngViewByDepartment, @lngViewByDivision, @lngViewByLocation, @lngNICMethod, @lngCalculationType, @blnSERelief, @blnForenamesOnPayslip, @blnDisplayForenames, @blnShowPayMethod, @blnPrintZeroNetPay, @strEOYPermit, @dblRounding, @lngStaffNoLength, @blnPayPeriodsAccepted, @blnClosed, @blnLocked, @blnTaxCodesUplifted, @blnPrintSecurityPayslipBoxes, @blnSortByStaffNumber, @blnSortByStaffName, @blnSortByCurrentTaxPeriod, @blnIncludeLeavers, @blnAlwaysExpandDisplayTree, @lngMigrationToNextTaxYear, @blnSinglePayslipPerPage, @blnShowBACSHeader, @lngSchemeType, @strECON, @strECONSuffix, @lngECONSchemeType, @dtmLockedDate, @strLockedBy, @dtmCreationDate, @dtmModificationDate, @strBACSDefaultPath, @blnShowHolidayPay, @blnShowEmployersPension, @blnPrintSalutation, @blnSuppressTitles, @blnShowAddressOnPayrollLabels, @blnPayifNoHours, @dblHolidayGPPer, @dblGrossPayLimit, @lngTreeViewDisplayOrder, @blnShowHolidayCredits, @strRemittersNarrative, @strBeneficiaryNarrative, @blnPageThrowSections, @blnSupressSupercededP11, @blnParallelRun, @blnBacsReportIncOpenedEmp, @dtmGoLiveDate, @lngFKTaxDistrict, @strCompanyGLCode, @blnDisableHolCreditWarning, @blnCalcAuditNINetRebate, @blnSuppressTitleShading, @blnHolCreditsIncStatPayments, @strSenderId, @strAuthenicationValue, @strP14UniqueID, @blnEOYAccepted, @strClientNumber, @lngCompanyIndex, @lngAverageHoursPeriod, @lngFontSize, @blnShowEeCostIRRem, @blnEmployeePayAdvice, @lngFKSection, @strEmailAddress, @strAccountOfficeRef, @strAccountOffice, @strEmailPassword, @dtmCessationDate, @blnFBI2Registered, @blnCHAPSAdviceIndicator, @strCHAPSPaymentNarrative, @strEOYCorreleationID, @strEOYStatus, @strEOYP35PartCorreleationID, @strEOYP35PartStatus, @strEOYP14PartCorreleationID, @strEOYP14PartStatus, @strEOYError, @strEOYP35PartError, @strEOYP14PartError, @blnYTDIRRem, @strUserDefinedLabel1, @strUserDefinedLabel2, @strUserDefinedLabel3, @strUserDefinedLabel4, @strUserDefinedLabel5, @lngFKCompanyExtension, @blnWindowedOHPZ1, @strLogoLocation, @imgLogo, @strCoRegNo, @strVATNo, @strAccountNo, @blnPrePrintedStationary, @blnNonDisclosure, @lngNextInvoiceNo, @strPaymentTerms, @strInvoiceSchedule, @strInvoiceTemplate, @lngInvoiceLines, @strInvCellEmployeeNo, @strInvCellEmployeeName, @strInvCellPosition, @strInvCellDescription, @strInvCellRate, @strInvCellHours, @strInvCellValue, @strInvCellReference, @strInvCellCoRegNo, @strInvCellVATNo, @strInvCellInvoiceNo, @strInvCellInvoiceDate, @strInvCellPONumber, @strInvCellAccountNo, @strInvCellPaymentTerms, @strInvCellLogo, @strInvCellTotalNet, @strInvCellTotalVAT, @strInvCellInvoiceTotal, @lngInvoiceDetailStartRow, @strInvCellInvoiceHeading, @strInvoiceFolder, @strInvCellCustomerAddress, @blnSuppressTreeView, @strSubmissionSerialNo, @lngCompanyBacsNo, @blnShowERNI, @blnAllowHolAccRelease, @strTemplateRef, @lngMAMUTCompanyDatabaseID, @lngBasicPayAdjustment, @blnThreePartP45Stat, @lngBacsPaymentType, @blnExcludeOnHold, @blnShowErsNIEarnOnCalcAudit, @blnPrintBoxesOnMasterMailer, @blnBankOfAmericaFormat, @strCMECReference, @blnDEOFormat, @blnEncryptemail, @blnSuppressAddressOPHZ, @strAPACSBACSNumber, @strAutoReportsFolder, @blnEmailPayslipToEmp, @strPayFreqMigrated, @blnSalaried, @lngTargetPK, @blnRTIEnabled, @blnBACSTELIP, @lngFKRTILog, @blnRTIOnboarded, @blnFinalSubmissionSubmitted, @blnIrregularPayment, @strNormalHoursWorked, @blnHolidayHours, @dblHolsAllowance, @lngFKLUPaymentMethod, @dblPayRate, @dblStdHours, @lngFKLUPensionSchemeType, @lngFKLUNICode, @lngFKPensionFund, @strFaxNumber, @strWebsite, @blnHMRCPaymentQuarterly, @strWorkTimes, @strQuarterlyRptText, @strQuartRptModified, @strSignature, @blnPayDirect, @dblTotalDue, @dblEOYTotalSSPRecovery, @strFooter, @lngFKContactBureau, @blnTotalLinesOnUmbrella, @dtmDutyStart, @dtmDBPasingEnd, @lngWeeklyPostponement, @lngTwoWeeklyPostponement, @lngFourWeeklyPostponement, @lngMonthlyPostponement, @lngEASNumberOfParts, @strEASUniquePartID, @dtmEPSInactivityDate, @lngAnnualTaxMonth, @lngHMRCPayment, @blnSplitPAYEScheme, @blnOnePageCalcAuditReport, @blnForiegnTaxDeduction, @lngFKAdditionDeductionForiegnTax, @blnAllowTalmevikToAssessWorkers, @lngFKAEPensionSchemeType, @dtmThreeYearAnniversary, @blnStagingAssesmentRun, @lngEmploymentAllowance, @strCOTAXUTR, @strSAUTR, @lngFKBankAccountHMRC, @blnUseBankForHMRCREpayments, @blnBankAccountDetailsSentToHMRC, @dtmEmpAllowSubmissionDate, @blnMicroEmployerTempRelaxation, @blnPostponeAssessonStaging, @blnPostponeNewEmployees, @blnEnableEJPostponement, @blnPRPalignedToTaxperiod, @blnProRataAgreement, @dtmDelayAssessmentDate, @lngWeeklyPostponementNewEmp, @lngTwoWeeklyPostponementNewEmp, @lngFourWeeklyPostponementNewEmp, @lngMonthlyPostponementNewEmp, @lngPostponeAllNewEmps, @lngWeeklyPostponementEJ, @lngTwoWeeklyPostponementEJ, @lngFourWeeklyPostponementEJ, @lngMonthlyPostponementEJ, @lngPostponeAllEJs, @blnDefineOwnPostponementOnStaging, @blnWholeMonthPostponementOnNewEmp, @blnWholeMonthPostponementOnEJ, @lngEffectiveDateOption, @lngEmailDeliveryMethodEnum, @strEmailSmtpServer, @lngEmailSmtpPortNo, @strEmailLoginName, @strEmailLoginPassword, @strEmailSenderName, @dblBFEmpAllowance, @lngEASetAndEPSSubmittedPeriod, @blnEmailSmtpSSL, @strEmailSenderAddress, @dtmLastDateOfReportedInactivity, @strEmailSubject, @strEmailMessage, @lngWPKCompany, @lngenmPortalRowStatus, @lngEABroughtForwardPeriod, @blnAEActionPlanCreated, @blnAECostAnalysisProduced, @blnAEEmployerDataVerified, @blnAEDeclarationOfComplianceSubmitted, @blnTalmevikToSubmitAEComms, @blnTalmevikToProduceAELetters, @strCompanyEmailSubject, @strCompanyEmailMessage, @blnNestRetrieveCurrentSetupDetails, @lngenmMonthlyPayslipDateSetting, @lngDayOfMonth, @lngenmWeekInMonth, @lngenmDayOfWeek, @strAutoEnrolmentNotes, @dtmNextThreeYearAnniversary, @lngFKLUInvoiceFrequency, @lngenmInvoiceMethod, @lngInvoiceDueDays, @lngenmAutoChaseLevel, @blnVATApplicable, @blnEnableInvoicing, @strInvoicePrefix, @strInvoiceSuffix, @lngInvoiceNumberSeed, @lngenmPayPeriodPRPType, @strAutoEnrolmentLetter, @strAutoEnrolmentInsert, @strNonEnrolmentLetter, @strPostponementLetter, @dtmLastSyncedWithPensionProvider, @dtmReEnrolmentDate, @strCompaniesHouseNumber, @strPensionsRegulatorLetterCode, @blnCompanyAutoEnrolmentSettingsSelected, @blnQualifyingEarningsConfigured, @lngenmNetToGrossPensionOperation, @strAccountingReference, @lngenmBillingModel, @lngWFKPortalRegistration, @lngenmApprenticeLevyClaimStatus, @dblApprenticeLevyAllowance, @dblBFApprenticeLevyPaid, @lngApprenticeLevyBFPeriod, @blnAERedeclarationOfComplianceSubmitted, @dblInvoiceDiscountAmount, @blnBasicPlusHolidayInUmbrellaEarnings, @dblApprenticeLevyOverride, @dblApprenticeLevyAllowanceOverride, @lngenmInvoiceDateOption, @strBACSReference, @lngenmPortalSynchronisation, @lngFKCompanyPreviousYear, @lngenmEmployeePortalAccess, @lngenmEmployeePayslipReleaseTiming, @lngenmEmployeeP60ReleaseTiming, @lngenmEmployeeP45ReleaseTiming, @lngenmPayslipType, @lngenmCompanyPortalAccess, @lngenmAllowCompanyToSetRemittancePaid, @blnUsePayrollGroupsForReportDistribution, @strID, @lngenmTriAnnualReEnrolmentType)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateCompany]
    @lngPK int,
    @lngFKBankAccount int,
    @lngFKLUPayFrequency int,
    @lngFKLUBACSFileFormat int,
    @lngFKContact int,
    @lngFKPayslipReport int,
    @strGLCode nvarchar(max),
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
    @strVPCompanyRef nvarchar(max),
    @strCompanyName nvarchar(max),
    @strAddress1 nvarchar(max),
    @strAddress2 nvarchar(max),
    @strAddress3 nvarchar(max),
    @strAddress4 nvarchar(max),
    @strPostcode nvarchar(max),
    @strCountry nvarchar(max),
    @strPhoneNumber nvarchar(max),
    @strTaxRef nvarchar(max),
    @strAutoPayRef nvarchar(max),
    @strAutoPayAcNo nvarchar(max),
    @strAutoPayCustomerNumber nvarchar(max),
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
    @strEOYPermit nvarchar(max),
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
    @strECON nvarchar(max),
    @strECONSuffix nvarchar(max),
    @lngECONSchemeType int,
    @dtmLockedDate datetime,
    @strLockedBy nvarchar(max),
    @dtmCreationDate datetime,
    @dtmModificationDate datetime,
    @strBACSDefaultPath nvarchar(max),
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
    @strRemittersNarrative nvarchar(max),
    @strBeneficiaryNarrative nvarchar(max),
    @blnPageThrowSections bit,
    @blnSupressSupercededP11 bit,
    @blnParallelRun bit,
    @blnBacsReportIncOpenedEmp bit,
    @dtmGoLiveDate datetime,
    @lngFKTaxDistrict int,
    @strCompanyGLCode nvarchar(max),
    @blnDisableHolCreditWarning bit,
    @blnCalcAuditNINetRebate bit,
    @blnSuppressTitleShading bit,
    @blnHolCreditsIncStatPayments bit,
    @strSenderId nvarchar(max),
    @strAuthenicationValue nvarchar(max),
    @strP14UniqueID nvarchar(max),
    @blnEOYAccepted bit,
    @strClientNumber nvarchar(max),
    @lngCompanyIndex int,
    @lngAverageHoursPeriod int,
    @lngFontSize int,
    @blnShowEeCostIRRem bit,
    @blnEmployeePayAdvice bit,
    @lngFKSection int,
    @strEmailAddress varchar(max),
    @strAccountOfficeRef nvarchar(max),
    @strAccountOffice nvarchar(max),
    @strEmailPassword varchar(max),
    @dtmCessationDate datetime,
    @blnFBI2Registered bit,
    @blnCHAPSAdviceIndicator bit,
    @strCHAPSPaymentNarrative nvarchar(max),
    @strEOYCorreleationID nvarchar(max),
    @strEOYStatus nvarchar(max),
    @strEOYP35PartCorreleationID nvarchar(max),
    @strEOYP35PartStatus nvarchar(max),
    @strEOYP14PartCorreleationID nvarchar(max),
    @strEOYP14PartStatus nvarchar(max),
    @strEOYError nvarchar(max),
    @strEOYP35PartError nvarchar(max),
    @strEOYP14PartError nvarchar(max),
    @blnYTDIRRem bit,
    @strUserDefinedLabel1 nvarchar(max),
    @strUserDefinedLabel2 nvarchar(max),
    @strUserDefinedLabel3 nvarchar(max),
    @strUserDefinedLabel4 nvarchar(max),
    @strUserDefinedLabel5 nvarchar(max),
    @lngFKCompanyExtension int,
    @blnWindowedOHPZ1 bit,
    @strLogoLocation varchar(max),
    @imgLogo image,
    @strCoRegNo varchar(max),
    @strVATNo varchar(max),
    @strAccountNo varchar(max),
    @blnPrePrintedStationary bit,
    @blnNonDisclosure bit,
    @lngNextInvoiceNo int,
    @strPaymentTerms varchar(max),
    @strInvoiceSchedule varchar(max),
    @strInvoiceTemplate varchar(max),
    @lngInvoiceLines int,
    @strInvCellEmployeeNo varchar(max),
    @strInvCellEmployeeName varchar(max),
    @strInvCellPosition varchar(max),
    @strInvCellDescription varchar(max),
    @strInvCellRate varchar(max),
    @strInvCellHours varchar(max),
    @strInvCellValue varchar(max),
    @strInvCellReference varchar(max),
    @strInvCellCoRegNo varchar(max),
    @strInvCellVATNo varchar(max),
    @strInvCellInvoiceNo varchar(max),
    @strInvCellInvoiceDate varchar(max),
    @strInvCellPONumber varchar(max),
    @strInvCellAccountNo varchar(max),
    @strInvCellPaymentTerms varchar(max),
    @strInvCellLogo varchar(max),
    @strInvCellTotalNet varchar(max),
    @strInvCellTotalVAT varchar(max),
    @strInvCellInvoiceTotal varchar(max),
    @lngInvoiceDetailStartRow int,
    @strInvCellInvoiceHeading varchar(max),
    @strInvoiceFolder varchar(max),
    @strInvCellCustomerAddress varchar(max),
    @blnSuppressTreeView bit,
    @strSubmissionSerialNo varchar(max),
    @lngCompanyBacsNo int,
    @blnShowERNI bit,
    @blnAllowHolAccRelease bit,
    @strTemplateRef varchar(max),
    @lngMAMUTCompanyDatabaseID int,
    @lngBasicPayAdjustment int,
    @blnThreePartP45Stat bit,
    @lngBacsPaymentType int,
    @blnExcludeOnHold bit,
    @blnShowErsNIEarnOnCalcAudit bit,
    @blnPrintBoxesOnMasterMailer bit,
    @blnBankOfAmericaFormat bit,
    @strCMECReference nvarchar(max),
    @blnDEOFormat bit,
    @blnEncryptemail bit,
    @blnSuppressAddressOPHZ bit,
    @strAPACSBACSNumber varchar(max),
    @strAutoReportsFolder varchar(max),
    @blnEmailPayslipToEmp bit,
    @strPayFreqMigrated varchar(max),
    @blnSalaried bit,
    @lngTargetPK int,
    @blnRTIEnabled bit,
    @blnBACSTELIP bit,
    @lngFKRTILog int,
    @blnRTIOnboarded bit,
    @blnFinalSubmissionSubmitted bit,
    @blnIrregularPayment bit,
    @strNormalHoursWorked nchar(1),
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @lngFKLUPaymentMethod int,
    @dblPayRate float,
    @dblStdHours float,
    @lngFKLUPensionSchemeType int,
    @lngFKLUNICode int,
    @lngFKPensionFund int,
    @strFaxNumber nvarchar(max),
    @strWebsite nvarchar(max),
    @blnHMRCPaymentQuarterly bit,
    @strWorkTimes varchar(max),
    @strQuarterlyRptText ntext,
    @strQuartRptModified ntext,
    @strSignature ntext,
    @blnPayDirect bit,
    @dblTotalDue float,
    @dblEOYTotalSSPRecovery float,
    @strFooter nvarchar(max),
    @lngFKContactBureau int,
    @blnTotalLinesOnUmbrella bit,
    @dtmDutyStart datetime,
    @dtmDBPasingEnd datetime,
    @lngWeeklyPostponement int,
    @lngTwoWeeklyPostponement int,
    @lngFourWeeklyPostponement int,
    @lngMonthlyPostponement int,
    @lngEASNumberOfParts int,
    @strEASUniquePartID varchar(max),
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
    @strCOTAXUTR nvarchar(max),
    @strSAUTR nvarchar(max),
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
    @strEmailSmtpServer nvarchar(max),
    @lngEmailSmtpPortNo int,
    @strEmailLoginName nvarchar(max),
    @strEmailLoginPassword nvarchar(max),
    @strEmailSenderName nvarchar(max),
    @dblBFEmpAllowance float,
    @lngEASetAndEPSSubmittedPeriod int,
    @blnEmailSmtpSSL bit,
    @strEmailSenderAddress nvarchar(max),
    @dtmLastDateOfReportedInactivity datetime,
    @strEmailSubject ntext,
    @strEmailMessage ntext,
    @lngWPKCompany int,
    @lngenmPortalRowStatus int,
    @lngEABroughtForwardPeriod int,
    @blnAEActionPlanCreated bit,
    @blnAECostAnalysisProduced bit,
    @blnAEEmployerDataVerified bit,
    @blnAEDeclarationOfComplianceSubmitted bit,
    @blnTalmevikToSubmitAEComms bit,
    @blnTalmevikToProduceAELetters bit,
    @strCompanyEmailSubject ntext,
    @strCompanyEmailMessage ntext,
    @blnNestRetrieveCurrentSetupDetails bit,
    @lngenmMonthlyPayslipDateSetting int,
    @lngDayOfMonth int,
    @lngenmWeekInMonth int,
    @lngenmDayOfWeek int,
    @strAutoEnrolmentNotes ntext,
    @dtmNextThreeYearAnniversary datetime,
    @lngFKLUInvoiceFrequency int,
    @lngenmInvoiceMethod int,
    @lngInvoiceDueDays int,
    @lngenmAutoChaseLevel int,
    @blnVATApplicable bit,
    @blnEnableInvoicing bit,
    @strInvoicePrefix nvarchar(max),
    @strInvoiceSuffix nvarchar(max),
    @lngInvoiceNumberSeed int,
    @lngenmPayPeriodPRPType int,
    @strAutoEnrolmentLetter ntext,
    @strAutoEnrolmentInsert ntext,
    @strNonEnrolmentLetter ntext,
    @strPostponementLetter ntext,
    @dtmLastSyncedWithPensionProvider datetime,
    @dtmReEnrolmentDate datetime,
    @strCompaniesHouseNumber nvarchar(max),
    @strPensionsRegulatorLetterCode nvarchar(max),
    @blnCompanyAutoEnrolmentSettingsSelected bit,
    @blnQualifyingEarningsConfigured bit,
    @lngenmNetToGrossPensionOperation int,
    @strAccountingReference nvarchar(max),
    @lngenmBillingModel int,
    @lngWFKPortalRegistration bigint,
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
    @strBACSReference varchar(max),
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
    @strID varchar(max),
    @lngenmTriAnnualReEnrolmentType int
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
    [imgLogo] = @imgLogo,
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
WHERE [lngPKCompany] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCompany]
AS
SELECT * FROM [tblCompany]",
"CREATE PROCEDURE [dbo].[spxSelectCompaniesWithoutPassword]
AS
SELECT [tblCompany].[strCompanyName], [tblSection].[strSection], [tblSection].[lngPKSection], [tblCompany].[lngPKCompany]
FROM [tblCompany]
LEFT JOIN [tblSection] ON [tblSection].[lngPKSection] = [tblCompany].[lngFKSection]
WHERE ISNULL([tblCompany].[strEmailPassword], '') = ''",
"CREATE PROCEDURE [dbo].[spxSelectCompanyOneDirectorEASet]
AS
SELECT * FROM [tblCompany]
WHERE [lngEmploymentAllowance] <> 0
  AND 1 = (SELECT COUNT(*) FROM [tblEmployee] WHERE [tblEmployee].[lngFKCompany] = [tblCompany].[lngPKCompany])
  AND EXISTS (SELECT * FROM [tblEmployee] WHERE [tblEmployee].[lngFKCompany] = [tblCompany].[lngPKCompany] AND [tblEmployee].[blnDirector] = 1)",
"CREATE PROCEDURE [dbo].[spxSelectCompanyCompaniesByUserAndSection]
    @lngFKSection int,
    @lngFKUser int
AS
SELECT [tblCompany].* FROM [tblCompany]
INNER JOIN [tblUserCompany] ON [tblUserCompany].[lngFKCompany] = [tblCompany].[lngPKCompany]
WHERE [tblCompany].[lngFKSection] = @lngFKSection
  AND [tblUserCompany].[lngFKUser] = @lngFKUser",
"CREATE PROCEDURE [dbo].[spxSelectEmploymentAllowanceTotals]
    @lngStartPeriod int,
    @lngEndPeriod int,
    @lngFKUser int
AS
SELECT [tblEmployee].[lngFKCompany], [tblPay].[lngPayWM] AS [lngMonthlyPeriod], SUM([tblPay].[dblNIER]) AS [dblNIER]
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblEmployee].[lngFKCompany]
INNER JOIN [tblSelectionKey] ON [tblSelectionKey].[lngID] = [tblCompany].[lngPKCompany] AND [tblSelectionKey].[lngFKUser] = @lngFKUser AND [tblSelectionKey].[lngenmOperation] = 1
WHERE [tblCompany].[lngEmploymentAllowance] <> 0
  AND [tblPay].[lngPayStatus] = 3
  AND [tblPay].[lngPayWM] BETWEEN @lngStartPeriod AND @lngEndPeriod
GROUP BY [tblEmployee].[lngFKCompany], [tblPay].[lngPayWM]
ORDER BY [tblEmployee].[lngFKCompany], [tblPay].[lngPayWM]",
"CREATE PROCEDURE [dbo].[spxSelectSubContractorTotalsUsingtblSelectionKey]
    @lngStartPeriod int,
    @lngEndPeriod int,
    @lngFKUser int
AS
SELECT [tblEmployee].[lngFKCompany], SUM([tblPay].[dblTax]) AS [dblSumofdblTax], [tblPay].[lngPayWM] AS [lngMonthlyPeriod]
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
INNER JOIN [tblSelectionKey] ON [tblSelectionKey].[lngID] = [tblEmployee].[lngFKCompany] AND [tblSelectionKey].[lngFKUser] = @lngFKUser AND [tblSelectionKey].[lngenmOperation] = 1
WHERE [tblEmployee].[blnSubcontractor] = 1
  AND [tblPay].[lngPayStatus] = 3
  AND [tblPay].[lngPayWM] BETWEEN @lngStartPeriod AND @lngEndPeriod
GROUP BY [tblEmployee].[lngFKCompany], [tblPay].[lngPayWM]
ORDER BY [tblEmployee].[lngFKCompany], [tblPay].[lngPayWM]",
"CREATE PROCEDURE [dbo].[spxSelectIRPaymentsTotalsUsingtblSelectionKey]
    @lngFKCompany int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @lngenmPayFrequency int,
    @lngStartPayPeriod int,
    @lngEndPayPeriod int,
    @lngFKUser int,
    @strCompanyPKs varchar(max)
AS
SELECT [tblCompany].[lngPKCompany] AS [lngFKCompany], [tblCompany].[strCompanyName], [tblPay].[lngPayWM] AS [lngMonthlyPeriod],
    SUM([tblPay].[dblTax]) AS [dblSumofdblTax], SUM([tblPay].[dblSLoanDedn]) AS [dblSumofSLoanDedn],
    SUM([tblPay].[dblNIEE]) AS [dblNIEE], SUM([tblPay].[dblNIER]) AS [dblNIER], SUM([tblPay].[dblNIEeRebate]) AS [dblNIEeRebate],
    SUM([tblPay].[dblNIErRebate]) AS [dblNIErRebate], SUM([tblPay].[dblNIErRefund]) AS [dblNIErRefund], SUM([tblPay].[dblNIEeRefund]) AS [dblNIEeRefund],
    SUM([tblPay].[dblSMPReclaim]) AS [dblSMPReclaim], SUM([tblPay].[dblSAPReclaim]) AS [dblSAPReclaim],
    SUM([tblPay].[dblOSPPReclaim]) AS [dblOSPPReclaim], SUM([tblPay].[dblSharedPLReclaim]) AS [dblSharedPLReclaim],
    CAST(0 AS float) AS [dblSMPNIComp], CAST(0 AS float) AS [dblSAPNIComp], CAST(0 AS float) AS [dblOSPPNIComp], CAST(0 AS float) AS [dblSharedPLNIComp]
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblEmployee].[lngFKCompany]
INNER JOIN [tblLUPayFrequency] ON [tblLUPayFrequency].[lngPKLUPayFrequency] = [tblPay].[lngFKLUPayFrequency]
INNER JOIN [tblSelectionKey] ON [tblSelectionKey].[lngID] = [tblCompany].[lngPKCompany] AND [tblSelectionKey].[lngFKUser] = @lngFKUser AND [tblSelectionKey].[lngenmOperation] = 1
WHERE [tblPay].[lngPayStatus] = 3
  AND [tblLUPayFrequency].[lngenmPayFrequency] = @lngenmPayFrequency
  AND [tblPay].[lngPayWM] BETWEEN @lngStartPayPeriod AND @lngEndPayPeriod
  AND (@lngFKDivision = 0 OR [tblPay].[lngFKDivision] = @lngFKDivision)
  AND (@lngFKDepartment = 0 OR [tblPay].[lngFKDepartment] = @lngFKDepartment)
  AND (@lngFKLocation = 0 OR [tblPay].[lngFKLocation] = @lngFKLocation)
GROUP BY [tblCompany].[lngPKCompany], [tblCompany].[strCompanyName], [tblPay].[lngPayWM]
ORDER BY [tblCompany].[lngPKCompany], [tblPay].[lngPayWM]",
"CREATE PROCEDURE [dbo].[spxSelectAllCompanyReportHMRCRemittance]
    @lngFKCompany int,
    @lngFKDivision int,
    @lngFKDepartment int,
    @lngFKLocation int,
    @lngenmPayFrequency int,
    @lngStartPayPeriod int,
    @lngEndPayPeriod int,
    @lngFKUser int,
    @strCompanyPKs varchar(max)
AS
SELECT [tblCompany].[lngPKCompany], [tblCompany].[strClientNumber], [tblCompany].[strCompanyName], [tblCompany].[blnSERelief],
    [tblCompany].[blnYTDIRRem], [tblCompany].[blnShowEeCostIRRem], [tblCompany].[strAccountOfficeRef], [tblCompany].[lngEmploymentAllowance],
    [tblCompany].[lngenmApprenticeLevyClaimStatus], [tblPay].[lngFKLUPayFrequency], [tblLUPayFrequency].[strPayFrequency],
    [tblEmployee].[lngPKEmployee], [tblEmployee].[strCurTaxCode], [tblEmployee].[blnSubcontractor], [tblPay].[lngPayStatus], [tblPay].[dtmPayDate],
    [tblPay].[lngPayWM], [tblPay].[lngPayWM] AS [lngMonthlyPeriod], 'Month ' + CAST([tblPay].[lngPayWM] AS varchar(2)) AS [strMonthlyCaption],
    [tblPay].[dblTax], [tblPay].[dblSLoanDedn], [tblPay].[dblSSP], [tblPay].[dblSMP], [tblPay].[dblSMPReclaim], [tblPay].[dblSPP], [tblPay].[dblSAP],
    [tblPay].[dblSAPReclaim], [tblPay].[dblOSPP], [tblPay].[dblOSPPReclaim], [tblPay].[dblSharedPL], [tblPay].[dblSharedPLReclaim],
    [tblPay].[dblNIEE], [tblPay].[dblNIER], [tblPay].[dblNIEeRebate], [tblPay].[dblNIErRebate], [tblPay].[dblNIEeRefund], [tblPay].[dblNIErRefund],
    [tblPay].[dblNIEE] + [tblPay].[dblNIER] - [tblPay].[dblNIEeRebate] - [tblPay].[dblNIErRebate] - [tblPay].[dblNIEeRefund] - [tblPay].[dblNIErRefund] AS [dblNetNI],
    [tblPay].[dblUKlessForiegnTaxDeduction], [tblPay].[blnForiegnTaxDeduction], [tblPay].[dblNetPay], [tblPay].[dblPensionDeductions], [tblPay].[dblOtherDeductions],
    ISNULL([tblEOYTotal].[dblEmploymentAllowance], 0) AS [dblEmploymentAllowance], ISNULL([tblEOYTotal].[dblCISDeductions], 0) AS [dblCISDeductions],
    ISNULL([tblEOYTotal].[dblOverpaymentWithheld], 0) AS [dblOverpaymentWithheld], ISNULL([tblEOYTotal].[dblTaxFunding], 0) AS [dblTaxFunding],
    ISNULL([tblEOYTotal].[dblSAPSMPSPPSSPFunding], 0) AS [dblSAPSMPSPPSSPFunding], ISNULL([tblEOYTotal].[dblApprenticeLevyPaid], 0) AS [dblApprenticeLevyPaid],
    ISNULL([tblEOYTotal].[dblApprenticeLevyCredit], 0) AS [dblApprenticeLevyCredit]
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblEmployee].[lngFKCompany]
INNER JOIN [tblLUPayFrequency] ON [tblLUPayFrequency].[lngPKLUPayFrequency] = [tblPay].[lngFKLUPayFrequency]
INNER JOIN [tblSelectionKey] ON [tblSelectionKey].[lngID] = [tblCompany].[lngPKCompany] AND [tblSelectionKey].[lngFKUser] = @lngFKUser AND [tblSelectionKey].[lngenmOperation] = 1
LEFT JOIN [tblEOYTotal] ON [tblEOYTotal].[lngFKCompany] = [tblCompany].[lngPKCompany] AND [tblEOYTotal].[lngMonthNumber] = [tblPay].[lngPayWM]
WHERE [tblPay].[lngPayStatus] = 3
  AND [tblLUPayFrequency].[lngenmPayFrequency] = @lngenmPayFrequency
  AND [tblPay].[lngPayWM] BETWEEN @lngStartPayPeriod AND @lngEndPayPeriod
  AND (@lngFKDivision = 0 OR [tblPay].[lngFKDivision] = @lngFKDivision)
  AND (@lngFKDepartment = 0 OR [tblPay].[lngFKDepartment] = @lngFKDepartment)
  AND (@lngFKLocation = 0 OR [tblPay].[lngFKLocation] = @lngFKLocation)
ORDER BY [tblCompany].[strCompanyName], [tblPay].[lngPayWM], [tblEmployee].[lngPKEmployee]",
"CREATE PROCEDURE [dbo].[spSelect1CompanyAutomatedReport]
    @lngPK int
AS
SELECT * FROM [tblCompanyAutomatedReport] WHERE [lngPKCompanyAutomatedReport] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelect1CompanyAELetters]
    @lngPK int
AS
SELECT * FROM [tblCompanyAELetters] WHERE [lngPKCompanyAELetters] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCompanyAELetters]
AS
SELECT * FROM [tblCompanyAELetters]",
"CREATE PROCEDURE [dbo].[spDelete1CompanyAELetters]
    @lngPK int
AS
DELETE FROM [tblCompanyAELetters] WHERE [lngPKCompanyAELetters] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllCompanyAELetters]
AS
DELETE FROM [tblCompanyAELetters]",
"CREATE PROCEDURE [dbo].[spInsertCompanyAELetters]
    @lngFKPensionFund int,
    @lngFKCompany int,
    @lngFKGeneralAEQueries int,
    @lngFKSignatoryAELetters int,
    @lngFKEmpOptOut int,
    @lngFKEmpOptIn int,
    @blnApplyDCPhasing bit,
    @strHowToOptOut nvarchar(max),
    @strHowToOptInNewEmp nvarchar(max),
    @blnEmpRejoinOnceIn12months bit,
    @blnEmailLettersToEmployees bit,
    @lngFKCompanyAELettersPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblCompanyAELetters] ([lngFKPensionFund], [lngFKCompany], [lngFKGeneralAEQueries], [lngFKSignatoryAELetters], [lngFKEmpOptOut], [lngFKEmpOptIn], [blnApplyDCPhasing], [strHowToOptOut], [strHowToOptInNewEmp], [blnEmpRejoinOnceIn12months], [blnEmailLettersToEmployees], [lngFKCompanyAELettersPreviousYear])
VALUES (@lngFKPensionFund, @lngFKCompany, @lngFKGeneralAEQueries, @lngFKSignatoryAELetters, @lngFKEmpOptOut, @lngFKEmpOptIn, @blnApplyDCPhasing, @strHowToOptOut, @strHowToOptInNewEmp, @blnEmpRejoinOnceIn12months, @blnEmailLettersToEmployees, @lngFKCompanyAELettersPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateCompanyAELetters]
    @lngPK int,
    @lngFKPensionFund int,
    @lngFKCompany int,
    @lngFKGeneralAEQueries int,
    @lngFKSignatoryAELetters int,
    @lngFKEmpOptOut int,
    @lngFKEmpOptIn int,
    @blnApplyDCPhasing bit,
    @strHowToOptOut nvarchar(max),
    @strHowToOptInNewEmp nvarchar(max),
    @blnEmpRejoinOnceIn12months bit,
    @blnEmailLettersToEmployees bit,
    @lngFKCompanyAELettersPreviousYear int
AS
UPDATE [tblCompanyAELetters] SET
    [lngFKPensionFund] = @lngFKPensionFund,
    [lngFKCompany] = @lngFKCompany,
    [lngFKGeneralAEQueries] = @lngFKGeneralAEQueries,
    [lngFKSignatoryAELetters] = @lngFKSignatoryAELetters,
    [lngFKEmpOptOut] = @lngFKEmpOptOut,
    [lngFKEmpOptIn] = @lngFKEmpOptIn,
    [blnApplyDCPhasing] = @blnApplyDCPhasing,
    [strHowToOptOut] = @strHowToOptOut,
    [strHowToOptInNewEmp] = @strHowToOptInNewEmp,
    [blnEmpRejoinOnceIn12months] = @blnEmpRejoinOnceIn12months,
    [blnEmailLettersToEmployees] = @blnEmailLettersToEmployees,
    [lngFKCompanyAELettersPreviousYear] = @lngFKCompanyAELettersPreviousYear
WHERE [lngPKCompanyAELetters] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyAELettersByPensionFund]
    @lngFK int
AS
SELECT * FROM [tblCompanyAELetters] WHERE [lngFKPensionFund] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyAELettersByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyAELetters] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyAELettersByGeneralAEQueries]
    @lngFK int
AS
SELECT * FROM [tblCompanyAELetters] WHERE [lngFKGeneralAEQueries] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyAELettersBySignatoryAELetters]
    @lngFK int
AS
SELECT * FROM [tblCompanyAELetters] WHERE [lngFKSignatoryAELetters] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyAELettersByEmpOptOut]
    @lngFK int
AS
SELECT * FROM [tblCompanyAELetters] WHERE [lngFKEmpOptOut] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyAELettersByEmpOptIn]
    @lngFK int
AS
SELECT * FROM [tblCompanyAELetters] WHERE [lngFKEmpOptIn] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyAELettersByCompanyAELettersPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblCompanyAELetters] WHERE [lngFKCompanyAELettersPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyAELettersByPensionFund]
    @lngFK int
AS
DELETE FROM [tblCompanyAELetters] WHERE [lngFKPensionFund] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyAELettersByCompany]
    @lngFK int
AS
DELETE FROM [tblCompanyAELetters] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyAELettersByGeneralAEQueries]
    @lngFK int
AS
DELETE FROM [tblCompanyAELetters] WHERE [lngFKGeneralAEQueries] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyAELettersBySignatoryAELetters]
    @lngFK int
AS
DELETE FROM [tblCompanyAELetters] WHERE [lngFKSignatoryAELetters] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyAELettersByEmpOptOut]
    @lngFK int
AS
DELETE FROM [tblCompanyAELetters] WHERE [lngFKEmpOptOut] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyAELettersByEmpOptIn]
    @lngFK int
AS
DELETE FROM [tblCompanyAELetters] WHERE [lngFKEmpOptIn] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyAELettersByCompanyAELettersPreviousYear]
    @lngFK int
AS
DELETE FROM [tblCompanyAELetters] WHERE [lngFKCompanyAELettersPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyActivityByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyActivity] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertCompanyActivity]
    @lngFKCompany int,
    @lngFKActivity int,
    @lngFKCompanyActivityPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblCompanyActivity] ([lngFKCompany], [lngFKActivity], [lngFKCompanyActivityPreviousYear])
VALUES (@lngFKCompany, @lngFKActivity, @lngFKCompanyActivityPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyBeneficaryCredentialByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyBeneficaryCredential] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertCompanyBeneficaryCredential]
    @lngFKCompany int,
    @lngFKCompanyBeneficaryCredentialPreviousYear int,
    @lngFKCredential int,
    @lngFKBeneficiary int
AS
SET NOCOUNT ON
INSERT INTO [tblCompanyBeneficaryCredential] ([lngFKCompany], [lngFKCompanyBeneficaryCredentialPreviousYear], [lngFKCredential], [lngFKBeneficiary])
VALUES (@lngFKCompany, @lngFKCompanyBeneficaryCredentialPreviousYear, @lngFKCredential, @lngFKBeneficiary)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelect1CompanyEmailMessage]
    @lngPK int
AS
SELECT * FROM [tblCompanyEmailMessage] WHERE [lngPKCompanyEmailMessage] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCompanyEmailMessage]
AS
SELECT * FROM [tblCompanyEmailMessage]",
"CREATE PROCEDURE [dbo].[spDelete1CompanyEmailMessage]
    @lngPK int
AS
DELETE FROM [tblCompanyEmailMessage] WHERE [lngPKCompanyEmailMessage] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllCompanyEmailMessage]
AS
DELETE FROM [tblCompanyEmailMessage]",
"CREATE PROCEDURE [dbo].[spInsertCompanyEmailMessage]
    @lngFKCompany int,
    @lngFKEmailMessage int,
    @lngenmRecipient int,
    @lngenmFeatureAction int,
    @lngFKCompanyEmailMessagePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblCompanyEmailMessage] ([lngFKCompany], [lngFKEmailMessage], [lngenmRecipient], [lngenmFeatureAction], [lngFKCompanyEmailMessagePreviousYear])
VALUES (@lngFKCompany, @lngFKEmailMessage, @lngenmRecipient, @lngenmFeatureAction, @lngFKCompanyEmailMessagePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateCompanyEmailMessage]
    @lngPK int,
    @lngFKCompany int,
    @lngFKEmailMessage int,
    @lngenmRecipient int,
    @lngenmFeatureAction int,
    @lngFKCompanyEmailMessagePreviousYear int
AS
UPDATE [tblCompanyEmailMessage] SET
    [lngFKCompany] = @lngFKCompany,
    [lngFKEmailMessage] = @lngFKEmailMessage,
    [lngenmRecipient] = @lngenmRecipient,
    [lngenmFeatureAction] = @lngenmFeatureAction,
    [lngFKCompanyEmailMessagePreviousYear] = @lngFKCompanyEmailMessagePreviousYear
WHERE [lngPKCompanyEmailMessage] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyEmailMessageByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyEmailMessage] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyEmailMessageByEmailMessage]
    @lngFK int
AS
SELECT * FROM [tblCompanyEmailMessage] WHERE [lngFKEmailMessage] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyEmailMessageByCompanyEmailMessagePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblCompanyEmailMessage] WHERE [lngFKCompanyEmailMessagePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForCompanyEmailMessageByRecipient]
    @lngenm int
AS
SELECT * FROM [tblCompanyEmailMessage] WHERE [lngenmRecipient] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForCompanyEmailMessageByFeatureAction]
    @lngenm int
AS
SELECT * FROM [tblCompanyEmailMessage] WHERE [lngenmFeatureAction] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyEmailMessageByCompany]
    @lngFK int
AS
DELETE FROM [tblCompanyEmailMessage] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyEmailMessageByEmailMessage]
    @lngFK int
AS
DELETE FROM [tblCompanyEmailMessage] WHERE [lngFKEmailMessage] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyEmailMessageByCompanyEmailMessagePreviousYear]
    @lngFK int
AS
DELETE FROM [tblCompanyEmailMessage] WHERE [lngFKCompanyEmailMessagePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectCompanyEmailMessagesForDGV]
    @lngFKCompany int
AS
SELECT * FROM [tblCompanyEmailMessage]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectCompanyEmailMessageByRecipientAndFeature]
    @lngValue int,
    @lngValue2 int,
    @lngFKCompany int
AS
SELECT * FROM [tblCompanyEmailMessage]
WHERE [lngenmRecipient] = @lngValue
  AND [lngenmFeatureAction] = @lngValue2
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spSelect1CompanyExtension]
    @lngPK int
AS
SELECT * FROM [tblCompanyExtension] WHERE [lngPKCompanyExtension] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCompanyExtension]
AS
SELECT * FROM [tblCompanyExtension]",
"CREATE PROCEDURE [dbo].[spDelete1CompanyExtension]
    @lngPK int
AS
DELETE FROM [tblCompanyExtension] WHERE [lngPKCompanyExtension] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllCompanyExtension]
AS
DELETE FROM [tblCompanyExtension]",
"CREATE PROCEDURE [dbo].[spInsertCompanyExtension]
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
SET NOCOUNT ON
INSERT INTO [tblCompanyExtension] ([lngFKCompany], [lngAutoRepPayFreq], [lngAutoRepPayPeriod], [blnPayslip], [blnCalculationAudit], [blnEeDetailedAEOs], [blnEeDecBalances], [blnEeP11NIC], [blnEeP11Tax], [blnEeP11Combo], [blnEeAbsenceByDate], [blnEeAbsenceByType], [blnStatutoryYTD], [blnTaxYTD], [blnNIYTD], [blnStudentLoanYTD], [blnIRRemittance], [blnIRRemittanceYTD], [blnAddDedAnalysis], [blnAddDedAnalysisYTD], [blnPayrollSummary], [blnPayrollSummaryYTD], [blnCompDivDepLocTotals], [blnCompDivDepLocTotalsYTD], [blnPensionSummary], [blnPensionSummaryYTD], [blnPensionDetails], [blnPensionDetailsYTD], [blnPaymentSummary], [blnAbsenceByPayPeriod], [blnAbsenceByPayPeriodYTD], [blnCoinAnalysis], [blnCashReceiptList], [blnAverageHours], [blnHolidayCredits], [blnDetailedHolidayCredits], [blnBACSAuthorisation], [blnDepartmentalCosting], [blnDepartmentalCostingTotals], [blnEeCostReport], [blnPensionYTDSummary], [blnReconcilliationReport], [blnPayslipSummary], [blnEeAddressList], [dblContractorUTR], [lngNextCISDue], [lngCostings], [blnShowRetainedHolidayPay], [blnBACSListDates], [blnEmployeeList], [blnChequeList], [blnBACSList], [blnEmployeeDetailList], [blnAEOSummary], [blnAutopayList], [lngFKCompanyExtensionPreviousYear])
VALUES (@lngFKCompany, @lngAutoRepPayFreq, @lngAutoRepPayPeriod, @blnPayslip, @blnCalculationAudit, @blnEeDetailedAEOs, @blnEeDecBalances, @blnEeP11NIC, @blnEeP11Tax, @blnEeP11Combo, @blnEeAbsenceByDate, @blnEeAbsenceByType, @blnStatutoryYTD, @blnTaxYTD, @blnNIYTD, @blnStudentLoanYTD, @blnIRRemittance, @blnIRRemittanceYTD, @blnAddDedAnalysis, @blnAddDedAnalysisYTD, @blnPayrollSummary, @blnPayrollSummaryYTD, @blnCompDivDepLocTotals, @blnCompDivDepLocTotalsYTD, @blnPensionSummary, @blnPensionSummaryYTD, @blnPensionDetails, @blnPensionDetailsYTD, @blnPaymentSummary, @blnAbsenceByPayPeriod, @blnAbsenceByPayPeriodYTD, @blnCoinAnalysis, @blnCashReceiptList, @blnAverageHours, @blnHolidayCredits, @blnDetailedHolidayCredits, @blnBACSAuthorisation, @blnDepartmentalCosting, @blnDepartmentalCostingTotals, @blnEeCostReport, @blnPensionYTDSummary, @blnReconcilliationReport, @blnPayslipSummary, @blnEeAddressList, @dblContractorUTR, @lngNextCISDue, @lngCostings, @blnShowRetainedHolidayPay, @blnBACSListDates, @blnEmployeeList, @blnChequeList, @blnBACSList, @blnEmployeeDetailList, @blnAEOSummary, @blnAutopayList, @lngFKCompanyExtensionPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateCompanyExtension]
    @lngPK int,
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
WHERE [lngPKCompanyExtension] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyExtensionByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyExtension] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyExtensionByCompanyExtensionPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblCompanyExtension] WHERE [lngFKCompanyExtensionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyExtensionByCompany]
    @lngFK int
AS
DELETE FROM [tblCompanyExtension] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyExtensionByCompanyExtensionPreviousYear]
    @lngFK int
AS
DELETE FROM [tblCompanyExtension] WHERE [lngFKCompanyExtensionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyFourWeekByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyFourWeek] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectCompanyFourWeekByCompanyWeekNumber]
    @lngFKCompany int,
    @lngWeekNumber int
AS
SELECT * FROM [tblCompanyFourWeek]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngWeekNumber] = @lngWeekNumber",
"CREATE PROCEDURE [dbo].[spSelect1CompanyIndex]
    @lngPK int
AS
SELECT * FROM [tblCompanyIndex] WHERE [lngPKCompanyIndex] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCompanyIndex]
AS
SELECT * FROM [tblCompanyIndex]",
"CREATE PROCEDURE [dbo].[spDelete1CompanyIndex]
    @lngPK int
AS
DELETE FROM [tblCompanyIndex] WHERE [lngPKCompanyIndex] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllCompanyIndex]
AS
DELETE FROM [tblCompanyIndex]",
"CREATE PROCEDURE [dbo].[spInsertCompanyIndex]
    @lngFKCompany int,
    @lngCompanyIndex int,
    @lngFKCompanyIndexPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblCompanyIndex] ([lngFKCompany], [lngCompanyIndex], [lngFKCompanyIndexPreviousYear])
VALUES (@lngFKCompany, @lngCompanyIndex, @lngFKCompanyIndexPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateCompanyIndex]
    @lngPK int,
    @lngFKCompany int,
    @lngCompanyIndex int,
    @lngFKCompanyIndexPreviousYear int
AS
UPDATE [tblCompanyIndex] SET
    [lngFKCompany] = @lngFKCompany,
    [lngCompanyIndex] = @lngCompanyIndex,
    [lngFKCompanyIndexPreviousYear] = @lngFKCompanyIndexPreviousYear
WHERE [lngPKCompanyIndex] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyIndexByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyIndex] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyIndexByCompanyIndexPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblCompanyIndex] WHERE [lngFKCompanyIndexPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyIndexByCompany]
    @lngFK int
AS
DELETE FROM [tblCompanyIndex] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyIndexByCompanyIndexPreviousYear]
    @lngFK int
AS
DELETE FROM [tblCompanyIndex] WHERE [lngFKCompanyIndexPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1CompanyLink]
    @lngPK int
AS
SELECT * FROM [tblCompanyLink] WHERE [lngPKCompanyLink] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCompanyLink]
AS
SELECT * FROM [tblCompanyLink]",
"CREATE PROCEDURE [dbo].[spDelete1CompanyLink]
    @lngPK int
AS
DELETE FROM [tblCompanyLink] WHERE [lngPKCompanyLink] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllCompanyLink]
AS
DELETE FROM [tblCompanyLink]",
"CREATE PROCEDURE [dbo].[spInsertCompanyLink]
    @lngFKCompany int,
    @lngFKCompanyLinkedTo int,
    @lngFKCompanyLinkPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblCompanyLink] ([lngFKCompany], [lngFKCompanyLinkedTo], [lngFKCompanyLinkPreviousYear])
VALUES (@lngFKCompany, @lngFKCompanyLinkedTo, @lngFKCompanyLinkPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateCompanyLink]
    @lngPK int,
    @lngFKCompany int,
    @lngFKCompanyLinkedTo int,
    @lngFKCompanyLinkPreviousYear int
AS
UPDATE [tblCompanyLink] SET
    [lngFKCompany] = @lngFKCompany,
    [lngFKCompanyLinkedTo] = @lngFKCompanyLinkedTo,
    [lngFKCompanyLinkPreviousYear] = @lngFKCompanyLinkPreviousYear
WHERE [lngPKCompanyLink] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyLinkByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyLink] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyLinkByCompanyLinkedTo]
    @lngFK int
AS
SELECT * FROM [tblCompanyLink] WHERE [lngFKCompanyLinkedTo] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyLinkByCompanyLinkPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblCompanyLink] WHERE [lngFKCompanyLinkPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyLinkByCompany]
    @lngFK int
AS
DELETE FROM [tblCompanyLink] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyLinkByCompanyLinkedTo]
    @lngFK int
AS
DELETE FROM [tblCompanyLink] WHERE [lngFKCompanyLinkedTo] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyLinkByCompanyLinkPreviousYear]
    @lngFK int
AS
DELETE FROM [tblCompanyLink] WHERE [lngFKCompanyLinkPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectByFKCompanyMonthNumber]
    @lngFKCompany int,
    @lngCompanyMonth int
AS
SELECT * FROM [tblCompanyMonth]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngMonthNumber] = @lngCompanyMonth",
"CREATE PROCEDURE [dbo].[spxSelectCompanyMonthNextByFKCompanyAndDate]
    @lngFKCompany int,
    @dtmDate datetime
AS
SELECT TOP 1 * FROM [tblCompanyMonth]
WHERE [lngFKCompany] = @lngFKCompany AND [dtmMonthStartDate] > @dtmDate
ORDER BY [dtmMonthStartDate]",
"CREATE PROCEDURE [dbo].[spxSelectCompanyMonthLastByFKCompanyAndDate]
    @lngFKCompany int,
    @dtmDate datetime
AS
SELECT TOP 1 * FROM [tblCompanyMonth]
WHERE [lngFKCompany] = @lngFKCompany AND [dtmMonthStartDate] <= @dtmDate
ORDER BY [dtmMonthStartDate] DESC",
"CREATE PROCEDURE [dbo].[spSelect1CompanyMonth]
    @lngPK int
AS
SELECT * FROM [tblCompanyMonth] WHERE [lngPKCompanyMonth] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCompanyMonth]
AS
SELECT * FROM [tblCompanyMonth]",
"CREATE PROCEDURE [dbo].[spDelete1CompanyMonth]
    @lngPK int
AS
DELETE FROM [tblCompanyMonth] WHERE [lngPKCompanyMonth] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllCompanyMonth]
AS
DELETE FROM [tblCompanyMonth]",
"CREATE PROCEDURE [dbo].[spInsertCompanyMonth]
    @lngFKCompany int,
    @lngMonthNumber int,
    @dtmMonthStartDate datetime,
    @dtmMonthEndDate datetime,
    @dtmPayDate datetime,
    @blnSSPRecoveryDue bit,
    @lngFKCompanyMonthPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblCompanyMonth] ([lngFKCompany], [lngMonthNumber], [dtmMonthStartDate], [dtmMonthEndDate], [dtmPayDate], [blnSSPRecoveryDue], [lngFKCompanyMonthPreviousYear])
VALUES (@lngFKCompany, @lngMonthNumber, @dtmMonthStartDate, @dtmMonthEndDate, @dtmPayDate, @blnSSPRecoveryDue, @lngFKCompanyMonthPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateCompanyMonth]
    @lngPK int,
    @lngFKCompany int,
    @lngMonthNumber int,
    @dtmMonthStartDate datetime,
    @dtmMonthEndDate datetime,
    @dtmPayDate datetime,
    @blnSSPRecoveryDue bit,
    @lngFKCompanyMonthPreviousYear int
AS
UPDATE [tblCompanyMonth] SET
    [lngFKCompany] = @lngFKCompany,
    [lngMonthNumber] = @lngMonthNumber,
    [dtmMonthStartDate] = @dtmMonthStartDate,
    [dtmMonthEndDate] = @dtmMonthEndDate,
    [dtmPayDate] = @dtmPayDate,
    [blnSSPRecoveryDue] = @blnSSPRecoveryDue,
    [lngFKCompanyMonthPreviousYear] = @lngFKCompanyMonthPreviousYear
WHERE [lngPKCompanyMonth] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyMonthByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyMonth] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyMonthByCompanyMonthPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblCompanyMonth] WHERE [lngFKCompanyMonthPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyMonthByCompany]
    @lngFK int
AS
DELETE FROM [tblCompanyMonth] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyMonthByCompanyMonthPreviousYear]
    @lngFK int
AS
DELETE FROM [tblCompanyMonth] WHERE [lngFKCompanyMonthPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1CompanyPriceList]
    @lngPK int
AS
SELECT * FROM [tblCompanyPriceList] WHERE [lngPKCompanyPriceList] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCompanyPriceList]
AS
SELECT * FROM [tblCompanyPriceList]",
"CREATE PROCEDURE [dbo].[spDelete1CompanyPriceList]
    @lngPK int
AS
DELETE FROM [tblCompanyPriceList] WHERE [lngPKCompanyPriceList] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllCompanyPriceList]
AS
DELETE FROM [tblCompanyPriceList]",
"CREATE PROCEDURE [dbo].[spInsertCompanyPriceList]
    @lngFKCompany int,
    @lngenmPriceListFrequency int,
    @lngFKPriceList int,
    @lngFKCompanyPriceListPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblCompanyPriceList] ([lngFKCompany], [lngenmPriceListFrequency], [lngFKPriceList], [lngFKCompanyPriceListPreviousYear])
VALUES (@lngFKCompany, @lngenmPriceListFrequency, @lngFKPriceList, @lngFKCompanyPriceListPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateCompanyPriceList]
    @lngPK int,
    @lngFKCompany int,
    @lngenmPriceListFrequency int,
    @lngFKPriceList int,
    @lngFKCompanyPriceListPreviousYear int
AS
UPDATE [tblCompanyPriceList] SET
    [lngFKCompany] = @lngFKCompany,
    [lngenmPriceListFrequency] = @lngenmPriceListFrequency,
    [lngFKPriceList] = @lngFKPriceList,
    [lngFKCompanyPriceListPreviousYear] = @lngFKCompanyPriceListPreviousYear
WHERE [lngPKCompanyPriceList] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyPriceListByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyPriceList] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyPriceListByPriceList]
    @lngFK int
AS
SELECT * FROM [tblCompanyPriceList] WHERE [lngFKPriceList] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyPriceListByCompanyPriceListPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblCompanyPriceList] WHERE [lngFKCompanyPriceListPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForCompanyPriceListByPriceListFrequency]
    @lngenm int
AS
SELECT * FROM [tblCompanyPriceList] WHERE [lngenmPriceListFrequency] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyPriceListByCompany]
    @lngFK int
AS
DELETE FROM [tblCompanyPriceList] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyPriceListByPriceList]
    @lngFK int
AS
DELETE FROM [tblCompanyPriceList] WHERE [lngFKPriceList] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyPriceListByCompanyPriceListPreviousYear]
    @lngFK int
AS
DELETE FROM [tblCompanyPriceList] WHERE [lngFKCompanyPriceListPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectCompanyPriceListByCompanyAndFrequency]
    @lngFKCompany int,
    @lngenmPriceListFrequency int
AS
SELECT * FROM [tblCompanyPriceList]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngenmPriceListFrequency] = @lngenmPriceListFrequency",
"CREATE PROCEDURE [dbo].[spSelect1CompanyRegularCharge]
    @lngPK int
AS
SELECT * FROM [tblCompanyRegularCharge] WHERE [lngPKCompanyRegularCharge] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCompanyRegularCharge]
AS
SELECT * FROM [tblCompanyRegularCharge]",
"CREATE PROCEDURE [dbo].[spDelete1CompanyRegularCharge]
    @lngPK int
AS
DELETE FROM [tblCompanyRegularCharge] WHERE [lngPKCompanyRegularCharge] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllCompanyRegularCharge]
AS
DELETE FROM [tblCompanyRegularCharge]",
"CREATE PROCEDURE [dbo].[spInsertCompanyRegularCharge]
    @lngFKCompany int,
    @lngFKLURegularCharge int,
    @dblRate float,
    @dblAmount float,
    @lngenmAmountType int,
    @lngFKCompanyRegularChargePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblCompanyRegularCharge] ([lngFKCompany], [lngFKLURegularCharge], [dblRate], [dblAmount], [lngenmAmountType], [lngFKCompanyRegularChargePreviousYear])
VALUES (@lngFKCompany, @lngFKLURegularCharge, @dblRate, @dblAmount, @lngenmAmountType, @lngFKCompanyRegularChargePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateCompanyRegularCharge]
    @lngPK int,
    @lngFKCompany int,
    @lngFKLURegularCharge int,
    @dblRate float,
    @dblAmount float,
    @lngenmAmountType int,
    @lngFKCompanyRegularChargePreviousYear int
AS
UPDATE [tblCompanyRegularCharge] SET
    [lngFKCompany] = @lngFKCompany,
    [lngFKLURegularCharge] = @lngFKLURegularCharge,
    [dblRate] = @dblRate,
    [dblAmount] = @dblAmount,
    [lngenmAmountType] = @lngenmAmountType,
    [lngFKCompanyRegularChargePreviousYear] = @lngFKCompanyRegularChargePreviousYear
WHERE [lngPKCompanyRegularCharge] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyRegularChargeByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyRegularCharge] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyRegularChargeByLURegularCharge]
    @lngFK int
AS
SELECT * FROM [tblCompanyRegularCharge] WHERE [lngFKLURegularCharge] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyRegularChargeByCompanyRegularChargePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblCompanyRegularCharge] WHERE [lngFKCompanyRegularChargePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForCompanyRegularChargeByAmountType]
    @lngenm int
AS
SELECT * FROM [tblCompanyRegularCharge] WHERE [lngenmAmountType] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyRegularChargeByCompany]
    @lngFK int
AS
DELETE FROM [tblCompanyRegularCharge] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyRegularChargeByLURegularCharge]
    @lngFK int
AS
DELETE FROM [tblCompanyRegularCharge] WHERE [lngFKLURegularCharge] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyRegularChargeByCompanyRegularChargePreviousYear]
    @lngFK int
AS
DELETE FROM [tblCompanyRegularCharge] WHERE [lngFKCompanyRegularChargePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectCompanyRegularChargesByCompany]
    @lngPKCompany int
AS
SELECT [tblLURegularCharge].[strName], [tblCompanyRegularCharge].[dblAmount]
FROM [tblCompanyRegularCharge]
INNER JOIN [tblLURegularCharge] ON [tblLURegularCharge].[lngPKLURegularCharge] = [tblCompanyRegularCharge].[lngFKLURegularCharge]
WHERE [tblCompanyRegularCharge].[lngFKCompany] = @lngPKCompany",
"CREATE PROCEDURE [dbo].[spxSelectCompanyRegularChargesByCompanyAndName]
    @lngPKCompany int,
    @strChargeName nvarchar(max)
AS
SELECT [tblLURegularCharge].[strName], [tblCompanyRegularCharge].[dblAmount]
FROM [tblCompanyRegularCharge]
INNER JOIN [tblLURegularCharge] ON [tblLURegularCharge].[lngPKLURegularCharge] = [tblCompanyRegularCharge].[lngFKLURegularCharge]
WHERE [tblCompanyRegularCharge].[lngFKCompany] = @lngPKCompany
  AND [tblLURegularCharge].[strName] = @strChargeName",
"CREATE PROCEDURE [dbo].[spSelect1CompanyTwoWeek]
    @lngPK int
AS
SELECT * FROM [tblCompanyTwoWeek] WHERE [lngPKCompanyTwoWeek] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCompanyTwoWeek]
AS
SELECT * FROM [tblCompanyTwoWeek]",
"CREATE PROCEDURE [dbo].[spDelete1CompanyTwoWeek]
    @lngPK int
AS
DELETE FROM [tblCompanyTwoWeek] WHERE [lngPKCompanyTwoWeek] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllCompanyTwoWeek]
AS
DELETE FROM [tblCompanyTwoWeek]",
"CREATE PROCEDURE [dbo].[spInsertCompanyTwoWeek]
    @lngFKCompany int,
    @lngWeekNumber int,
    @dtmWeekStartDate datetime,
    @dtmWeekEndDate datetime,
    @dtmPayDate datetime,
    @lngFKCompanyTwoWeekPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblCompanyTwoWeek] ([lngFKCompany], [lngWeekNumber], [dtmWeekStartDate], [dtmWeekEndDate], [dtmPayDate], [lngFKCompanyTwoWeekPreviousYear])
VALUES (@lngFKCompany, @lngWeekNumber, @dtmWeekStartDate, @dtmWeekEndDate, @dtmPayDate, @lngFKCompanyTwoWeekPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateCompanyTwoWeek]
    @lngPK int,
    @lngFKCompany int,
    @lngWeekNumber int,
    @dtmWeekStartDate datetime,
    @dtmWeekEndDate datetime,
    @dtmPayDate datetime,
    @lngFKCompanyTwoWeekPreviousYear int
AS
UPDATE [tblCompanyTwoWeek] SET
    [lngFKCompany] = @lngFKCompany,
    [lngWeekNumber] = @lngWeekNumber,
    [dtmWeekStartDate] = @dtmWeekStartDate,
    [dtmWeekEndDate] = @dtmWeekEndDate,
    [dtmPayDate] = @dtmPayDate,
    [lngFKCompanyTwoWeekPreviousYear] = @lngFKCompanyTwoWeekPreviousYear
WHERE [lngPKCompanyTwoWeek] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyTwoWeekByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyTwoWeek] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyTwoWeekByCompanyTwoWeekPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblCompanyTwoWeek] WHERE [lngFKCompanyTwoWeekPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyTwoWeekByCompany]
    @lngFK int
AS
DELETE FROM [tblCompanyTwoWeek] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyTwoWeekByCompanyTwoWeekPreviousYear]
    @lngFK int
AS
DELETE FROM [tblCompanyTwoWeek] WHERE [lngFKCompanyTwoWeekPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectCompanyTwoWeekByCompanyWeekNumber]
    @lngFKCompany int,
    @lngWeekNumber int
AS
SELECT * FROM [tblCompanyTwoWeek]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngWeekNumber] = @lngWeekNumber",
"CREATE PROCEDURE [dbo].[spxSelectCompanyTwoWeekNextByFKCompanyAndDate]
    @lngFKCompany int,
    @dtmDate datetime
AS
SELECT TOP 1 * FROM [tblCompanyTwoWeek]
WHERE [lngFKCompany] = @lngFKCompany AND [dtmWeekStartDate] > @dtmDate
ORDER BY [dtmWeekStartDate]",
"CREATE PROCEDURE [dbo].[spxSelectCompanyTwoWeekLastByFKCompanyAndDate]
    @lngFKCompany int,
    @dtmDate datetime
AS
SELECT TOP 1 * FROM [tblCompanyTwoWeek]
WHERE [lngFKCompany] = @lngFKCompany AND [dtmWeekStartDate] <= @dtmDate
ORDER BY [dtmWeekStartDate] DESC",
"CREATE PROCEDURE [dbo].[spxSelectCompanyWeekNextByFKCompanyAndDate]
    @lngFKCompany int,
    @dtmDate datetime
AS
SELECT TOP 1 * FROM [tblCompanyWeek]
WHERE [lngFKCompany] = @lngFKCompany AND [dtmWeekStartDate] > @dtmDate
ORDER BY [dtmWeekStartDate]",
"CREATE PROCEDURE [dbo].[spInsertCompanyWeek]
    @lngFKCompany int,
    @lngWeekNumber int,
    @dtmWeekStartDate datetime,
    @dtmWeekEndDate datetime,
    @dtmPayDate datetime,
    @lngFKCompanyWeekPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblCompanyWeek] ([lngFKCompany], [lngWeekNumber], [dtmWeekStartDate], [dtmWeekEndDate], [dtmPayDate], [lngFKCompanyWeekPreviousYear])
VALUES (@lngFKCompany, @lngWeekNumber, @dtmWeekStartDate, @dtmWeekEndDate, @dtmPayDate, @lngFKCompanyWeekPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyWeekByCompany]
    @lngFK int
AS
SELECT * FROM [tblCompanyWeek] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCompanyWeekByCompanyWeekPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblCompanyWeek] WHERE [lngFKCompanyWeekPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyWeekByCompany]
    @lngFK int
AS
DELETE FROM [tblCompanyWeek] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCompanyWeekByCompanyWeekPreviousYear]
    @lngFK int
AS
DELETE FROM [tblCompanyWeek] WHERE [lngFKCompanyWeekPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1CompanyWeek]
    @lngPK int
AS
SELECT * FROM [tblCompanyWeek] WHERE [lngPKCompanyWeek] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCompanyWeek]
AS
SELECT * FROM [tblCompanyWeek]",
"CREATE PROCEDURE [dbo].[spUpdateCompanyWeek]
    @lngPK int,
    @lngFKCompany int,
    @lngWeekNumber int,
    @dtmWeekStartDate datetime,
    @dtmWeekEndDate datetime,
    @dtmPayDate datetime,
    @lngFKCompanyWeekPreviousYear int
AS
UPDATE [tblCompanyWeek] SET
    [lngFKCompany] = @lngFKCompany,
    [lngWeekNumber] = @lngWeekNumber,
    [dtmWeekStartDate] = @dtmWeekStartDate,
    [dtmWeekEndDate] = @dtmWeekEndDate,
    [dtmPayDate] = @dtmPayDate,
    [lngFKCompanyWeekPreviousYear] = @lngFKCompanyWeekPreviousYear
WHERE [lngPKCompanyWeek] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectCompanyWeekByCompanyWeekNumber]
    @lngFKCompany int,
    @lngWeekNumber int
AS
SELECT * FROM [tblCompanyWeek]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngWeekNumber] = @lngWeekNumber",
"CREATE PROCEDURE [dbo].[spxSelectCompanyWeekLastByFKCompanyAndDate]
    @lngFKCompany int,
    @dtmDate datetime
AS
SELECT TOP 1 * FROM [tblCompanyWeek]
WHERE [lngFKCompany] = @lngFKCompany AND [dtmWeekStartDate] <= @dtmDate
ORDER BY [dtmWeekStartDate] DESC",
"CREATE PROCEDURE [dbo].[spDelete1CompanyWeek]
    @lngPK int
AS
DELETE FROM [tblCompanyWeek] WHERE [lngPKCompanyWeek] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllCompanyWeek]
AS
DELETE FROM [tblCompanyWeek]",
"CREATE PROCEDURE [dbo].[spSelect1Configuration]
    @lngPK int
AS
SELECT * FROM [tblConfiguration] WHERE [lngPKConfiguration] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllConfiguration]
AS
SELECT * FROM [tblConfiguration]",
"CREATE PROCEDURE [dbo].[spDelete1Configuration]
    @lngPK int
AS
DELETE FROM [tblConfiguration] WHERE [lngPKConfiguration] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllConfiguration]
AS
DELETE FROM [tblConfiguration]",
"CREATE PROCEDURE [dbo].[spInsertConfiguration]
    @lngFKVariant int,
    @dtmDateLastArchived datetime,
    @lngMigrationMode int,
    @strVersion nvarchar(max),
    @lngReportTimeDelay int,
    @dtmDemoEndDate datetime,
    @blnDeveloper bit,
    @blnSuppressOrderMessage bit,
    @blnSuppressEOYMessage bit,
    @blnTelveRa bit,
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
    @strLatestDownloadedVersion nvarchar(max),
    @strPdfPayslipFilePath nchar(1),
    @blnWinDefPrinter bit,
    @strMAMUTServerName nvarchar(max),
    @strMAMUTInstanceName nvarchar(max),
    @lngMAMUTSystemDatabaseID int,
    @strMAMUTIniLocation nvarchar(max),
    @strUserName nvarchar(max),
    @strPassword nvarchar(max),
    @strDomain nvarchar(max),
    @strIPAddress nvarchar(max),
    @blnThreePartP45Stat bit,
    @blnSQLBackupUsed bit,
    @blnShowCompanyRef bit,
    @blnNoParallelRun bit,
    @blnCompRefInCompCbo bit,
    @blnLeaveClosed bit,
    @strCMECExportPath nvarchar(max),
    @blnDisableLoginCount bit,
    @blnFBINoDelay bit,
    @strPayslipEmailSubject varchar(max),
    @blnPasswordEmployeePayslips bit,
    @blnRTIEnabled bit,
    @blnRTICompression bit,
    @strEP60FolderPath nvarchar(max),
    @blnAutoAllocateFunding bit,
    @blnAutoAdjustForStatutoryFunding bit,
    @dtmRTIQuerySubmissionsDate datetime,
    @blnDoNotAdjustEffectiveDates bit,
    @strSageJournalPath nvarchar(max),
    @blnPayrollLiteDemo bit,
    @blnHourlyNetCalculations bit,
    @strServer nvarchar(max),
    @lngPortNumber int,
    @blnSubmissionInProgress bit,
    @lngFKUserOfSubmitter int,
    @strEPayslipFolderPath nvarchar(max),
    @strEP45FolderPath nvarchar(max),
    @strP32FolderPath nvarchar(max),
    @strEP60EmailSubject varchar(max),
    @strEP45EmailSubject varchar(max),
    @strP32EmailSubject varchar(max),
    @lngCustomerTypeEnum int,
    @blnPasswordP32Reports bit,
    @strMigrationPath nvarchar(max),
    @blnTaxBillInProgress bit,
    @lngEnumFeatureSet int,
    @blnIncludeEOYDeclarations bit,
    @blnUseBureauEmailMessage bit,
    @lngSSRSStartWM int,
    @lngSSRSEndWM int,
    @lngenmUIStyle int,
    @strEPayslipPDFFilenameFormat varchar(max),
    @strEP45PDFFilenameFormat varchar(max),
    @strEP32PDFFilenameFormat varchar(max),
    @strEP60PDFFilenameFormat varchar(max),
    @strOtherReportsPDFFilenameFormat varchar(max),
    @lngenmInvoiceMigrationStatus int,
    @dtmInvoiceMigrationDate datetime,
    @lngenmPortalActivationStatus int,
    @lngFKConfigurationPreviousYear int,
    @lngenmPasswordPolicy int,
    @lngMinimumPasswordLength int,
    @lngenmPasswordChangeFrequency int,
    @lngenmAutomatedReportsExportFolderStructure int,
    @strAutomatedReportsPDFFilePath varchar(max),
    @lngenmLockControls int
AS
SET NOCOUNT ON
INSERT INTO [tblConfiguration] ([lngFKVariant], [dtmDateLastArchived], [lngMigrationMode], [strVersion], [lngReportTimeDelay], [dtmDemoEndDate], [blnDeveloper], [blnSuppressOrderMessage], [blnSuppressEOYMessage], [blnTelveRa], [blnClientCodeSet], [lngSelectNumberofCompanies], [lngCompanyIndex], [blnUseSystemDate], [blnReportInitialise], [blnSearchAllCompaniesForEmployee], [blnEmploymentAgencyBilling], [blnUmbrellaCompany], [dblP6HighWaterMark], [dblP9HighWaterMark], [dblSl1HighWaterMark], [dblSl2HighWaterMark], [dblRemHighWaterMark], [dblNotHighWaterMark], [dtmVersionReminder], [strLatestDownloadedVersion], [strPdfPayslipFilePath], [blnWinDefPrinter], [strMAMUTServerName], [strMAMUTInstanceName], [lngMAMUTSystemDatabaseID], [strMAMUTIniLocation], [strUserName], [strPassword], [strDomain], [strIPAddress], [blnThreePartP45Stat], [blnSQLBackupUsed], [blnShowCompanyRef], [blnNoParallelRun], [blnCompRefInCompCbo], [blnLeaveClosed], [strCMECExportPath], [blnDisableLoginCount], [blnFBINoDelay], [strPayslipEmailSubject], [blnPasswordEmployeePayslips], [blnRTIEnabled], [blnRTICompression], [strEP60FolderPath], [blnAutoAllocateFunding], [blnAutoAdjustForStatutoryFunding], [dtmRTIQuerySubmissionsDate], [blnDoNotAdjustEffectiveDates], [strSageJournalPath], [blnPayrollLiteDemo], [blnHourlyNetCalculations], [strServer], [lngPortNumber], [blnSubmissionInProgress], [lngFKUserOfSubmitter], [strEPayslipFolderPath], [strEP45FolderPath], [strP32FolderPath], [strEP60EmailSubject], [strEP45EmailSubject], [strP32EmailSubject], [lngCustomerTypeEnum], [blnPasswordP32Reports], [strMigrationPath], [blnTaxBillInProgress], [lngEnumFeatureSet], [blnIncludeEOYDeclarations], [blnUseBureauEmailMessage], [lngSSRSStartWM], [lngSSRSEndWM], [lngenmUIStyle], [strEPayslipPDFFilenameFormat], [strEP45PDFFilenameFormat], [strEP32PDFFilenameFormat], [strEP60PDFFilenameFormat], [strOtherReportsPDFFilenameFormat], [lngenmInvoiceMigrationStatus], [dtmInvoiceMigrationDate], [lngenmPortalActivationStatus], [lngFKConfigurationPreviousYear], [lngenmPasswordPolicy], [lngMinimumPasswordLength], [lngenmPasswordChangeFrequency], [lngenmAutomatedReportsExportFolderStructure], [strAutomatedReportsPDFFilePath], [lngenmLockControls])
VALUES (@lngFKVariant, @dtmDateLastArchived, @lngMigrationMode, @strVersion, @lngReportTimeDelay, @dtmDemoEndDate, @blnDeveloper, @blnSuppressOrderMessage, @blnSuppressEOYMessage, @blnTelveRa, @blnClientCodeSet, @lngSelectNumberofCompanies, @lngCompanyIndex, @blnUseSystemDate, @blnReportInitialise, @blnSearchAllCompaniesForEmployee, @blnEmploymentAgencyBilling, @blnUmbrellaCompany, @dblP6HighWaterMark, @dblP9HighWaterMark, @dblSl1HighWaterMark, @dblSl2HighWaterMark, @dblRemHighWaterMark, @dblNotHighWaterMark, @dtmVersionReminder, @strLatestDownloadedVersion, @strPdfPayslipFilePath, @blnWinDefPrinter, @strMAMUTServerName, @strMAMUTInstanceName, @lngMAMUTSystemDatabaseID, @strMAMUTIniLocation, @strUserName, @strPassword, @strDomain, @strIPAddress, @blnThreePartP45Stat, @blnSQLBackupUsed, @blnShowCompanyRef, @blnNoParallelRun, @blnCompRefInCompCbo, @blnLeaveClosed, @strCMECExportPath, @blnDisableLoginCount, @blnFBINoDelay, @strPayslipEmailSubject, @blnPasswordEmployeePayslips, @blnRTIEnabled, @blnRTICompression, @strEP60FolderPath, @blnAutoAllocateFunding, @blnAutoAdjustForStatutoryFunding, @dtmRTIQuerySubmissionsDate, @blnDoNotAdjustEffectiveDates, @strSageJournalPath, @blnPayrollLiteDemo, @blnHourlyNetCalculations, @strServer, @lngPortNumber, @blnSubmissionInProgress, @lngFKUserOfSubmitter, @strEPayslipFolderPath, @strEP45FolderPath, @strP32FolderPath, @strEP60EmailSubject, @strEP45EmailSubject, @strP32EmailSubject, @lngCustomerTypeEnum, @blnPasswordP32Reports, @strMigrationPath, @blnTaxBillInProgress, @lngEnumFeatureSet, @blnIncludeEOYDeclarations, @blnUseBureauEmailMessage, @lngSSRSStartWM, @lngSSRSEndWM, @lngenmUIStyle, @strEPayslipPDFFilenameFormat, @strEP45PDFFilenameFormat, @strEP32PDFFilenameFormat, @strEP60PDFFilenameFormat, @strOtherReportsPDFFilenameFormat, @lngenmInvoiceMigrationStatus, @dtmInvoiceMigrationDate, @lngenmPortalActivationStatus, @lngFKConfigurationPreviousYear, @lngenmPasswordPolicy, @lngMinimumPasswordLength, @lngenmPasswordChangeFrequency, @lngenmAutomatedReportsExportFolderStructure, @strAutomatedReportsPDFFilePath, @lngenmLockControls)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateConfiguration]
    @lngPK int,
    @lngFKVariant int,
    @dtmDateLastArchived datetime,
    @lngMigrationMode int,
    @strVersion nvarchar(max),
    @lngReportTimeDelay int,
    @dtmDemoEndDate datetime,
    @blnDeveloper bit,
    @blnSuppressOrderMessage bit,
    @blnSuppressEOYMessage bit,
    @blnTelveRa bit,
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
    @strLatestDownloadedVersion nvarchar(max),
    @strPdfPayslipFilePath nchar(1),
    @blnWinDefPrinter bit,
    @strMAMUTServerName nvarchar(max),
    @strMAMUTInstanceName nvarchar(max),
    @lngMAMUTSystemDatabaseID int,
    @strMAMUTIniLocation nvarchar(max),
    @strUserName nvarchar(max),
    @strPassword nvarchar(max),
    @strDomain nvarchar(max),
    @strIPAddress nvarchar(max),
    @blnThreePartP45Stat bit,
    @blnSQLBackupUsed bit,
    @blnShowCompanyRef bit,
    @blnNoParallelRun bit,
    @blnCompRefInCompCbo bit,
    @blnLeaveClosed bit,
    @strCMECExportPath nvarchar(max),
    @blnDisableLoginCount bit,
    @blnFBINoDelay bit,
    @strPayslipEmailSubject varchar(max),
    @blnPasswordEmployeePayslips bit,
    @blnRTIEnabled bit,
    @blnRTICompression bit,
    @strEP60FolderPath nvarchar(max),
    @blnAutoAllocateFunding bit,
    @blnAutoAdjustForStatutoryFunding bit,
    @dtmRTIQuerySubmissionsDate datetime,
    @blnDoNotAdjustEffectiveDates bit,
    @strSageJournalPath nvarchar(max),
    @blnPayrollLiteDemo bit,
    @blnHourlyNetCalculations bit,
    @strServer nvarchar(max),
    @lngPortNumber int,
    @blnSubmissionInProgress bit,
    @lngFKUserOfSubmitter int,
    @strEPayslipFolderPath nvarchar(max),
    @strEP45FolderPath nvarchar(max),
    @strP32FolderPath nvarchar(max),
    @strEP60EmailSubject varchar(max),
    @strEP45EmailSubject varchar(max),
    @strP32EmailSubject varchar(max),
    @lngCustomerTypeEnum int,
    @blnPasswordP32Reports bit,
    @strMigrationPath nvarchar(max),
    @blnTaxBillInProgress bit,
    @lngEnumFeatureSet int,
    @blnIncludeEOYDeclarations bit,
    @blnUseBureauEmailMessage bit,
    @lngSSRSStartWM int,
    @lngSSRSEndWM int,
    @lngenmUIStyle int,
    @strEPayslipPDFFilenameFormat varchar(max),
    @strEP45PDFFilenameFormat varchar(max),
    @strEP32PDFFilenameFormat varchar(max),
    @strEP60PDFFilenameFormat varchar(max),
    @strOtherReportsPDFFilenameFormat varchar(max),
    @lngenmInvoiceMigrationStatus int,
    @dtmInvoiceMigrationDate datetime,
    @lngenmPortalActivationStatus int,
    @lngFKConfigurationPreviousYear int,
    @lngenmPasswordPolicy int,
    @lngMinimumPasswordLength int,
    @lngenmPasswordChangeFrequency int,
    @lngenmAutomatedReportsExportFolderStructure int,
    @strAutomatedReportsPDFFilePath varchar(max),
    @lngenmLockControls int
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
    [blnTelveRa] = @blnTelveRa,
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
WHERE [lngPKConfiguration] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForConfigurationByVariant]
    @lngFK int
AS
SELECT * FROM [tblConfiguration] WHERE [lngFKVariant] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForConfigurationByUserOfSubmitter]
    @lngFK int
AS
SELECT * FROM [tblConfiguration] WHERE [lngFKUserOfSubmitter] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForConfigurationByConfigurationPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblConfiguration] WHERE [lngFKConfigurationPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForConfigurationByUIStyle]
    @lngenm int
AS
SELECT * FROM [tblConfiguration] WHERE [lngenmUIStyle] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForConfigurationByInvoiceMigrationStatus]
    @lngenm int
AS
SELECT * FROM [tblConfiguration] WHERE [lngenmInvoiceMigrationStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForConfigurationByPasswordPolicy]
    @lngenm int
AS
SELECT * FROM [tblConfiguration] WHERE [lngenmPasswordPolicy] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForConfigurationByPasswordChangeFrequency]
    @lngenm int
AS
SELECT * FROM [tblConfiguration] WHERE [lngenmPasswordChangeFrequency] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForConfigurationByAutomatedReportsExportFolderStructure]
    @lngenm int
AS
SELECT * FROM [tblConfiguration] WHERE [lngenmAutomatedReportsExportFolderStructure] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForConfigurationByLockControls]
    @lngenm int
AS
SELECT * FROM [tblConfiguration] WHERE [lngenmLockControls] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForConfigurationByVariant]
    @lngFK int
AS
DELETE FROM [tblConfiguration] WHERE [lngFKVariant] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForConfigurationByUserOfSubmitter]
    @lngFK int
AS
DELETE FROM [tblConfiguration] WHERE [lngFKUserOfSubmitter] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForConfigurationByConfigurationPreviousYear]
    @lngFK int
AS
DELETE FROM [tblConfiguration] WHERE [lngFKConfigurationPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectContactBureaus]
AS
SELECT * FROM [tblContact] WHERE [blnBureau] = 1",
"CREATE PROCEDURE [dbo].[spxSelectContactBureausByCompanyNameandEmployeeName]
    @strCompanyName varchar(max),
    @strSurname varchar(max),
    @strForename varchar(max)
AS
SELECT * FROM [tblContact]
WHERE [strCompanyName] = @strCompanyName
  AND [strSurname] = @strSurname
  AND [strForename] = @strForename",
"CREATE PROCEDURE [dbo].[spSelect1Contact]
    @lngPK int
AS
SELECT * FROM [tblContact] WHERE [lngPKContact] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllContact]
AS
SELECT * FROM [tblContact]",
"CREATE PROCEDURE [dbo].[spDelete1Contact]
    @lngPK int
AS
DELETE FROM [tblContact] WHERE [lngPKContact] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllContact]
AS
DELETE FROM [tblContact]",
"CREATE PROCEDURE [dbo].[spInsertContact]
    @lngFKLUTitle int,
    @strSurname varchar(max),
    @strForename varchar(max),
    @strEmail varchar(max),
    @strEmailType varchar(max),
    @blnEmailPreferred bit,
    @strTelephoneNumber varchar(max),
    @blnTelephoneMobile bit,
    @strTelephoneType varchar(max),
    @blnTelephonePreferred bit,
    @strTelephoneExtension varchar(max),
    @strFaxNumber varchar(max),
    @blnFaxMobile bit,
    @strFaxType varchar(max),
    @blnFaxPreferred bit,
    @strFaxExtension varchar(max),
    @blnBureau bit,
    @strCompanyName varchar(max),
    @strBacsNo varchar(max),
    @strAddress1 varchar(max),
    @strAddress2 varchar(max),
    @strAddress3 varchar(max),
    @strAddress4 varchar(max),
    @strPostcode varchar(max),
    @strCountry varchar(max),
    @strLogoLocation varchar(max),
    @strWebsite varchar(max),
    @strWorkTimes varchar(max),
    @strSignature varchar(max),
    @strFooter varchar(max),
    @strEmailSubject varchar(max),
    @strEmailMessage varchar(max),
    @strCompanyEmailSubject varchar(max),
    @strCompanyEmailMessage varchar(max),
    @strInvoicePrefix varchar(max),
    @strInvoiceSuffix varchar(max),
    @lngInvoiceNumberSeed int,
    @strCompaniesHouseNumber varchar(max),
    @strVATNo varchar(max),
    @strInvoicePaymentMessage varchar(max),
    @strInvoiceFooter varchar(max),
    @lngFKPriceList int,
    @strInvoiceLogoLocation varchar(max),
    @lngFKContactPreviousYear int,
    @imgLogo image,
    @imgInvoiceLogo image
AS
SET NOCOUNT ON
INSERT INTO [tblContact] ([lngFKLUTitle], [strSurname], [strForename], [strEmail], [strEmailType], [blnEmailPreferred], [strTelephoneNumber], [blnTelephoneMobile], [strTelephoneType], [blnTelephonePreferred], [strTelephoneExtension], [strFaxNumber], [blnFaxMobile], [strFaxType], [blnFaxPreferred], [strFaxExtension], [blnBureau], [strCompanyName], [strBacsNo], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostcode], [strCountry], [strLogoLocation], [strWebsite], [strWorkTimes], [strSignature], [strFooter], [strEmailSubject], [strEmailMessage], [strCompanyEmailSubject], [strCompanyEmailMessage], [strInvoicePrefix], [strInvoiceSuffix], [lngInvoiceNumberSeed], [strCompaniesHouseNumber], [strVATNo], [strInvoicePaymentMessage], [strInvoiceFooter], [lngFKPriceList], [strInvoiceLogoLocation], [lngFKContactPreviousYear], [imgLogo], [imgInvoiceLogo])
VALUES (@lngFKLUTitle, @strSurname, @strForename, @strEmail, @strEmailType, @blnEmailPreferred, @strTelephoneNumber, @blnTelephoneMobile, @strTelephoneType, @blnTelephonePreferred, @strTelephoneExtension, @strFaxNumber, @blnFaxMobile, @strFaxType, @blnFaxPreferred, @strFaxExtension, @blnBureau, @strCompanyName, @strBacsNo, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostcode, @strCountry, @strLogoLocation, @strWebsite, @strWorkTimes, @strSignature, @strFooter, @strEmailSubject, @strEmailMessage, @strCompanyEmailSubject, @strCompanyEmailMessage, @strInvoicePrefix, @strInvoiceSuffix, @lngInvoiceNumberSeed, @strCompaniesHouseNumber, @strVATNo, @strInvoicePaymentMessage, @strInvoiceFooter, @lngFKPriceList, @strInvoiceLogoLocation, @lngFKContactPreviousYear, @imgLogo, @imgInvoiceLogo)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateContact]
    @lngPK int,
    @lngFKLUTitle int,
    @strSurname varchar(max),
    @strForename varchar(max),
    @strEmail varchar(max),
    @strEmailType varchar(max),
    @blnEmailPreferred bit,
    @strTelephoneNumber varchar(max),
    @blnTelephoneMobile bit,
    @strTelephoneType varchar(max),
    @blnTelephonePreferred bit,
    @strTelephoneExtension varchar(max),
    @strFaxNumber varchar(max),
    @blnFaxMobile bit,
    @strFaxType varchar(max),
    @blnFaxPreferred bit,
    @strFaxExtension varchar(max),
    @blnBureau bit,
    @strCompanyName varchar(max),
    @strBacsNo varchar(max),
    @strAddress1 varchar(max),
    @strAddress2 varchar(max),
    @strAddress3 varchar(max),
    @strAddress4 varchar(max),
    @strPostcode varchar(max),
    @strCountry varchar(max),
    @strLogoLocation varchar(max),
    @strWebsite varchar(max),
    @strWorkTimes varchar(max),
    @strSignature varchar(max),
    @strFooter varchar(max),
    @strEmailSubject varchar(max),
    @strEmailMessage varchar(max),
    @strCompanyEmailSubject varchar(max),
    @strCompanyEmailMessage varchar(max),
    @strInvoicePrefix varchar(max),
    @strInvoiceSuffix varchar(max),
    @lngInvoiceNumberSeed int,
    @strCompaniesHouseNumber varchar(max),
    @strVATNo varchar(max),
    @strInvoicePaymentMessage varchar(max),
    @strInvoiceFooter varchar(max),
    @lngFKPriceList int,
    @strInvoiceLogoLocation varchar(max),
    @lngFKContactPreviousYear int,
    @imgLogo image,
    @imgInvoiceLogo image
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
    [lngFKContactPreviousYear] = @lngFKContactPreviousYear,
    [imgLogo] = @imgLogo,
    [imgInvoiceLogo] = @imgInvoiceLogo
WHERE [lngPKContact] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForContactByLUTitle]
    @lngFK int
AS
SELECT * FROM [tblContact] WHERE [lngFKLUTitle] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForContactByPriceList]
    @lngFK int
AS
SELECT * FROM [tblContact] WHERE [lngFKPriceList] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForContactByContactPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblContact] WHERE [lngFKContactPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForContactByLUTitle]
    @lngFK int
AS
DELETE FROM [tblContact] WHERE [lngFKLUTitle] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForContactByPriceList]
    @lngFK int
AS
DELETE FROM [tblContact] WHERE [lngFKPriceList] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForContactByContactPreviousYear]
    @lngFK int
AS
DELETE FROM [tblContact] WHERE [lngFKContactPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectContactTypesByCompany]
    @lngFKCompany int
AS
SELECT [tblContactType].* FROM [tblContactType]
INNER JOIN [tblCompany] ON [tblCompany].[lngFKContact] = [tblContactType].[lngFKContact]
WHERE [tblCompany].[lngPKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectContactTypeByContactandenmContactType]
    @lngFKContact int,
    @lngValue int
AS
SELECT * FROM [tblContactType]
WHERE [lngFKContact] = @lngFKContact
  AND [lngenmContactType] = @lngValue",
"CREATE PROCEDURE [dbo].[spxSelectDistinctContactTypesByFKContact]
    @lngFKContact int
AS
SELECT * FROM [tblContactType]
WHERE [lngPKContactType] IN (SELECT MIN([lngPKContactType]) FROM [tblContactType] WHERE [lngFKContact] = @lngFKContact GROUP BY [lngenmContactType])",
"CREATE PROCEDURE [dbo].[spSelect1ContactType]
    @lngPK int
AS
SELECT * FROM [tblContactType] WHERE [lngPKContactType] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllContactType]
AS
SELECT * FROM [tblContactType]",
"CREATE PROCEDURE [dbo].[spDelete1ContactType]
    @lngPK int
AS
DELETE FROM [tblContactType] WHERE [lngPKContactType] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllContactType]
AS
DELETE FROM [tblContactType]",
"CREATE PROCEDURE [dbo].[spInsertContactType]
    @lngFKContact int,
    @lngenmContactType int,
    @lngFKContactTypePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblContactType] ([lngFKContact], [lngenmContactType], [lngFKContactTypePreviousYear])
VALUES (@lngFKContact, @lngenmContactType, @lngFKContactTypePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateContactType]
    @lngPK int,
    @lngFKContact int,
    @lngenmContactType int,
    @lngFKContactTypePreviousYear int
AS
UPDATE [tblContactType] SET
    [lngFKContact] = @lngFKContact,
    [lngenmContactType] = @lngenmContactType,
    [lngFKContactTypePreviousYear] = @lngFKContactTypePreviousYear
WHERE [lngPKContactType] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForContactTypeByContact]
    @lngFK int
AS
SELECT * FROM [tblContactType] WHERE [lngFKContact] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForContactTypeByContactTypePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblContactType] WHERE [lngFKContactTypePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForContactTypeByContactType]
    @lngenm int
AS
SELECT * FROM [tblContactType] WHERE [lngenmContactType] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForContactTypeByContact]
    @lngFK int
AS
DELETE FROM [tblContactType] WHERE [lngFKContact] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForContactTypeByContactTypePreviousYear]
    @lngFK int
AS
DELETE FROM [tblContactType] WHERE [lngFKContactTypePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1Credential]
    @lngPK int
AS
SELECT * FROM [tblCredential] WHERE [lngPKCredential] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllCredential]
AS
SELECT * FROM [tblCredential]",
"CREATE PROCEDURE [dbo].[spDelete1Credential]
    @lngPK int
AS
DELETE FROM [tblCredential] WHERE [lngPKCredential] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllCredential]
AS
DELETE FROM [tblCredential]",
"CREATE PROCEDURE [dbo].[spInsertCredential]
    @strUsername varchar(max),
    @strPassword varchar(max),
    @lngFKCredentialPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblCredential] ([strUsername], [strPassword], [lngFKCredentialPreviousYear])
VALUES (@strUsername, @strPassword, @lngFKCredentialPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateCredential]
    @lngPK int,
    @strUsername varchar(max),
    @strPassword varchar(max),
    @lngFKCredentialPreviousYear int
AS
UPDATE [tblCredential] SET
    [strUsername] = @strUsername,
    [strPassword] = @strPassword,
    [lngFKCredentialPreviousYear] = @lngFKCredentialPreviousYear
WHERE [lngPKCredential] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForCredentialByCredentialPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblCredential] WHERE [lngFKCredentialPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForCredentialByCredentialPreviousYear]
    @lngFK int
AS
DELETE FROM [tblCredential] WHERE [lngFKCredentialPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectAllDatabaseEmailMessage]
AS
SELECT * FROM [tblDatabaseEmailMessage]",
"CREATE PROCEDURE [dbo].[spDelete1DatabaseEmailMessage]
    @lngPK int
AS
DELETE FROM [tblDatabaseEmailMessage] WHERE [lngPKDatabaseEmailMessage] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForDatabaseEmailMessageByDatabaseEmailMessagePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblDatabaseEmailMessage] WHERE [lngFKDatabaseEmailMessagePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertDatabaseEmailMessage]
    @lngFKEmailMessage int,
    @lngenmRecipient int,
    @lngenmFeatureAction int,
    @lngFKDatabaseEmailMessagePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblDatabaseEmailMessage] ([lngFKEmailMessage], [lngenmRecipient], [lngenmFeatureAction], [lngFKDatabaseEmailMessagePreviousYear])
VALUES (@lngFKEmailMessage, @lngenmRecipient, @lngenmFeatureAction, @lngFKDatabaseEmailMessagePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelectByFKForDefaultAdditionByDefaultCompany]
    @lngFK int
AS
SELECT * FROM [tblDefaultAddition] WHERE [lngFKDefaultCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForDefaultAdditionBySection]
    @lngFK int
AS
SELECT [tblDefaultAddition].* FROM [tblDefaultAddition]
INNER JOIN [tblDefaultCompany] ON [tblDefaultCompany].[lngPKDefaultCompany] = [tblDefaultAddition].[lngFKDefaultCompany]
WHERE [tblDefaultCompany].[lngFKSection] = @lngFK",
"CREATE PROCEDURE [dbo].[spUpdateDefaultAddition]
    @lngPK int,
    @lngFKDefaultCompany int,
    @lngFKDefaultAdditionPreviousYear int,
    @blnTax bit,
    @blnNIC bit,
    @blnPension bit,
    @blnGrossUp bit,
    @blnHoliday bit,
    @blnHolidayCredits bit,
    @blnCISDedn bit,
    @blnUmbrellaExp bit,
    @blnVar bit,
    @blnAttachableEarnings bit,
    @blnQualifyingEarnings bit,
    @lngenmPaymentType int
AS
UPDATE [tblDefaultAddition] SET
    [lngFKDefaultCompany] = @lngFKDefaultCompany,
    [lngFKDefaultAdditionPreviousYear] = @lngFKDefaultAdditionPreviousYear,
    [blnTax] = @blnTax,
    [blnNIC] = @blnNIC,
    [blnPension] = @blnPension,
    [blnGrossUp] = @blnGrossUp,
    [blnHoliday] = @blnHoliday,
    [blnHolidayCredits] = @blnHolidayCredits,
    [blnCISDedn] = @blnCISDedn,
    [blnUmbrellaExp] = @blnUmbrellaExp,
    [blnVar] = @blnVar,
    [blnAttachableEarnings] = @blnAttachableEarnings,
    [blnQualifyingEarnings] = @blnQualifyingEarnings,
    [lngenmPaymentType] = @lngenmPaymentType
WHERE [lngPKDefaultAddition] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertDefaultAddition]
    @lngFKDefaultCompany int,
    @lngFKDefaultAdditionPreviousYear int,
    @blnTax bit,
    @blnNIC bit,
    @blnPension bit,
    @blnGrossUp bit,
    @blnHoliday bit,
    @blnHolidayCredits bit,
    @blnCISDedn bit,
    @blnUmbrellaExp bit,
    @blnVar bit,
    @blnAttachableEarnings bit,
    @blnQualifyingEarnings bit,
    @lngenmPaymentType int
AS
SET NOCOUNT ON
INSERT INTO [tblDefaultAddition] ([lngFKDefaultCompany], [lngFKDefaultAdditionPreviousYear], [blnTax], [blnNIC], [blnPension], [blnGrossUp], [blnHoliday], [blnHolidayCredits], [blnCISDedn], [blnUmbrellaExp], [blnVar], [blnAttachableEarnings], [blnQualifyingEarnings], [lngenmPaymentType])
VALUES (@lngFKDefaultCompany, @lngFKDefaultAdditionPreviousYear, @blnTax, @blnNIC, @blnPension, @blnGrossUp, @blnHoliday, @blnHolidayCredits, @blnCISDedn, @blnUmbrellaExp, @blnVar, @blnAttachableEarnings, @blnQualifyingEarnings, @lngenmPaymentType)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelectByFKForDefaultDeductionByDefaultCompany]
    @lngFK int
AS
SELECT * FROM [tblDefaultDeduction] WHERE [lngFKDefaultCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spUpdateDefaultDeduction]
    @lngPK int,
    @lngFKDefaultCompany int,
    @lngFKDefaultDeductionPreviousYear int,
    @blnTax bit,
    @blnNIC bit,
    @blnPension bit,
    @blnHoliday bit,
    @blnHolidayCredits bit,
    @blnQualifyingEarnings bit,
    @blnBACSDeduction bit
AS
UPDATE [tblDefaultDeduction] SET
    [lngFKDefaultCompany] = @lngFKDefaultCompany,
    [lngFKDefaultDeductionPreviousYear] = @lngFKDefaultDeductionPreviousYear,
    [blnTax] = @blnTax,
    [blnNIC] = @blnNIC,
    [blnPension] = @blnPension,
    [blnHoliday] = @blnHoliday,
    [blnHolidayCredits] = @blnHolidayCredits,
    [blnQualifyingEarnings] = @blnQualifyingEarnings,
    [blnBACSDeduction] = @blnBACSDeduction
WHERE [lngPKDefaultDeduction] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertDefaultDeduction]
    @lngFKDefaultCompany int,
    @lngFKDefaultDeductionPreviousYear int,
    @blnTax bit,
    @blnNIC bit,
    @blnPension bit,
    @blnHoliday bit,
    @blnHolidayCredits bit,
    @blnQualifyingEarnings bit,
    @blnBACSDeduction bit
AS
SET NOCOUNT ON
INSERT INTO [tblDefaultDeduction] ([lngFKDefaultCompany], [lngFKDefaultDeductionPreviousYear], [blnTax], [blnNIC], [blnPension], [blnHoliday], [blnHolidayCredits], [blnQualifyingEarnings], [blnBACSDeduction])
VALUES (@lngFKDefaultCompany, @lngFKDefaultDeductionPreviousYear, @blnTax, @blnNIC, @blnPension, @blnHoliday, @blnHolidayCredits, @blnQualifyingEarnings, @blnBACSDeduction)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelect1DefaultUserManagement]
    @lngPK int
AS
SELECT * FROM [tblDefaultUserManagement] WHERE [lngPKDefaultUserManagement] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllDefaultUserManagement]
AS
SELECT * FROM [tblDefaultUserManagement]",
"CREATE PROCEDURE [dbo].[spDelete1DefaultUserManagement]
    @lngPK int
AS
DELETE FROM [tblDefaultUserManagement] WHERE [lngPKDefaultUserManagement] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllDefaultUserManagement]
AS
DELETE FROM [tblDefaultUserManagement]",
"CREATE PROCEDURE [dbo].[spInsertDefaultUserManagement]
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
SET NOCOUNT ON
INSERT INTO [tblDefaultUserManagement] ([blnChangeEmployee], [blnDeleteEmployee], [blnViewEmployee], [blnBackProcessEmployee], [blnViewCompany], [blnChangeCompany], [blnFBI], [blnSupervisor], [blnAllowPayrollMode], [blnShowReportSelection], [blnCreateCompanies], [blnBackupAllowed], [blnHideBulletinMsg], [lngFKDefaultUserManagementPreviousYear], [blnProcessPortalUpdates])
VALUES (@blnChangeEmployee, @blnDeleteEmployee, @blnViewEmployee, @blnBackProcessEmployee, @blnViewCompany, @blnChangeCompany, @blnFBI, @blnSupervisor, @blnAllowPayrollMode, @blnShowReportSelection, @blnCreateCompanies, @blnBackupAllowed, @blnHideBulletinMsg, @lngFKDefaultUserManagementPreviousYear, @blnProcessPortalUpdates)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateDefaultUserManagement]
    @lngPK int,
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
UPDATE [tblDefaultUserManagement] SET
    [blnChangeEmployee] = @blnChangeEmployee,
    [blnDeleteEmployee] = @blnDeleteEmployee,
    [blnViewEmployee] = @blnViewEmployee,
    [blnBackProcessEmployee] = @blnBackProcessEmployee,
    [blnViewCompany] = @blnViewCompany,
    [blnChangeCompany] = @blnChangeCompany,
    [blnFBI] = @blnFBI,
    [blnSupervisor] = @blnSupervisor,
    [blnAllowPayrollMode] = @blnAllowPayrollMode,
    [blnShowReportSelection] = @blnShowReportSelection,
    [blnCreateCompanies] = @blnCreateCompanies,
    [blnBackupAllowed] = @blnBackupAllowed,
    [blnHideBulletinMsg] = @blnHideBulletinMsg,
    [lngFKDefaultUserManagementPreviousYear] = @lngFKDefaultUserManagementPreviousYear,
    [blnProcessPortalUpdates] = @blnProcessPortalUpdates
WHERE [lngPKDefaultUserManagement] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForDefaultUserManagementByDefaultUserManagementPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblDefaultUserManagement] WHERE [lngFKDefaultUserManagementPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForDefaultUserManagementByDefaultUserManagementPreviousYear]
    @lngFK int
AS
DELETE FROM [tblDefaultUserManagement] WHERE [lngFKDefaultUserManagementPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertDepartment]
    @lngFKCompany int,
    @blnModifiable bit,
    @strDepartmentName nvarchar(max),
    @strShortCode nvarchar(max),
    @strDepartmentGLCode nvarchar(max),
    @lngenmPortalRowStatus int,
    @lngWPKDepartment int,
    @lngFKDepartmentPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblDepartment] ([lngFKCompany], [blnModifiable], [strDepartmentName], [strShortCode], [strDepartmentGLCode], [lngenmPortalRowStatus], [lngWPKDepartment], [lngFKDepartmentPreviousYear], [lngenmPortalStatus], [strID])
VALUES (@lngFKCompany, @blnModifiable, @strDepartmentName, @strShortCode, @strDepartmentGLCode, @lngenmPortalRowStatus, @lngWPKDepartment, @lngFKDepartmentPreviousYear, @lngenmPortalStatus, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spxSelectDepartmentNoneByFKCompany]
    @lngFK int
AS
SELECT * FROM [tblDepartment] WHERE [lngFKCompany] = @lngFK AND [strDepartmentName] = '(None)'",
"CREATE PROCEDURE [dbo].[spxSelectDepartmentsByFKCompany]
    @lngFK int
AS
SELECT * FROM [tblDepartment] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectDepartmentByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblDepartment] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spxSelectDepartmentPKByNameForCompany]
    @strDepartmentName varchar(max),
    @lngFKCompany int
AS
SELECT * FROM [tblDepartment]
WHERE [strDepartmentName] = @strDepartmentName
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spSelect1Department]
    @lngPK int
AS
SELECT * FROM [tblDepartment] WHERE [lngPKDepartment] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllDepartment]
AS
SELECT * FROM [tblDepartment]",
"CREATE PROCEDURE [dbo].[spDelete1Department]
    @lngPK int
AS
DELETE FROM [tblDepartment] WHERE [lngPKDepartment] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllDepartment]
AS
DELETE FROM [tblDepartment]",
"CREATE PROCEDURE [dbo].[spUpdateDepartment]
    @lngPK int,
    @lngFKCompany int,
    @blnModifiable bit,
    @strDepartmentName nvarchar(max),
    @strShortCode nvarchar(max),
    @strDepartmentGLCode nvarchar(max),
    @lngenmPortalRowStatus int,
    @lngWPKDepartment int,
    @lngFKDepartmentPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(max)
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
WHERE [lngPKDepartment] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForDepartmentByCompany]
    @lngFK int
AS
SELECT * FROM [tblDepartment] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForDepartmentByDepartmentPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblDepartment] WHERE [lngFKDepartmentPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectByWPKDepartment]
    @lngWPK int
AS
SELECT * FROM [tblDepartment] WHERE [lngWPKDepartment] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForDepartmentByCompany]
    @lngFK int
AS
DELETE FROM [tblDepartment] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForDepartmentByDepartmentPreviousYear]
    @lngFK int
AS
DELETE FROM [tblDepartment] WHERE [lngFKDepartmentPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1Division]
    @lngPK int
AS
SELECT * FROM [tblDivision] WHERE [lngPKDivision] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllDivision]
AS
SELECT * FROM [tblDivision]",
"CREATE PROCEDURE [dbo].[spDelete1Division]
    @lngPK int
AS
DELETE FROM [tblDivision] WHERE [lngPKDivision] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllDivision]
AS
DELETE FROM [tblDivision]",
"CREATE PROCEDURE [dbo].[spInsertDivision]
    @lngFKCompany int,
    @blnModifiable bit,
    @strDivisionName nvarchar(max),
    @strShortCode nvarchar(max),
    @strDivisionGLCode nvarchar(max),
    @strLogoLocation nvarchar(max),
    @imgLogo image,
    @lngenmPortalRowStatus int,
    @lngWPKDivision int,
    @lngFKDivisionPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblDivision] ([lngFKCompany], [blnModifiable], [strDivisionName], [strShortCode], [strDivisionGLCode], [strLogoLocation], [imgLogo], [lngenmPortalRowStatus], [lngWPKDivision], [lngFKDivisionPreviousYear], [lngenmPortalStatus], [strID])
VALUES (@lngFKCompany, @blnModifiable, @strDivisionName, @strShortCode, @strDivisionGLCode, @strLogoLocation, @imgLogo, @lngenmPortalRowStatus, @lngWPKDivision, @lngFKDivisionPreviousYear, @lngenmPortalStatus, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateDivision]
    @lngPK int,
    @lngFKCompany int,
    @blnModifiable bit,
    @strDivisionName nvarchar(max),
    @strShortCode nvarchar(max),
    @strDivisionGLCode nvarchar(max),
    @strLogoLocation nvarchar(max),
    @imgLogo image,
    @lngenmPortalRowStatus int,
    @lngWPKDivision int,
    @lngFKDivisionPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(max)
AS
UPDATE [tblDivision] SET
    [lngFKCompany] = @lngFKCompany,
    [blnModifiable] = @blnModifiable,
    [strDivisionName] = @strDivisionName,
    [strShortCode] = @strShortCode,
    [strDivisionGLCode] = @strDivisionGLCode,
    [strLogoLocation] = @strLogoLocation,
    [imgLogo] = @imgLogo,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [lngWPKDivision] = @lngWPKDivision,
    [lngFKDivisionPreviousYear] = @lngFKDivisionPreviousYear,
    [lngenmPortalStatus] = @lngenmPortalStatus,
    [strID] = @strID
WHERE [lngPKDivision] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForDivisionByCompany]
    @lngFK int
AS
SELECT * FROM [tblDivision] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForDivisionByDivisionPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblDivision] WHERE [lngFKDivisionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectByWPKDivision]
    @lngWPK int
AS
SELECT * FROM [tblDivision] WHERE [lngWPKDivision] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForDivisionByCompany]
    @lngFK int
AS
DELETE FROM [tblDivision] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForDivisionByDivisionPreviousYear]
    @lngFK int
AS
DELETE FROM [tblDivision] WHERE [lngFKDivisionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectDivisionNoneByFKCompany]
    @lngFK int
AS
SELECT * FROM [tblDivision] WHERE [lngFKCompany] = @lngFK AND [strDivisionName] = '(None)'",
"CREATE PROCEDURE [dbo].[spxSelectDivisionsByFKCompany]
    @lngFK int
AS
SELECT * FROM [tblDivision] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectDivisionByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblDivision] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spxSelectEOYTotalByFKCompanyAndMonthNumber]
    @lngFK int,
    @lngMonthPeriod int
AS
SELECT * FROM [tblEOYTotal]
WHERE [lngFKCompany] = @lngFK
  AND [lngMonthNumber] = @lngMonthPeriod",
"CREATE PROCEDURE [dbo].[spxSelectEOYTotalsCumulativeApprenticeLevyPaidByFKCompanyAndMonthNumberSUM]
    @lngFKCompany int,
    @lngMonthPeriod int
AS
SELECT ISNULL(SUM([dblApprenticeLevyPaid]), 0) FROM [tblEOYTotal]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngMonthNumber] <= @lngMonthPeriod",
"CREATE PROCEDURE [dbo].[spxSelectEOYTotalsCumulativeApprenticeLevyCreditByFKCompanyAndMonthNumberSUM]
    @lngFKCompany int,
    @lngMonthPeriod int
AS
SELECT ISNULL(SUM([dblApprenticeLevyCredit]), 0) FROM [tblEOYTotal]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngMonthNumber] <= @lngMonthPeriod",
"CREATE PROCEDURE [dbo].[spxUpdateEOYTotalClearEmploymentAllowanceForProceedingPeriods]
    @lngPeriod int,
    @lngFKCompany int
AS
UPDATE [tblEOYTotal] SET [dblEmploymentAllowance] = 0
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngMonthNumber] > @lngPeriod
SELECT @@ROWCOUNT",
"CREATE PROCEDURE [dbo].[spxSelectEOYTotalByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblEOYTotal] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spSelect1EOYTotal]
    @lngPK int
AS
SELECT * FROM [tblEOYTotal] WHERE [lngPKEOYTotal] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllEOYTotal]
AS
SELECT * FROM [tblEOYTotal]",
"CREATE PROCEDURE [dbo].[spDelete1EOYTotal]
    @lngPK int
AS
DELETE FROM [tblEOYTotal] WHERE [lngPKEOYTotal] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllEOYTotal]
AS
DELETE FROM [tblEOYTotal]",
"CREATE PROCEDURE [dbo].[spInsertEOYTotal]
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
    @strCISMRCorrelationID nvarchar(max),
    @strCISMRStatus nvarchar(max),
    @strCISMRError nvarchar(max),
    @dblOverpaymentWithheld float,
    @dblASPPRecovery float,
    @dblASPPCompensation float,
    @dblOSPPRecovery float,
    @dblOSPPCompensation float,
    @lngFKRTILog int,
    @strRTIError nvarchar(max),
    @dblNICHoliday float,
    @strNotes nvarchar(max),
    @strNotes2 nvarchar(max),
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
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblEOYTotal] ([lngFKCompany], [lngMonthNumber], [dblTaxFunding], [dblSAPSMPSPPSSPFunding], [dblTaxCreditFunding], [dblIncentive], [dblCISDeductions], [dblSubContractorPayments], [dblIRPayments], [dblSSPRecovery], [dblSMPRecovery], [dblSMPNIComp], [dblSPPRecovery], [dblSPPNIComp], [dblSAPRecovery], [dblSAPNIComp], [dblCalculatedIRReturns], [blnAlreadySentByBacs], [strCISMRCorrelationID], [strCISMRStatus], [strCISMRError], [dblOverpaymentWithheld], [dblASPPRecovery], [dblASPPCompensation], [dblOSPPRecovery], [dblOSPPCompensation], [lngFKRTILog], [strRTIError], [dblNICHoliday], [strNotes], [strNotes2], [blnP32ReportRun], [dblEmploymentAllowance], [dblShPPRecovery], [dblShPPCompensation], [dblEmpAllowanceDue], [lngWPKEOYTotal], [lngenmPortalRowStatus], [dblApprenticeLevyPaid], [dblApprenticeLevyAllowanceYTD], [dblApprenticeLevyCreditYTD], [dblApprenticeLevyCredit], [dblApprenticeLevyDue], [lngFKEOYTotalPreviousYear], [strID])
VALUES (@lngFKCompany, @lngMonthNumber, @dblTaxFunding, @dblSAPSMPSPPSSPFunding, @dblTaxCreditFunding, @dblIncentive, @dblCISDeductions, @dblSubContractorPayments, @dblIRPayments, @dblSSPRecovery, @dblSMPRecovery, @dblSMPNIComp, @dblSPPRecovery, @dblSPPNIComp, @dblSAPRecovery, @dblSAPNIComp, @dblCalculatedIRReturns, @blnAlreadySentByBacs, @strCISMRCorrelationID, @strCISMRStatus, @strCISMRError, @dblOverpaymentWithheld, @dblASPPRecovery, @dblASPPCompensation, @dblOSPPRecovery, @dblOSPPCompensation, @lngFKRTILog, @strRTIError, @dblNICHoliday, @strNotes, @strNotes2, @blnP32ReportRun, @dblEmploymentAllowance, @dblShPPRecovery, @dblShPPCompensation, @dblEmpAllowanceDue, @lngWPKEOYTotal, @lngenmPortalRowStatus, @dblApprenticeLevyPaid, @dblApprenticeLevyAllowanceYTD, @dblApprenticeLevyCreditYTD, @dblApprenticeLevyCredit, @dblApprenticeLevyDue, @lngFKEOYTotalPreviousYear, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateEOYTotal]
    @lngPK int,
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
    @strCISMRCorrelationID nvarchar(max),
    @strCISMRStatus nvarchar(max),
    @strCISMRError nvarchar(max),
    @dblOverpaymentWithheld float,
    @dblASPPRecovery float,
    @dblASPPCompensation float,
    @dblOSPPRecovery float,
    @dblOSPPCompensation float,
    @lngFKRTILog int,
    @strRTIError nvarchar(max),
    @dblNICHoliday float,
    @strNotes nvarchar(max),
    @strNotes2 nvarchar(max),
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
    @strID varchar(max)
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
WHERE [lngPKEOYTotal] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEOYTotalByCompany]
    @lngFK int
AS
SELECT * FROM [tblEOYTotal] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEOYTotalByRTILog]
    @lngFK int
AS
SELECT * FROM [tblEOYTotal] WHERE [lngFKRTILog] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEOYTotalByEOYTotalPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblEOYTotal] WHERE [lngFKEOYTotalPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectByWPKEOYTotal]
    @lngWPK int
AS
SELECT * FROM [tblEOYTotal] WHERE [lngWPKEOYTotal] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEOYTotalByCompany]
    @lngFK int
AS
DELETE FROM [tblEOYTotal] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEOYTotalByRTILog]
    @lngFK int
AS
DELETE FROM [tblEOYTotal] WHERE [lngFKRTILog] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEOYTotalByEOYTotalPreviousYear]
    @lngFK int
AS
DELETE FROM [tblEOYTotal] WHERE [lngFKEOYTotalPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1EmailMessage]
    @lngPK int
AS
SELECT * FROM [tblEmailMessage] WHERE [lngPKEmailMessage] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllEmailMessage]
AS
SELECT * FROM [tblEmailMessage]",
"CREATE PROCEDURE [dbo].[spDelete1EmailMessage]
    @lngPK int
AS
DELETE FROM [tblEmailMessage] WHERE [lngPKEmailMessage] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllEmailMessage]
AS
DELETE FROM [tblEmailMessage]",
"CREATE PROCEDURE [dbo].[spInsertEmailMessage]
    @strSubject varchar(max),
    @strMessage varchar(max),
    @strName varchar(max),
    @lngFKEmailMessagePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblEmailMessage] ([strSubject], [strMessage], [strName], [lngFKEmailMessagePreviousYear])
VALUES (@strSubject, @strMessage, @strName, @lngFKEmailMessagePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateEmailMessage]
    @lngPK int,
    @strSubject varchar(max),
    @strMessage varchar(max),
    @strName varchar(max),
    @lngFKEmailMessagePreviousYear int
AS
UPDATE [tblEmailMessage] SET
    [strSubject] = @strSubject,
    [strMessage] = @strMessage,
    [strName] = @strName,
    [lngFKEmailMessagePreviousYear] = @lngFKEmailMessagePreviousYear
WHERE [lngPKEmailMessage] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmailMessageByEmailMessagePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblEmailMessage] WHERE [lngFKEmailMessagePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmailMessageByEmailMessagePreviousYear]
    @lngFK int
AS
DELETE FROM [tblEmailMessage] WHERE [lngFKEmailMessagePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectEmailMessageConfiguredCheck]
AS
SELECT TOP 1 * FROM [tblEmailMessage]",
"CREATE PROCEDURE [dbo].[spxSelectEmailMessageByFeatureAndRecipient]
    @lngValue int,
    @lngValue2 int,
    @lngFKCompany int
AS
SELECT [tblEmailMessage].[strSubject], [tblEmailMessage].[strMessage]
FROM [tblEmailMessage]
INNER JOIN [tblCompanyEmailMessage] ON [tblCompanyEmailMessage].[lngFKEmailMessage] = [tblEmailMessage].[lngPKEmailMessage]
WHERE [tblCompanyEmailMessage].[lngenmRecipient] = @lngValue
  AND [tblCompanyEmailMessage].[lngenmFeatureAction] = @lngValue2
  AND [tblCompanyEmailMessage].[lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectEmployeesForEmailP45ByCompany]
    @lngFKCompany int,
    @blnAlreadySent bit,
    @lngFKLUPayFrequnecy int,
    @lngTaxWM int
AS
SELECT [tblEmployee].[lngFKDivision], [tblEmployee].[lngFKDepartment], [tblEmployee].[lngFKLocation], [tblEmployee].[lngPKEmployee], [tblEmployee].[strForenames], [tblEmployee].[strSurname], [tblLUPayFrequency].[strPayFrequency], [tblPay].[lngPayWM]
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
INNER JOIN [tblLUPayFrequency] ON [tblLUPayFrequency].[lngPKLUPayFrequency] = [tblPay].[lngFKLUPayFrequency]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany
  AND [tblPay].[blnLeaverInPeriod] = 1
  AND [tblPay].[lngFKLUPayFrequency] = @lngFKLUPayFrequnecy
  AND [tblPay].[lngTaxWM] = @lngTaxWM
  AND ([tblPay].[blnP45Printed] = 0 OR @blnAlreadySent = 1)",
"CREATE PROCEDURE [dbo].[spSelect1Employee]
    @lngPK int
AS
SELECT * FROM [tblEmployee] WHERE [lngPKEmployee] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectByWPKEmployee]
    @lngWPK int
AS
SELECT * FROM [tblEmployee] WHERE [lngWPKEmployee] = @lngWPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeByCompanyFilterActiveEmployees]
    @lngFK int
AS
SELECT * FROM [tblEmployee]
WHERE [lngFKCompany] = @lngFK
  AND ([dtmLeaveDate] IS NULL OR [dtmLeaveDate] <= '18000101')",
"CREATE PROCEDURE [dbo].[spInsertEmployee]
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
    @strStaffNo nvarchar(max),
    @strCostCode nvarchar(max),
    @strSurname nvarchar(max),
    @strForenames nvarchar(max),
    @strSalutation nvarchar(max),
    @lngGender int,
    @strEmailAddress nvarchar(max),
    @strAddress1 nvarchar(max),
    @strAddress2 nvarchar(max),
    @strAddress3 nvarchar(max),
    @strAddress4 nvarchar(max),
    @strPostcode nvarchar(max),
    @strPhoneNumber nvarchar(max),
    @lngMaritalStatus int,
    @dtmDOB datetime,
    @dtmJoinDate datetime,
    @dtmLeaveDate datetime,
    @blnDirector bit,
    @dtmDirectorDate datetime,
    @blnApplyDirectorNIRules bit,
    @blnClearDirectorBFNI bit,
    @strCurTaxCode nvarchar(max),
    @blnCumulativeTaxBasis bit,
    @lngCalculationType int,
    @strNINumber nvarchar(max),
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
    @strNotes ntext,
    @blnLocked bit,
    @dtmLockedDate datetime,
    @strLockedBy nvarchar(max),
    @dtmCreationDate datetime,
    @dtmModificationDate datetime,
    @lngStartPayWM int,
    @dblSalary float,
    @strIRPRNumber nvarchar(max),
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
    @strEmailPassword nvarchar(max),
    @lngPaymentType int,
    @blnFurtherPaymentToBeMade bit,
    @blnP38Sdeclaration bit,
    @dtmP45EnteredDate datetime,
    @strP451CorrelationID nvarchar(max),
    @strP451Status nvarchar(max),
    @blnWNUDue bit,
    @strWNUCorrelationID nvarchar(max),
    @strWNUStatus nvarchar(max),
    @blnUserDefinedFlag1 bit,
    @blnUserDefinedFlag2 bit,
    @blnUserDefinedFlag3 bit,
    @blnUserDefinedFlag4 bit,
    @blnUserDefinedFlag5 bit,
    @strNewTaxCode nvarchar(max),
    @blnNewTaxCodeTaxBasis bit,
    @dtmNewTaxCodeEffectiveDate datetime,
    @dtmSLoanStopDate datetime,
    @strP451Error nvarchar(max),
    @strWNUError nvarchar(max),
    @strOldStaffNo nvarchar(max),
    @dblSubContractorUTR float,
    @strTradingName nvarchar(max),
    @strCompanyRegistrationNumber nvarchar(max),
    @strSubcontractorVerificationNumber nvarchar(max),
    @lngTaxTreatment int,
    @strCISCorrelationID nvarchar(max),
    @strCISStatus nvarchar(max),
    @strCISError nvarchar(max),
    @lngBusinessType int,
    @dblPartnershipUTR float,
    @strPartnershipName nvarchar(max),
    @blnP6Details bit,
    @blnSubcontractor bit,
    @strHRVerificatioNo nvarchar(max),
    @dtmP453Received datetime,
    @dtmP46Received datetime,
    @blnSpouseBereaved bit,
    @strP46PenCorrId varchar(max),
    @strP46PenStatus varchar(max),
    @strP46PenError varchar(max),
    @blnResetHolidayCredits bit,
    @dtmTUPE datetime,
    @strPhoneNumber2 nvarchar(max),
    @blnApprentice bit,
    @dtmEffectiveDateOfCurrentTaxCode datetime,
    @blnMigrationDone bit,
    @strOldIRPRNo nvarchar(max),
    @strPassportNo nvarchar(max),
    @strForeignCountry nvarchar(max),
    @blnIrregularPayment bit,
    @strNormalHoursWorked nchar(1),
    @blnFPSSubmitted bit,
    @dtmLongTermSicknessenddate datetime,
    @dtmWorkerPostponeDate datetime,
    @dtmJobholderOptOut datetime,
    @dtmOptInEnrolment datetime,
    @strNVRCorrID nvarchar(max),
    @strNVRStatus nchar(1),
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
    @strOptoutRef nvarchar(max),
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
    @strVATNumber nvarchar(max),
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
    @strAutoEnrolmentNotes ntext,
    @blnNoPostponement bit,
    @lngWFKPortalRegistration bigint,
    @blnLeaverSubmittedToPensionSync bit,
    @lngFKPensionSyncTransactionWhereLeaverSubmitted int,
    @lngPeriodAEAssessWorkersTurnedOn int,
    @lngOptOutViaAPI int,
    @dblTaxableBenefitsYTD float,
    @dtmDateAEAssessWorkersTurnedOn datetime,
    @lngFKEmployeePreviousYear int,
    @lngFKPayrollGroup int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblEmployee] ([lngFKCompany], [lngFKBankAccount], [lngFKDivision], [lngFKDepartment], [lngFKLocation], [lngFKLUTitle], [lngFKLUNICode], [lngFKLUPayrollStatus], [lngFKLUPaymentMethod], [lngFKLUVPDBName], [blnRecLock], [blnQPayMode], [strStaffNo], [strCostCode], [strSurname], [strForenames], [strSalutation], [lngGender], [strEmailAddress], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostcode], [strPhoneNumber], [lngMaritalStatus], [dtmDOB], [dtmJoinDate], [dtmLeaveDate], [blnDirector], [dtmDirectorDate], [blnApplyDirectorNIRules], [blnClearDirectorBFNI], [strCurTaxCode], [blnCumulativeTaxBasis], [lngCalculationType], [strNINumber], [blnNIHoliday], [blnNICodeChanged], [blnProRataFirstPayment], [lngProRataCalculationType], [dblProRataDaysWorked], [dblPayRate], [blnSalaried], [dtmPayDate], [dblStdHours], [blnPayOvertime], [blnStudentLoan], [lngCurTaxPeriodWM], [lngCurTaxAtWM], [lngLastPayWM], [lngLastTaxWM], [lngLastPayStatus], [blnSSPAllowed], [dtmSSPStartDate], [lngSSPQualifyingDays], [blnHolidayHours], [dblHolsAllowance], [dblHolsTaken], [dblHolidayGPPer], [blnPensWks], [dblP45GP], [dblP45Tax], [blnPaid], [blnIR35], [strNotes], [blnLocked], [dtmLockedDate], [strLockedBy], [dtmCreationDate], [dtmModificationDate], [lngStartPayWM], [dblSalary], [strIRPRNumber], [lngNoWeeksSSP], [dtmLastPIWDate], [blnHolCreditsChanged], [blnHolDaysChanged], [blnRecalcHolCredits], [dblBFHolidayCreditsAccrued], [dblCFHolidayCreditsAccrued], [dblBFHolidayCreditsTaken], [dblCFHolidayCreditsTaken], [dblBFHolidayCreditsAdjustment], [dblCFHolidayCreditsAdjustment], [dtmStudentLoanStartDate], [lngFKLUPayFrequency], [lngCityEmployeeCode], [blnP14P60Printed], [blnIRRemittancePrinted], [blnP60Printed], [strEmailPassword], [lngPaymentType], [blnFurtherPaymentToBeMade], [blnP38Sdeclaration], [dtmP45EnteredDate], [strP451CorrelationID], [strP451Status], [blnWNUDue], [strWNUCorrelationID], [strWNUStatus], [blnUserDefinedFlag1], [blnUserDefinedFlag2], [blnUserDefinedFlag3], [blnUserDefinedFlag4], [blnUserDefinedFlag5], [strNewTaxCode], [blnNewTaxCodeTaxBasis], [dtmNewTaxCodeEffectiveDate], [dtmSLoanStopDate], [strP451Error], [strWNUError], [strOldStaffNo], [dblSubContractorUTR], [strTradingName], [strCompanyRegistrationNumber], [strSubcontractorVerificationNumber], [lngTaxTreatment], [strCISCorrelationID], [strCISStatus], [strCISError], [lngBusinessType], [dblPartnershipUTR], [strPartnershipName], [blnP6Details], [blnSubcontractor], [strHRVerificatioNo], [dtmP453Received], [dtmP46Received], [blnSpouseBereaved], [strP46PenCorrId], [strP46PenStatus], [strP46PenError], [blnResetHolidayCredits], [dtmTUPE], [strPhoneNumber2], [blnApprentice], [dtmEffectiveDateOfCurrentTaxCode], [blnMigrationDone], [strOldIRPRNo], [strPassportNo], [strForeignCountry], [blnIrregularPayment], [strNormalHoursWorked], [blnFPSSubmitted], [dtmLongTermSicknessenddate], [dtmWorkerPostponeDate], [dtmJobholderOptOut], [dtmOptInEnrolment], [strNVRCorrID], [strNVRStatus], [blnCasualWorker], [lngAECategory], [lngFKLUPensionSchemeType], [blnExludedFromAE], [blnEmpInQualifyingSchemePriorToStaging], [dblEYUTaxablePay], [dtmAssessAfterOptIn], [blnEJTriggeredDuringQualifyingPension], [dtmEmpPostponementEndDate], [dtmDateEmpLastOptedOut], [dtmDateEmpCeasedContribs], [blnAlreadyInQualifyingScheme], [blnActiveAEPension], [blnImpracticalToReportWork], [strOptoutRef], [blnOldPayrollIDUnknown], [dtmEJPostponementDate], [blnQualTransferToAE], [blnPostponementLetterReceived], [blnPensionProviderNotifiedLeaver], [dtmContractualEnrolment], [lngNOWPensionRecordType], [lngRetirementAge], [dtmAESchemeJoinDate], [dtmAEEmployeeEligibleDate], [dblQualifyingEarnings], [dtmCategorisationDate], [strVATNumber], [dtmDateSetToLeft], [lngWPKEmployee], [dtmBFAlreadyPayingIntoAEScheme], [dtmBFAlreadyPayingIntoQualifyingScheme], [dblAlreadyPaidEEPension], [dblAlreadyPaidERPension], [dblAlreadyPaidAVCPension], [lngenmPortalRowStatus], [dtmEnrolWorkersSubmissionSent], [lngenmStudentLoanPlanType], [dtmApprenticeshipEndDate], [lngenm3YearReenromentStatus], [lngWFKCompany], [strAutoEnrolmentNotes], [blnNoPostponement], [lngWFKPortalRegistration], [blnLeaverSubmittedToPensionSync], [lngFKPensionSyncTransactionWhereLeaverSubmitted], [lngPeriodAEAssessWorkersTurnedOn], [lngOptOutViaAPI], [dblTaxableBenefitsYTD], [dtmDateAEAssessWorkersTurnedOn], [lngFKEmployeePreviousYear], [lngFKPayrollGroup], [strID])
VALUES (@lngFKCompany, @lngFKBankAccount, @lngFKDivision, @lngFKDepartment, @lngFKLocation, @lngFKLUTitle, @lngFKLUNICode, @lngFKLUPayrollStatus, @lngFKLUPaymentMethod, @lngFKLUVPDBName, @blnRecLock, @blnQPayMode, @strStaffNo, @strCostCode, @strSurname, @strForenames, @strSalutation, @lngGender, @strEmailAddress, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostcode, @strPhoneNumber, @lngMaritalStatus, @dtmDOB, @dtmJoinDate, @dtmLeaveDate, @blnDirector, @dtmDirectorDate, @blnApplyDirectorNIRules, @blnClearDirectorBFNI, @strCurTaxCode, @blnCumulativeTaxBasis, @lngCalculationType, @strNINumber, @blnNIHoliday, @blnNICodeChanged, @blnProRataFirstPayment, @lngProRataCalculationType, @dblProRataDaysWorked, @dblPayRate, @blnSalaried, @dtmPayDate, @dblStdHours, @blnPayOvertime, @blnStudentLoan, @lngCurTaxPeriodWM, @lngCurTaxAtWM, @lngLastPayWM, @lngLastTaxWM, @lngLastPayStatus, @blnSSPAllowed, @dtmSSPStartDate, @lngSSPQualifyingDays, @blnHolidayHours, @dblHolsAllowance, @dblHolsTaken, @dblHolidayGPPer, @blnPensWks, @dblP45GP, @dblP45Tax, @blnPaid, @blnIR35, @strNotes, @blnLocked, @dtmLockedDate, @strLockedBy, @dtmCreationDate, @dtmModificationDate, @lngStartPayWM, @dblSalary, @strIRPRNumber, @lngNoWeeksSSP, @dtmLastPIWDate, @blnHolCreditsChanged, @blnHolDaysChanged, @blnRecalcHolCredits, @dblBFHolidayCreditsAccrued, @dblCFHolidayCreditsAccrued, @dblBFHolidayCreditsTaken, @dblCFHolidayCreditsTaken, @dblBFHolidayCreditsAdjustment, @dblCFHolidayCreditsAdjustment, @dtmStudentLoanStartDate, @lngFKLUPayFrequency, @lngCityEmployeeCode, @blnP14P60Printed, @blnIRRemittancePrinted, @blnP60Printed, @strEmailPassword, @lngPaymentType, @blnFurtherPaymentToBeMade, @blnP38Sdeclaration, @dtmP45EnteredDate, @strP451CorrelationID, @strP451Status, @blnWNUDue, @strWNUCorrelationID, @strWNUStatus, @blnUserDefinedFlag1, @blnUserDefinedFlag2, @blnUserDefinedFlag3, @blnUserDefinedFlag4, @blnUserDefinedFlag5, @strNewTaxCode, @blnNewTaxCodeTaxBasis, @dtmNewTaxCodeEffectiveDate, @dtmSLoanStopDate, @strP451Error, @strWNUError, @strOldStaffNo, @dblSubContractorUTR, @strTradingName, @strCompanyRegistrationNumber, @strSubcontractorVerificationNumber, @lngTaxTreatment, @strCISCorrelationID, @strCISStatus, @strCISError, @lngBusinessType, @dblPartnershipUTR, @strPartnershipName, @blnP6Details, @blnSubcontractor, @strHRVerificatioNo, @dtmP453Received, @dtmP46Received, @blnSpouseBereaved, @strP46PenCorrId, @strP46PenStatus, @strP46PenError, @blnResetHolidayCredits, @dtmTUPE, @strPhoneNumber2, @blnApprentice, @dtmEffectiveDateOfCurrentTaxCode, @blnMigrationDone, @strOldIRPRNo, @strPassportNo, @strForeignCountry, @blnIrregularPayment, @strNormalHoursWorked, @blnFPSSubmitted, @dtmLongTermSicknessenddate, @dtmWorkerPostponeDate, @dtmJobholderOptOut, @dtmOptInEnrolment, @strNVRCorrID, @strNVRStatus, @blnCasualWorker, @lngAECategory, @lngFKLUPensionSchemeType, @blnExludedFromAE, @blnEmpInQualifyingSchemePriorToStaging, @dblEYUTaxablePay, @dtmAssessAfterOptIn, @blnEJTriggeredDuringQualifyingPension, @dtmEmpPostponementEndDate, @dtmDateEmpLastOptedOut, @dtmDateEmpCeasedContribs, @blnAlreadyInQualifyingScheme, @blnActiveAEPension, @blnImpracticalToReportWork, @strOptoutRef, @blnOldPayrollIDUnknown, @dtmEJPostponementDate, @blnQualTransferToAE, @blnPostponementLetterReceived, @blnPensionProviderNotifiedLeaver, @dtmContractualEnrolment, @lngNOWPensionRecordType, @lngRetirementAge, @dtmAESchemeJoinDate, @dtmAEEmployeeEligibleDate, @dblQualifyingEarnings, @dtmCategorisationDate, @strVATNumber, @dtmDateSetToLeft, @lngWPKEmployee, @dtmBFAlreadyPayingIntoAEScheme, @dtmBFAlreadyPayingIntoQualifyingScheme, @dblAlreadyPaidEEPension, @dblAlreadyPaidERPension, @dblAlreadyPaidAVCPension, @lngenmPortalRowStatus, @dtmEnrolWorkersSubmissionSent, @lngenmStudentLoanPlanType, @dtmApprenticeshipEndDate, @lngenm3YearReenromentStatus, @lngWFKCompany, @strAutoEnrolmentNotes, @blnNoPostponement, @lngWFKPortalRegistration, @blnLeaverSubmittedToPensionSync, @lngFKPensionSyncTransactionWhereLeaverSubmitted, @lngPeriodAEAssessWorkersTurnedOn, @lngOptOutViaAPI, @dblTaxableBenefitsYTD, @dtmDateAEAssessWorkersTurnedOn, @lngFKEmployeePreviousYear, @lngFKPayrollGroup, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateEmployee]
    @lngPK int,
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
    @strStaffNo nvarchar(max),
    @strCostCode nvarchar(max),
    @strSurname nvarchar(max),
    @strForenames nvarchar(max),
    @strSalutation nvarchar(max),
    @lngGender int,
    @strEmailAddress nvarchar(max),
    @strAddress1 nvarchar(max),
    @strAddress2 nvarchar(max),
    @strAddress3 nvarchar(max),
    @strAddress4 nvarchar(max),
    @strPostcode nvarchar(max),
    @strPhoneNumber nvarchar(max),
    @lngMaritalStatus int,
    @dtmDOB datetime,
    @dtmJoinDate datetime,
    @dtmLeaveDate datetime,
    @blnDirector bit,
    @dtmDirectorDate datetime,
    @blnApplyDirectorNIRules bit,
    @blnClearDirectorBFNI bit,
    @strCurTaxCode nvarchar(max),
    @blnCumulativeTaxBasis bit,
    @lngCalculationType int,
    @strNINumber nvarchar(max),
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
    @strNotes ntext,
    @blnLocked bit,
    @dtmLockedDate datetime,
    @strLockedBy nvarchar(max),
    @dtmCreationDate datetime,
    @dtmModificationDate datetime,
    @lngStartPayWM int,
    @dblSalary float,
    @strIRPRNumber nvarchar(max),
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
    @strEmailPassword nvarchar(max),
    @lngPaymentType int,
    @blnFurtherPaymentToBeMade bit,
    @blnP38Sdeclaration bit,
    @dtmP45EnteredDate datetime,
    @strP451CorrelationID nvarchar(max),
    @strP451Status nvarchar(max),
    @blnWNUDue bit,
    @strWNUCorrelationID nvarchar(max),
    @strWNUStatus nvarchar(max),
    @blnUserDefinedFlag1 bit,
    @blnUserDefinedFlag2 bit,
    @blnUserDefinedFlag3 bit,
    @blnUserDefinedFlag4 bit,
    @blnUserDefinedFlag5 bit,
    @strNewTaxCode nvarchar(max),
    @blnNewTaxCodeTaxBasis bit,
    @dtmNewTaxCodeEffectiveDate datetime,
    @dtmSLoanStopDate datetime,
    @strP451Error nvarchar(max),
    @strWNUError nvarchar(max),
    @strOldStaffNo nvarchar(max),
    @dblSubContractorUTR float,
    @strTradingName nvarchar(max),
    @strCompanyRegistrationNumber nvarchar(max),
    @strSubcontractorVerificationNumber nvarchar(max),
    @lngTaxTreatment int,
    @strCISCorrelationID nvarchar(max),
    @strCISStatus nvarchar(max),
    @strCISError nvarchar(max),
    @lngBusinessType int,
    @dblPartnershipUTR float,
    @strPartnershipName nvarchar(max),
    @blnP6Details bit,
    @blnSubcontractor bit,
    @strHRVerificatioNo nvarchar(max),
    @dtmP453Received datetime,
    @dtmP46Received datetime,
    @blnSpouseBereaved bit,
    @strP46PenCorrId varchar(max),
    @strP46PenStatus varchar(max),
    @strP46PenError varchar(max),
    @blnResetHolidayCredits bit,
    @dtmTUPE datetime,
    @strPhoneNumber2 nvarchar(max),
    @blnApprentice bit,
    @dtmEffectiveDateOfCurrentTaxCode datetime,
    @blnMigrationDone bit,
    @strOldIRPRNo nvarchar(max),
    @strPassportNo nvarchar(max),
    @strForeignCountry nvarchar(max),
    @blnIrregularPayment bit,
    @strNormalHoursWorked nchar(1),
    @blnFPSSubmitted bit,
    @dtmLongTermSicknessenddate datetime,
    @dtmWorkerPostponeDate datetime,
    @dtmJobholderOptOut datetime,
    @dtmOptInEnrolment datetime,
    @strNVRCorrID nvarchar(max),
    @strNVRStatus nchar(1),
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
    @strOptoutRef nvarchar(max),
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
    @strVATNumber nvarchar(max),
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
    @strAutoEnrolmentNotes ntext,
    @blnNoPostponement bit,
    @lngWFKPortalRegistration bigint,
    @blnLeaverSubmittedToPensionSync bit,
    @lngFKPensionSyncTransactionWhereLeaverSubmitted int,
    @lngPeriodAEAssessWorkersTurnedOn int,
    @lngOptOutViaAPI int,
    @dblTaxableBenefitsYTD float,
    @dtmDateAEAssessWorkersTurnedOn datetime,
    @lngFKEmployeePreviousYear int,
    @lngFKPayrollGroup int,
    @strID varchar(max)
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
WHERE [lngPKEmployee] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectEmployeeByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblEmployee] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spxEmployeeDoesIRPRNumberAlreadyExistByCompany]
    @lngFKCompany int,
    @lngFKEmployee int,
    @strIRPRNumber varchar(max)
AS
UPDATE [tblEmployee] SET [strIRPRNumber] = [strIRPRNumber]
WHERE [lngFKCompany] = @lngFKCompany
  AND [lngPKEmployee] <> @lngFKEmployee
  AND [strIRPRNumber] = @strIRPRNumber",
"CREATE PROCEDURE [dbo].[spxSelectEmployeeLeaversInPayPeriodByCompany]
    @lngFKCompany int,
    @lngTaxPeriod int,
    @lngFKLUPayFrequency int
AS
SELECT DISTINCT [tblEmployee].* FROM [tblEmployee]
INNER JOIN [tblPay] ON [tblPay].[lngFKEmployee] = [tblEmployee].[lngPKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany
  AND [tblPay].[lngTaxWM] = @lngTaxPeriod
  AND [tblPay].[lngFKLUPayFrequency] = @lngFKLUPayFrequency
  AND [tblPay].[blnFinalPayment] = 1",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeByCompany]
    @lngFK int
AS
SELECT * FROM [tblEmployee] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeByDivision]
    @lngFK int
AS
SELECT * FROM [tblEmployee] WHERE [lngFKDivision] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeByDepartment]
    @lngFK int
AS
SELECT * FROM [tblEmployee] WHERE [lngFKDepartment] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeByLocation]
    @lngFK int
AS
SELECT * FROM [tblEmployee] WHERE [lngFKLocation] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeByPayrollGroup]
    @lngFK int
AS
SELECT * FROM [tblEmployee] WHERE [lngFKPayrollGroup] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectEmployeesWithoutPassword]
AS
SELECT DISTINCT [tblSection].[lngPKSection], [tblCompany].[lngPKCompany], [tblCompany].[strCompanyName], [tblSection].[strSection]
FROM [tblEmployee]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblEmployee].[lngFKCompany]
LEFT JOIN [tblSection] ON [tblSection].[lngPKSection] = [tblCompany].[lngFKSection]
WHERE ISNULL([tblEmployee].[strEmailPassword], '') = ''",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeAEOByEmployeeAEOPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblEmployeeAEO] WHERE [lngFKEmployeeAEOPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertEmployeeAbsence]
    @lngFKEmployee int,
    @lngenmAbsenceType int,
    @dtmAbsenceStartDate datetime,
    @dtmAbsenceEndDate datetime,
    @strAbsenceDescription nvarchar(max),
    @dblERPensionContributionBeforeStatutoryLeave float,
    @blnERPensionPercentageBeforeStatutoryLeave bit,
    @lngFKEmployeeAbsencePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblEmployeeAbsence] ([lngFKEmployee], [lngenmAbsenceType], [dtmAbsenceStartDate], [dtmAbsenceEndDate], [strAbsenceDescription], [dblERPensionContributionBeforeStatutoryLeave], [blnERPensionPercentageBeforeStatutoryLeave], [lngFKEmployeeAbsencePreviousYear])
VALUES (@lngFKEmployee, @lngenmAbsenceType, @dtmAbsenceStartDate, @dtmAbsenceEndDate, @strAbsenceDescription, @dblERPensionContributionBeforeStatutoryLeave, @blnERPensionPercentageBeforeStatutoryLeave, @lngFKEmployeeAbsencePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelect1EmployeeAbsence]
    @lngPK int
AS
SELECT * FROM [tblEmployeeAbsence] WHERE [lngPKEmployeeAbsence] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeAbsenceByEmployee]
    @lngFK int
AS
SELECT * FROM [tblEmployeeAbsence] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spUpdateEmployeeAbsence]
    @lngPK int,
    @lngFKEmployee int,
    @lngenmAbsenceType int,
    @dtmAbsenceStartDate datetime,
    @dtmAbsenceEndDate datetime,
    @strAbsenceDescription nvarchar(max),
    @dblERPensionContributionBeforeStatutoryLeave float,
    @blnERPensionPercentageBeforeStatutoryLeave bit,
    @lngFKEmployeeAbsencePreviousYear int
AS
UPDATE [tblEmployeeAbsence] SET
    [lngFKEmployee] = @lngFKEmployee,
    [lngenmAbsenceType] = @lngenmAbsenceType,
    [dtmAbsenceStartDate] = @dtmAbsenceStartDate,
    [dtmAbsenceEndDate] = @dtmAbsenceEndDate,
    [strAbsenceDescription] = @strAbsenceDescription,
    [dblERPensionContributionBeforeStatutoryLeave] = @dblERPensionContributionBeforeStatutoryLeave,
    [blnERPensionPercentageBeforeStatutoryLeave] = @blnERPensionPercentageBeforeStatutoryLeave,
    [lngFKEmployeeAbsencePreviousYear] = @lngFKEmployeeAbsencePreviousYear
WHERE [lngPKEmployeeAbsence] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectEmployeeAbsenceByDateRangeAndEmployeeAndAbsenceType]
    @lngFKEmployee int,
    @lngenmAbsenceType int,
    @dtmStartDate datetime,
    @dtmEndDate datetime
AS
SELECT * FROM [tblEmployeeAbsence]
WHERE [lngFKEmployee] = @lngFKEmployee
  AND [lngenmAbsenceType] = @lngenmAbsenceType
  AND [dtmAbsenceStartDate] <= @dtmEndDate
  AND [dtmAbsenceEndDate] >= @dtmStartDate",
"CREATE PROCEDURE [dbo].[spxSelectEmployeeAbsenceERPensionByEmployeeAndDate]
    @lngFKEmployee int,
    @dtmDate datetime
AS
SELECT * FROM [tblEmployeeAbsence]
WHERE [lngFKEmployee] = @lngFKEmployee
  AND [lngenmAbsenceType] IN (13, 14, 15, 16)
  AND [dtmAbsenceStartDate] <= @dtmDate
  AND [dtmAbsenceEndDate] >= @dtmDate",
"CREATE PROCEDURE [dbo].[spDelete1EmployeeAbsence]
    @lngPK int
AS
DELETE FROM [tblEmployeeAbsence] WHERE [lngPKEmployeeAbsence] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertEmployeeBenefitInKind]
    @lngFKEmployee int,
    @lngenmBenefitInKindType int,
    @dblValue1 float,
    @dblValue2 float,
    @strBenefitInKindDescription nvarchar(max),
    @dtmCreated datetime,
    @dtmUpdated datetime,
    @dblAnnualTaxableBenefit float,
    @lngFKEmployeeBenefitInKindPreviousYear int,
    @blnStopPayrollingBenefit bit
AS
SET NOCOUNT ON
INSERT INTO [tblEmployeeBenefitInKind] ([lngFKEmployee], [lngenmBenefitInKindType], [dblValue1], [dblValue2], [strBenefitInKindDescription], [dtmCreated], [dtmUpdated], [dblAnnualTaxableBenefit], [lngFKEmployeeBenefitInKindPreviousYear], [blnStopPayrollingBenefit])
VALUES (@lngFKEmployee, @lngenmBenefitInKindType, @dblValue1, @dblValue2, @strBenefitInKindDescription, @dtmCreated, @dtmUpdated, @dblAnnualTaxableBenefit, @lngFKEmployeeBenefitInKindPreviousYear, @blnStopPayrollingBenefit)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeBenefitInKindByEmployee]
    @lngFK int
AS
SELECT * FROM [tblEmployeeBenefitInKind] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1EmployeeCarBenefitInKind]
    @lngPK int
AS
SELECT * FROM [tblEmployeeCarBenefitInKind] WHERE [lngPKEmployeeCarBenefitInKind] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllEmployeeCarBenefitInKind]
AS
SELECT * FROM [tblEmployeeCarBenefitInKind]",
"CREATE PROCEDURE [dbo].[spDelete1EmployeeCarBenefitInKind]
    @lngPK int
AS
DELETE FROM [tblEmployeeCarBenefitInKind] WHERE [lngPKEmployeeCarBenefitInKind] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllEmployeeCarBenefitInKind]
AS
DELETE FROM [tblEmployeeCarBenefitInKind]",
"CREATE PROCEDURE [dbo].[spInsertEmployeeCarBenefitInKind]
    @lngFKEmployee int,
    @strMakeAndModel nvarchar(max),
    @strRegistrationNumber nvarchar(max),
    @dtmRegistrationDate datetime,
    @dblCO2Emissions float,
    @blnNoApprovedCO2EmissionsFigure bit,
    @lngEngineSize int,
    @lngenmFuelOrPowerType int,
    @dtmAvailableFrom datetime,
    @dtmAvailableTo datetime,
    @dblListPrice float,
    @dblAccessoriesPrice float,
    @dblCapitalContributions float,
    @dblAmountPaidForPrivateUse float,
    @lngenmFreeFuelStatus int,
    @dtmDateFreeFuelProvided datetime,
    @dtmDateFreeFuelWithdrawn datetime,
    @strCheckSum nvarchar(max),
    @dtmCreated datetime,
    @dtmModified datetime,
    @dblCashEquivalentOfCar float,
    @dblCashEquivalentOfFuel float,
    @blnFreeFuelReinstated bit,
    @blnRTIFieldsUpdated bit,
    @lngFKEmployeeCarBenefitInKindPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblEmployeeCarBenefitInKind] ([lngFKEmployee], [strMakeAndModel], [strRegistrationNumber], [dtmRegistrationDate], [dblCO2Emissions], [blnNoApprovedCO2EmissionsFigure], [lngEngineSize], [lngenmFuelOrPowerType], [dtmAvailableFrom], [dtmAvailableTo], [dblListPrice], [dblAccessoriesPrice], [dblCapitalContributions], [dblAmountPaidForPrivateUse], [lngenmFreeFuelStatus], [dtmDateFreeFuelProvided], [dtmDateFreeFuelWithdrawn], [strCheckSum], [dtmCreated], [dtmModified], [dblCashEquivalentOfCar], [dblCashEquivalentOfFuel], [blnFreeFuelReinstated], [blnRTIFieldsUpdated], [lngFKEmployeeCarBenefitInKindPreviousYear])
VALUES (@lngFKEmployee, @strMakeAndModel, @strRegistrationNumber, @dtmRegistrationDate, @dblCO2Emissions, @blnNoApprovedCO2EmissionsFigure, @lngEngineSize, @lngenmFuelOrPowerType, @dtmAvailableFrom, @dtmAvailableTo, @dblListPrice, @dblAccessoriesPrice, @dblCapitalContributions, @dblAmountPaidForPrivateUse, @lngenmFreeFuelStatus, @dtmDateFreeFuelProvided, @dtmDateFreeFuelWithdrawn, @strCheckSum, @dtmCreated, @dtmModified, @dblCashEquivalentOfCar, @dblCashEquivalentOfFuel, @blnFreeFuelReinstated, @blnRTIFieldsUpdated, @lngFKEmployeeCarBenefitInKindPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateEmployeeCarBenefitInKind]
    @lngPK int,
    @lngFKEmployee int,
    @strMakeAndModel nvarchar(max),
    @strRegistrationNumber nvarchar(max),
    @dtmRegistrationDate datetime,
    @dblCO2Emissions float,
    @blnNoApprovedCO2EmissionsFigure bit,
    @lngEngineSize int,
    @lngenmFuelOrPowerType int,
    @dtmAvailableFrom datetime,
    @dtmAvailableTo datetime,
    @dblListPrice float,
    @dblAccessoriesPrice float,
    @dblCapitalContributions float,
    @dblAmountPaidForPrivateUse float,
    @lngenmFreeFuelStatus int,
    @dtmDateFreeFuelProvided datetime,
    @dtmDateFreeFuelWithdrawn datetime,
    @strCheckSum nvarchar(max),
    @dtmCreated datetime,
    @dtmModified datetime,
    @dblCashEquivalentOfCar float,
    @dblCashEquivalentOfFuel float,
    @blnFreeFuelReinstated bit,
    @blnRTIFieldsUpdated bit,
    @lngFKEmployeeCarBenefitInKindPreviousYear int
AS
UPDATE [tblEmployeeCarBenefitInKind] SET
    [lngFKEmployee] = @lngFKEmployee,
    [strMakeAndModel] = @strMakeAndModel,
    [strRegistrationNumber] = @strRegistrationNumber,
    [dtmRegistrationDate] = @dtmRegistrationDate,
    [dblCO2Emissions] = @dblCO2Emissions,
    [blnNoApprovedCO2EmissionsFigure] = @blnNoApprovedCO2EmissionsFigure,
    [lngEngineSize] = @lngEngineSize,
    [lngenmFuelOrPowerType] = @lngenmFuelOrPowerType,
    [dtmAvailableFrom] = @dtmAvailableFrom,
    [dtmAvailableTo] = @dtmAvailableTo,
    [dblListPrice] = @dblListPrice,
    [dblAccessoriesPrice] = @dblAccessoriesPrice,
    [dblCapitalContributions] = @dblCapitalContributions,
    [dblAmountPaidForPrivateUse] = @dblAmountPaidForPrivateUse,
    [lngenmFreeFuelStatus] = @lngenmFreeFuelStatus,
    [dtmDateFreeFuelProvided] = @dtmDateFreeFuelProvided,
    [dtmDateFreeFuelWithdrawn] = @dtmDateFreeFuelWithdrawn,
    [strCheckSum] = @strCheckSum,
    [dtmCreated] = @dtmCreated,
    [dtmModified] = @dtmModified,
    [dblCashEquivalentOfCar] = @dblCashEquivalentOfCar,
    [dblCashEquivalentOfFuel] = @dblCashEquivalentOfFuel,
    [blnFreeFuelReinstated] = @blnFreeFuelReinstated,
    [blnRTIFieldsUpdated] = @blnRTIFieldsUpdated,
    [lngFKEmployeeCarBenefitInKindPreviousYear] = @lngFKEmployeeCarBenefitInKindPreviousYear
WHERE [lngPKEmployeeCarBenefitInKind] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeCarBenefitInKindByEmployee]
    @lngFK int
AS
SELECT * FROM [tblEmployeeCarBenefitInKind] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeCarBenefitInKindByEmployeeCarBenefitInKindPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblEmployeeCarBenefitInKind] WHERE [lngFKEmployeeCarBenefitInKindPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForEmployeeCarBenefitInKindByFuelOrPowerType]
    @lngenm int
AS
SELECT * FROM [tblEmployeeCarBenefitInKind] WHERE [lngenmFuelOrPowerType] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForEmployeeCarBenefitInKindByFreeFuelStatus]
    @lngenm int
AS
SELECT * FROM [tblEmployeeCarBenefitInKind] WHERE [lngenmFreeFuelStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeeCarBenefitInKindByEmployee]
    @lngFK int
AS
DELETE FROM [tblEmployeeCarBenefitInKind] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeeCarBenefitInKindByEmployeeCarBenefitInKindPreviousYear]
    @lngFK int
AS
DELETE FROM [tblEmployeeCarBenefitInKind] WHERE [lngFKEmployeeCarBenefitInKindPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectEmployeeCarBenefitInKindByFKEmployeeOrderBystrRegistrationNumber]
    @lngFK int
AS
SELECT * FROM [tblEmployeeCarBenefitInKind] WHERE [lngFKEmployee] = @lngFK ORDER BY [strRegistrationNumber]",
"CREATE PROCEDURE [dbo].[spxSelectEmployeeCarBenefitInKindSumOfCashEquivalentOfCarAndFuel]
    @lngFKEmployee int,
    @dblSumCarAndFuel float OUTPUT
AS
SELECT @dblSumCarAndFuel = ISNULL(SUM([dblCashEquivalentOfCar] + [dblCashEquivalentOfFuel]), 0)
FROM [tblEmployeeCarBenefitInKind]
WHERE [lngFKEmployee] = @lngFKEmployee
SELECT * FROM [tblEmployeeCarBenefitInKind] WHERE [lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[spxSelectEmployeeCarBenefitInKindForEmployeeAndRegistrationNumber]
    @lngFKEmployee int,
    @strRegistrationNumber varchar(max),
    @lngPKEmployeeCarBenefitInKind int
AS
SELECT * FROM [tblEmployeeCarBenefitInKind]
WHERE [lngFKEmployee] = @lngFKEmployee
  AND [strRegistrationNumber] = @strRegistrationNumber
  AND [lngPKEmployeeCarBenefitInKind] = @lngPKEmployeeCarBenefitInKind",
"CREATE PROCEDURE [dbo].[spInsertEmployeeHoliday]
    @lngFKEmployee int,
    @lngenmAbsenceType int,
    @dtmStartDate datetime,
    @dtmEndDate datetime,
    @dblHolidayTaken float,
    @dblHolidayHoursTaken float,
    @dblHolidayPayCreditsTaken float,
    @dblActualHolidayPayCreditsTaken float,
    @lngFKEmployeeHolidayPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblEmployeeHoliday] ([lngFKEmployee], [lngenmAbsenceType], [dtmStartDate], [dtmEndDate], [dblHolidayTaken], [dblHolidayHoursTaken], [dblHolidayPayCreditsTaken], [dblActualHolidayPayCreditsTaken], [lngFKEmployeeHolidayPreviousYear])
VALUES (@lngFKEmployee, @lngenmAbsenceType, @dtmStartDate, @dtmEndDate, @dblHolidayTaken, @dblHolidayHoursTaken, @dblHolidayPayCreditsTaken, @dblActualHolidayPayCreditsTaken, @lngFKEmployeeHolidayPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelect1EmployeeHoliday]
    @lngPK int
AS
SELECT * FROM [tblEmployeeHoliday] WHERE [lngPKEmployeeHoliday] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeHolidayByEmployee]
    @lngFK int
AS
SELECT * FROM [tblEmployeeHoliday] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spUpdateEmployeeHoliday]
    @lngPK int,
    @lngFKEmployee int,
    @lngenmAbsenceType int,
    @dtmStartDate datetime,
    @dtmEndDate datetime,
    @dblHolidayTaken float,
    @dblHolidayHoursTaken float,
    @dblHolidayPayCreditsTaken float,
    @dblActualHolidayPayCreditsTaken float,
    @lngFKEmployeeHolidayPreviousYear int
AS
UPDATE [tblEmployeeHoliday] SET
    [lngFKEmployee] = @lngFKEmployee,
    [lngenmAbsenceType] = @lngenmAbsenceType,
    [dtmStartDate] = @dtmStartDate,
    [dtmEndDate] = @dtmEndDate,
    [dblHolidayTaken] = @dblHolidayTaken,
    [dblHolidayHoursTaken] = @dblHolidayHoursTaken,
    [dblHolidayPayCreditsTaken] = @dblHolidayPayCreditsTaken,
    [dblActualHolidayPayCreditsTaken] = @dblActualHolidayPayCreditsTaken,
    [lngFKEmployeeHolidayPreviousYear] = @lngFKEmployeeHolidayPreviousYear
WHERE [lngPKEmployeeHoliday] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeLoanBenefitInKindByEmployee]
    @lngFK int
AS
SELECT * FROM [tblEmployeeLoanBenefitInKind] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertEmployeeLoanBenefitInKind]
    @lngFKEmployee int,
    @lngNumberOfJointBorrowers int,
    @dblAmountOutstandingAtStartOfYear float,
    @dblAmountOutstandingAtEndOfYear float,
    @dblMaximumAmountOutstanding float,
    @dblInterestPaidInYear float,
    @dtmDateLoanMade datetime,
    @dtmDateLoanDischarged datetime,
    @dblCashEquivalentOfLoan float,
    @dtmCreated datetime,
    @dtmModified datetime,
    @lngFKEmployeeLoanBenefitInKindPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblEmployeeLoanBenefitInKind] ([lngFKEmployee], [lngNumberOfJointBorrowers], [dblAmountOutstandingAtStartOfYear], [dblAmountOutstandingAtEndOfYear], [dblMaximumAmountOutstanding], [dblInterestPaidInYear], [dtmDateLoanMade], [dtmDateLoanDischarged], [dblCashEquivalentOfLoan], [dtmCreated], [dtmModified], [lngFKEmployeeLoanBenefitInKindPreviousYear])
VALUES (@lngFKEmployee, @lngNumberOfJointBorrowers, @dblAmountOutstandingAtStartOfYear, @dblAmountOutstandingAtEndOfYear, @dblMaximumAmountOutstanding, @dblInterestPaidInYear, @dtmDateLoanMade, @dtmDateLoanDischarged, @dblCashEquivalentOfLoan, @dtmCreated, @dtmModified, @lngFKEmployeeLoanBenefitInKindPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelect1EmployeePensionFund]
    @lngPK int
AS
SELECT * FROM [tblEmployeePensionFund] WHERE [lngPKEmployeePensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllEmployeePensionFund]
AS
SELECT * FROM [tblEmployeePensionFund]",
"CREATE PROCEDURE [dbo].[spDelete1EmployeePensionFund]
    @lngPK int
AS
DELETE FROM [tblEmployeePensionFund] WHERE [lngPKEmployeePensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllEmployeePensionFund]
AS
DELETE FROM [tblEmployeePensionFund]",
"CREATE PROCEDURE [dbo].[spInsertEmployeePensionFund]
    @lngFKEmployee int,
    @lngFKPensionFund int,
    @lngFKLUPensionSchemeType int,
    @strEmployeeSchemeRef nvarchar(max),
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
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblEmployeePensionFund] ([lngFKEmployee], [lngFKPensionFund], [lngFKLUPensionSchemeType], [strEmployeeSchemeRef], [dblMPEE], [dblMPER], [blnMainPension], [blnEmployeePercentage], [blnEmployerPercentage], [dblEePercent], [dblErPercent], [blnLimits], [blnEmployerPaysEeNIRebate], [lngPenNo], [blnOptedOut], [blnAEPension], [dtmPensionEndDate], [blnEeAVCPercentage], [dblEmpAVCValue], [dblEEPerAVCValue], [blnDBTransitionalPeriod], [blnSalaryExchange], [dblErNICReinvestment], [lngOptIn], [lngFKAEGroup], [lngFKPaymentSource], [lngenmPostponementState], [lngWPKEmployeePensionFund], [lngenmPortalRowStatus], [lngenmAERateUpliftState], [lngFKEmployeePensionFundPreviousYear], [blnReinvestAllEmployeeSavings], [strID])
VALUES (@lngFKEmployee, @lngFKPensionFund, @lngFKLUPensionSchemeType, @strEmployeeSchemeRef, @dblMPEE, @dblMPER, @blnMainPension, @blnEmployeePercentage, @blnEmployerPercentage, @dblEePercent, @dblErPercent, @blnLimits, @blnEmployerPaysEeNIRebate, @lngPenNo, @blnOptedOut, @blnAEPension, @dtmPensionEndDate, @blnEeAVCPercentage, @dblEmpAVCValue, @dblEEPerAVCValue, @blnDBTransitionalPeriod, @blnSalaryExchange, @dblErNICReinvestment, @lngOptIn, @lngFKAEGroup, @lngFKPaymentSource, @lngenmPostponementState, @lngWPKEmployeePensionFund, @lngenmPortalRowStatus, @lngenmAERateUpliftState, @lngFKEmployeePensionFundPreviousYear, @blnReinvestAllEmployeeSavings, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateEmployeePensionFund]
    @lngPK int,
    @lngFKEmployee int,
    @lngFKPensionFund int,
    @lngFKLUPensionSchemeType int,
    @strEmployeeSchemeRef nvarchar(max),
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
    @strID varchar(max)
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
WHERE [lngPKEmployeePensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeePensionFundByEmployee]
    @lngFK int
AS
SELECT * FROM [tblEmployeePensionFund] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeePensionFundByPensionFund]
    @lngFK int
AS
SELECT * FROM [tblEmployeePensionFund] WHERE [lngFKPensionFund] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeePensionFundByLUPensionSchemeType]
    @lngFK int
AS
SELECT * FROM [tblEmployeePensionFund] WHERE [lngFKLUPensionSchemeType] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeePensionFundByAEGroup]
    @lngFK int
AS
SELECT * FROM [tblEmployeePensionFund] WHERE [lngFKAEGroup] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeePensionFundByPaymentSource]
    @lngFK int
AS
SELECT * FROM [tblEmployeePensionFund] WHERE [lngFKPaymentSource] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeePensionFundByEmployeePensionFundPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblEmployeePensionFund] WHERE [lngFKEmployeePensionFundPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForEmployeePensionFundByPostponementState]
    @lngenm int
AS
SELECT * FROM [tblEmployeePensionFund] WHERE [lngenmPostponementState] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForEmployeePensionFundByAERateUpliftState]
    @lngenm int
AS
SELECT * FROM [tblEmployeePensionFund] WHERE [lngenmAERateUpliftState] = @lngenm",
"CREATE PROCEDURE [dbo].[spxSelectByWPKEmployeePensionFund]
    @lngWPK int
AS
SELECT * FROM [tblEmployeePensionFund] WHERE [lngWPKEmployeePensionFund] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeePensionFundByEmployee]
    @lngFK int
AS
DELETE FROM [tblEmployeePensionFund] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeePensionFundByPensionFund]
    @lngFK int
AS
DELETE FROM [tblEmployeePensionFund] WHERE [lngFKPensionFund] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeePensionFundByLUPensionSchemeType]
    @lngFK int
AS
DELETE FROM [tblEmployeePensionFund] WHERE [lngFKLUPensionSchemeType] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeePensionFundByAEGroup]
    @lngFK int
AS
DELETE FROM [tblEmployeePensionFund] WHERE [lngFKAEGroup] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeePensionFundByPaymentSource]
    @lngFK int
AS
DELETE FROM [tblEmployeePensionFund] WHERE [lngFKPaymentSource] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeePensionFundByEmployeePensionFundPreviousYear]
    @lngFK int
AS
DELETE FROM [tblEmployeePensionFund] WHERE [lngFKEmployeePensionFundPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectEmployeePensionFundEmployeeAEPensionByFKEmployee]
    @lngFK int
AS
SELECT [tblBeneficiaryType].[blnPensionSync], [tblEmployeePensionFund].[lngFKPensionFund], [tblEmployeePensionFund].[blnEmployeePercentage],
    [tblEmployeePensionFund].[dblEePercent], [tblEmployeePensionFund].[dblMPEE], [tblEmployeePensionFund].[blnEmployerPercentage],
    [tblEmployeePensionFund].[dblErPercent], [tblEmployeePensionFund].[dblMPER], [tblEmployeePensionFund].[lngPKEmployeePensionFund],
    [tblBeneficiaryType].[strBeneficiaryType], [tblEmployeePensionFund].[dtmPensionEndDate], [tblEmployeePensionFund].[lngOptIn]
FROM [tblEmployeePensionFund]
INNER JOIN [tblPensionFund] ON [tblPensionFund].[lngPKPensionFund] = [tblEmployeePensionFund].[lngFKPensionFund]
LEFT JOIN [tblBeneficiary] ON [tblBeneficiary].[lngPKBeneficiary] = [tblPensionFund].[lngFKBeneficiary]
LEFT JOIN [tblBeneficiaryType] ON [tblBeneficiaryType].[lngPKBeneficiaryType] = [tblBeneficiary].[lngFKBeneficiaryType]
WHERE [tblEmployeePensionFund].[lngFKEmployee] = @lngFK
  AND [tblEmployeePensionFund].[blnAEPension] = 1",
"CREATE PROCEDURE [dbo].[spxSelectEmployeePensionFundByCompanyAndPensionFundAndPaymentSource]
    @lngFKPensionFund int,
    @lngFKCompany int,
    @strPaymentSourceName varchar(max)
AS
SELECT [tblEmployeePensionFund].* FROM [tblEmployeePensionFund]
INNER JOIN [tblPaymentSource] ON [tblPaymentSource].[lngPKPaymentSource] = [tblEmployeePensionFund].[lngFKPaymentSource]
WHERE [tblEmployeePensionFund].[lngFKPensionFund] = @lngFKPensionFund
  AND [tblPaymentSource].[lngFKCompany] = @lngFKCompany
  AND [tblPaymentSource].[strPaymentSource] = @strPaymentSourceName",
"CREATE PROCEDURE [dbo].[spxUpdateEmployeePensionFundEmployeePensionContribution]
    @dblEEFrom float,
    @dblEETo float,
    @dblERFrom float,
    @dblERTo float,
    @lngFKPensionFund int,
    @lngenmValue int
AS
UPDATE [tblEmployeePensionFund] SET [dblEePercent] = @dblEETo, [dblErPercent] = @dblERTo, [lngenmAERateUpliftState] = @lngenmValue
WHERE [lngFKPensionFund] = @lngFKPensionFund
  AND [dblEePercent] = @dblEEFrom
  AND [dblErPercent] = @dblERFrom",
"CREATE PROCEDURE [dbo].[spxUpdateEmployeePensionFundEmployeePensionContributionByPensionFundAndEmployee]
    @lngFKPensionFund int,
    @lngFKEmployee int,
    @dblEEFrom float,
    @dblEETo float,
    @dblERFrom float,
    @dblERTo float,
    @lngenmValue int
AS
UPDATE [tblEmployeePensionFund] SET [dblEePercent] = @dblEETo, [dblErPercent] = @dblERTo, [lngenmAERateUpliftState] = @lngenmValue
WHERE [lngFKPensionFund] = @lngFKPensionFund
  AND [lngFKEmployee] = @lngFKEmployee
  AND [dblEePercent] = @dblEEFrom
  AND [dblErPercent] = @dblERFrom",
"CREATE PROCEDURE [dbo].[spxSelectEmployeePensionFundByPensionFundAndUpliftState]
    @lngFKPensionFund int,
    @lngenmValue int,
    @lngenmPensionNumericType int
AS
SELECT [tblEmployeePensionFund].[lngPKEmployeePensionFund], [tblEmployeePensionFund].[blnEmployeePercentage], [tblEmployeePensionFund].[blnEmployerPercentage],
    [tblEmployee].[strForenames], [tblEmployee].[strSurname], [tblEmployeePensionFund].[dblEePercent], [tblEmployeePensionFund].[dblErPercent],
    [tblEmployeePensionFund].[dblMPEE], [tblEmployeePensionFund].[dblMPER]
FROM [tblEmployeePensionFund]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblEmployeePensionFund].[lngFKEmployee]
WHERE [tblEmployeePensionFund].[lngFKPensionFund] = @lngFKPensionFund
  AND [tblEmployeePensionFund].[lngenmAERateUpliftState] = @lngenmValue
  AND (@lngenmPensionNumericType IN (0, 5)
    OR (@lngenmPensionNumericType = 1 AND [tblEmployeePensionFund].[blnEmployeePercentage] = 1 AND [tblEmployeePensionFund].[blnEmployerPercentage] = 1)
    OR (@lngenmPensionNumericType = 2 AND [tblEmployeePensionFund].[blnEmployeePercentage] = 0 AND [tblEmployeePensionFund].[blnEmployerPercentage] = 0)
    OR (@lngenmPensionNumericType = 3 AND [tblEmployeePensionFund].[blnEmployeePercentage] = 1 AND [tblEmployeePensionFund].[blnEmployerPercentage] = 0)
    OR (@lngenmPensionNumericType = 4 AND [tblEmployeePensionFund].[blnEmployeePercentage] = 0 AND [tblEmployeePensionFund].[blnEmployerPercentage] = 1))",
"CREATE PROCEDURE [dbo].[spxSelectEmployeePensionFundByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblEmployeePensionFund] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spSelect1EmployeeSMP]
    @lngPK int
AS
SELECT * FROM [tblEmployeeSMP] WHERE [lngPKEmployeeSMP] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllEmployeeSMP]
AS
SELECT * FROM [tblEmployeeSMP]",
"CREATE PROCEDURE [dbo].[spDelete1EmployeeSMP]
    @lngPK int
AS
DELETE FROM [tblEmployeeSMP] WHERE [lngPKEmployeeSMP] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllEmployeeSMP]
AS
DELETE FROM [tblEmployeeSMP]",
"CREATE PROCEDURE [dbo].[spInsertEmployeeSMP]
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
SET NOCOUNT ON
INSERT INTO [tblEmployeeSMP] ([lngFKEmployee], [dtmExpectedDate], [dtmActualDate], [blnStillBirth], [dtmPRIstart], [dtmNotifiedLeaveStart], [dtmSMPStop], [dblMAPaid], [lngBasicAdjustment], [dblAverageWeeklyEarnings], [blnMATB1Provided], [dblLEL], [lngLatestWeekNo], [dtmNotifiedLeaveEnd], [lngFKEmployeeSMPPreviousYear])
VALUES (@lngFKEmployee, @dtmExpectedDate, @dtmActualDate, @blnStillBirth, @dtmPRIstart, @dtmNotifiedLeaveStart, @dtmSMPStop, @dblMAPaid, @lngBasicAdjustment, @dblAverageWeeklyEarnings, @blnMATB1Provided, @dblLEL, @lngLatestWeekNo, @dtmNotifiedLeaveEnd, @lngFKEmployeeSMPPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateEmployeeSMP]
    @lngPK int,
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
WHERE [lngPKEmployeeSMP] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeSMPByEmployee]
    @lngFK int
AS
SELECT * FROM [tblEmployeeSMP] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeSMPByEmployeeSMPPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblEmployeeSMP] WHERE [lngFKEmployeeSMPPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeeSMPByEmployee]
    @lngFK int
AS
DELETE FROM [tblEmployeeSMP] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeeSMPByEmployeeSMPPreviousYear]
    @lngFK int
AS
DELETE FROM [tblEmployeeSMP] WHERE [lngFKEmployeeSMPPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1EmployeeSharedPL]
    @lngPK int
AS
SELECT * FROM [tblEmployeeSharedPL] WHERE [lngPKEmployeeSharedPL] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllEmployeeSharedPL]
AS
SELECT * FROM [tblEmployeeSharedPL]",
"CREATE PROCEDURE [dbo].[spDelete1EmployeeSharedPL]
    @lngPK int
AS
DELETE FROM [tblEmployeeSharedPL] WHERE [lngPKEmployeeSharedPL] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllEmployeeSharedPL]
AS
DELETE FROM [tblEmployeeSharedPL]",
"CREATE PROCEDURE [dbo].[spInsertEmployeeSharedPL]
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
    @strFPSStatus nvarchar(max),
    @lngFKEmployeeSharedPLPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblEmployeeSharedPL] ([lngFKEmployee], [lngFKPartnerDetails], [dtmDOBorAdoptionCertIssued], [blnAdoption], [dtmExpectedDateofBirthOrAdoption], [dtmActualDateofBirthOrAdoption], [dtmLeaveStartDate], [dtmLeaveStopDate], [blnDeclarationProvided], [lngBasicPayAdjustmentType], [dblAverageWeeklyEarnings], [dblLELOfCurrentTaxYear], [lngFKRTILog], [strFPSStatus], [lngFKEmployeeSharedPLPreviousYear])
VALUES (@lngFKEmployee, @lngFKPartnerDetails, @dtmDOBorAdoptionCertIssued, @blnAdoption, @dtmExpectedDateofBirthOrAdoption, @dtmActualDateofBirthOrAdoption, @dtmLeaveStartDate, @dtmLeaveStopDate, @blnDeclarationProvided, @lngBasicPayAdjustmentType, @dblAverageWeeklyEarnings, @dblLELOfCurrentTaxYear, @lngFKRTILog, @strFPSStatus, @lngFKEmployeeSharedPLPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateEmployeeSharedPL]
    @lngPK int,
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
    @strFPSStatus nvarchar(max),
    @lngFKEmployeeSharedPLPreviousYear int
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
WHERE [lngPKEmployeeSharedPL] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeSharedPLByEmployee]
    @lngFK int
AS
SELECT * FROM [tblEmployeeSharedPL] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeSharedPLByPartnerDetails]
    @lngFK int
AS
SELECT * FROM [tblEmployeeSharedPL] WHERE [lngFKPartnerDetails] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeSharedPLByRTILog]
    @lngFK int
AS
SELECT * FROM [tblEmployeeSharedPL] WHERE [lngFKRTILog] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForEmployeeSharedPLByEmployeeSharedPLPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblEmployeeSharedPL] WHERE [lngFKEmployeeSharedPLPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeeSharedPLByEmployee]
    @lngFK int
AS
DELETE FROM [tblEmployeeSharedPL] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeeSharedPLByPartnerDetails]
    @lngFK int
AS
DELETE FROM [tblEmployeeSharedPL] WHERE [lngFKPartnerDetails] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeeSharedPLByRTILog]
    @lngFK int
AS
DELETE FROM [tblEmployeeSharedPL] WHERE [lngFKRTILog] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForEmployeeSharedPLByEmployeeSharedPLPreviousYear]
    @lngFK int
AS
DELETE FROM [tblEmployeeSharedPL] WHERE [lngFKEmployeeSharedPLPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1ErrorLog]
    @lngPK int
AS
SELECT * FROM [tblErrorLog] WHERE [lngPKErrorLog] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllErrorLog]
AS
SELECT * FROM [tblErrorLog]",
"CREATE PROCEDURE [dbo].[spDelete1ErrorLog]
    @lngPK int
AS
DELETE FROM [tblErrorLog] WHERE [lngPKErrorLog] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllErrorLog]
AS
DELETE FROM [tblErrorLog]",
"CREATE PROCEDURE [dbo].[spInsertErrorLog]
    @dtmErrorDate datetime,
    @strUserName nvarchar(max),
    @lngErrorNumber int,
    @strErrorDescription nvarchar(max),
    @strErrorSource nvarchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblErrorLog] ([dtmErrorDate], [strUserName], [lngErrorNumber], [strErrorDescription], [strErrorSource])
VALUES (@dtmErrorDate, @strUserName, @lngErrorNumber, @strErrorDescription, @strErrorSource)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateErrorLog]
    @lngPK int,
    @dtmErrorDate datetime,
    @strUserName nvarchar(max),
    @lngErrorNumber int,
    @strErrorDescription nvarchar(max),
    @strErrorSource nvarchar(max)
AS
UPDATE [tblErrorLog] SET
    [dtmErrorDate] = @dtmErrorDate,
    [strUserName] = @strUserName,
    [lngErrorNumber] = @lngErrorNumber,
    [strErrorDescription] = @strErrorDescription,
    [strErrorSource] = @strErrorSource
WHERE [lngPKErrorLog] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectExecutionLogByExecutionCode]
    @strExecutionCode varchar(max)
AS
SELECT * FROM [tblExecutionLog]
WHERE [strExecutionCode] = @strExecutionCode",
"CREATE PROCEDURE [dbo].[spInsertExecutionLog]
    @strExecutionCode varchar(max),
    @dtmCreated datetime,
    @lngFKUser int
AS
SET NOCOUNT ON
INSERT INTO [tblExecutionLog] ([strExecutionCode], [dtmCreated], [lngFKUser])
VALUES (@strExecutionCode, @dtmCreated, @lngFKUser)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spxSelectGeneralLedgerNoneByFKCompany]
    @lngFK int
AS
SELECT * FROM [tblGeneralLedger] WHERE [lngFKCompany] = @lngFK AND [strGLCode] = '(None)'",
"CREATE PROCEDURE [dbo].[spSelectByFKForGeneralLedgerByGeneralLedgerPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblGeneralLedger] WHERE [lngFKGeneralLedgerPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertGeneralLedger]
    @lngFKCompany int,
    @strGLCode varchar(max),
    @blnModifiable bit,
    @strGLDescription varchar(max),
    @lngFKGeneralLedgerPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblGeneralLedger] ([lngFKCompany], [strGLCode], [blnModifiable], [strGLDescription], [lngFKGeneralLedgerPreviousYear])
VALUES (@lngFKCompany, @strGLCode, @blnModifiable, @strGLDescription, @lngFKGeneralLedgerPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spxSelectByInvoiceNumber]
    @strInvoiceNumber varchar(max)
AS
SELECT * FROM [tblInvoice] WHERE [strInvoiceNumber] = @strInvoiceNumber",
"CREATE PROCEDURE [dbo].[spInsertInvoice]
    @strInvoiceNumber nvarchar(255),
    @dblVATRate float,
    @dblVAT float,
    @dblDiscountAmount float,
    @dblTotalGross float,
    @dblTotalNet float,
    @dtmInvoiceDate datetime,
    @dtmPaymentDueDate datetime,
    @dtmDateSent datetime,
    @lngenmStatus int,
    @lngenmSendMethod int,
    @lngenmInvoiceType int,
    @strInvoiceMessage nvarchar(255),
    @strCreditedInvoiceNumber nvarchar(255),
    @lngFKCompany int,
    @strInvoicePrefix nvarchar(255),
    @strInvoiceSuffix nvarchar(255),
    @lngFKUserApproved int,
    @lngFKUserSent int,
    @lngFKUserCancelled int,
    @dtmApproved datetime,
    @dtmSent datetime,
    @dtmPaid datetime,
    @dtmCancelled datetime,
    @lngFKUserPaid int,
    @dtmDateCreated datetime,
    @lngFKInvoicePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblInvoice] ([strInvoiceNumber], [dblVATRate], [dblVAT], [dblDiscountAmount], [dblTotalGross], [dblTotalNet], [dtmInvoiceDate], [dtmPaymentDueDate],
    [dtmDateSent], [lngenmStatus], [lngenmSendMethod], [lngenmInvoiceType], [strInvoiceMessage], [strCreditedInvoiceNumber], [lngFKCompany], [strInvoicePrefix],
    [strInvoiceSuffix], [lngFKUserApproved], [lngFKUserSent], [lngFKUserCancelled], [dtmApproved], [dtmSent], [dtmPaid], [dtmCancelled], [lngFKUserPaid],
    [dtmDateCreated], [lngFKInvoicePreviousYear])
VALUES (@strInvoiceNumber, @dblVATRate, @dblVAT, @dblDiscountAmount, @dblTotalGross, @dblTotalNet, @dtmInvoiceDate, @dtmPaymentDueDate,
    @dtmDateSent, @lngenmStatus, @lngenmSendMethod, @lngenmInvoiceType, @strInvoiceMessage, @strCreditedInvoiceNumber, @lngFKCompany, @strInvoicePrefix,
    @strInvoiceSuffix, @lngFKUserApproved, @lngFKUserSent, @lngFKUserCancelled, @dtmApproved, @dtmSent, @dtmPaid, @dtmCancelled, @lngFKUserPaid,
    @dtmDateCreated, @lngFKInvoicePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spxSelectUninvoicedPayPeriodsByCompany]
    @lngFKCompany int
AS
SELECT [tblPay].[lngFKLUPayFrequency], [tblPay].[lngPayWM], MAX([tblPay].[dtmPayDate]) AS [dtmPayDate], COUNT(*) AS [lngPays]
FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany AND [tblPay].[lngenmInvoiceStatus] = 0
GROUP BY [tblPay].[lngFKLUPayFrequency], [tblPay].[lngPayWM]
ORDER BY [tblPay].[lngFKLUPayFrequency], [tblPay].[lngPayWM]",
"CREATE PROCEDURE [dbo].[spxUpdatePayInvoiceStatusByCompanyAndPeriod]
    @lngFKCompany int,
    @lngFKLUPayFrequency int,
    @lngPayWM int,
    @lngenmInvoiceStatus int
AS
UPDATE [tblPay] SET [lngenmInvoiceStatus] = @lngenmInvoiceStatus
WHERE [lngenmInvoiceStatus] = 0 AND [lngFKLUPayFrequency] = @lngFKLUPayFrequency AND [lngPayWM] = @lngPayWM
  AND [lngFKEmployee] IN (SELECT [lngPKEmployee] FROM [tblEmployee] WHERE [lngFKCompany] = @lngFKCompany)",
"CREATE PROCEDURE [dbo].[spSelect1InvoiceItem]
    @lngPK int
AS
SELECT * FROM [tblInvoiceItem] WHERE [lngPKInvoiceItem] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllInvoiceItem]
AS
SELECT * FROM [tblInvoiceItem]",
"CREATE PROCEDURE [dbo].[spDelete1InvoiceItem]
    @lngPK int
AS
DELETE FROM [tblInvoiceItem] WHERE [lngPKInvoiceItem] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllInvoiceItem]
AS
DELETE FROM [tblInvoiceItem]",
"CREATE PROCEDURE [dbo].[spInsertInvoiceItem]
    @lngFKInvoice int,
    @strName varchar(max),
    @dblVATRate float,
    @dblRate float,
    @dblQuantity float,
    @dblAmount float,
    @lngenmAmountType int,
    @dblSubTotal float,
    @dblVAT float,
    @blnDiscountable bit,
    @lngFKInvoiceItemPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblInvoiceItem] ([lngFKInvoice], [strName], [dblVATRate], [dblRate], [dblQuantity], [dblAmount], [lngenmAmountType], [dblSubTotal], [dblVAT], [blnDiscountable], [lngFKInvoiceItemPreviousYear])
VALUES (@lngFKInvoice, @strName, @dblVATRate, @dblRate, @dblQuantity, @dblAmount, @lngenmAmountType, @dblSubTotal, @dblVAT, @blnDiscountable, @lngFKInvoiceItemPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateInvoiceItem]
    @lngPK int,
    @lngFKInvoice int,
    @strName varchar(max),
    @dblVATRate float,
    @dblRate float,
    @dblQuantity float,
    @dblAmount float,
    @lngenmAmountType int,
    @dblSubTotal float,
    @dblVAT float,
    @blnDiscountable bit,
    @lngFKInvoiceItemPreviousYear int
AS
UPDATE [tblInvoiceItem] SET
    [lngFKInvoice] = @lngFKInvoice,
    [strName] = @strName,
    [dblVATRate] = @dblVATRate,
    [dblRate] = @dblRate,
    [dblQuantity] = @dblQuantity,
    [dblAmount] = @dblAmount,
    [lngenmAmountType] = @lngenmAmountType,
    [dblSubTotal] = @dblSubTotal,
    [dblVAT] = @dblVAT,
    [blnDiscountable] = @blnDiscountable,
    [lngFKInvoiceItemPreviousYear] = @lngFKInvoiceItemPreviousYear
WHERE [lngPKInvoiceItem] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForInvoiceItemByInvoice]
    @lngFK int
AS
SELECT * FROM [tblInvoiceItem] WHERE [lngFKInvoice] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForInvoiceItemByInvoiceItemPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblInvoiceItem] WHERE [lngFKInvoiceItemPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForInvoiceItemByAmountType]
    @lngenm int
AS
SELECT * FROM [tblInvoiceItem] WHERE [lngenmAmountType] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForInvoiceItemByInvoice]
    @lngFK int
AS
DELETE FROM [tblInvoiceItem] WHERE [lngFKInvoice] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForInvoiceItemByInvoiceItemPreviousYear]
    @lngFK int
AS
DELETE FROM [tblInvoiceItem] WHERE [lngFKInvoiceItemPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1LUAEO]
    @lngPK int
AS
SELECT * FROM [tblLUAEO] WHERE [lngPKLUAEO] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllLUAEO]
AS
SELECT * FROM [tblLUAEO]",
"CREATE PROCEDURE [dbo].[spDelete1LUAEO]
    @lngPK int
AS
DELETE FROM [tblLUAEO] WHERE [lngPKLUAEO] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllLUAEO]
AS
DELETE FROM [tblLUAEO]",
"CREATE PROCEDURE [dbo].[spInsertLUAEO]
    @lngSortOrder int,
    @lngFKLUAEOIssuingBody int,
    @strDescription nvarchar(max),
    @blnCFDeficit bit,
    @lngFKLUAEOPreviousYear int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblLUAEO] ([lngSortOrder], [lngFKLUAEOIssuingBody], [strDescription], [blnCFDeficit], [lngFKLUAEOPreviousYear], [strID])
VALUES (@lngSortOrder, @lngFKLUAEOIssuingBody, @strDescription, @blnCFDeficit, @lngFKLUAEOPreviousYear, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateLUAEO]
    @lngPK int,
    @lngSortOrder int,
    @lngFKLUAEOIssuingBody int,
    @strDescription nvarchar(max),
    @blnCFDeficit bit,
    @lngFKLUAEOPreviousYear int,
    @strID varchar(max)
AS
UPDATE [tblLUAEO] SET
    [lngSortOrder] = @lngSortOrder,
    [lngFKLUAEOIssuingBody] = @lngFKLUAEOIssuingBody,
    [strDescription] = @strDescription,
    [blnCFDeficit] = @blnCFDeficit,
    [lngFKLUAEOPreviousYear] = @lngFKLUAEOPreviousYear,
    [strID] = @strID
WHERE [lngPKLUAEO] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUAEOByLUAEOIssuingBody]
    @lngFK int
AS
SELECT * FROM [tblLUAEO] WHERE [lngFKLUAEOIssuingBody] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUAEOByLUAEOPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLUAEO] WHERE [lngFKLUAEOPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForLUAEOByLUAEOIssuingBody]
    @lngFK int
AS
DELETE FROM [tblLUAEO] WHERE [lngFKLUAEOIssuingBody] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForLUAEOByLUAEOPreviousYear]
    @lngFK int
AS
DELETE FROM [tblLUAEO] WHERE [lngFKLUAEOPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectLUAEOWherestrDescriptionStartswith]
    @strDescription varchar(max)
AS
SELECT * FROM [tblLUAEO]
WHERE [strDescription] LIKE @strDescription + '%'",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUActivityGroupByLUActivityGroupPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLUActivityGroup] WHERE [lngFKLUActivityGroupPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1LUActivityGroup]
    @lngPK int
AS
SELECT * FROM [tblLUActivityGroup] WHERE [lngPKLUActivityGroup] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllLUActivityGroup]
AS
SELECT * FROM [tblLUActivityGroup]",
"CREATE PROCEDURE [dbo].[spInsertLUActivityGroup]
    @strActivityGroupName nvarchar(max),
    @strDescription nvarchar(max),
    @lngFKLUActivityGroupPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblLUActivityGroup] ([strActivityGroupName], [strDescription], [lngFKLUActivityGroupPreviousYear])
VALUES (@strActivityGroupName, @strDescription, @lngFKLUActivityGroupPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUActivityTypeByLUActivityTypePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLUActivityType] WHERE [lngFKLUActivityTypePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1LUActivityType]
    @lngPK int
AS
SELECT * FROM [tblLUActivityType] WHERE [lngPKLUActivityType] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllLUActivityType]
AS
SELECT * FROM [tblLUActivityType]",
"CREATE PROCEDURE [dbo].[spInsertLUActivityType]
    @strActivityTypeName nvarchar(max),
    @strDescription nvarchar(max),
    @blnModifiable bit,
    @blnCanBeGlobal bit,
    @lngPositionRelativeToPayslipDate int,
    @lngenmRescheduleAction int,
    @lngenmDefaultAction int,
    @lngSortOrder int,
    @lngFKLUActivityTypePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblLUActivityType] ([strActivityTypeName], [strDescription], [blnModifiable], [blnCanBeGlobal], [lngPositionRelativeToPayslipDate], [lngenmRescheduleAction], [lngenmDefaultAction], [lngSortOrder], [lngFKLUActivityTypePreviousYear])
VALUES (@strActivityTypeName, @strDescription, @blnModifiable, @blnCanBeGlobal, @lngPositionRelativeToPayslipDate, @lngenmRescheduleAction, @lngenmDefaultAction, @lngSortOrder, @lngFKLUActivityTypePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUBACSFileFormatByLUBACSFileFormatPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLUBACSFileFormat] WHERE [lngFKLUBACSFileFormatPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUNICodeByLUNICodePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLUNICode] WHERE [lngFKLUNICodePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectAllLUNICode]
AS
SELECT * FROM [tblLUNICode]",
"CREATE PROCEDURE [dbo].[spSelect1LUPayFrequency]
    @lngPK int
AS
SELECT * FROM [tblLUPayFrequency] WHERE [lngPKLUPayFrequency] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUPayFrequencyByLUPayFrequencyPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLUPayFrequency] WHERE [lngFKLUPayFrequencyPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectAllLUPayFrequency]
AS
SELECT * FROM [tblLUPayFrequency]",
"CREATE PROCEDURE [dbo].[spxSelectLUPayFrequencyWithSalaryAndNoHoursForCompany]
    @lngPKCompany int
AS
SELECT * FROM [tblLUPayFrequency]
WHERE [lngPKLUPayFrequency] IN (SELECT [tblPayHistory].[lngFKPayFrequency] FROM [tblPayHistory]
    INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPayHistory].[lngFKEmployee]
    WHERE [tblEmployee].[lngFKCompany] = @lngPKCompany AND [tblPayHistory].[blnSalaried] = 1 AND [tblPayHistory].[dblStdHours] = 0)",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUPaymentMethodByLUPaymentMethodPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLUPaymentMethod] WHERE [lngFKLUPaymentMethodPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectAllLUPaymentMethod]
AS
SELECT * FROM [tblLUPaymentMethod]",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUPayrollStatusByLUPayrollStatusPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLUPayrollStatus] WHERE [lngFKLUPayrollStatusPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1LUPayrollStatus]
    @lngPK int
AS
SELECT * FROM [tblLUPayrollStatus] WHERE [lngPKLUPayrollStatus] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectLUPensionSchemeTypePKFromPensionSchemeType]
    @strPensionSchemeType varchar(max)
AS
SELECT * FROM [tblLUPensionSchemeType] WHERE [strDescription] = @strPensionSchemeType",
"CREATE PROCEDURE [dbo].[spSelect1LUPensionSchemeType]
    @lngPK int
AS
SELECT * FROM [tblLUPensionSchemeType] WHERE [lngPKLUPensionSchemeType] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllLUPensionSchemeType]
AS
SELECT * FROM [tblLUPensionSchemeType]",
"CREATE PROCEDURE [dbo].[spDelete1LUPensionSchemeType]
    @lngPK int
AS
DELETE FROM [tblLUPensionSchemeType] WHERE [lngPKLUPensionSchemeType] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllLUPensionSchemeType]
AS
DELETE FROM [tblLUPensionSchemeType]",
"CREATE PROCEDURE [dbo].[spInsertLUPensionSchemeType]
    @lngSortOrder int,
    @blnModifiable bit,
    @strDescription varchar(max),
    @blnMainPension bit,
    @blnAdditionalPension bit,
    @lngenmPensionSchemeType int,
    @lngFKLUPensionSchemeTypePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblLUPensionSchemeType] ([lngSortOrder], [blnModifiable], [strDescription], [blnMainPension], [blnAdditionalPension], [lngenmPensionSchemeType], [lngFKLUPensionSchemeTypePreviousYear])
VALUES (@lngSortOrder, @blnModifiable, @strDescription, @blnMainPension, @blnAdditionalPension, @lngenmPensionSchemeType, @lngFKLUPensionSchemeTypePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateLUPensionSchemeType]
    @lngPK int,
    @lngSortOrder int,
    @blnModifiable bit,
    @strDescription varchar(max),
    @blnMainPension bit,
    @blnAdditionalPension bit,
    @lngenmPensionSchemeType int,
    @lngFKLUPensionSchemeTypePreviousYear int
AS
UPDATE [tblLUPensionSchemeType] SET
    [lngSortOrder] = @lngSortOrder,
    [blnModifiable] = @blnModifiable,
    [strDescription] = @strDescription,
    [blnMainPension] = @blnMainPension,
    [blnAdditionalPension] = @blnAdditionalPension,
    [lngenmPensionSchemeType] = @lngenmPensionSchemeType,
    [lngFKLUPensionSchemeTypePreviousYear] = @lngFKLUPensionSchemeTypePreviousYear
WHERE [lngPKLUPensionSchemeType] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUPensionSchemeTypeByLUPensionSchemeTypePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLUPensionSchemeType] WHERE [lngFKLUPensionSchemeTypePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForLUPensionSchemeTypeByPensionSchemeType]
    @lngenm int
AS
SELECT * FROM [tblLUPensionSchemeType] WHERE [lngenmPensionSchemeType] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForLUPensionSchemeTypeByLUPensionSchemeTypePreviousYear]
    @lngFK int
AS
DELETE FROM [tblLUPensionSchemeType] WHERE [lngFKLUPensionSchemeTypePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUTaxYearByLUTaxYearPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLUTaxYear] WHERE [lngFKLUTaxYearPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectAllLUTaxYear]
AS
SELECT * FROM [tblLUTaxYear]",
"CREATE PROCEDURE [dbo].[spxSelectLUTitlePKFromTitle]
    @strTitle varchar(max)
AS
SELECT * FROM [tblLUTitle]
WHERE [strTitle] = @strTitle",
"CREATE PROCEDURE [dbo].[spSelect1LUTitle]
    @lngPK int
AS
SELECT * FROM [tblLUTitle] WHERE [lngPKLUTitle] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllLUTitle]
AS
SELECT * FROM [tblLUTitle]",
"CREATE PROCEDURE [dbo].[spDelete1LUTitle]
    @lngPK int
AS
DELETE FROM [tblLUTitle] WHERE [lngPKLUTitle] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllLUTitle]
AS
DELETE FROM [tblLUTitle]",
"CREATE PROCEDURE [dbo].[spInsertLUTitle]
    @lngSortOrder int,
    @blnModifiable bit,
    @strTitle nvarchar(max),
    @lngGender int,
    @lngFKLUTitlePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblLUTitle] ([lngSortOrder], [blnModifiable], [strTitle], [lngGender], [lngFKLUTitlePreviousYear])
VALUES (@lngSortOrder, @blnModifiable, @strTitle, @lngGender, @lngFKLUTitlePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateLUTitle]
    @lngPK int,
    @lngSortOrder int,
    @blnModifiable bit,
    @strTitle nvarchar(max),
    @lngGender int,
    @lngFKLUTitlePreviousYear int
AS
UPDATE [tblLUTitle] SET
    [lngSortOrder] = @lngSortOrder,
    [blnModifiable] = @blnModifiable,
    [strTitle] = @strTitle,
    [lngGender] = @lngGender,
    [lngFKLUTitlePreviousYear] = @lngFKLUTitlePreviousYear
WHERE [lngPKLUTitle] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUTitleByLUTitlePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLUTitle] WHERE [lngFKLUTitlePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForLUTitleByLUTitlePreviousYear]
    @lngFK int
AS
DELETE FROM [tblLUTitle] WHERE [lngFKLUTitlePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForLUVPDBNameByLUVPDBNamePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLUVPDBName] WHERE [lngFKLUVPDBNamePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForLastYearPayByEmployee]
    @lngFK int
AS
SELECT * FROM [tblLastYearPay] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertLocation]
    @lngFKCompany int,
    @blnModifiable bit,
    @strLocationName nvarchar(max),
    @strShortCode nvarchar(max),
    @strLocationGLCode nvarchar(max),
    @lngenmPortalRowStatus int,
    @lngWPKLocation int,
    @lngFKLocationPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblLocation] ([lngFKCompany], [blnModifiable], [strLocationName], [strShortCode], [strLocationGLCode], [lngenmPortalRowStatus], [lngWPKLocation], [lngFKLocationPreviousYear], [lngenmPortalStatus], [strID])
VALUES (@lngFKCompany, @blnModifiable, @strLocationName, @strShortCode, @strLocationGLCode, @lngenmPortalRowStatus, @lngWPKLocation, @lngFKLocationPreviousYear, @lngenmPortalStatus, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spxSelectLocationsByFKCompany]
    @lngFK int
AS
SELECT * FROM [tblLocation] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectLocationNoneByFKCompany]
    @lngFK int
AS
SELECT * FROM [tblLocation] WHERE [lngFKCompany] = @lngFK AND [strLocationName] = '(None)'",
"CREATE PROCEDURE [dbo].[spxSelectLocationByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblLocation] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spSelect1Location]
    @lngPK int
AS
SELECT * FROM [tblLocation] WHERE [lngPKLocation] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllLocation]
AS
SELECT * FROM [tblLocation]",
"CREATE PROCEDURE [dbo].[spDelete1Location]
    @lngPK int
AS
DELETE FROM [tblLocation] WHERE [lngPKLocation] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllLocation]
AS
DELETE FROM [tblLocation]",
"CREATE PROCEDURE [dbo].[spUpdateLocation]
    @lngPK int,
    @lngFKCompany int,
    @blnModifiable bit,
    @strLocationName nvarchar(max),
    @strShortCode nvarchar(max),
    @strLocationGLCode nvarchar(max),
    @lngenmPortalRowStatus int,
    @lngWPKLocation int,
    @lngFKLocationPreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(max)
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
WHERE [lngPKLocation] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForLocationByCompany]
    @lngFK int
AS
SELECT * FROM [tblLocation] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForLocationByLocationPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblLocation] WHERE [lngFKLocationPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectByWPKLocation]
    @lngWPK int
AS
SELECT * FROM [tblLocation] WHERE [lngWPKLocation] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForLocationByCompany]
    @lngFK int
AS
DELETE FROM [tblLocation] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForLocationByLocationPreviousYear]
    @lngFK int
AS
DELETE FROM [tblLocation] WHERE [lngFKLocationPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForNESTContributionScheduleByCompany]
    @lngFK int
AS
SELECT * FROM [tblNESTContributionSchedule] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertNESTContributionSchedule]
    @lngFKCompany int,
    @lngFKBeneficiary int,
    @lngFKPaymentSource int,
    @dtmPRPStart datetime,
    @dtmPRPEnd datetime,
    @dtmPaymentDue datetime,
    @lngenmPaymentStatus int,
    @strScheduleReferenceNumber varchar(max),
    @lngFKNESTContributionSchedulePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblNESTContributionSchedule] ([lngFKCompany], [lngFKBeneficiary], [lngFKPaymentSource], [dtmPRPStart], [dtmPRPEnd], [dtmPaymentDue], [lngenmPaymentStatus], [strScheduleReferenceNumber], [lngFKNESTContributionSchedulePreviousYear])
VALUES (@lngFKCompany, @lngFKBeneficiary, @lngFKPaymentSource, @dtmPRPStart, @dtmPRPEnd, @dtmPaymentDue, @lngenmPaymentStatus, @strScheduleReferenceNumber, @lngFKNESTContributionSchedulePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelect1NestTransaction]
    @lngPK int
AS
SELECT * FROM [tblNestTransaction] WHERE [lngPKNestTransaction] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllNestTransaction]
AS
SELECT * FROM [tblNestTransaction]",
"CREATE PROCEDURE [dbo].[spDelete1NestTransaction]
    @lngPK int
AS
DELETE FROM [tblNestTransaction] WHERE [lngPKNestTransaction] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllNestTransaction]
AS
DELETE FROM [tblNestTransaction]",
"CREATE PROCEDURE [dbo].[spInsertNestTransaction]
    @lngFKCompany int,
    @lngenmWebApiMethod int,
    @lngenmStatus int,
    @lngHttpStatusCode int,
    @lngAcknowledgementId int,
    @dtmExpectedCompletionTime datetime,
    @strNestStatus nvarchar(max),
    @strResultsUri nvarchar(max),
    @strErrorCode nvarchar(max),
    @strErrorMessage ntext,
    @lngTaxPeriod int,
    @dblTotalAmountPayable float,
    @strScheduleRefNumber nvarchar(max),
    @lngApproveForPaymentAckID int,
    @dtmDateCreated datetime,
    @strSubmissionFileName nvarchar(max),
    @lngFKNestTransactionPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblNestTransaction] ([lngFKCompany], [lngenmWebApiMethod], [lngenmStatus], [lngHttpStatusCode], [lngAcknowledgementId], [dtmExpectedCompletionTime], [strNestStatus], [strResultsUri], [strErrorCode], [strErrorMessage], [lngTaxPeriod], [dblTotalAmountPayable], [strScheduleRefNumber], [lngApproveForPaymentAckID], [dtmDateCreated], [strSubmissionFileName], [lngFKNestTransactionPreviousYear])
VALUES (@lngFKCompany, @lngenmWebApiMethod, @lngenmStatus, @lngHttpStatusCode, @lngAcknowledgementId, @dtmExpectedCompletionTime, @strNestStatus, @strResultsUri, @strErrorCode, @strErrorMessage, @lngTaxPeriod, @dblTotalAmountPayable, @strScheduleRefNumber, @lngApproveForPaymentAckID, @dtmDateCreated, @strSubmissionFileName, @lngFKNestTransactionPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateNestTransaction]
    @lngPK int,
    @lngFKCompany int,
    @lngenmWebApiMethod int,
    @lngenmStatus int,
    @lngHttpStatusCode int,
    @lngAcknowledgementId int,
    @dtmExpectedCompletionTime datetime,
    @strNestStatus nvarchar(max),
    @strResultsUri nvarchar(max),
    @strErrorCode nvarchar(max),
    @strErrorMessage ntext,
    @lngTaxPeriod int,
    @dblTotalAmountPayable float,
    @strScheduleRefNumber nvarchar(max),
    @lngApproveForPaymentAckID int,
    @dtmDateCreated datetime,
    @strSubmissionFileName nvarchar(max),
    @lngFKNestTransactionPreviousYear int
AS
UPDATE [tblNestTransaction] SET
    [lngFKCompany] = @lngFKCompany,
    [lngenmWebApiMethod] = @lngenmWebApiMethod,
    [lngenmStatus] = @lngenmStatus,
    [lngHttpStatusCode] = @lngHttpStatusCode,
    [lngAcknowledgementId] = @lngAcknowledgementId,
    [dtmExpectedCompletionTime] = @dtmExpectedCompletionTime,
    [strNestStatus] = @strNestStatus,
    [strResultsUri] = @strResultsUri,
    [strErrorCode] = @strErrorCode,
    [strErrorMessage] = @strErrorMessage,
    [lngTaxPeriod] = @lngTaxPeriod,
    [dblTotalAmountPayable] = @dblTotalAmountPayable,
    [strScheduleRefNumber] = @strScheduleRefNumber,
    [lngApproveForPaymentAckID] = @lngApproveForPaymentAckID,
    [dtmDateCreated] = @dtmDateCreated,
    [strSubmissionFileName] = @strSubmissionFileName,
    [lngFKNestTransactionPreviousYear] = @lngFKNestTransactionPreviousYear
WHERE [lngPKNestTransaction] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForNestTransactionByCompany]
    @lngFK int
AS
SELECT * FROM [tblNestTransaction] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForNestTransactionByNestTransactionPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblNestTransaction] WHERE [lngFKNestTransactionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForNestTransactionByWebApiMethod]
    @lngenm int
AS
SELECT * FROM [tblNestTransaction] WHERE [lngenmWebApiMethod] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForNestTransactionByStatus]
    @lngenm int
AS
SELECT * FROM [tblNestTransaction] WHERE [lngenmStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForNestTransactionByCompany]
    @lngFK int
AS
DELETE FROM [tblNestTransaction] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForNestTransactionByNestTransactionPreviousYear]
    @lngFK int
AS
DELETE FROM [tblNestTransaction] WHERE [lngFKNestTransactionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectNESTTransactionByStatus]
    @lngFKCompany int,
    @lngValue int
AS
SELECT * FROM [tblNestTransaction]
WHERE (@lngFKCompany = 0 OR [lngFKCompany] = @lngFKCompany)
  AND [lngenmStatus] = @lngValue",
"CREATE PROCEDURE [dbo].[spxSelectNestTransactionByAcknowledgementID]
    @lngAcknowledgementID int
AS
SELECT * FROM [tblNestTransaction]
WHERE [lngAcknowledgementId] = @lngAcknowledgementID",
"CREATE PROCEDURE [dbo].[spxSelectNestTransactionByTaxPeriod]
    @lngPKCompany int,
    @lngTaxPeriod int,
    @lngFKLUPayFrequency int
AS
SELECT * FROM [tblNestTransaction]
WHERE [lngFKCompany] = @lngPKCompany
  AND [lngTaxPeriod] = @lngTaxPeriod",
"CREATE PROCEDURE [dbo].[spxSelectNestTransactionBySuccessfulTaxPeriodCompanyScheduleAndWebApiMethod]
    @lngPKCompany int,
    @lngTaxPeriod int,
    @strScheduleRefNumber varchar(max),
    @lngenmValue int
AS
SELECT * FROM [tblNestTransaction]
WHERE [lngFKCompany] = @lngPKCompany
  AND [lngTaxPeriod] = @lngTaxPeriod
  AND [strScheduleRefNumber] = @strScheduleRefNumber
  AND [lngenmWebApiMethod] = @lngenmValue
  AND [lngenmStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectAllNestTransactionNESTTransactionByCompanyAndSubmissionTypeAndStatus]
    @lngPKCompany int,
    @lngenmValue int,
    @lngSubmissionStatus int
AS
SELECT * FROM [tblNestTransaction]
WHERE [lngFKCompany] = @lngPKCompany
  AND [lngenmWebApiMethod] = @lngenmValue
  AND [lngenmStatus] = @lngSubmissionStatus",
"CREATE PROCEDURE [dbo].[spxSelectAllNestTransactionNESTTransactionByCompanyAndSubmissionTypeAndStatusAndDateCreated]
    @lngPKCompany int,
    @lngenmValue int,
    @lngSubmissionStatus int,
    @dtmDateCreated datetime
AS
SELECT * FROM [tblNestTransaction]
WHERE [lngFKCompany] = @lngPKCompany
  AND [lngenmWebApiMethod] = @lngenmValue
  AND [lngenmStatus] = @lngSubmissionStatus
  AND [dtmDateCreated] >= @dtmDateCreated",
"CREATE PROCEDURE [dbo].[spxSelectRowsNestTransactionByStatusAndType]
    @lngenmValue int,
    @lngSubmissionStatus int
AS
SELECT * FROM [tblNestTransaction]
WHERE [lngenmWebApiMethod] = @lngenmValue
  AND [lngenmStatus] = @lngSubmissionStatus",
"CREATE PROCEDURE [dbo].[spSelect1NotificationUpdate]
    @lngPK int
AS
SELECT * FROM [tblNotificationUpdate] WHERE [lngPKNotificationUpdate] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllNotificationUpdate]
AS
SELECT * FROM [tblNotificationUpdate]",
"CREATE PROCEDURE [dbo].[spDelete1NotificationUpdate]
    @lngPK int
AS
DELETE FROM [tblNotificationUpdate] WHERE [lngPKNotificationUpdate] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllNotificationUpdate]
AS
DELETE FROM [tblNotificationUpdate]",
"CREATE PROCEDURE [dbo].[spInsertNotificationUpdate]
    @lngFKEmployee int,
    @datIssueDate datetime,
    @datReceivedDate datetime,
    @strTaxYearEnd nvarchar(max),
    @lngFormType int,
    @lngSequenceNumber int,
    @strEmployerRef nvarchar(max),
    @strTitle nvarchar(max),
    @strForenames nvarchar(max),
    @strSurname nvarchar(max),
    @strNINO nvarchar(max),
    @strWorksNumber nvarchar(max),
    @datEffectiveDate datetime,
    @strTaxCode nvarchar(max),
    @strWeek1Month1Indicator nvarchar(max),
    @dblTotalPreviousPay float,
    @strTotalPreviousPayCurrency nvarchar(max),
    @dblTotalPreviousTax float,
    @strTotalPreviousTaxCurrency nvarchar(max),
    @XMLFile xml,
    @dtmStudentLoanStartDate datetime,
    @dtmSLoanStopDate datetime,
    @blnProcessed bit
AS
SET NOCOUNT ON
INSERT INTO [tblNotificationUpdate] ([lngFKEmployee], [datIssueDate], [datReceivedDate], [strTaxYearEnd], [lngFormType], [lngSequenceNumber], [strEmployerRef], [strTitle], [strForenames], [strSurname], [strNINO], [strWorksNumber], [datEffectiveDate], [strTaxCode], [strWeek1Month1Indicator], [dblTotalPreviousPay], [strTotalPreviousPayCurrency], [dblTotalPreviousTax], [strTotalPreviousTaxCurrency], [XMLFile], [dtmStudentLoanStartDate], [dtmSLoanStopDate], [blnProcessed])
VALUES (@lngFKEmployee, @datIssueDate, @datReceivedDate, @strTaxYearEnd, @lngFormType, @lngSequenceNumber, @strEmployerRef, @strTitle, @strForenames, @strSurname, @strNINO, @strWorksNumber, @datEffectiveDate, @strTaxCode, @strWeek1Month1Indicator, @dblTotalPreviousPay, @strTotalPreviousPayCurrency, @dblTotalPreviousTax, @strTotalPreviousTaxCurrency, @XMLFile, @dtmStudentLoanStartDate, @dtmSLoanStopDate, @blnProcessed)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateNotificationUpdate]
    @lngPK int,
    @lngFKEmployee int,
    @datIssueDate datetime,
    @datReceivedDate datetime,
    @strTaxYearEnd nvarchar(max),
    @lngFormType int,
    @lngSequenceNumber int,
    @strEmployerRef nvarchar(max),
    @strTitle nvarchar(max),
    @strForenames nvarchar(max),
    @strSurname nvarchar(max),
    @strNINO nvarchar(max),
    @strWorksNumber nvarchar(max),
    @datEffectiveDate datetime,
    @strTaxCode nvarchar(max),
    @strWeek1Month1Indicator nvarchar(max),
    @dblTotalPreviousPay float,
    @strTotalPreviousPayCurrency nvarchar(max),
    @dblTotalPreviousTax float,
    @strTotalPreviousTaxCurrency nvarchar(max),
    @XMLFile xml,
    @dtmStudentLoanStartDate datetime,
    @dtmSLoanStopDate datetime,
    @blnProcessed bit
AS
UPDATE [tblNotificationUpdate] SET
    [lngFKEmployee] = @lngFKEmployee,
    [datIssueDate] = @datIssueDate,
    [datReceivedDate] = @datReceivedDate,
    [strTaxYearEnd] = @strTaxYearEnd,
    [lngFormType] = @lngFormType,
    [lngSequenceNumber] = @lngSequenceNumber,
    [strEmployerRef] = @strEmployerRef,
    [strTitle] = @strTitle,
    [strForenames] = @strForenames,
    [strSurname] = @strSurname,
    [strNINO] = @strNINO,
    [strWorksNumber] = @strWorksNumber,
    [datEffectiveDate] = @datEffectiveDate,
    [strTaxCode] = @strTaxCode,
    [strWeek1Month1Indicator] = @strWeek1Month1Indicator,
    [dblTotalPreviousPay] = @dblTotalPreviousPay,
    [strTotalPreviousPayCurrency] = @strTotalPreviousPayCurrency,
    [dblTotalPreviousTax] = @dblTotalPreviousTax,
    [strTotalPreviousTaxCurrency] = @strTotalPreviousTaxCurrency,
    [XMLFile] = @XMLFile,
    [dtmStudentLoanStartDate] = @dtmStudentLoanStartDate,
    [dtmSLoanStopDate] = @dtmSLoanStopDate,
    [blnProcessed] = @blnProcessed
WHERE [lngPKNotificationUpdate] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForNotificationUpdateByEmployee]
    @lngFK int
AS
SELECT * FROM [tblNotificationUpdate] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForNotificationUpdateByEmployee]
    @lngFK int
AS
DELETE FROM [tblNotificationUpdate] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1Notifications]
    @lngPK int
AS
SELECT * FROM [tblNotifications] WHERE [lngPKNotifications] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllNotifications]
AS
SELECT * FROM [tblNotifications]",
"CREATE PROCEDURE [dbo].[spDelete1Notifications]
    @lngPK int
AS
DELETE FROM [tblNotifications] WHERE [lngPKNotifications] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllNotifications]
AS
DELETE FROM [tblNotifications]",
"CREATE PROCEDURE [dbo].[spInsertNotifications]
    @lngFKCompany int,
    @datIssueDate datetime,
    @datReceivedDate datetime,
    @strTaxYearEnd nvarchar(max),
    @lngFormType int,
    @lngSequenceNumber int,
    @strHeaderText nvarchar(max),
    @strEmployerRef nvarchar(max),
    @strName1 nvarchar(max),
    @strName2 nvarchar(max),
    @XMLFile xml,
    @strAORef nvarchar(max),
    @strNotificationText nvarchar(max),
    @strLiabilityType1 nvarchar(max),
    @strLiabilityType2 nvarchar(max),
    @strLiabilityType3 nvarchar(max),
    @datDateDue datetime,
    @strFirstTaxYear nvarchar(max),
    @strSecondTaxYear nvarchar(max),
    @strBusinessName1 nvarchar(max),
    @strBusinessName2 nvarchar(max),
    @dblIncentiveAmount float,
    @strIncentiveAmountCurrency nvarchar(max),
    @blnProcessed bit
AS
SET NOCOUNT ON
INSERT INTO [tblNotifications] ([lngFKCompany], [datIssueDate], [datReceivedDate], [strTaxYearEnd], [lngFormType], [lngSequenceNumber], [strHeaderText], [strEmployerRef], [strName1], [strName2], [XMLFile], [strAORef], [strNotificationText], [strLiabilityType1], [strLiabilityType2], [strLiabilityType3], [datDateDue], [strFirstTaxYear], [strSecondTaxYear], [strBusinessName1], [strBusinessName2], [dblIncentiveAmount], [strIncentiveAmountCurrency], [blnProcessed])
VALUES (@lngFKCompany, @datIssueDate, @datReceivedDate, @strTaxYearEnd, @lngFormType, @lngSequenceNumber, @strHeaderText, @strEmployerRef, @strName1, @strName2, @XMLFile, @strAORef, @strNotificationText, @strLiabilityType1, @strLiabilityType2, @strLiabilityType3, @datDateDue, @strFirstTaxYear, @strSecondTaxYear, @strBusinessName1, @strBusinessName2, @dblIncentiveAmount, @strIncentiveAmountCurrency, @blnProcessed)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateNotifications]
    @lngPK int,
    @lngFKCompany int,
    @datIssueDate datetime,
    @datReceivedDate datetime,
    @strTaxYearEnd nvarchar(max),
    @lngFormType int,
    @lngSequenceNumber int,
    @strHeaderText nvarchar(max),
    @strEmployerRef nvarchar(max),
    @strName1 nvarchar(max),
    @strName2 nvarchar(max),
    @XMLFile xml,
    @strAORef nvarchar(max),
    @strNotificationText nvarchar(max),
    @strLiabilityType1 nvarchar(max),
    @strLiabilityType2 nvarchar(max),
    @strLiabilityType3 nvarchar(max),
    @datDateDue datetime,
    @strFirstTaxYear nvarchar(max),
    @strSecondTaxYear nvarchar(max),
    @strBusinessName1 nvarchar(max),
    @strBusinessName2 nvarchar(max),
    @dblIncentiveAmount float,
    @strIncentiveAmountCurrency nvarchar(max),
    @blnProcessed bit
AS
UPDATE [tblNotifications] SET
    [lngFKCompany] = @lngFKCompany,
    [datIssueDate] = @datIssueDate,
    [datReceivedDate] = @datReceivedDate,
    [strTaxYearEnd] = @strTaxYearEnd,
    [lngFormType] = @lngFormType,
    [lngSequenceNumber] = @lngSequenceNumber,
    [strHeaderText] = @strHeaderText,
    [strEmployerRef] = @strEmployerRef,
    [strName1] = @strName1,
    [strName2] = @strName2,
    [XMLFile] = @XMLFile,
    [strAORef] = @strAORef,
    [strNotificationText] = @strNotificationText,
    [strLiabilityType1] = @strLiabilityType1,
    [strLiabilityType2] = @strLiabilityType2,
    [strLiabilityType3] = @strLiabilityType3,
    [datDateDue] = @datDateDue,
    [strFirstTaxYear] = @strFirstTaxYear,
    [strSecondTaxYear] = @strSecondTaxYear,
    [strBusinessName1] = @strBusinessName1,
    [strBusinessName2] = @strBusinessName2,
    [dblIncentiveAmount] = @dblIncentiveAmount,
    [strIncentiveAmountCurrency] = @strIncentiveAmountCurrency,
    [blnProcessed] = @blnProcessed
WHERE [lngPKNotifications] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForNotificationsByCompany]
    @lngFK int
AS
SELECT * FROM [tblNotifications] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForNotificationsByCompany]
    @lngFK int
AS
DELETE FROM [tblNotifications] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertP35Detail]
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
SET NOCOUNT ON
INSERT INTO [tblP35Detail] ([lngFKCompany], [dblSAPRecovered], [dblSAPCompensation], [dblSMPRecovered], [dblSMPCompensation], [dblSPPRecovered], [dblSPPCompensation], [dblSSPRecovered], [dblStatutoryFunding], [dblCISDeductions], [dblSubContractorDeductions], [dblTaxNIAlreadyPaid], [dblTaxAdvance], [dblTaxCreditFunding], [dblTaxCredits], [dblTotalNICs], [dblTotalTax], [dblTotalTaxandNIC], [dblTotalSLoan], [dblIncentivePayment], [blnP14Enclosed], [blnFormForEveryone], [blnFreeOfTaxPayments], [blnExpensesorBenefits], [blnEmpOutOfUK], [blnEmpOutOfUKIsInc], [blnEmpPaidtoThirdParty], [blnEmpPaidtoThirdPartyIsInc], [blnServicePayments], [blnServicePaymentsIsInc], [lngNoParts], [blnP38ADue], [blnP11DDue], [dblOSPPRecovered], [dblOSPPCompensation], [dblASPPRecovered], [dblASPPCompensation], [lngFKP35DetailPreviousYear])
VALUES (@lngFKCompany, @dblSAPRecovered, @dblSAPCompensation, @dblSMPRecovered, @dblSMPCompensation, @dblSPPRecovered, @dblSPPCompensation, @dblSSPRecovered, @dblStatutoryFunding, @dblCISDeductions, @dblSubContractorDeductions, @dblTaxNIAlreadyPaid, @dblTaxAdvance, @dblTaxCreditFunding, @dblTaxCredits, @dblTotalNICs, @dblTotalTax, @dblTotalTaxandNIC, @dblTotalSLoan, @dblIncentivePayment, @blnP14Enclosed, @blnFormForEveryone, @blnFreeOfTaxPayments, @blnExpensesorBenefits, @blnEmpOutOfUK, @blnEmpOutOfUKIsInc, @blnEmpPaidtoThirdParty, @blnEmpPaidtoThirdPartyIsInc, @blnServicePayments, @blnServicePaymentsIsInc, @lngNoParts, @blnP38ADue, @blnP11DDue, @dblOSPPRecovered, @dblOSPPCompensation, @dblASPPRecovered, @dblASPPCompensation, @lngFKP35DetailPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelect1P38ACorrelationID]
    @lngPK int
AS
SELECT * FROM [tblP38ACorrelationID] WHERE [lngPKP38ACorrelationID] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllP38ACorrelationID]
AS
SELECT * FROM [tblP38ACorrelationID]",
"CREATE PROCEDURE [dbo].[spDelete1P38ACorrelationID]
    @lngPK int
AS
DELETE FROM [tblP38ACorrelationID] WHERE [lngPKP38ACorrelationID] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllP38ACorrelationID]
AS
DELETE FROM [tblP38ACorrelationID]",
"CREATE PROCEDURE [dbo].[spInsertP38ACorrelationID]
    @strEOYP38ACorreleationID varchar(max),
    @strEOYP38AStatus varchar(max),
    @strEOYP38AError varchar(max),
    @blnBlank bit,
    @lngFKP38ACorrelationIDPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblP38ACorrelationID] ([strEOYP38ACorreleationID], [strEOYP38AStatus], [strEOYP38AError], [blnBlank], [lngFKP38ACorrelationIDPreviousYear])
VALUES (@strEOYP38ACorreleationID, @strEOYP38AStatus, @strEOYP38AError, @blnBlank, @lngFKP38ACorrelationIDPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateP38ACorrelationID]
    @lngPK int,
    @strEOYP38ACorreleationID varchar(max),
    @strEOYP38AStatus varchar(max),
    @strEOYP38AError varchar(max),
    @blnBlank bit,
    @lngFKP38ACorrelationIDPreviousYear int
AS
UPDATE [tblP38ACorrelationID] SET
    [strEOYP38ACorreleationID] = @strEOYP38ACorreleationID,
    [strEOYP38AStatus] = @strEOYP38AStatus,
    [strEOYP38AError] = @strEOYP38AError,
    [blnBlank] = @blnBlank,
    [lngFKP38ACorrelationIDPreviousYear] = @lngFKP38ACorrelationIDPreviousYear
WHERE [lngPKP38ACorrelationID] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForP38ACorrelationIDByP38ACorrelationIDPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblP38ACorrelationID] WHERE [lngFKP38ACorrelationIDPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForP38ACorrelationIDByP38ACorrelationIDPreviousYear]
    @lngFK int
AS
DELETE FROM [tblP38ACorrelationID] WHERE [lngFKP38ACorrelationIDPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1P46Declaration]
    @lngPK int
AS
SELECT * FROM [tblP46Declaration] WHERE [lngPKP46Declaration] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllP46Declaration]
AS
SELECT * FROM [tblP46Declaration]",
"CREATE PROCEDURE [dbo].[spDelete1P46Declaration]
    @lngPK int
AS
DELETE FROM [tblP46Declaration] WHERE [lngPKP46Declaration] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllP46Declaration]
AS
DELETE FROM [tblP46Declaration]",
"CREATE PROCEDURE [dbo].[spInsertP46Declaration]
    @lngFKEmployee int,
    @blnDeclaration1 bit,
    @blnDeclaration2 bit,
    @blnDeclaration3 bit,
    @lngP46Class int,
    @strP46CorrelationID nvarchar(max),
    @strP46Status nvarchar(max),
    @blnPrinted bit,
    @strP46Error nvarchar(max),
    @blnSLoan bit,
    @BLNDECLARATION4 bit,
    @lngFKP46DeclarationPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblP46Declaration] ([lngFKEmployee], [blnDeclaration1], [blnDeclaration2], [blnDeclaration3], [lngP46Class], [strP46CorrelationID], [strP46Status], [blnPrinted], [strP46Error], [blnSLoan], [BLNDECLARATION4], [lngFKP46DeclarationPreviousYear])
VALUES (@lngFKEmployee, @blnDeclaration1, @blnDeclaration2, @blnDeclaration3, @lngP46Class, @strP46CorrelationID, @strP46Status, @blnPrinted, @strP46Error, @blnSLoan, @BLNDECLARATION4, @lngFKP46DeclarationPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateP46Declaration]
    @lngPK int,
    @lngFKEmployee int,
    @blnDeclaration1 bit,
    @blnDeclaration2 bit,
    @blnDeclaration3 bit,
    @lngP46Class int,
    @strP46CorrelationID nvarchar(max),
    @strP46Status nvarchar(max),
    @blnPrinted bit,
    @strP46Error nvarchar(max),
    @blnSLoan bit,
    @BLNDECLARATION4 bit,
    @lngFKP46DeclarationPreviousYear int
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
WHERE [lngPKP46Declaration] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForP46DeclarationByEmployee]
    @lngFK int
AS
SELECT * FROM [tblP46Declaration] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForP46DeclarationByP46DeclarationPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblP46Declaration] WHERE [lngFKP46DeclarationPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForP46DeclarationByEmployee]
    @lngFK int
AS
DELETE FROM [tblP46Declaration] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForP46DeclarationByP46DeclarationPreviousYear]
    @lngFK int
AS
DELETE FROM [tblP46Declaration] WHERE [lngFKP46DeclarationPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPayByRTILog]
    @lngFK int
AS
DELETE FROM [tblPay] WHERE [lngFKRTILog] = @lngFK",
"CREATE PROCEDURE [dbo].[spxDeletePayByWFKEmployee]
    @lngWFK bigint
AS
DELETE FROM [tblPay] WHERE [lngWFKEmployee] = @lngWFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPayByPayrollGroup]
    @lngFK int
AS
DELETE FROM [tblPay] WHERE [lngFKPayrollGroup] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectCheckTaxForAllEmployees]
AS
SELECT [tblEmployee].[lngPKEmployee], [tblEmployee].[lngFKCompany], [tblEmployee].[strSurname], [tblEmployee].[strForenames],
    [tblEmployee].[strCurTaxCode], [tblEmployee].[blnCumulativeTaxBasis],
    [tblPay].[lngPKPay], [tblPay].[strTaxCode] AS [strPayTaxCode], [tblPay].[blnCumulativeTaxBasis] AS [blnPayCumulativeTaxBasis]
FROM [tblEmployee]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = (SELECT MAX([lngPKPay]) FROM [tblPay] WHERE [lngFKEmployee] = [tblEmployee].[lngPKEmployee])
WHERE ([tblEmployee].[dtmLeaveDate] IS NULL OR [tblEmployee].[dtmLeaveDate] <= '18000101')
  AND ([tblPay].[strTaxCode] <> [tblEmployee].[strCurTaxCode] OR [tblPay].[blnCumulativeTaxBasis] <> [tblEmployee].[blnCumulativeTaxBasis])",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKEmployee]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKEmployee]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKEmployee]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKEmployee]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKEmployee]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKEmployee]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKEmployee]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKEmployee]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKEmployee]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKEmployee]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKDivision]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDivision] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKDivision]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDivision] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKDivision]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDivision] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKDivision]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDivision] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKDivision]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDivision] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKDivision]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDivision] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDivision]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDivision] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKDivision]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDivision] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKDivision]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDivision] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDivision]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDivision] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKDepartment]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDepartment] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKDepartment]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDepartment] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKDepartment]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDepartment] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKDepartment]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDepartment] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKDepartment]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDepartment] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKDepartment]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDepartment] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDepartment]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDepartment] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKDepartment]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDepartment] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKDepartment]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDepartment] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDepartment]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKDepartment] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKLocation]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLocation] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKLocation]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLocation] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKLocation]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLocation] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKLocation]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLocation] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKLocation]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLocation] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKLocation]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLocation] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLocation]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLocation] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKLocation]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLocation] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKLocation]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLocation] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLocation]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLocation] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUTaxYear] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUTaxYear] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUTaxYear] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUTaxYear] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUTaxYear] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPaySuperseededForEmployeeAndPayWM]
    @lngFKEmployee int,
    @lngFKPayFrequency int,
    @lngPayWM int
AS
SELECT * FROM [tblPay]
WHERE [lngFKEmployee] = @lngFKEmployee
  AND [lngFKLUPayFrequency] = @lngFKPayFrequency
  AND [lngPayWM] = @lngPayWM
  AND [lngPayStatus] <> 4",
"CREATE PROCEDURE [dbo].[spxSelectLatestPayslipDateByFKCompanyByenmPayFrequency]
    @lngFKCompany int,
    @lngenmPayFrequency int
AS
SELECT MAX([tblPay].[dtmPayDate]) FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
INNER JOIN [tblLUPayFrequency] ON [tblLUPayFrequency].[lngPKLUPayFrequency] = [tblPay].[lngFKLUPayFrequency]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany
  AND [tblLUPayFrequency].[lngenmPayFrequency] = @lngenmPayFrequency",
"CREATE PROCEDURE [dbo].[spSelectByFKForPayByEmployee]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1Pay]
    @lngPK int
AS
SELECT * FROM [tblPay] WHERE [lngPKPay] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectCountOfDuplicatePaystrID]
    @lngPKPay int,
    @strID varchar(max)
AS
SELECT COUNT(*) FROM [tblPay]
WHERE [strID] = @strID
  AND [lngPKPay] <> @lngPKPay",
"CREATE PROCEDURE [dbo].[spSelectAllPay]
AS
SELECT * FROM [tblPay]",
"CREATE PROCEDURE [dbo].[spxSelectCountPayRecordsClosedByCompany]
    @lngPKCompany int,
    @lngStartPayPeriod int,
    @lngEndPayPeriod int
AS
SELECT COUNT(*) FROM [tblPay]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngPKCompany
  AND [tblPay].[lngPayWM] BETWEEN @lngStartPayPeriod AND @lngEndPayPeriod
  AND [tblPay].[lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKPayBackProcessPrevious]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessPrevious] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKPayBackProcessPrevious]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessPrevious] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKPayBackProcessPrevious]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessPrevious] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKPayBackProcessPrevious]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessPrevious] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessPrevious]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessPrevious] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessPrevious]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessPrevious] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessPrevious]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessPrevious] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessPrevious]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessPrevious] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessPrevious]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessPrevious] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKPayBackProcessNext]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessNext] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKPayBackProcessNext]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessNext] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKPayBackProcessNext]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessNext] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKPayBackProcessNext]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessNext] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKPayBackProcessNext]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessNext] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessNext]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessNext] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessNext]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessNext] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessNext]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessNext] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessNext]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessNext] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessNext]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessNext] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKRTILog]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKRTILog] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKRTILog]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKRTILog] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKRTILog]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKRTILog] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKRTILog]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKRTILog] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKRTILog]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKRTILog] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKRTILog]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKRTILog] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKRTILog]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKRTILog] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKRTILog]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKRTILog] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKRTILog]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKRTILog] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKRTILog]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKRTILog] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKPayrollGroup]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayrollGroup] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKPayrollGroup]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayrollGroup] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKPayrollGroup]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayrollGroup] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKPayrollGroup]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayrollGroup] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKPayrollGroup]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayrollGroup] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKPayrollGroup]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayrollGroup] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayrollGroup]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayrollGroup] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKPayrollGroup]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayrollGroup] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKPayrollGroup]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayrollGroup] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayrollGroup]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayrollGroup] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spInsertPay]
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
    @strTaxCode nvarchar(max),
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
    @strNIRefundNICode nvarchar(max),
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
    @strPayslipMessage nvarchar(max),
    @lngChequeNumber int,
    @dblBFGrossPay float,
    @dblCFGrossPay float,
    @dblOSPP float,
    @dblOSPPReclaim float,
    @dblBFOSPP float,
    @blnDirectorsNIApplied bit,
    @lngFKRTILog int,
    @strBACSReference nchar(1),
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
    @lngWPKPay bigint,
    @lngenmPortalRowStatus int,
    @dtmUpdateContributionSubmissionsSent datetime,
    @lngenmPRPDefinition int,
    @dblPensionablePay float,
    @lngenmContributionSubmissionMethod int,
    @lngenmContributionSubmissionStatus int,
    @lngWFKEmployee int,
    @lngenmInvoiceStatus int,
    @lngWFKPortalRegistration bigint,
    @dblTaxableBenefitTP float,
    @dblBFTaxableBenefit float,
    @blnBroughtForward bit,
    @lngenmReprocessingReason int,
    @lngenmReprocessingCharge int,
    @lngFKPayrollGroup int,
    @dblEENICReinvestment float,
    @dblEETaxReinvestment float,
    @dblSmartPensionReinvestment float,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPay] ([lngFKEmployee], [lngFKDivision], [lngFKDepartment], [lngFKLocation], [lngFKLUTaxYear], [lngFKLUPayFrequency], [lngFKLUNICode], [lngFKLUPaymentMethod], [blnQPayMode], [lngTaxWM], [lngPayWM], [dtmPayDate], [strTaxCode], [blnCumulativeTaxBasis], [blnDirector], [dtmDirectorDate], [dblBFNIEarnings], [dblBFNIGrs], [dblBFSSP], [dblBFSMP], [dblBFSPP], [dblBFSAP], [dblBFSLoan], [dblBFWFTC], [dblP45GP], [dblP45Tax], [dblBFGP], [dblBFTax], [dblBFKTax], [dblBFRound], [dblBFHolsTaken], [dblBasicHrs], [dblBasicRate], [dblBasicPay], [dblProRataDaysWorked], [dblProRataDaysInPeriod], [lngSSPDays], [dblSSPAmount], [lngSSPStdDays], [lngSSPBasicAdj], [dblSSP], [dblSMP], [dblSPP], [dblSAP], [dblSMPReclaim], [dblHolDays], [blnCalculateStudentLoan], [dblSLoanDedn], [dblNICars], [dblTaxGrs], [dblNIEE], [dblNIER], [dblNITotal], [dblNIEeRebate], [dblNIErRebate], [dblTax], [dblNIEeRefund], [dblNIErRefund], [strNIRefundNICode], [dblNetPay], [dblPayForPeriod], [dblPayCF], [lngCFPeriods], [dblKTaxUnpaid], [dblGrossPay], [dblTaxCredits], [dblPensionDeductions], [dblOtherDeductions], [dblCFRound], [lngNoWksPay], [blnGrossToNet], [blnExactNICMethod], [lngPayStatus], [lngFKPayBackProcessFirst], [lngFKPayBackProcessPrevious], [lngFKPayBackProcessNext], [dtmCreationDate], [blnPrintAssistantRecord], [dblSPPReclaim], [dblSAPReclaim], [dblHolidayPayCredits], [blnReportsIgnore], [dblCFHolsTaken], [dblHolAllowance], [blnHolidayHours], [dblCFTotalFreePayTD], [dblCFTotalTaxablePayTD], [dblBFTaxGrs], [lngNIRecalcFromPeriod], [blnPayslipPrinted], [blnP11NIPrinted], [blnP11TaxPrinted], [blnP11ComboPrinted], [blnP45Printed], [blnFinalPayment], [strPayslipMessage], [lngChequeNumber], [dblBFGrossPay], [dblCFGrossPay], [dblOSPP], [dblOSPPReclaim], [dblBFOSPP], [blnDirectorsNIApplied], [lngFKRTILog], [strBACSReference], [dblQEPRP], [dblDedTaxNIC], [dblDedNoTaxNIC], [dblDedTaxNoNIC], [dblDedNoTaxNoNIC], [dblUKlessForiegnTaxDeduction], [blnForiegnTaxDeduction], [dblBFUKlessForiegnTaxDeduction], [dblBFForeignTax], [dblQualifyingEarnings], [lngLateSubmissionReason], [lngAEContZeroReason], [dblErNICSaving], [dblErNICReinvestment], [blnStarterInPeriod], [blnLeaverInPeriod], [dtmPRPStartDate], [dtmPRPEndDate], [dblSharedPL], [dblBFSharedPL], [dblSharedPLReclaim], [dtmDatePayslipEmailed], [lngWPKPay], [lngenmPortalRowStatus], [dtmUpdateContributionSubmissionsSent], [lngenmPRPDefinition], [dblPensionablePay], [lngenmContributionSubmissionMethod], [lngenmContributionSubmissionStatus], [lngWFKEmployee], [lngenmInvoiceStatus], [lngWFKPortalRegistration], [dblTaxableBenefitTP], [dblBFTaxableBenefit], [blnBroughtForward], [lngenmReprocessingReason], [lngenmReprocessingCharge], [lngFKPayrollGroup], [dblEENICReinvestment], [dblEETaxReinvestment], [dblSmartPensionReinvestment], [strID])
VALUES (@lngFKEmployee, @lngFKDivision, @lngFKDepartment, @lngFKLocation, @lngFKLUTaxYear, @lngFKLUPayFrequency, @lngFKLUNICode, @lngFKLUPaymentMethod, @blnQPayMode, @lngTaxWM, @lngPayWM, @dtmPayDate, @strTaxCode, @blnCumulativeTaxBasis, @blnDirector, @dtmDirectorDate, @dblBFNIEarnings, @dblBFNIGrs, @dblBFSSP, @dblBFSMP, @dblBFSPP, @dblBFSAP, @dblBFSLoan, @dblBFWFTC, @dblP45GP, @dblP45Tax, @dblBFGP, @dblBFTax, @dblBFKTax, @dblBFRound, @dblBFHolsTaken, @dblBasicHrs, @dblBasicRate, @dblBasicPay, @dblProRataDaysWorked, @dblProRataDaysInPeriod, @lngSSPDays, @dblSSPAmount, @lngSSPStdDays, @lngSSPBasicAdj, @dblSSP, @dblSMP, @dblSPP, @dblSAP, @dblSMPReclaim, @dblHolDays, @blnCalculateStudentLoan, @dblSLoanDedn, @dblNICars, @dblTaxGrs, @dblNIEE, @dblNIER, @dblNITotal, @dblNIEeRebate, @dblNIErRebate, @dblTax, @dblNIEeRefund, @dblNIErRefund, @strNIRefundNICode, @dblNetPay, @dblPayForPeriod, @dblPayCF, @lngCFPeriods, @dblKTaxUnpaid, @dblGrossPay, @dblTaxCredits, @dblPensionDeductions, @dblOtherDeductions, @dblCFRound, @lngNoWksPay, @blnGrossToNet, @blnExactNICMethod, @lngPayStatus, @lngFKPayBackProcessFirst, @lngFKPayBackProcessPrevious, @lngFKPayBackProcessNext, @dtmCreationDate, @blnPrintAssistantRecord, @dblSPPReclaim, @dblSAPReclaim, @dblHolidayPayCredits, @blnReportsIgnore, @dblCFHolsTaken, @dblHolAllowance, @blnHolidayHours, @dblCFTotalFreePayTD, @dblCFTotalTaxablePayTD, @dblBFTaxGrs, @lngNIRecalcFromPeriod, @blnPayslipPrinted, @blnP11NIPrinted, @blnP11TaxPrinted, @blnP11ComboPrinted, @blnP45Printed, @blnFinalPayment, @strPayslipMessage, @lngChequeNumber, @dblBFGrossPay, @dblCFGrossPay, @dblOSPP, @dblOSPPReclaim, @dblBFOSPP, @blnDirectorsNIApplied, @lngFKRTILog, @strBACSReference, @dblQEPRP, @dblDedTaxNIC, @dblDedNoTaxNIC, @dblDedTaxNoNIC, @dblDedNoTaxNoNIC, @dblUKlessForiegnTaxDeduction, @blnForiegnTaxDeduction, @dblBFUKlessForiegnTaxDeduction, @dblBFForeignTax, @dblQualifyingEarnings, @lngLateSubmissionReason, @lngAEContZeroReason, @dblErNICSaving, @dblErNICReinvestment, @blnStarterInPeriod, @blnLeaverInPeriod, @dtmPRPStartDate, @dtmPRPEndDate, @dblSharedPL, @dblBFSharedPL, @dblSharedPLReclaim, @dtmDatePayslipEmailed, @lngWPKPay, @lngenmPortalRowStatus, @dtmUpdateContributionSubmissionsSent, @lngenmPRPDefinition, @dblPensionablePay, @lngenmContributionSubmissionMethod, @lngenmContributionSubmissionStatus, @lngWFKEmployee, @lngenmInvoiceStatus, @lngWFKPortalRegistration, @dblTaxableBenefitTP, @dblBFTaxableBenefit, @blnBroughtForward, @lngenmReprocessingReason, @lngenmReprocessingCharge, @lngFKPayrollGroup, @dblEENICReinvestment, @dblEETaxReinvestment, @dblSmartPensionReinvestment, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePay]
    @lngPK int,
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
    @strTaxCode nvarchar(max),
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
    @strNIRefundNICode nvarchar(max),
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
    @strPayslipMessage nvarchar(max),
    @lngChequeNumber int,
    @dblBFGrossPay float,
    @dblCFGrossPay float,
    @dblOSPP float,
    @dblOSPPReclaim float,
    @dblBFOSPP float,
    @blnDirectorsNIApplied bit,
    @lngFKRTILog int,
    @strBACSReference nchar(1),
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
    @lngWPKPay bigint,
    @lngenmPortalRowStatus int,
    @dtmUpdateContributionSubmissionsSent datetime,
    @lngenmPRPDefinition int,
    @dblPensionablePay float,
    @lngenmContributionSubmissionMethod int,
    @lngenmContributionSubmissionStatus int,
    @lngWFKEmployee int,
    @lngenmInvoiceStatus int,
    @lngWFKPortalRegistration bigint,
    @dblTaxableBenefitTP float,
    @dblBFTaxableBenefit float,
    @blnBroughtForward bit,
    @lngenmReprocessingReason int,
    @lngenmReprocessingCharge int,
    @lngFKPayrollGroup int,
    @dblEENICReinvestment float,
    @dblEETaxReinvestment float,
    @dblSmartPensionReinvestment float,
    @strID varchar(max)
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
WHERE [lngPKPay] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPayByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblPay] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUTaxYear] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUTaxYear] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUTaxYear] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUTaxYear] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUTaxYear] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPayFrequency] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPayFrequency] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPayFrequency] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPayFrequency] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPayFrequency] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPayFrequency] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPayFrequency] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPayFrequency] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPayFrequency] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPayFrequency] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUNICode] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUNICode] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUNICode] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUNICode] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUNICode] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUNICode] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUNICode] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUNICode] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUNICode] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUNICode]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUNICode] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKLUPaymentMethod]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPaymentMethod] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKLUPaymentMethod]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPaymentMethod] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKLUPaymentMethod]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPaymentMethod] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKLUPaymentMethod]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPaymentMethod] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKLUPaymentMethod]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPaymentMethod] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKLUPaymentMethod]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPaymentMethod] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPaymentMethod]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPaymentMethod] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKLUPaymentMethod]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPaymentMethod] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKLUPaymentMethod]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPaymentMethod] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPaymentMethod]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKLUPaymentMethod] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKPayBackProcessFirst]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessFirst] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedByFKPayBackProcessFirst]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessFirst] = @lngFK AND [lngPayStatus] = 1",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenandPaidByFKPayBackProcessFirst]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessFirst] = @lngFK AND [lngPayStatus] = 2",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusClosedByFKPayBackProcessFirst]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessFirst] = @lngFK AND [lngPayStatus] = 3",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSupersededByFKPayBackProcessFirst]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessFirst] = @lngFK AND [lngPayStatus] = 4",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessFirst]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessFirst] = @lngFK AND [lngPayStatus] = 5",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessFirst]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessFirst] = @lngFK AND [lngPayStatus] = 6",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessFirst]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessFirst] = @lngFK AND [lngPayStatus] = 7",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessFirst]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessFirst] = @lngFK AND [lngPayStatus] = 8",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessFirst]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessFirst] = @lngFK AND [lngPayStatus] = 9",
"CREATE PROCEDURE [dbo].[spxSelectPayForPayStatusNoneByFKPayBackProcessPrevious]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayBackProcessPrevious] = @lngFK AND [lngPayStatus] = 0",
"CREATE PROCEDURE [dbo].[spSelectByFKForPayByPayrollGroup]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKPayrollGroup] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectByFKForPayByEmployeeNotSuperseded]
    @lngFK int
AS
SELECT * FROM [tblPay] WHERE [lngFKEmployee] = @lngFK AND [lngPayStatus] <> 4",
"CREATE PROCEDURE [dbo].[spxSelectPayDependancybystrID]
    @strID varchar(max)
AS
SELECT
    CAST(CASE WHEN EXISTS (SELECT 1 FROM [tblPayAdditionDeduction] AS [PayAD] INNER JOIN [tblAdditionDeduction] AS [AD] ON [AD].[lngPKAdditionDeduction] = [PayAD].[lngFKAdditionDeduction] INNER JOIN [tblDepartment] AS [Dep] ON [Dep].[lngPKDepartment] = [AD].[lngFKDepartment] WHERE [PayAD].[lngFKPay] = [tblPay].[lngPKPay] AND [Dep].[lngWPKDepartment] = 0) THEN 1 ELSE 0 END AS bit) AS [blnWPKAdditionDeductionDepartmentMinMissing],
    CAST(CASE WHEN EXISTS (SELECT 1 FROM [tblPayAdditionDeduction] AS [PayAD] INNER JOIN [tblAdditionDeduction] AS [AD] ON [AD].[lngPKAdditionDeduction] = [PayAD].[lngFKAdditionDeduction] WHERE [PayAD].[lngFKPay] = [tblPay].[lngPKPay] AND [AD].[lngWPKAdditionDeduction] = 0) THEN 1 ELSE 0 END AS bit) AS [blnWPKAdditionDeductionMinMissing],
    CAST(CASE WHEN EXISTS (SELECT 1 FROM [tblPayPensionFund] AS [PayPF] INNER JOIN [tblAEGroup] AS [AE] ON [AE].[lngPKAEGroup] = [PayPF].[lngFKAEGroup] WHERE [PayPF].[lngFKPay] = [tblPay].[lngPKPay] AND [AE].[lngWPKAEGroup] = 0) THEN 1 ELSE 0 END AS bit) AS [blnWPKAEGroupMinMissing],
    CAST(CASE WHEN EXISTS (SELECT 1 FROM [tblDepartment] AS [Dep] WHERE [Dep].[lngPKDepartment] = [tblPay].[lngFKDepartment] AND [Dep].[lngWPKDepartment] = 0) THEN 1 ELSE 0 END AS bit) AS [blnWPKDepartmentMissing],
    CAST(CASE WHEN EXISTS (SELECT 1 FROM [tblDivision] AS [Div] WHERE [Div].[lngPKDivision] = [tblPay].[lngFKDivision] AND [Div].[lngWPKDivision] = 0) THEN 1 ELSE 0 END AS bit) AS [blnWPKDivisionMissing],
    CAST(CASE WHEN EXISTS (SELECT 1 FROM [tblLocation] AS [Loc] WHERE [Loc].[lngPKLocation] = [tblPay].[lngFKLocation] AND [Loc].[lngWPKLocation] = 0) THEN 1 ELSE 0 END AS bit) AS [blnWPKLocationMissing],
    CAST(CASE WHEN EXISTS (SELECT 1 FROM [tblPayAdditionDeduction] AS [PayAD] INNER JOIN [tblDepartment] AS [Dep] ON [Dep].[lngPKDepartment] = [PayAD].[lngFKDepartment] WHERE [PayAD].[lngFKPay] = [tblPay].[lngPKPay] AND [Dep].[lngWPKDepartment] = 0) THEN 1 ELSE 0 END AS bit) AS [blnWPKPayAdditionDeductionDepartmentMinMissing],
    CAST(CASE WHEN EXISTS (SELECT 1 FROM [tblPayPensionFund] AS [PayPF] INNER JOIN [tblPaymentSource] AS [PS] ON [PS].[lngPKPaymentSource] = [PayPF].[lngFKPaymentSource] WHERE [PayPF].[lngFKPay] = [tblPay].[lngPKPay] AND [PS].[lngWPKPaymentSource] = 0) THEN 1 ELSE 0 END AS bit) AS [blnWPKPaymentSourceMinMissing],
    CAST(CASE WHEN EXISTS (SELECT 1 FROM [tblPayrollGroup] AS [PG] WHERE [PG].[lngPKPayrollGroup] = [tblPay].[lngFKPayrollGroup] AND [PG].[lngWPKPayrollGroup] = 0) THEN 1 ELSE 0 END AS bit) AS [blnWPKPayrollGroupMissing],
    CAST(CASE WHEN EXISTS (SELECT 1 FROM [tblPayPensionFund] AS [PayPF] INNER JOIN [tblPensionFund] AS [PF] ON [PF].[lngPKPensionFund] = [PayPF].[lngFKPensionFund] WHERE [PayPF].[lngFKPay] = [tblPay].[lngPKPay] AND [PF].[lngWPKPensionFund] = 0) THEN 1 ELSE 0 END AS bit) AS [blnWPKPensionFundMinMissing],
    CAST(CASE WHEN EXISTS (SELECT 1 FROM [tblPayPensionFund] AS [PayPF] INNER JOIN [tblPensionFund] AS [PF] ON [PF].[lngPKPensionFund] = [PayPF].[lngFKPensionFund] INNER JOIN [tblBeneficiary] AS [Ben] ON [Ben].[lngPKBeneficiary] = [PF].[lngFKBeneficiary] WHERE [PayPF].[lngFKPay] = [tblPay].[lngPKPay] AND [Ben].[lngWPKBeneficiary] = 0) THEN 1 ELSE 0 END AS bit) AS [blnWPKWPKBeneficiaryMinMissing]
FROM [tblPay]
WHERE [tblPay].[strID] = @strID",
"CREATE PROCEDURE [dbo].[spSelect1PayAEO]
    @lngPK int
AS
SELECT * FROM [tblPayAEO] WHERE [lngPKPayAEO] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertPayAEO]
    @lngFKPay int,
    @lngFKLUAEO int,
    @lngFKEmployeeAEO int,
    @dblAmount float,
    @dblBFLoanAmount float,
    @dblBFLoanDeduction float,
    @dblAdminCharge float,
    @dblCFDeficitAmount float,
    @dblCFPERAmount float,
    @strReason varchar(max),
    @dtmStartDate datetime,
    @dtmEndDate datetime,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPayAEO] ([lngFKPay], [lngFKLUAEO], [lngFKEmployeeAEO], [dblAmount], [dblBFLoanAmount], [dblBFLoanDeduction], [dblAdminCharge], [dblCFDeficitAmount], [dblCFPERAmount], [strReason], [dtmStartDate], [dtmEndDate], [strID])
VALUES (@lngFKPay, @lngFKLUAEO, @lngFKEmployeeAEO, @dblAmount, @dblBFLoanAmount, @dblBFLoanDeduction, @dblAdminCharge, @dblCFDeficitAmount, @dblCFPERAmount, @strReason, @dtmStartDate, @dtmEndDate, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePayAEO]
    @lngPK int,
    @lngFKPay int,
    @lngFKLUAEO int,
    @lngFKEmployeeAEO int,
    @dblAmount float,
    @dblBFLoanAmount float,
    @dblBFLoanDeduction float,
    @dblAdminCharge float,
    @dblCFDeficitAmount float,
    @dblCFPERAmount float,
    @strReason varchar(max),
    @dtmStartDate datetime,
    @dtmEndDate datetime,
    @strID varchar(max)
AS
UPDATE [tblPayAEO] SET
    [lngFKPay] = @lngFKPay,
    [lngFKLUAEO] = @lngFKLUAEO,
    [lngFKEmployeeAEO] = @lngFKEmployeeAEO,
    [dblAmount] = @dblAmount,
    [dblBFLoanAmount] = @dblBFLoanAmount,
    [dblBFLoanDeduction] = @dblBFLoanDeduction,
    [dblAdminCharge] = @dblAdminCharge,
    [dblCFDeficitAmount] = @dblCFDeficitAmount,
    [dblCFPERAmount] = @dblCFPERAmount,
    [strReason] = @strReason,
    [dtmStartDate] = @dtmStartDate,
    [dtmEndDate] = @dtmEndDate,
    [strID] = @strID
WHERE [lngPKPayAEO] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelect1PayAdditionDeduction]
    @lngPK int
AS
SELECT * FROM [tblPayAdditionDeduction] WHERE [lngPKPayAdditionDeduction] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertPayAdditionDeduction]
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
    @blnInvoice bit,
    @blnCISDedn bit,
    @strPayandBillRef varchar(max),
    @blnUmbrellaExp bit,
    @lngInvoiceNumber int,
    @strVarName varchar(max),
    @lngFKGeneralLedger int,
    @lngFKDepartment int,
    @blnSalaryExchange bit,
    @dblOriginalRateForVar float,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPayAdditionDeduction] ([lngFKPay], [lngFKAdditionDeduction], [blnHours], [dblNumberOfHours], [dblRate], [dblAmount], [dblGrossedUpAmount], [dblBFLoanAmount], [dblBFLoanDeduction], [lngFKLUPaymentMethod], [lngFKBankAccount], [blnInvoice], [blnCISDedn], [strPayandBillRef], [blnUmbrellaExp], [lngInvoiceNumber], [strVarName], [lngFKGeneralLedger], [lngFKDepartment], [blnSalaryExchange], [dblOriginalRateForVar], [strID])
VALUES (@lngFKPay, @lngFKAdditionDeduction, @blnHours, @dblNumberOfHours, @dblRate, @dblAmount, @dblGrossedUpAmount, @dblBFLoanAmount, @dblBFLoanDeduction, @lngFKLUPaymentMethod, @lngFKBankAccount, @blnInvoice, @blnCISDedn, @strPayandBillRef, @blnUmbrellaExp, @lngInvoiceNumber, @strVarName, @lngFKGeneralLedger, @lngFKDepartment, @blnSalaryExchange, @dblOriginalRateForVar, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePayAdditionDeduction]
    @lngPK int,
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
    @blnInvoice bit,
    @blnCISDedn bit,
    @strPayandBillRef varchar(max),
    @blnUmbrellaExp bit,
    @lngInvoiceNumber int,
    @strVarName varchar(max),
    @lngFKGeneralLedger int,
    @lngFKDepartment int,
    @blnSalaryExchange bit,
    @dblOriginalRateForVar float,
    @strID varchar(max)
AS
UPDATE [tblPayAdditionDeduction] SET
    [lngFKPay] = @lngFKPay,
    [lngFKAdditionDeduction] = @lngFKAdditionDeduction,
    [blnHours] = @blnHours,
    [dblNumberOfHours] = @dblNumberOfHours,
    [dblRate] = @dblRate,
    [dblAmount] = @dblAmount,
    [dblGrossedUpAmount] = @dblGrossedUpAmount,
    [dblBFLoanAmount] = @dblBFLoanAmount,
    [dblBFLoanDeduction] = @dblBFLoanDeduction,
    [lngFKLUPaymentMethod] = @lngFKLUPaymentMethod,
    [lngFKBankAccount] = @lngFKBankAccount,
    [blnInvoice] = @blnInvoice,
    [blnCISDedn] = @blnCISDedn,
    [strPayandBillRef] = @strPayandBillRef,
    [blnUmbrellaExp] = @blnUmbrellaExp,
    [lngInvoiceNumber] = @lngInvoiceNumber,
    [strVarName] = @strVarName,
    [lngFKGeneralLedger] = @lngFKGeneralLedger,
    [lngFKDepartment] = @lngFKDepartment,
    [blnSalaryExchange] = @blnSalaryExchange,
    [dblOriginalRateForVar] = @dblOriginalRateForVar,
    [strID] = @strID
WHERE [lngPKPayAdditionDeduction] = @lngPK",
"CREATE PROCEDURE [dbo].[spUpdatePayBenefitInKind]
    @lngPK int,
    @lngFKEmployee int,
    @lngenmBenefitInKindType int,
    @dblValue1 float,
    @dblValue2 float,
    @dblAmountMadeGood float,
    @dblCashEquivalent float,
    @dtmCreated datetime,
    @dtmModified datetime,
    @dblBFAmountMadeGood float,
    @dblBFCashEquivalent float,
    @lngFKPay int,
    @dblTaxableBenefit float,
    @dblBFTaxableBenefit float,
    @dblCurrentAnnualTaxableBenefit float,
    @lngFKEmployeeBenefitInKind int
AS
UPDATE [tblPayBenefitInKind] SET
    [lngFKEmployee] = @lngFKEmployee,
    [lngenmBenefitInKindType] = @lngenmBenefitInKindType,
    [dblValue1] = @dblValue1,
    [dblValue2] = @dblValue2,
    [dblAmountMadeGood] = @dblAmountMadeGood,
    [dblCashEquivalent] = @dblCashEquivalent,
    [dtmCreated] = @dtmCreated,
    [dtmModified] = @dtmModified,
    [dblBFAmountMadeGood] = @dblBFAmountMadeGood,
    [dblBFCashEquivalent] = @dblBFCashEquivalent,
    [lngFKPay] = @lngFKPay,
    [dblTaxableBenefit] = @dblTaxableBenefit,
    [dblBFTaxableBenefit] = @dblBFTaxableBenefit,
    [dblCurrentAnnualTaxableBenefit] = @dblCurrentAnnualTaxableBenefit,
    [lngFKEmployeeBenefitInKind] = @lngFKEmployeeBenefitInKind
WHERE [lngPKPayBenefitInKind] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertPayBenefitInKind]
    @lngFKEmployee int,
    @lngenmBenefitInKindType int,
    @dblValue1 float,
    @dblValue2 float,
    @dblAmountMadeGood float,
    @dblCashEquivalent float,
    @dtmCreated datetime,
    @dtmModified datetime,
    @dblBFAmountMadeGood float,
    @dblBFCashEquivalent float,
    @lngFKPay int,
    @dblTaxableBenefit float,
    @dblBFTaxableBenefit float,
    @dblCurrentAnnualTaxableBenefit float,
    @lngFKEmployeeBenefitInKind int
AS
SET NOCOUNT ON
INSERT INTO [tblPayBenefitInKind] ([lngFKEmployee], [lngenmBenefitInKindType], [dblValue1], [dblValue2], [dblAmountMadeGood], [dblCashEquivalent], [dtmCreated], [dtmModified], [dblBFAmountMadeGood], [dblBFCashEquivalent], [lngFKPay], [dblTaxableBenefit], [dblBFTaxableBenefit], [dblCurrentAnnualTaxableBenefit], [lngFKEmployeeBenefitInKind])
VALUES (@lngFKEmployee, @lngenmBenefitInKindType, @dblValue1, @dblValue2, @dblAmountMadeGood, @dblCashEquivalent, @dtmCreated, @dtmModified, @dblBFAmountMadeGood, @dblBFCashEquivalent, @lngFKPay, @dblTaxableBenefit, @dblBFTaxableBenefit, @dblCurrentAnnualTaxableBenefit, @lngFKEmployeeBenefitInKind)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spxSelectPayCarBenefitInKindLatestRowForEmployeeAndRegistrationNumber]
    @lngFKEmployee int,
    @strRegistrationNumber varchar(max)
AS
SELECT * FROM [tblPayCarBenefitInKind]
WHERE [lngFKEmployee] = @lngFKEmployee
  AND [strRegistrationNumber] = @strRegistrationNumber",
"CREATE PROCEDURE [dbo].[spUpdatePayCarBenefitInKind]
    @lngPK int,
    @lngFKEmployee int,
    @strMakeAndModel nvarchar(max),
    @strRegistrationNumber nvarchar(max),
    @dtmRegistrationDate datetime,
    @dblCO2Emissions float,
    @blnNoApprovedCO2EmissionsFigure bit,
    @lngEngineSize int,
    @lngenmFuelOrPowerType int,
    @dtmAvailableFrom datetime,
    @dtmAvailableTo datetime,
    @dblListPrice float,
    @dblAccessoriesPrice float,
    @dblCapitalContributions float,
    @dblAmountPaidForPrivateUse float,
    @lngenmFreeFuelStatus int,
    @dtmDateFreeFuelProvided datetime,
    @dtmDateFreeFuelWithdrawn datetime,
    @strCheckSum nvarchar(max),
    @dtmCreated datetime,
    @dtmModified datetime,
    @dblCashEquivalent float,
    @dblBFCashEquivalent float,
    @lngFKPay int,
    @dblFuelCashEquivalent float,
    @dblBFFuelCashEquivalent float,
    @lngFKEmployeeCarBenefitInKind int
AS
UPDATE [tblPayCarBenefitInKind] SET
    [lngFKEmployee] = @lngFKEmployee,
    [strMakeAndModel] = @strMakeAndModel,
    [strRegistrationNumber] = @strRegistrationNumber,
    [dtmRegistrationDate] = @dtmRegistrationDate,
    [dblCO2Emissions] = @dblCO2Emissions,
    [blnNoApprovedCO2EmissionsFigure] = @blnNoApprovedCO2EmissionsFigure,
    [lngEngineSize] = @lngEngineSize,
    [lngenmFuelOrPowerType] = @lngenmFuelOrPowerType,
    [dtmAvailableFrom] = @dtmAvailableFrom,
    [dtmAvailableTo] = @dtmAvailableTo,
    [dblListPrice] = @dblListPrice,
    [dblAccessoriesPrice] = @dblAccessoriesPrice,
    [dblCapitalContributions] = @dblCapitalContributions,
    [dblAmountPaidForPrivateUse] = @dblAmountPaidForPrivateUse,
    [lngenmFreeFuelStatus] = @lngenmFreeFuelStatus,
    [dtmDateFreeFuelProvided] = @dtmDateFreeFuelProvided,
    [dtmDateFreeFuelWithdrawn] = @dtmDateFreeFuelWithdrawn,
    [strCheckSum] = @strCheckSum,
    [dtmCreated] = @dtmCreated,
    [dtmModified] = @dtmModified,
    [dblCashEquivalent] = @dblCashEquivalent,
    [dblBFCashEquivalent] = @dblBFCashEquivalent,
    [lngFKPay] = @lngFKPay,
    [dblFuelCashEquivalent] = @dblFuelCashEquivalent,
    [dblBFFuelCashEquivalent] = @dblBFFuelCashEquivalent,
    [lngFKEmployeeCarBenefitInKind] = @lngFKEmployeeCarBenefitInKind
WHERE [lngPKPayCarBenefitInKind] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertPayCarBenefitInKind]
    @lngFKEmployee int,
    @strMakeAndModel nvarchar(max),
    @strRegistrationNumber nvarchar(max),
    @dtmRegistrationDate datetime,
    @dblCO2Emissions float,
    @blnNoApprovedCO2EmissionsFigure bit,
    @lngEngineSize int,
    @lngenmFuelOrPowerType int,
    @dtmAvailableFrom datetime,
    @dtmAvailableTo datetime,
    @dblListPrice float,
    @dblAccessoriesPrice float,
    @dblCapitalContributions float,
    @dblAmountPaidForPrivateUse float,
    @lngenmFreeFuelStatus int,
    @dtmDateFreeFuelProvided datetime,
    @dtmDateFreeFuelWithdrawn datetime,
    @strCheckSum nvarchar(max),
    @dtmCreated datetime,
    @dtmModified datetime,
    @dblCashEquivalent float,
    @dblBFCashEquivalent float,
    @lngFKPay int,
    @dblFuelCashEquivalent float,
    @dblBFFuelCashEquivalent float,
    @lngFKEmployeeCarBenefitInKind int
AS
SET NOCOUNT ON
INSERT INTO [tblPayCarBenefitInKind] ([lngFKEmployee], [strMakeAndModel], [strRegistrationNumber], [dtmRegistrationDate], [dblCO2Emissions], [blnNoApprovedCO2EmissionsFigure], [lngEngineSize], [lngenmFuelOrPowerType], [dtmAvailableFrom], [dtmAvailableTo], [dblListPrice], [dblAccessoriesPrice], [dblCapitalContributions], [dblAmountPaidForPrivateUse], [lngenmFreeFuelStatus], [dtmDateFreeFuelProvided], [dtmDateFreeFuelWithdrawn], [strCheckSum], [dtmCreated], [dtmModified], [dblCashEquivalent], [dblBFCashEquivalent], [lngFKPay], [dblFuelCashEquivalent], [dblBFFuelCashEquivalent], [lngFKEmployeeCarBenefitInKind])
VALUES (@lngFKEmployee, @strMakeAndModel, @strRegistrationNumber, @dtmRegistrationDate, @dblCO2Emissions, @blnNoApprovedCO2EmissionsFigure, @lngEngineSize, @lngenmFuelOrPowerType, @dtmAvailableFrom, @dtmAvailableTo, @dblListPrice, @dblAccessoriesPrice, @dblCapitalContributions, @dblAmountPaidForPrivateUse, @lngenmFreeFuelStatus, @dtmDateFreeFuelProvided, @dtmDateFreeFuelWithdrawn, @strCheckSum, @dtmCreated, @dtmModified, @dblCashEquivalent, @dblBFCashEquivalent, @lngFKPay, @dblFuelCashEquivalent, @dblBFFuelCashEquivalent, @lngFKEmployeeCarBenefitInKind)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spxUpdatePayHistoryStdHoursByCompany]
    @lngFKCompany int,
    @lngFKLUPayFrequency int,
    @dblStdHours varchar(max)
AS
UPDATE [tblPayHistory] SET [dblStdHours] = @dblStdHours
FROM [tblPayHistory]
INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPayHistory].[lngFKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngFKCompany
  AND [tblPayHistory].[lngFKPayFrequency] = @lngFKLUPayFrequency
  AND [tblPayHistory].[blnSalaried] = 1 AND [tblPayHistory].[dblStdHours] = 0
SELECT @@ROWCOUNT",
"CREATE PROCEDURE [dbo].[spxSelectPayHistoryMostRecentByFKEmployee]
    @lngFK int
AS
SELECT TOP 1 * FROM [tblPayHistory] WHERE [lngFKEmployee] = @lngFK ORDER BY [dtmStartDate] DESC",
"CREATE PROCEDURE [dbo].[spxSelectAllPayHistoryByFKEmployeeAndDate]
    @lngFK int,
    @dtmStartDate datetime
AS
SELECT * FROM [tblPayHistory] WHERE [lngFKEmployee] = @lngFK AND [dtmStartDate] >= @dtmStartDate ORDER BY [dtmStartDate]",
"CREATE PROCEDURE [dbo].[spSelectByFKForPayHistoryByEmployee]
    @lngFK int
AS
SELECT * FROM [tblPayHistory] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PayHistory]
    @lngPK int
AS
SELECT * FROM [tblPayHistory] WHERE [lngPKPayHistory] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPayHistory]
AS
SELECT * FROM [tblPayHistory]",
"CREATE PROCEDURE [dbo].[spDelete1PayHistory]
    @lngPK int
AS
DELETE FROM [tblPayHistory] WHERE [lngPKPayHistory] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPayHistory]
AS
DELETE FROM [tblPayHistory]",
"CREATE PROCEDURE [dbo].[spInsertPayHistory]
    @lngFKEmployee int,
    @lngFKPayFrequency int,
    @dtmStartDate datetime,
    @blnSalaried bit,
    @dblPayRate float,
    @dblStdHours float,
    @dblSalary float,
    @lngCalculationType int
AS
SET NOCOUNT ON
INSERT INTO [tblPayHistory] ([lngFKEmployee], [lngFKPayFrequency], [dtmStartDate], [blnSalaried], [dblPayRate], [dblStdHours], [dblSalary], [lngCalculationType])
VALUES (@lngFKEmployee, @lngFKPayFrequency, @dtmStartDate, @blnSalaried, @dblPayRate, @dblStdHours, @dblSalary, @lngCalculationType)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePayHistory]
    @lngPK int,
    @lngFKEmployee int,
    @lngFKPayFrequency int,
    @dtmStartDate datetime,
    @blnSalaried bit,
    @dblPayRate float,
    @dblStdHours float,
    @dblSalary float,
    @lngCalculationType int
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
WHERE [lngPKPayHistory] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPayHistoryByPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPayHistory] WHERE [lngFKPayFrequency] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPayHistoryByEmployee]
    @lngFK int
AS
DELETE FROM [tblPayHistory] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPayHistoryByPayFrequency]
    @lngFK int
AS
DELETE FROM [tblPayHistory] WHERE [lngFKPayFrequency] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PayHoliday]
    @lngPK int
AS
SELECT * FROM [tblPayHoliday] WHERE [lngPKPayHoliday] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertPayHoliday]
    @lngFKPay int,
    @dtmStartDate datetime,
    @dtmEndDate datetime,
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @dblHolidayTaken float,
    @dblBFHolidayTaken float,
    @dblHolidayGPPer float,
    @dblHolidayPayCreditsTaken float,
    @dblBFHolidayPayCreditsAccrued float,
    @dblBFHolidayPayCreditsTaken float,
    @dblHolidayPayCreditsAccruedThisPeriod float,
    @dblHolidayCreditsAdjustment float,
    @dblBFHolCreditsAdjustment float,
    @blnReleaseHolCreds bit,
    @lngFKEmployeeHoliday int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPayHoliday] ([lngFKPay], [dtmStartDate], [dtmEndDate], [blnHolidayHours], [dblHolsAllowance], [dblHolidayTaken], [dblBFHolidayTaken], [dblHolidayGPPer], [dblHolidayPayCreditsTaken], [dblBFHolidayPayCreditsAccrued], [dblBFHolidayPayCreditsTaken], [dblHolidayPayCreditsAccruedThisPeriod], [dblHolidayCreditsAdjustment], [dblBFHolCreditsAdjustment], [blnReleaseHolCreds], [lngFKEmployeeHoliday], [strID])
VALUES (@lngFKPay, @dtmStartDate, @dtmEndDate, @blnHolidayHours, @dblHolsAllowance, @dblHolidayTaken, @dblBFHolidayTaken, @dblHolidayGPPer, @dblHolidayPayCreditsTaken, @dblBFHolidayPayCreditsAccrued, @dblBFHolidayPayCreditsTaken, @dblHolidayPayCreditsAccruedThisPeriod, @dblHolidayCreditsAdjustment, @dblBFHolCreditsAdjustment, @blnReleaseHolCreds, @lngFKEmployeeHoliday, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePayHoliday]
    @lngPK int,
    @lngFKPay int,
    @dtmStartDate datetime,
    @dtmEndDate datetime,
    @blnHolidayHours bit,
    @dblHolsAllowance float,
    @dblHolidayTaken float,
    @dblBFHolidayTaken float,
    @dblHolidayGPPer float,
    @dblHolidayPayCreditsTaken float,
    @dblBFHolidayPayCreditsAccrued float,
    @dblBFHolidayPayCreditsTaken float,
    @dblHolidayPayCreditsAccruedThisPeriod float,
    @dblHolidayCreditsAdjustment float,
    @dblBFHolCreditsAdjustment float,
    @blnReleaseHolCreds bit,
    @lngFKEmployeeHoliday int,
    @strID varchar(max)
AS
UPDATE [tblPayHoliday] SET
    [lngFKPay] = @lngFKPay,
    [dtmStartDate] = @dtmStartDate,
    [dtmEndDate] = @dtmEndDate,
    [blnHolidayHours] = @blnHolidayHours,
    [dblHolsAllowance] = @dblHolsAllowance,
    [dblHolidayTaken] = @dblHolidayTaken,
    [dblBFHolidayTaken] = @dblBFHolidayTaken,
    [dblHolidayGPPer] = @dblHolidayGPPer,
    [dblHolidayPayCreditsTaken] = @dblHolidayPayCreditsTaken,
    [dblBFHolidayPayCreditsAccrued] = @dblBFHolidayPayCreditsAccrued,
    [dblBFHolidayPayCreditsTaken] = @dblBFHolidayPayCreditsTaken,
    [dblHolidayPayCreditsAccruedThisPeriod] = @dblHolidayPayCreditsAccruedThisPeriod,
    [dblHolidayCreditsAdjustment] = @dblHolidayCreditsAdjustment,
    [dblBFHolCreditsAdjustment] = @dblBFHolCreditsAdjustment,
    [blnReleaseHolCreds] = @blnReleaseHolCreds,
    [lngFKEmployeeHoliday] = @lngFKEmployeeHoliday,
    [strID] = @strID
WHERE [lngPKPayHoliday] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPayHolidayByFKEmployee]
    @lngFKEmployee int
AS
SELECT [tblPayHoliday].* FROM [tblPayHoliday]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPayHoliday].[lngFKPay]
WHERE [tblPay].[lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[spSelect1PayNI]
    @lngPK int
AS
SELECT * FROM [tblPayNI] WHERE [lngPKPayNI] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertPayNI]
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
    @strNIRefundNICode varchar(max),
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
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPayNI] ([lngFKPay], [lngFKLUNICode], [dblNIErRefund], [dblBFNIEarnings], [dblBFNIGrs], [dblBFUP2LELEarn], [dblBFLEL2ETEarn], [dblBFLEL2EeTEarn], [dblBFEeT2ErTEarn], [dblBFErT2UELEarn], [dblBFET2UELEarn], [dblBFAboveUELEarn], [dblBFNIEE], [dblBFNIER], [dblBFNITotal], [dblBFNIEeRebate], [dblBFNIErRebate], [dblBFCOutEarn], [dblBFCOutContributions], [dblNIEarnings], [dblNIGrs], [dblUP2LELEarn], [dblLEL2ETEarn], [dblLEL2EeTEarn], [dblEeT2ErTEarn], [dblErT2UELEarn], [dblET2UELEarn], [dblAboveUELEarn], [dblNIEE], [dblNIER], [dblNITotal], [dblNIEeRebate], [dblNIErRebate], [dblNIHolAmt], [dblCOutEarn], [dblCOutContributions], [dblNIEeRefund], [strNIRefundNICode], [dblBFNIErRefund], [dblBFNIEeRefund], [dblBFET2UAP], [dblBFUAP2UEL], [dblET2UAP], [dblUAP2UEL], [dblLELToSecTEarn], [dblSecTToPriTEarn], [dblPriTToUAPEarn], [dblBFLELToSecTEarn], [dblBFSecTToPriTEarn], [dblBFPriTToUAPEarn], [dblLELToPriTEarn], [dblPriTToSecTEarn], [dblSecTToUAPEarn], [dblBFLELToPriTEarn], [dblBFPriTToSecTEarn], [dblBFSecTToUAPEarn], [dblSecT2UEL], [dblBFSecT2UEL], [strID])
VALUES (@lngFKPay, @lngFKLUNICode, @dblNIErRefund, @dblBFNIEarnings, @dblBFNIGrs, @dblBFUP2LELEarn, @dblBFLEL2ETEarn, @dblBFLEL2EeTEarn, @dblBFEeT2ErTEarn, @dblBFErT2UELEarn, @dblBFET2UELEarn, @dblBFAboveUELEarn, @dblBFNIEE, @dblBFNIER, @dblBFNITotal, @dblBFNIEeRebate, @dblBFNIErRebate, @dblBFCOutEarn, @dblBFCOutContributions, @dblNIEarnings, @dblNIGrs, @dblUP2LELEarn, @dblLEL2ETEarn, @dblLEL2EeTEarn, @dblEeT2ErTEarn, @dblErT2UELEarn, @dblET2UELEarn, @dblAboveUELEarn, @dblNIEE, @dblNIER, @dblNITotal, @dblNIEeRebate, @dblNIErRebate, @dblNIHolAmt, @dblCOutEarn, @dblCOutContributions, @dblNIEeRefund, @strNIRefundNICode, @dblBFNIErRefund, @dblBFNIEeRefund, @dblBFET2UAP, @dblBFUAP2UEL, @dblET2UAP, @dblUAP2UEL, @dblLELToSecTEarn, @dblSecTToPriTEarn, @dblPriTToUAPEarn, @dblBFLELToSecTEarn, @dblBFSecTToPriTEarn, @dblBFPriTToUAPEarn, @dblLELToPriTEarn, @dblPriTToSecTEarn, @dblSecTToUAPEarn, @dblBFLELToPriTEarn, @dblBFPriTToSecTEarn, @dblBFSecTToUAPEarn, @dblSecT2UEL, @dblBFSecT2UEL, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePayNI]
    @lngPK int,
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
    @strNIRefundNICode varchar(max),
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
    @strID varchar(max)
AS
UPDATE [tblPayNI] SET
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
    [dblBFNIErRefund] = @dblBFNIErRefund,
    [dblBFNIEeRefund] = @dblBFNIEeRefund,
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
    [dblBFPriTToSecTEarn] = @dblBFPriTToSecTEarn,
    [dblBFSecTToUAPEarn] = @dblBFSecTToUAPEarn,
    [dblSecT2UEL] = @dblSecT2UEL,
    [dblBFSecT2UEL] = @dblBFSecT2UEL,
    [strID] = @strID
WHERE [lngPKPayNI] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelect1PayPensionFund]
    @lngPK int
AS
SELECT * FROM [tblPayPensionFund] WHERE [lngPKPayPensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertPayPensionFund]
    @lngFKPay int,
    @lngFKPensionFund int,
    @lngFKLUPensionSchemeType int,
    @strEmployeeSchemeRef nvarchar(max),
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
    @strScheduleRefNumber nvarchar(max),
    @lngFKSchemeSetupSubmissionID int,
    @lngenmPensionSchemeStatus int,
    @blnReinvestAllEmployeeSavings bit,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPayPensionFund] ([lngFKPay], [lngFKPensionFund], [lngFKLUPensionSchemeType], [strEmployeeSchemeRef], [dblMPEE], [dblMPER], [blnMainPension], [blnEmployeePercentage], [blnEmployerPercentage], [dblEePercent], [dblErPercent], [blnLimits], [blnEmployerPaysEeNIRebate], [dblEePensionablePay], [dblErPensionablePay], [blnAEPension], [blnEeAVCPercentage], [dblEmpAVCValue], [dblEEPerAVCValue], [dblGovPenContribution], [lngFKPaymentSource], [blnSalaryExchange], [lngFKAEGroup], [blnERNISavingIncluded], [strScheduleRefNumber], [lngFKSchemeSetupSubmissionID], [lngenmPensionSchemeStatus], [blnReinvestAllEmployeeSavings], [strID])
VALUES (@lngFKPay, @lngFKPensionFund, @lngFKLUPensionSchemeType, @strEmployeeSchemeRef, @dblMPEE, @dblMPER, @blnMainPension, @blnEmployeePercentage, @blnEmployerPercentage, @dblEePercent, @dblErPercent, @blnLimits, @blnEmployerPaysEeNIRebate, @dblEePensionablePay, @dblErPensionablePay, @blnAEPension, @blnEeAVCPercentage, @dblEmpAVCValue, @dblEEPerAVCValue, @dblGovPenContribution, @lngFKPaymentSource, @blnSalaryExchange, @lngFKAEGroup, @blnERNISavingIncluded, @strScheduleRefNumber, @lngFKSchemeSetupSubmissionID, @lngenmPensionSchemeStatus, @blnReinvestAllEmployeeSavings, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePayPensionFund]
    @lngPK int,
    @lngFKPay int,
    @lngFKPensionFund int,
    @lngFKLUPensionSchemeType int,
    @strEmployeeSchemeRef nvarchar(max),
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
    @strScheduleRefNumber nvarchar(max),
    @lngFKSchemeSetupSubmissionID int,
    @lngenmPensionSchemeStatus int,
    @blnReinvestAllEmployeeSavings bit,
    @strID varchar(max)
AS
UPDATE [tblPayPensionFund] SET
    [lngFKPay] = @lngFKPay,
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
    [dblEePensionablePay] = @dblEePensionablePay,
    [dblErPensionablePay] = @dblErPensionablePay,
    [blnAEPension] = @blnAEPension,
    [blnEeAVCPercentage] = @blnEeAVCPercentage,
    [dblEmpAVCValue] = @dblEmpAVCValue,
    [dblEEPerAVCValue] = @dblEEPerAVCValue,
    [dblGovPenContribution] = @dblGovPenContribution,
    [lngFKPaymentSource] = @lngFKPaymentSource,
    [blnSalaryExchange] = @blnSalaryExchange,
    [lngFKAEGroup] = @lngFKAEGroup,
    [blnERNISavingIncluded] = @blnERNISavingIncluded,
    [strScheduleRefNumber] = @strScheduleRefNumber,
    [lngFKSchemeSetupSubmissionID] = @lngFKSchemeSetupSubmissionID,
    [lngenmPensionSchemeStatus] = @lngenmPensionSchemeStatus,
    [blnReinvestAllEmployeeSavings] = @blnReinvestAllEmployeeSavings,
    [strID] = @strID
WHERE [lngPKPayPensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelect1PaySMP]
    @lngPK int
AS
SELECT * FROM [tblPaySMP] WHERE [lngPKPaySMP] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPaySMP]
AS
SELECT * FROM [tblPaySMP]",
"CREATE PROCEDURE [dbo].[spDelete1PaySMP]
    @lngPK int
AS
DELETE FROM [tblPaySMP] WHERE [lngPKPaySMP] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPaySMP]
AS
DELETE FROM [tblPaySMP]",
"CREATE PROCEDURE [dbo].[spInsertPaySMP]
    @lngFKPay int,
    @dtmSMPStartDate datetime,
    @dtmSMPEndDate datetime,
    @dblSMPAmount float,
    @blnSMPNotDue bit,
    @strSMPNotDueReason nvarchar(max),
    @blnFirstSixWeeks bit,
    @dblBFKITDays float,
    @dblKITDays float,
    @lngWeekNo int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPaySMP] ([lngFKPay], [dtmSMPStartDate], [dtmSMPEndDate], [dblSMPAmount], [blnSMPNotDue], [strSMPNotDueReason], [blnFirstSixWeeks], [dblBFKITDays], [dblKITDays], [lngWeekNo], [strID])
VALUES (@lngFKPay, @dtmSMPStartDate, @dtmSMPEndDate, @dblSMPAmount, @blnSMPNotDue, @strSMPNotDueReason, @blnFirstSixWeeks, @dblBFKITDays, @dblKITDays, @lngWeekNo, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePaySMP]
    @lngPK int,
    @lngFKPay int,
    @dtmSMPStartDate datetime,
    @dtmSMPEndDate datetime,
    @dblSMPAmount float,
    @blnSMPNotDue bit,
    @strSMPNotDueReason nvarchar(max),
    @blnFirstSixWeeks bit,
    @dblBFKITDays float,
    @dblKITDays float,
    @lngWeekNo int,
    @strID varchar(max)
AS
UPDATE [tblPaySMP] SET
    [lngFKPay] = @lngFKPay,
    [dtmSMPStartDate] = @dtmSMPStartDate,
    [dtmSMPEndDate] = @dtmSMPEndDate,
    [dblSMPAmount] = @dblSMPAmount,
    [blnSMPNotDue] = @blnSMPNotDue,
    [strSMPNotDueReason] = @strSMPNotDueReason,
    [blnFirstSixWeeks] = @blnFirstSixWeeks,
    [dblBFKITDays] = @dblBFKITDays,
    [dblKITDays] = @dblKITDays,
    [lngWeekNo] = @lngWeekNo,
    [strID] = @strID
WHERE [lngPKPaySMP] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPaySMPByPay]
    @lngFK int
AS
SELECT * FROM [tblPaySMP] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPaySMPByPay]
    @lngFK int
AS
DELETE FROM [tblPaySMP] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PaySPP]
    @lngPK int
AS
SELECT * FROM [tblPaySPP] WHERE [lngPKPaySPP] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPaySPPByPay]
    @lngFK int
AS
SELECT * FROM [tblPaySPP] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPaySAPByPay]
    @lngFK int
AS
SELECT * FROM [tblPaySAP] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPaySharedPLByPay]
    @lngFK int
AS
SELECT * FROM [tblPaySharedPL] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertPaySPP]
    @lngFKPay int,
    @dtmSPPStartDate datetime,
    @dtmSPPEndDate datetime,
    @dblSPPAmount float,
    @blnSPPNotDue bit,
    @strSPPNotDueReason nvarchar(max),
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPaySPP] ([lngFKPay], [dtmSPPStartDate], [dtmSPPEndDate], [dblSPPAmount], [blnSPPNotDue], [strSPPNotDueReason], [strID])
VALUES (@lngFKPay, @dtmSPPStartDate, @dtmSPPEndDate, @dblSPPAmount, @blnSPPNotDue, @strSPPNotDueReason, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePaySPP]
    @lngPK int,
    @lngFKPay int,
    @dtmSPPStartDate datetime,
    @dtmSPPEndDate datetime,
    @dblSPPAmount float,
    @blnSPPNotDue bit,
    @strSPPNotDueReason nvarchar(max),
    @strID varchar(max)
AS
UPDATE [tblPaySPP] SET
    [lngFKPay] = @lngFKPay,
    [dtmSPPStartDate] = @dtmSPPStartDate,
    [dtmSPPEndDate] = @dtmSPPEndDate,
    [dblSPPAmount] = @dblSPPAmount,
    [blnSPPNotDue] = @blnSPPNotDue,
    [strSPPNotDueReason] = @strSPPNotDueReason,
    [strID] = @strID
WHERE [lngPKPaySPP] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelect1PaySick]
    @lngPK int
AS
SELECT * FROM [tblPaySick] WHERE [lngPKPaySick] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPaySick]
AS
SELECT * FROM [tblPaySick]",
"CREATE PROCEDURE [dbo].[spDelete1PaySick]
    @lngPK int
AS
DELETE FROM [tblPaySick] WHERE [lngPKPaySick] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPaySick]
AS
DELETE FROM [tblPaySick]",
"CREATE PROCEDURE [dbo].[spInsertPaySick]
    @lngFKPay int,
    @dtmSickStartDate datetime,
    @dtmSickEndDate datetime,
    @lngSickHours int,
    @dtmStartPIW datetime,
    @dtmEndPIW datetime,
    @dblSSPDue float,
    @blnSSPNotDue bit,
    @strSSPNotDueReason nvarchar(max),
    @lngQualifyingDays int,
    @dblAverageWeeklyEarnings float,
    @dblTotalNumberOfWeeks float,
    @lngWaitingDays int,
    @lngTotalWaitingDays int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPaySick] ([lngFKPay], [dtmSickStartDate], [dtmSickEndDate], [lngSickHours], [dtmStartPIW], [dtmEndPIW], [dblSSPDue], [blnSSPNotDue], [strSSPNotDueReason], [lngQualifyingDays], [dblAverageWeeklyEarnings], [dblTotalNumberOfWeeks], [lngWaitingDays], [lngTotalWaitingDays], [strID])
VALUES (@lngFKPay, @dtmSickStartDate, @dtmSickEndDate, @lngSickHours, @dtmStartPIW, @dtmEndPIW, @dblSSPDue, @blnSSPNotDue, @strSSPNotDueReason, @lngQualifyingDays, @dblAverageWeeklyEarnings, @dblTotalNumberOfWeeks, @lngWaitingDays, @lngTotalWaitingDays, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePaySick]
    @lngPK int,
    @lngFKPay int,
    @dtmSickStartDate datetime,
    @dtmSickEndDate datetime,
    @lngSickHours int,
    @dtmStartPIW datetime,
    @dtmEndPIW datetime,
    @dblSSPDue float,
    @blnSSPNotDue bit,
    @strSSPNotDueReason nvarchar(max),
    @lngQualifyingDays int,
    @dblAverageWeeklyEarnings float,
    @dblTotalNumberOfWeeks float,
    @lngWaitingDays int,
    @lngTotalWaitingDays int,
    @strID varchar(max)
AS
UPDATE [tblPaySick] SET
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
    [lngTotalWaitingDays] = @lngTotalWaitingDays,
    [strID] = @strID
WHERE [lngPKPaySick] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPaySickByPay]
    @lngFK int
AS
SELECT * FROM [tblPaySick] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPaySickByPay]
    @lngFK int
AS
DELETE FROM [tblPaySick] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PaymentMethod]
    @lngPK int
AS
SELECT * FROM [tblPaymentMethod] WHERE [lngPKPaymentMethod] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPaymentMethod]
AS
SELECT * FROM [tblPaymentMethod]",
"CREATE PROCEDURE [dbo].[spDelete1PaymentMethod]
    @lngPK int
AS
DELETE FROM [tblPaymentMethod] WHERE [lngPKPaymentMethod] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPaymentMethod]
AS
DELETE FROM [tblPaymentMethod]",
"CREATE PROCEDURE [dbo].[spInsertPaymentMethod]
    @lngFKInvoice int,
    @dtmPaymentDate datetime,
    @lngenmPaymentMethod int,
    @strNotes nvarchar(max),
    @lngFKPaymentMethodPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblPaymentMethod] ([lngFKInvoice], [dtmPaymentDate], [lngenmPaymentMethod], [strNotes], [lngFKPaymentMethodPreviousYear])
VALUES (@lngFKInvoice, @dtmPaymentDate, @lngenmPaymentMethod, @strNotes, @lngFKPaymentMethodPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePaymentMethod]
    @lngPK int,
    @lngFKInvoice int,
    @dtmPaymentDate datetime,
    @lngenmPaymentMethod int,
    @strNotes nvarchar(max),
    @lngFKPaymentMethodPreviousYear int
AS
UPDATE [tblPaymentMethod] SET
    [lngFKInvoice] = @lngFKInvoice,
    [dtmPaymentDate] = @dtmPaymentDate,
    [lngenmPaymentMethod] = @lngenmPaymentMethod,
    [strNotes] = @strNotes,
    [lngFKPaymentMethodPreviousYear] = @lngFKPaymentMethodPreviousYear
WHERE [lngPKPaymentMethod] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPaymentMethodByInvoice]
    @lngFK int
AS
SELECT * FROM [tblPaymentMethod] WHERE [lngFKInvoice] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPaymentMethodByPaymentMethodPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPaymentMethod] WHERE [lngFKPaymentMethodPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForPaymentMethodByPaymentMethod]
    @lngenm int
AS
SELECT * FROM [tblPaymentMethod] WHERE [lngenmPaymentMethod] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPaymentMethodByInvoice]
    @lngFK int
AS
DELETE FROM [tblPaymentMethod] WHERE [lngFKInvoice] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPaymentMethodByPaymentMethodPreviousYear]
    @lngFK int
AS
DELETE FROM [tblPaymentMethod] WHERE [lngFKPaymentMethodPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PaymentSource]
    @lngPK int
AS
SELECT * FROM [tblPaymentSource] WHERE [lngPKPaymentSource] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPaymentSource]
AS
SELECT * FROM [tblPaymentSource]",
"CREATE PROCEDURE [dbo].[spxSelectPaymentSourceForNESTByCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblPaymentSource] WHERE [lngFKCompany] = @lngFKCompany AND ISNULL([strNESTPaymentSourceReference], '') <> ''",
"CREATE PROCEDURE [dbo].[spxSelectPaymentSourceByEmployee]
    @lngFKEmployee int
AS
SELECT DISTINCT [tblPaymentSource].* FROM [tblPaymentSource]
INNER JOIN [tblEmployeePensionFund] ON [tblEmployeePensionFund].[lngFKPaymentSource] = [tblPaymentSource].[lngPKPaymentSource]
WHERE [tblEmployeePensionFund].[lngFKEmployee] = @lngFKEmployee",
"CREATE PROCEDURE [dbo].[spDelete1PaymentSource]
    @lngPK int
AS
DELETE FROM [tblPaymentSource] WHERE [lngPKPaymentSource] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPaymentSource]
AS
DELETE FROM [tblPaymentSource]",
"CREATE PROCEDURE [dbo].[spInsertPaymentSource]
    @strPaymentSource nvarchar(max),
    @lngFKCompany int,
    @strNESTPaymentSourceReference nvarchar(max),
    @lngenmPortalRowStatus int,
    @lngWPKPaymentSource int,
    @lngFKPaymentSourcePreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPaymentSource] ([strPaymentSource], [lngFKCompany], [strNESTPaymentSourceReference], [lngenmPortalRowStatus], [lngWPKPaymentSource], [lngFKPaymentSourcePreviousYear], [lngenmPortalStatus], [strID])
VALUES (@strPaymentSource, @lngFKCompany, @strNESTPaymentSourceReference, @lngenmPortalRowStatus, @lngWPKPaymentSource, @lngFKPaymentSourcePreviousYear, @lngenmPortalStatus, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePaymentSource]
    @lngPK int,
    @strPaymentSource nvarchar(max),
    @lngFKCompany int,
    @strNESTPaymentSourceReference nvarchar(max),
    @lngenmPortalRowStatus int,
    @lngWPKPaymentSource int,
    @lngFKPaymentSourcePreviousYear int,
    @lngenmPortalStatus int,
    @strID varchar(max)
AS
UPDATE [tblPaymentSource] SET
    [strPaymentSource] = @strPaymentSource,
    [lngFKCompany] = @lngFKCompany,
    [strNESTPaymentSourceReference] = @strNESTPaymentSourceReference,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [lngWPKPaymentSource] = @lngWPKPaymentSource,
    [lngFKPaymentSourcePreviousYear] = @lngFKPaymentSourcePreviousYear,
    [lngenmPortalStatus] = @lngenmPortalStatus,
    [strID] = @strID
WHERE [lngPKPaymentSource] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPaymentSourceByCompany]
    @lngFK int
AS
SELECT * FROM [tblPaymentSource] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPaymentSourceByPaymentSourcePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPaymentSource] WHERE [lngFKPaymentSourcePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectByWPKPaymentSource]
    @lngWPK int
AS
SELECT * FROM [tblPaymentSource] WHERE [lngWPKPaymentSource] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPaymentSourceByCompany]
    @lngFK int
AS
DELETE FROM [tblPaymentSource] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPaymentSourceByPaymentSourcePreviousYear]
    @lngFK int
AS
DELETE FROM [tblPaymentSource] WHERE [lngFKPaymentSourcePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPaymentSourceNoneRecordByFKCompany]
    @lngFK int
AS
SELECT * FROM [tblPaymentSource] WHERE [lngFKCompany] = @lngFK AND [strPaymentSource] = '(None)'",
"CREATE PROCEDURE [dbo].[spxSelectPaymentSourceNoneByFKCompany]
    @lngFK int
AS
SELECT * FROM [tblPaymentSource] WHERE [lngFKCompany] = @lngFK AND [strPaymentSource] = '(None)'",
"CREATE PROCEDURE [dbo].[spxPaymentSourceByDescriptionAndCompany]
    @strDescription varchar(max),
    @lngFKCompany int
AS
SELECT * FROM [tblPaymentSource]
WHERE [strPaymentSource] = @strDescription
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPaymentSourceByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblPaymentSource] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spInsertPayrollGroup]
    @lngFKCompany int,
    @strPayrollGroupName varchar(max),
    @lngenmPortalStatus int,
    @lngWPKPayrollGroup int,
    @lngFKPayrollGroupPreviousYear int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPayrollGroup] ([lngFKCompany], [strPayrollGroupName], [lngenmPortalStatus], [lngWPKPayrollGroup], [lngFKPayrollGroupPreviousYear], [strID])
VALUES (@lngFKCompany, @strPayrollGroupName, @lngenmPortalStatus, @lngWPKPayrollGroup, @lngFKPayrollGroupPreviousYear, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spxSelectPayrollGroupNoneByFKCompany]
    @lngFK int
AS
SELECT * FROM [tblPayrollGroup] WHERE [lngFKCompany] = @lngFK AND [strPayrollGroupName] = '(None)'",
"CREATE PROCEDURE [dbo].[spxSelectPayrollGroupByNameForCompany]
    @lngFKCompany int,
    @strPayrollGroup varchar(max)
AS
SELECT * FROM [tblPayrollGroup]
WHERE [lngFKCompany] = @lngFKCompany
  AND [strPayrollGroupName] = @strPayrollGroup",
"CREATE PROCEDURE [dbo].[spxSelectPayrollGroupByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblPayrollGroup] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spSelect1PayrollGroup]
    @lngPK int
AS
SELECT * FROM [tblPayrollGroup] WHERE [lngPKPayrollGroup] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPayrollGroup]
AS
SELECT * FROM [tblPayrollGroup]",
"CREATE PROCEDURE [dbo].[spDelete1PayrollGroup]
    @lngPK int
AS
DELETE FROM [tblPayrollGroup] WHERE [lngPKPayrollGroup] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPayrollGroup]
AS
DELETE FROM [tblPayrollGroup]",
"CREATE PROCEDURE [dbo].[spUpdatePayrollGroup]
    @lngPK int,
    @lngFKCompany int,
    @strPayrollGroupName varchar(max),
    @lngenmPortalStatus int,
    @lngWPKPayrollGroup int,
    @lngFKPayrollGroupPreviousYear int,
    @strID varchar(max)
AS
UPDATE [tblPayrollGroup] SET
    [lngFKCompany] = @lngFKCompany,
    [strPayrollGroupName] = @strPayrollGroupName,
    [lngenmPortalStatus] = @lngenmPortalStatus,
    [lngWPKPayrollGroup] = @lngWPKPayrollGroup,
    [lngFKPayrollGroupPreviousYear] = @lngFKPayrollGroupPreviousYear,
    [strID] = @strID
WHERE [lngPKPayrollGroup] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPayrollGroupByCompany]
    @lngFK int
AS
SELECT * FROM [tblPayrollGroup] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPayrollGroupByPayrollGroupPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPayrollGroup] WHERE [lngFKPayrollGroupPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectByWPKPayrollGroup]
    @lngWPK int
AS
SELECT * FROM [tblPayrollGroup] WHERE [lngWPKPayrollGroup] = @lngWPK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPayrollGroupByCompany]
    @lngFK int
AS
DELETE FROM [tblPayrollGroup] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPayrollGroupByPayrollGroupPreviousYear]
    @lngFK int
AS
DELETE FROM [tblPayrollGroup] WHERE [lngFKPayrollGroupPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPensionExportByPensionExportPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPensionExport] WHERE [lngFKPensionExportPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPensionExportDetailByPensionExportDetailPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPensionExportDetail] WHERE [lngFKPensionExportDetailPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPensionExportFieldByPensionExportFieldPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPensionExportField] WHERE [lngFKPensionExportFieldPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPensionExportGroupByPensionExportGroupPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPensionExportGroup] WHERE [lngFKPensionExportGroupPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PensionExport]
    @lngPK int
AS
SELECT * FROM [tblPensionExport] WHERE [lngPKPensionExport] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelect1PensionExportDetail]
    @lngPK int
AS
SELECT * FROM [tblPensionExportDetail] WHERE [lngPKPensionExportDetail] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelect1PensionExportField]
    @lngPK int
AS
SELECT * FROM [tblPensionExportField] WHERE [lngPKPensionExportField] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelect1PensionExportGroup]
    @lngPK int
AS
SELECT * FROM [tblPensionExportGroup] WHERE [lngPKPensionExportGroup] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelect1PensionFund]
    @lngPK int
AS
SELECT * FROM [tblPensionFund] WHERE [lngPKPensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectPensionFundByGlobalId]
    @strGlobalId varchar(max)
AS
SELECT * FROM [tblPensionFund] WHERE [strID] = @strGlobalId",
"CREATE PROCEDURE [dbo].[spInsertPensionFund]
    @lngFKCompany int,
    @lngFKGeneralLedger int,
    @strPensionFundName nvarchar(max),
    @strSchemeRef nvarchar(max),
    @strSCONCOMP nvarchar(max),
    @strSCONCOMPSuffix nvarchar(max),
    @lngSCONCOMPSchemeType int,
    @strSCONCOSR nvarchar(max),
    @strSCONCOSRSuffix nvarchar(max),
    @lngSCONCOSRSchemeType int,
    @blnIRAPP bit,
    @lngECONSCONSelection int,
    @blnGrossLessBasicRateTax bit,
    @blnHoliday bit,
    @dtmLockedDate datetime,
    @strLockedBy nvarchar(max),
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
    @strNOWPayCode nvarchar(max),
    @strNOWERCode nvarchar(max),
    @strNOWSchemeCode nvarchar(max),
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
    @strPensionSchemeRegistryNumber nvarchar(max),
    @lngFKPensionFundPreviousYear int,
    @blnReinvestAllEmployeeSavings bit,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblPensionFund] ([lngFKCompany], [lngFKGeneralLedger], [strPensionFundName], [strSchemeRef], [strSCONCOMP], [strSCONCOMPSuffix], [lngSCONCOMPSchemeType], [strSCONCOSR], [strSCONCOSRSuffix], [lngSCONCOSRSchemeType], [blnIRAPP], [lngECONSCONSelection], [blnGrossLessBasicRateTax], [blnHoliday], [dtmLockedDate], [strLockedBy], [dtmCreationDate], [dtmModificationDate], [blnEeGrossLessBasicRateTax], [blnErGrossLessBasicRateTax], [blnEeCalcBetweenLELandUAP], [blnErCalcBetweenLELandUAP], [blnEeCalcBetweenLELandUEL], [blnErCalcBetweenLELandUEL], [blnErPaysEeNIRebate], [dblEePercentage], [dblErPercentage], [blnEeAboveUEL], [blnErAboveUEL], [blnQualifyingScheme], [dblMaximumContribution], [blnNetPayArrangement], [blnMaxContribution], [blnEmployeeCalcBetweenAELowerAndUpper], [blnErCalcBetweenAELowerAndUpper], [dblMinEEContribution], [dblMinTotalContribution], [lngFKBeneficiary], [blnDefaultAEPension], [lngAEPensionType], [blnSelfCertified], [blnSalaryExchange], [dblErNICReinvestment], [strNOWPayCode], [strNOWERCode], [strNOWSchemeCode], [blnPapdisFormat], [lngFKAEGroup], [lngFKPaymentSource], [blnUseQEDefinitionForPensionablePay], [lngWPKPensionFund], [lngenmPortalRowStatus], [dtmSchemeSetupSubmissionSent], [lngAcknowledgementId], [blnPensionSyncScopeSubmitted], [blnUsePensionProviderAPI], [lngFKSchemeSetupSubmissionID], [lngenmPensionSchemeStatus], [lngenmEmployeeReferenceTypeForComms], [strPensionSchemeRegistryNumber], [lngFKPensionFundPreviousYear], [blnReinvestAllEmployeeSavings], [strID])
VALUES (@lngFKCompany, @lngFKGeneralLedger, @strPensionFundName, @strSchemeRef, @strSCONCOMP, @strSCONCOMPSuffix, @lngSCONCOMPSchemeType, @strSCONCOSR, @strSCONCOSRSuffix, @lngSCONCOSRSchemeType, @blnIRAPP, @lngECONSCONSelection, @blnGrossLessBasicRateTax, @blnHoliday, @dtmLockedDate, @strLockedBy, @dtmCreationDate, @dtmModificationDate, @blnEeGrossLessBasicRateTax, @blnErGrossLessBasicRateTax, @blnEeCalcBetweenLELandUAP, @blnErCalcBetweenLELandUAP, @blnEeCalcBetweenLELandUEL, @blnErCalcBetweenLELandUEL, @blnErPaysEeNIRebate, @dblEePercentage, @dblErPercentage, @blnEeAboveUEL, @blnErAboveUEL, @blnQualifyingScheme, @dblMaximumContribution, @blnNetPayArrangement, @blnMaxContribution, @blnEmployeeCalcBetweenAELowerAndUpper, @blnErCalcBetweenAELowerAndUpper, @dblMinEEContribution, @dblMinTotalContribution, @lngFKBeneficiary, @blnDefaultAEPension, @lngAEPensionType, @blnSelfCertified, @blnSalaryExchange, @dblErNICReinvestment, @strNOWPayCode, @strNOWERCode, @strNOWSchemeCode, @blnPapdisFormat, @lngFKAEGroup, @lngFKPaymentSource, @blnUseQEDefinitionForPensionablePay, @lngWPKPensionFund, @lngenmPortalRowStatus, @dtmSchemeSetupSubmissionSent, @lngAcknowledgementId, @blnPensionSyncScopeSubmitted, @blnUsePensionProviderAPI, @lngFKSchemeSetupSubmissionID, @lngenmPensionSchemeStatus, @lngenmEmployeeReferenceTypeForComms, @strPensionSchemeRegistryNumber, @lngFKPensionFundPreviousYear, @blnReinvestAllEmployeeSavings, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePensionFund]
    @lngPK int,
    @lngFKCompany int,
    @lngFKGeneralLedger int,
    @strPensionFundName nvarchar(max),
    @strSchemeRef nvarchar(max),
    @strSCONCOMP nvarchar(max),
    @strSCONCOMPSuffix nvarchar(max),
    @lngSCONCOMPSchemeType int,
    @strSCONCOSR nvarchar(max),
    @strSCONCOSRSuffix nvarchar(max),
    @lngSCONCOSRSchemeType int,
    @blnIRAPP bit,
    @lngECONSCONSelection int,
    @blnGrossLessBasicRateTax bit,
    @blnHoliday bit,
    @dtmLockedDate datetime,
    @strLockedBy nvarchar(max),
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
    @strNOWPayCode nvarchar(max),
    @strNOWERCode nvarchar(max),
    @strNOWSchemeCode nvarchar(max),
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
    @strPensionSchemeRegistryNumber nvarchar(max),
    @lngFKPensionFundPreviousYear int,
    @blnReinvestAllEmployeeSavings bit,
    @strID varchar(max)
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
WHERE [lngPKPensionFund] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPensionFundByPensionFundPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPensionFund] WHERE [lngFKPensionFundPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPensionFundByCompany]
    @lngFK int
AS
SELECT * FROM [tblPensionFund] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPensionFundByBeneficiaryTypeDescriptionAndCompany]
    @strBeneficiaryType varchar(max),
    @lngFKCompany int
AS
SELECT [tblPensionFund].* FROM [tblPensionFund]
INNER JOIN [tblBeneficiary] ON [tblBeneficiary].[lngPKBeneficiary] = [tblPensionFund].[lngFKBeneficiary]
INNER JOIN [tblBeneficiaryType] ON [tblBeneficiaryType].[lngPKBeneficiaryType] = [tblBeneficiary].[lngFKBeneficiaryType]
WHERE [tblBeneficiaryType].[strBeneficiaryType] = @strBeneficiaryType
  AND [tblPensionFund].[lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spSelectByFKForPensionFundtoCredentialByPensionFund]
    @lngFK int
AS
SELECT * FROM [tblPensionFundtoCredential] WHERE [lngFKPensionFund] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertPensionFundtoCredential]
    @lngFKPensionFund int,
    @lngFKCredential int,
    @lngFKPensionFundtoCredentialPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblPensionFundtoCredential] ([lngFKPensionFund], [lngFKCredential], [lngFKPensionFundtoCredentialPreviousYear])
VALUES (@lngFKPensionFund, @lngFKCredential, @lngFKPensionFundtoCredentialPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelect1PensionSyncTransaction]
    @lngPK int
AS
SELECT * FROM [tblPensionSyncTransaction] WHERE [lngPKPensionSyncTransaction] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPensionSyncTransaction]
AS
SELECT * FROM [tblPensionSyncTransaction]",
"CREATE PROCEDURE [dbo].[spDelete1PensionSyncTransaction]
    @lngPK int
AS
DELETE FROM [tblPensionSyncTransaction] WHERE [lngPKPensionSyncTransaction] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPensionSyncTransaction]
AS
DELETE FROM [tblPensionSyncTransaction]",
"CREATE PROCEDURE [dbo].[spInsertPensionSyncTransaction]
    @strRequestURI varchar(max),
    @strResultsURI varchar(max),
    @lngenmStatus int,
    @lngHttpStatusCode int,
    @strJobId varchar(max),
    @strDocumentId varchar(max),
    @strErrorCode varchar(max),
    @strErrorMessage varchar(max),
    @lngenmDestination int,
    @lngenmFilesubmissionType int,
    @lngTaxPeriod int,
    @strPensionSyncStatus varchar(max),
    @lngPercentageComplete int,
    @strPensionSyncStage varchar(max),
    @dtmDateCreated datetime,
    @dtmDateModified datetime,
    @lngFKLUPayFrequency int,
    @lngenmMessageType int,
    @strXMLPath varchar(max),
    @lngFKPensionSyncTransactionPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblPensionSyncTransaction] ([strRequestURI], [strResultsURI], [lngenmStatus], [lngHttpStatusCode], [strJobId], [strDocumentId], [strErrorCode], [strErrorMessage], [lngenmDestination], [lngenmFilesubmissionType], [lngTaxPeriod], [strPensionSyncStatus], [lngPercentageComplete], [strPensionSyncStage], [dtmDateCreated], [dtmDateModified], [lngFKLUPayFrequency], [lngenmMessageType], [strXMLPath], [lngFKPensionSyncTransactionPreviousYear])
VALUES (@strRequestURI, @strResultsURI, @lngenmStatus, @lngHttpStatusCode, @strJobId, @strDocumentId, @strErrorCode, @strErrorMessage, @lngenmDestination, @lngenmFilesubmissionType, @lngTaxPeriod, @strPensionSyncStatus, @lngPercentageComplete, @strPensionSyncStage, @dtmDateCreated, @dtmDateModified, @lngFKLUPayFrequency, @lngenmMessageType, @strXMLPath, @lngFKPensionSyncTransactionPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePensionSyncTransaction]
    @lngPK int,
    @strRequestURI varchar(max),
    @strResultsURI varchar(max),
    @lngenmStatus int,
    @lngHttpStatusCode int,
    @strJobId varchar(max),
    @strDocumentId varchar(max),
    @strErrorCode varchar(max),
    @strErrorMessage varchar(max),
    @lngenmDestination int,
    @lngenmFilesubmissionType int,
    @lngTaxPeriod int,
    @strPensionSyncStatus varchar(max),
    @lngPercentageComplete int,
    @strPensionSyncStage varchar(max),
    @dtmDateCreated datetime,
    @dtmDateModified datetime,
    @lngFKLUPayFrequency int,
    @lngenmMessageType int,
    @strXMLPath varchar(max),
    @lngFKPensionSyncTransactionPreviousYear int
AS
UPDATE [tblPensionSyncTransaction] SET
    [strRequestURI] = @strRequestURI,
    [strResultsURI] = @strResultsURI,
    [lngenmStatus] = @lngenmStatus,
    [lngHttpStatusCode] = @lngHttpStatusCode,
    [strJobId] = @strJobId,
    [strDocumentId] = @strDocumentId,
    [strErrorCode] = @strErrorCode,
    [strErrorMessage] = @strErrorMessage,
    [lngenmDestination] = @lngenmDestination,
    [lngenmFilesubmissionType] = @lngenmFilesubmissionType,
    [lngTaxPeriod] = @lngTaxPeriod,
    [strPensionSyncStatus] = @strPensionSyncStatus,
    [lngPercentageComplete] = @lngPercentageComplete,
    [strPensionSyncStage] = @strPensionSyncStage,
    [dtmDateCreated] = @dtmDateCreated,
    [dtmDateModified] = @dtmDateModified,
    [lngFKLUPayFrequency] = @lngFKLUPayFrequency,
    [lngenmMessageType] = @lngenmMessageType,
    [strXMLPath] = @strXMLPath,
    [lngFKPensionSyncTransactionPreviousYear] = @lngFKPensionSyncTransactionPreviousYear
WHERE [lngPKPensionSyncTransaction] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPensionSyncTransactionByLUPayFrequency]
    @lngFK int
AS
SELECT * FROM [tblPensionSyncTransaction] WHERE [lngFKLUPayFrequency] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPensionSyncTransactionByPensionSyncTransactionPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPensionSyncTransaction] WHERE [lngFKPensionSyncTransactionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForPensionSyncTransactionByStatus]
    @lngenm int
AS
SELECT * FROM [tblPensionSyncTransaction] WHERE [lngenmStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForPensionSyncTransactionByDestination]
    @lngenm int
AS
SELECT * FROM [tblPensionSyncTransaction] WHERE [lngenmDestination] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForPensionSyncTransactionByFilesubmissionType]
    @lngenm int
AS
SELECT * FROM [tblPensionSyncTransaction] WHERE [lngenmFilesubmissionType] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForPensionSyncTransactionByMessageType]
    @lngenm int
AS
SELECT * FROM [tblPensionSyncTransaction] WHERE [lngenmMessageType] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPensionSyncTransactionByLUPayFrequency]
    @lngFK int
AS
DELETE FROM [tblPensionSyncTransaction] WHERE [lngFKLUPayFrequency] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPensionSyncTransactionByPensionSyncTransactionPreviousYear]
    @lngFK int
AS
DELETE FROM [tblPensionSyncTransaction] WHERE [lngFKPensionSyncTransactionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPensionSyncTransactionByStatus]
    @lngValue int
AS
SELECT * FROM [tblPensionSyncTransaction] WHERE [lngenmStatus] = @lngValue",
"CREATE PROCEDURE [dbo].[spxSelectPendingPensionSyncTransactionByCompanyPayPeriod]
    @lngPKCompany int,
    @lngPayWM int,
    @lngFKLUPayFrequency int
AS
SELECT * FROM [tblPensionSyncTransaction] WHERE [lngenmStatus] = 1 AND [lngTaxPeriod] = @lngPayWM AND [lngFKLUPayFrequency] = @lngFKLUPayFrequency
AND [lngPKPensionSyncTransaction] IN (SELECT [tblPensionSyncSubmissionPayLink].[lngFKPensionSyncTransaction] FROM [tblPensionSyncSubmissionPayLink]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPensionSyncSubmissionPayLink].[lngFKPay] INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngPKCompany)",
"CREATE PROCEDURE [dbo].[spxSelectPendingPensionSyncTransactionByCompanyStatusAndDestination]
    @lngPKCompany int,
    @lngStatus int,
    @lngDestination int
AS
SELECT * FROM [tblPensionSyncTransaction] WHERE [lngenmStatus] = @lngStatus AND [lngenmDestination] = @lngDestination
AND [lngPKPensionSyncTransaction] IN (SELECT [tblPensionSyncSubmissionPayLink].[lngFKPensionSyncTransaction] FROM [tblPensionSyncSubmissionPayLink]
INNER JOIN [tblPay] ON [tblPay].[lngPKPay] = [tblPensionSyncSubmissionPayLink].[lngFKPay] INNER JOIN [tblEmployee] ON [tblEmployee].[lngPKEmployee] = [tblPay].[lngFKEmployee]
WHERE [tblEmployee].[lngFKCompany] = @lngPKCompany)",
"CREATE PROCEDURE [dbo].[spSelect1PeriodMonth]
    @lngPK int
AS
SELECT * FROM [tblPeriodMonth] WHERE [lngPKPeriodMonth] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPeriodMonth]
AS
SELECT * FROM [tblPeriodMonth]",
"CREATE PROCEDURE [dbo].[spDelete1PeriodMonth]
    @lngPK int
AS
DELETE FROM [tblPeriodMonth] WHERE [lngPKPeriodMonth] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPeriodMonth]
AS
DELETE FROM [tblPeriodMonth]",
"CREATE PROCEDURE [dbo].[spInsertPeriodMonth]
    @lngFKLUTaxYear int,
    @lngMonthNumber int,
    @dtmMonthStartDate datetime,
    @dtmMonthEndDate datetime,
    @dtmPayDate datetime
AS
SET NOCOUNT ON
INSERT INTO [tblPeriodMonth] ([lngFKLUTaxYear], [lngMonthNumber], [dtmMonthStartDate], [dtmMonthEndDate], [dtmPayDate])
VALUES (@lngFKLUTaxYear, @lngMonthNumber, @dtmMonthStartDate, @dtmMonthEndDate, @dtmPayDate)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePeriodMonth]
    @lngPK int,
    @lngFKLUTaxYear int,
    @lngMonthNumber int,
    @dtmMonthStartDate datetime,
    @dtmMonthEndDate datetime,
    @dtmPayDate datetime
AS
UPDATE [tblPeriodMonth] SET
    [lngFKLUTaxYear] = @lngFKLUTaxYear,
    [lngMonthNumber] = @lngMonthNumber,
    [dtmMonthStartDate] = @dtmMonthStartDate,
    [dtmMonthEndDate] = @dtmMonthEndDate,
    [dtmPayDate] = @dtmPayDate
WHERE [lngPKPeriodMonth] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPeriodMonthByLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPeriodMonth] WHERE [lngFKLUTaxYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPeriodMonthByLUTaxYear]
    @lngFK int
AS
DELETE FROM [tblPeriodMonth] WHERE [lngFKLUTaxYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPeriodWeekByLUTaxYear]
    @lngFK int
AS
SELECT * FROM [tblPeriodWeek] WHERE [lngFKLUTaxYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PeriodWeek]
    @lngPK int
AS
SELECT * FROM [tblPeriodWeek] WHERE [lngPKPeriodWeek] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPeriodWeek]
AS
SELECT * FROM [tblPeriodWeek]",
"CREATE PROCEDURE [dbo].[spDelete1PeriodWeek]
    @lngPK int
AS
DELETE FROM [tblPeriodWeek] WHERE [lngPKPeriodWeek] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPeriodWeek]
AS
DELETE FROM [tblPeriodWeek]",
"CREATE PROCEDURE [dbo].[spInsertPeriodWeek]
    @lngFKLUTaxYear int,
    @lngWeekNumber int,
    @dtmWeekStartDate datetime,
    @dtmWeekEndDate datetime,
    @dtmPayDate datetime
AS
SET NOCOUNT ON
INSERT INTO [tblPeriodWeek] ([lngFKLUTaxYear], [lngWeekNumber], [dtmWeekStartDate], [dtmWeekEndDate], [dtmPayDate])
VALUES (@lngFKLUTaxYear, @lngWeekNumber, @dtmWeekStartDate, @dtmWeekEndDate, @dtmPayDate)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePeriodWeek]
    @lngPK int,
    @lngFKLUTaxYear int,
    @lngWeekNumber int,
    @dtmWeekStartDate datetime,
    @dtmWeekEndDate datetime,
    @dtmPayDate datetime
AS
UPDATE [tblPeriodWeek] SET
    [lngFKLUTaxYear] = @lngFKLUTaxYear,
    [lngWeekNumber] = @lngWeekNumber,
    [dtmWeekStartDate] = @dtmWeekStartDate,
    [dtmWeekEndDate] = @dtmWeekEndDate,
    [dtmPayDate] = @dtmPayDate
WHERE [lngPKPeriodWeek] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPeriodWeekByLUTaxYear]
    @lngFK int
AS
DELETE FROM [tblPeriodWeek] WHERE [lngFKLUTaxYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPersonForCompanyByContactType]
    @lngValue int,
    @lngPKCompany int
AS
SELECT [tblPerson].* FROM [tblPerson]
INNER JOIN [tblCompany] ON [tblCompany].[lngPKCompany] = [tblPerson].[lngFKCompany]
INNER JOIN [tblContactType] ON [tblContactType].[lngFKContact] = [tblCompany].[lngFKContact]
WHERE [tblContactType].[lngenmContactType] = @lngValue
  AND [tblPerson].[lngFKCompany] = @lngPKCompany",
"CREATE PROCEDURE [dbo].[spxSelectPersonContactsByCompany]
    @lngFKCompany int
AS
SELECT * FROM [tblPerson]
WHERE [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spSelect1Person]
    @lngPK int
AS
SELECT * FROM [tblPerson] WHERE [lngPKPerson] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPerson]
AS
SELECT * FROM [tblPerson]",
"CREATE PROCEDURE [dbo].[spDelete1Person]
    @lngPK int
AS
DELETE FROM [tblPerson] WHERE [lngPKPerson] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPerson]
AS
DELETE FROM [tblPerson]",
"CREATE PROCEDURE [dbo].[spInsertPerson]
    @lngFKCompany int,
    @lngFKLUTitle int,
    @strForenames nvarchar(max),
    @strSurname nvarchar(max),
    @strAddress1 nvarchar(max),
    @strAddress2 nvarchar(max),
    @strAddress3 nvarchar(max),
    @strAddress4 nvarchar(max),
    @strPostCode nvarchar(max),
    @strCountry nvarchar(max),
    @strTelephoneNumber nvarchar(max),
    @strMobileNumber nvarchar(max),
    @strHomeEmailAddress nvarchar(max),
    @strWorkEmailAddress nvarchar(max),
    @lngFKPersonPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblPerson] ([lngFKCompany], [lngFKLUTitle], [strForenames], [strSurname], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostCode], [strCountry], [strTelephoneNumber], [strMobileNumber], [strHomeEmailAddress], [strWorkEmailAddress], [lngFKPersonPreviousYear])
VALUES (@lngFKCompany, @lngFKLUTitle, @strForenames, @strSurname, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostCode, @strCountry, @strTelephoneNumber, @strMobileNumber, @strHomeEmailAddress, @strWorkEmailAddress, @lngFKPersonPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePerson]
    @lngPK int,
    @lngFKCompany int,
    @lngFKLUTitle int,
    @strForenames nvarchar(max),
    @strSurname nvarchar(max),
    @strAddress1 nvarchar(max),
    @strAddress2 nvarchar(max),
    @strAddress3 nvarchar(max),
    @strAddress4 nvarchar(max),
    @strPostCode nvarchar(max),
    @strCountry nvarchar(max),
    @strTelephoneNumber nvarchar(max),
    @strMobileNumber nvarchar(max),
    @strHomeEmailAddress nvarchar(max),
    @strWorkEmailAddress nvarchar(max),
    @lngFKPersonPreviousYear int
AS
UPDATE [tblPerson] SET
    [lngFKCompany] = @lngFKCompany,
    [lngFKLUTitle] = @lngFKLUTitle,
    [strForenames] = @strForenames,
    [strSurname] = @strSurname,
    [strAddress1] = @strAddress1,
    [strAddress2] = @strAddress2,
    [strAddress3] = @strAddress3,
    [strAddress4] = @strAddress4,
    [strPostCode] = @strPostCode,
    [strCountry] = @strCountry,
    [strTelephoneNumber] = @strTelephoneNumber,
    [strMobileNumber] = @strMobileNumber,
    [strHomeEmailAddress] = @strHomeEmailAddress,
    [strWorkEmailAddress] = @strWorkEmailAddress,
    [lngFKPersonPreviousYear] = @lngFKPersonPreviousYear
WHERE [lngPKPerson] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPersonByCompany]
    @lngFK int
AS
SELECT * FROM [tblPerson] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPersonByLUTitle]
    @lngFK int
AS
SELECT * FROM [tblPerson] WHERE [lngFKLUTitle] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPersonByPersonPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPerson] WHERE [lngFKPersonPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPersonByCompany]
    @lngFK int
AS
DELETE FROM [tblPerson] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPersonByLUTitle]
    @lngFK int
AS
DELETE FROM [tblPerson] WHERE [lngFKLUTitle] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPersonByPersonPreviousYear]
    @lngFK int
AS
DELETE FROM [tblPerson] WHERE [lngFKPersonPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPlannedPeriodByPlannedResource]
    @lngFK int
AS
SELECT * FROM [tblPlannedPeriod] WHERE [lngFKPlannedResource] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertPlannedPeriod]
    @lngFKPlannedResource int,
    @dtmStartTime datetime,
    @dtmEndTime datetime,
    @dblDuration float,
    @lngFKPlannedPeriodPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblPlannedPeriod] ([lngFKPlannedResource], [dtmStartTime], [dtmEndTime], [dblDuration], [lngFKPlannedPeriodPreviousYear])
VALUES (@lngFKPlannedResource, @dtmStartTime, @dtmEndTime, @dblDuration, @lngFKPlannedPeriodPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelectByFKForPlannedResourceByUser]
    @lngFK int
AS
SELECT * FROM [tblPlannedResource] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertPlannedResource]
    @dtmActivityDate datetime,
    @lngenmAbsenceType int,
    @lngFKUser int,
    @lngFKPlannedResourcePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblPlannedResource] ([dtmActivityDate], [lngenmAbsenceType], [lngFKUser], [lngFKPlannedResourcePreviousYear])
VALUES (@dtmActivityDate, @lngenmAbsenceType, @lngFKUser, @lngFKPlannedResourcePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelectAllPlannedResource]
AS
SELECT * FROM [tblPlannedResource]",
"CREATE PROCEDURE [dbo].[spSelect1PriceList]
    @lngPK int
AS
SELECT * FROM [tblPriceList] WHERE [lngPKPriceList] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPriceList]
AS
SELECT * FROM [tblPriceList]",
"CREATE PROCEDURE [dbo].[spDelete1PriceList]
    @lngPK int
AS
DELETE FROM [tblPriceList] WHERE [lngPKPriceList] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPriceList]
AS
DELETE FROM [tblPriceList]",
"CREATE PROCEDURE [dbo].[spInsertPriceList]
    @strPriceList varchar(max),
    @blnSystemPriceList bit,
    @lngFKPriceListPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblPriceList] ([strPriceList], [blnSystemPriceList], [lngFKPriceListPreviousYear])
VALUES (@strPriceList, @blnSystemPriceList, @lngFKPriceListPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePriceList]
    @lngPK int,
    @strPriceList varchar(max),
    @blnSystemPriceList bit,
    @lngFKPriceListPreviousYear int
AS
UPDATE [tblPriceList] SET
    [strPriceList] = @strPriceList,
    [blnSystemPriceList] = @blnSystemPriceList,
    [lngFKPriceListPreviousYear] = @lngFKPriceListPreviousYear
WHERE [lngPKPriceList] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPriceListByPriceListPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPriceList] WHERE [lngFKPriceListPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPriceListByPriceListPreviousYear]
    @lngFK int
AS
DELETE FROM [tblPriceList] WHERE [lngFKPriceListPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PriceListBand]
    @lngPK int
AS
SELECT * FROM [tblPriceListBand] WHERE [lngPKPriceListBand] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPriceListBand]
AS
SELECT * FROM [tblPriceListBand]",
"CREATE PROCEDURE [dbo].[spDelete1PriceListBand]
    @lngPK int
AS
DELETE FROM [tblPriceListBand] WHERE [lngPKPriceListBand] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPriceListBand]
AS
DELETE FROM [tblPriceListBand]",
"CREATE PROCEDURE [dbo].[spInsertPriceListBand]
    @lngFKPriceList int,
    @lngFrom int,
    @lngTo int,
    @blnUnlimited bit,
    @strBandName nvarchar(max),
    @dblValue float,
    @lngFKPriceListBandPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblPriceListBand] ([lngFKPriceList], [lngFrom], [lngTo], [blnUnlimited], [strBandName], [dblValue], [lngFKPriceListBandPreviousYear])
VALUES (@lngFKPriceList, @lngFrom, @lngTo, @blnUnlimited, @strBandName, @dblValue, @lngFKPriceListBandPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePriceListBand]
    @lngPK int,
    @lngFKPriceList int,
    @lngFrom int,
    @lngTo int,
    @blnUnlimited bit,
    @strBandName nvarchar(max),
    @dblValue float,
    @lngFKPriceListBandPreviousYear int
AS
UPDATE [tblPriceListBand] SET
    [lngFKPriceList] = @lngFKPriceList,
    [lngFrom] = @lngFrom,
    [lngTo] = @lngTo,
    [blnUnlimited] = @blnUnlimited,
    [strBandName] = @strBandName,
    [dblValue] = @dblValue,
    [lngFKPriceListBandPreviousYear] = @lngFKPriceListBandPreviousYear
WHERE [lngPKPriceListBand] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPriceListBandByPriceList]
    @lngFK int
AS
SELECT * FROM [tblPriceListBand] WHERE [lngFKPriceList] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPriceListBandByPriceListBandPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPriceListBand] WHERE [lngFKPriceListBandPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPriceListBandByPriceList]
    @lngFK int
AS
DELETE FROM [tblPriceListBand] WHERE [lngFKPriceList] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPriceListBandByPriceListBandPreviousYear]
    @lngFK int
AS
DELETE FROM [tblPriceListBand] WHERE [lngFKPriceListBandPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPriceListBandsForDisplayByPriceList]
    @lngFKPriceList int
AS
SELECT * FROM [tblPriceListBand]
WHERE [lngFKPriceList] = @lngFKPriceList",
"CREATE PROCEDURE [dbo].[spxSelectPriceListBandByFrequencyAndQuantity]
    @lngFKCompany int,
    @lngValue int,
    @dblQuantity float
AS
SELECT [tblPriceListBand].* FROM [tblPriceListBand]
INNER JOIN [tblCompanyPriceList] ON [tblCompanyPriceList].[lngFKPriceList] = [tblPriceListBand].[lngFKPriceList]
WHERE [tblCompanyPriceList].[lngFKCompany] = @lngFKCompany
  AND [tblCompanyPriceList].[lngenmPriceListFrequency] = @lngValue
  AND @dblQuantity >= [tblPriceListBand].[lngFrom]
  AND ([tblPriceListBand].[blnUnlimited] = 1 OR @dblQuantity <= [tblPriceListBand].[lngTo])",
"CREATE PROCEDURE [dbo].[spSelect1Printer]
    @lngPK int
AS
SELECT * FROM [tblPrinter] WHERE [lngPKPrinter] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPrinter]
AS
SELECT * FROM [tblPrinter]",
"CREATE PROCEDURE [dbo].[spDelete1Printer]
    @lngPK int
AS
DELETE FROM [tblPrinter] WHERE [lngPKPrinter] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPrinter]
AS
DELETE FROM [tblPrinter]",
"CREATE PROCEDURE [dbo].[spInsertPrinter]
    @strDeviceName nvarchar(max),
    @strPort nvarchar(max),
    @blnDefaultPrinter bit,
    @lngFKPrinterPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblPrinter] ([strDeviceName], [strPort], [blnDefaultPrinter], [lngFKPrinterPreviousYear])
VALUES (@strDeviceName, @strPort, @blnDefaultPrinter, @lngFKPrinterPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePrinter]
    @lngPK int,
    @strDeviceName nvarchar(max),
    @strPort nvarchar(max),
    @blnDefaultPrinter bit,
    @lngFKPrinterPreviousYear int
AS
UPDATE [tblPrinter] SET
    [strDeviceName] = @strDeviceName,
    [strPort] = @strPort,
    [blnDefaultPrinter] = @blnDefaultPrinter,
    [lngFKPrinterPreviousYear] = @lngFKPrinterPreviousYear
WHERE [lngPKPrinter] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPrinterByPrinterPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPrinter] WHERE [lngFKPrinterPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPrinterByPrinterPreviousYear]
    @lngFK int
AS
DELETE FROM [tblPrinter] WHERE [lngFKPrinterPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1PrinterReport]
    @lngPK int
AS
SELECT * FROM [tblPrinterReport] WHERE [lngPKPrinterReport] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllPrinterReport]
AS
SELECT * FROM [tblPrinterReport]",
"CREATE PROCEDURE [dbo].[spDelete1PrinterReport]
    @lngPK int
AS
DELETE FROM [tblPrinterReport] WHERE [lngPKPrinterReport] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllPrinterReport]
AS
DELETE FROM [tblPrinterReport]",
"CREATE PROCEDURE [dbo].[spInsertPrinterReport]
    @lngFKPrinter int,
    @lngFKReport int,
    @dblMarginOffsetTop float,
    @dblMarginOffsetLeft float,
    @lngFKPrinterReportPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblPrinterReport] ([lngFKPrinter], [lngFKReport], [dblMarginOffsetTop], [dblMarginOffsetLeft], [lngFKPrinterReportPreviousYear])
VALUES (@lngFKPrinter, @lngFKReport, @dblMarginOffsetTop, @dblMarginOffsetLeft, @lngFKPrinterReportPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdatePrinterReport]
    @lngPK int,
    @lngFKPrinter int,
    @lngFKReport int,
    @dblMarginOffsetTop float,
    @dblMarginOffsetLeft float,
    @lngFKPrinterReportPreviousYear int
AS
UPDATE [tblPrinterReport] SET
    [lngFKPrinter] = @lngFKPrinter,
    [lngFKReport] = @lngFKReport,
    [dblMarginOffsetTop] = @dblMarginOffsetTop,
    [dblMarginOffsetLeft] = @dblMarginOffsetLeft,
    [lngFKPrinterReportPreviousYear] = @lngFKPrinterReportPreviousYear
WHERE [lngPKPrinterReport] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPrinterReportByPrinter]
    @lngFK int
AS
SELECT * FROM [tblPrinterReport] WHERE [lngFKPrinter] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPrinterReportByReport]
    @lngFK int
AS
SELECT * FROM [tblPrinterReport] WHERE [lngFKReport] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForPrinterReportByPrinterReportPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblPrinterReport] WHERE [lngFKPrinterReportPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPrinterReportByPrinter]
    @lngFK int
AS
DELETE FROM [tblPrinterReport] WHERE [lngFKPrinter] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPrinterReportByReport]
    @lngFK int
AS
DELETE FROM [tblPrinterReport] WHERE [lngFKReport] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForPrinterReportByPrinterReportPreviousYear]
    @lngFK int
AS
DELETE FROM [tblPrinterReport] WHERE [lngFKPrinterReportPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1Registration]
    @lngPK int
AS
SELECT * FROM [tblRegistration] WHERE [lngPKRegistration] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllRegistration]
AS
SELECT * FROM [tblRegistration]",
"CREATE PROCEDURE [dbo].[spDelete1Registration]
    @lngPK int
AS
DELETE FROM [tblRegistration] WHERE [lngPKRegistration] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllRegistration]
AS
DELETE FROM [tblRegistration]",
"CREATE PROCEDURE [dbo].[spInsertRegistration]
    @strRegistrationName nvarchar(max),
    @strRegistrationCompany nvarchar(max),
    @strRegistrationPINGroup1 nvarchar(max),
    @strRegistrationPINGroup2 nvarchar(max),
    @strRegistrationPINGroup3 nvarchar(max),
    @strRegistrationPINGroup4 nvarchar(max),
    @dtmLicenseExpiryDate datetime,
    @lngFKRegistrationPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblRegistration] ([strRegistrationName], [strRegistrationCompany], [strRegistrationPINGroup1], [strRegistrationPINGroup2], [strRegistrationPINGroup3], [strRegistrationPINGroup4], [dtmLicenseExpiryDate], [lngFKRegistrationPreviousYear])
VALUES (@strRegistrationName, @strRegistrationCompany, @strRegistrationPINGroup1, @strRegistrationPINGroup2, @strRegistrationPINGroup3, @strRegistrationPINGroup4, @dtmLicenseExpiryDate, @lngFKRegistrationPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateRegistration]
    @lngPK int,
    @strRegistrationName nvarchar(max),
    @strRegistrationCompany nvarchar(max),
    @strRegistrationPINGroup1 nvarchar(max),
    @strRegistrationPINGroup2 nvarchar(max),
    @strRegistrationPINGroup3 nvarchar(max),
    @strRegistrationPINGroup4 nvarchar(max),
    @dtmLicenseExpiryDate datetime,
    @lngFKRegistrationPreviousYear int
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
WHERE [lngPKRegistration] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForRegistrationByRegistrationPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblRegistration] WHERE [lngFKRegistrationPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForRegistrationByRegistrationPreviousYear]
    @lngFK int
AS
DELETE FROM [tblRegistration] WHERE [lngFKRegistrationPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1Report]
    @lngPK int
AS
SELECT * FROM [tblReport] WHERE [lngPKReport] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllReport]
AS
SELECT * FROM [tblReport]",
"CREATE PROCEDURE [dbo].[spDelete1Report]
    @lngPK int
AS
DELETE FROM [tblReport] WHERE [lngPKReport] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllReport]
AS
DELETE FROM [tblReport]",
"CREATE PROCEDURE [dbo].[spInsertReport]
    @lngReportNumber int,
    @strReportName varchar(max),
    @blnUserDefinableOffsets bit,
    @blnPayslipReport bit,
    @strPrinterName varchar(max),
    @lngPaperSize int,
    @lngPaperBin int,
    @lngDuplex int,
    @lngFKReportMessage int,
    @lngEnumReportEngine int,
    @lngEnumReportType int,
    @blnAutomatedReport bit,
    @lngenmReportCategory int,
    @strReportFileName varchar(max),
    @strQueryName varchar(max),
    @strReportDescription varchar(max),
    @strWidth varchar(max),
    @strHeight varchar(max),
    @strLeft varchar(max),
    @strTop varchar(max),
    @lngFKReportPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblReport] ([lngReportNumber], [strReportName], [blnUserDefinableOffsets], [blnPayslipReport], [strPrinterName], [lngPaperSize], [lngPaperBin], [lngDuplex], [lngFKReportMessage], [lngEnumReportEngine], [lngEnumReportType], [blnAutomatedReport], [lngenmReportCategory], [strReportFileName], [strQueryName], [strReportDescription], [strWidth], [strHeight], [strLeft], [strTop], [lngFKReportPreviousYear])
VALUES (@lngReportNumber, @strReportName, @blnUserDefinableOffsets, @blnPayslipReport, @strPrinterName, @lngPaperSize, @lngPaperBin, @lngDuplex, @lngFKReportMessage, @lngEnumReportEngine, @lngEnumReportType, @blnAutomatedReport, @lngenmReportCategory, @strReportFileName, @strQueryName, @strReportDescription, @strWidth, @strHeight, @strLeft, @strTop, @lngFKReportPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateReport]
    @lngPK int,
    @lngReportNumber int,
    @strReportName varchar(max),
    @blnUserDefinableOffsets bit,
    @blnPayslipReport bit,
    @strPrinterName varchar(max),
    @lngPaperSize int,
    @lngPaperBin int,
    @lngDuplex int,
    @lngFKReportMessage int,
    @lngEnumReportEngine int,
    @lngEnumReportType int,
    @blnAutomatedReport bit,
    @lngenmReportCategory int,
    @strReportFileName varchar(max),
    @strQueryName varchar(max),
    @strReportDescription varchar(max),
    @strWidth varchar(max),
    @strHeight varchar(max),
    @strLeft varchar(max),
    @strTop varchar(max),
    @lngFKReportPreviousYear int
AS
UPDATE [tblReport] SET
    [lngReportNumber] = @lngReportNumber,
    [strReportName] = @strReportName,
    [blnUserDefinableOffsets] = @blnUserDefinableOffsets,
    [blnPayslipReport] = @blnPayslipReport,
    [strPrinterName] = @strPrinterName,
    [lngPaperSize] = @lngPaperSize,
    [lngPaperBin] = @lngPaperBin,
    [lngDuplex] = @lngDuplex,
    [lngFKReportMessage] = @lngFKReportMessage,
    [lngEnumReportEngine] = @lngEnumReportEngine,
    [lngEnumReportType] = @lngEnumReportType,
    [blnAutomatedReport] = @blnAutomatedReport,
    [lngenmReportCategory] = @lngenmReportCategory,
    [strReportFileName] = @strReportFileName,
    [strQueryName] = @strQueryName,
    [strReportDescription] = @strReportDescription,
    [strWidth] = @strWidth,
    [strHeight] = @strHeight,
    [strLeft] = @strLeft,
    [strTop] = @strTop,
    [lngFKReportPreviousYear] = @lngFKReportPreviousYear
WHERE [lngPKReport] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportByReportMessage]
    @lngFK int
AS
SELECT * FROM [tblReport] WHERE [lngFKReportMessage] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportByReportPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblReport] WHERE [lngFKReportPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForReportByReportCategory]
    @lngenm int
AS
SELECT * FROM [tblReport] WHERE [lngenmReportCategory] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportByReportMessage]
    @lngFK int
AS
DELETE FROM [tblReport] WHERE [lngFKReportMessage] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportByReportPreviousYear]
    @lngFK int
AS
DELETE FROM [tblReport] WHERE [lngFKReportPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectPKFromReportName]
    @strReportName varchar(max)
AS
SELECT * FROM [tblReport] WHERE [strReportName] = @strReportName",
"CREATE PROCEDURE [dbo].[spxSelectReportWherelngReportNumberEquals]
    @lngReportNumber int
AS
SELECT * FROM [tblReport]
WHERE [lngReportNumber] = @lngReportNumber",
"CREATE PROCEDURE [dbo].[spSelect1ReportDeptDivLoc]
    @lngPK int
AS
SELECT * FROM [tblReportDeptDivLoc] WHERE [lngPKReportDeptDivLoc] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllReportDeptDivLoc]
AS
SELECT * FROM [tblReportDeptDivLoc]",
"CREATE PROCEDURE [dbo].[spDelete1ReportDeptDivLoc]
    @lngPK int
AS
DELETE FROM [tblReportDeptDivLoc] WHERE [lngPKReportDeptDivLoc] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllReportDeptDivLoc]
AS
DELETE FROM [tblReportDeptDivLoc]",
"CREATE PROCEDURE [dbo].[spInsertReportDeptDivLoc]
    @lngFKReport int,
    @lngFKCompany int,
    @lngLevelCbo1 int,
    @lngLevelCbo2 int,
    @lngLevelCbo3 int,
    @lngFKReportDeptDivLocPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblReportDeptDivLoc] ([lngFKReport], [lngFKCompany], [lngLevelCbo1], [lngLevelCbo2], [lngLevelCbo3], [lngFKReportDeptDivLocPreviousYear])
VALUES (@lngFKReport, @lngFKCompany, @lngLevelCbo1, @lngLevelCbo2, @lngLevelCbo3, @lngFKReportDeptDivLocPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateReportDeptDivLoc]
    @lngPK int,
    @lngFKReport int,
    @lngFKCompany int,
    @lngLevelCbo1 int,
    @lngLevelCbo2 int,
    @lngLevelCbo3 int,
    @lngFKReportDeptDivLocPreviousYear int
AS
UPDATE [tblReportDeptDivLoc] SET
    [lngFKReport] = @lngFKReport,
    [lngFKCompany] = @lngFKCompany,
    [lngLevelCbo1] = @lngLevelCbo1,
    [lngLevelCbo2] = @lngLevelCbo2,
    [lngLevelCbo3] = @lngLevelCbo3,
    [lngFKReportDeptDivLocPreviousYear] = @lngFKReportDeptDivLocPreviousYear
WHERE [lngPKReportDeptDivLoc] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportDeptDivLocByReport]
    @lngFK int
AS
SELECT * FROM [tblReportDeptDivLoc] WHERE [lngFKReport] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportDeptDivLocByCompany]
    @lngFK int
AS
SELECT * FROM [tblReportDeptDivLoc] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportDeptDivLocByReportDeptDivLocPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblReportDeptDivLoc] WHERE [lngFKReportDeptDivLocPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportDeptDivLocByReport]
    @lngFK int
AS
DELETE FROM [tblReportDeptDivLoc] WHERE [lngFKReport] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportDeptDivLocByCompany]
    @lngFK int
AS
DELETE FROM [tblReportDeptDivLoc] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportDeptDivLocByReportDeptDivLocPreviousYear]
    @lngFK int
AS
DELETE FROM [tblReportDeptDivLoc] WHERE [lngFKReportDeptDivLocPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1ReportEPSPayrollStatus]
    @lngPK int
AS
SELECT * FROM [tblReportEPSPayrollStatus] WHERE [lngPKReportEPSPayrollStatus] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllReportEPSPayrollStatus]
AS
SELECT * FROM [tblReportEPSPayrollStatus]",
"CREATE PROCEDURE [dbo].[spDelete1ReportEPSPayrollStatus]
    @lngPK int
AS
DELETE FROM [tblReportEPSPayrollStatus] WHERE [lngPKReportEPSPayrollStatus] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllReportEPSPayrollStatus]
AS
DELETE FROM [tblReportEPSPayrollStatus]",
"CREATE PROCEDURE [dbo].[spInsertReportEPSPayrollStatus]
    @lngFKCompany int,
    @lngFKUser int,
    @strCompanyName nvarchar(max),
    @strClientNumber nvarchar(max),
    @strSection nvarchar(max),
    @strEPSStatus nvarchar(max),
    @lngMonth int,
    @dblSSPRecoveryYTD float,
    @dblSMPRecoveryYTD float,
    @dblSMPCompYTD float,
    @dblOSPPRecoveryYTD float,
    @dblOSPPCompYTD float,
    @dblASPPRecoveryYTD float,
    @dblASPPCompYTD float,
    @dblSAPRecoveryYTD float,
    @dblSAPCompYTD float,
    @dblCISDeductionsYTD float,
    @dblNICHolidayYTD float,
    @strRTIStatus nvarchar(max),
    @strRTISubmissionType nvarchar(max),
    @dtmEPSInactivityDate datetime,
    @dblSHPPRecoveryYTD float,
    @dblSHPPCompYTD float,
    @lngFKReportEPSPayrollStatusPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblReportEPSPayrollStatus] ([lngFKCompany], [lngFKUser], [strCompanyName], [strClientNumber], [strSection], [strEPSStatus], [lngMonth], [dblSSPRecoveryYTD], [dblSMPRecoveryYTD], [dblSMPCompYTD], [dblOSPPRecoveryYTD], [dblOSPPCompYTD], [dblASPPRecoveryYTD], [dblASPPCompYTD], [dblSAPRecoveryYTD], [dblSAPCompYTD], [dblCISDeductionsYTD], [dblNICHolidayYTD], [strRTIStatus], [strRTISubmissionType], [dtmEPSInactivityDate], [dblSHPPRecoveryYTD], [dblSHPPCompYTD], [lngFKReportEPSPayrollStatusPreviousYear])
VALUES (@lngFKCompany, @lngFKUser, @strCompanyName, @strClientNumber, @strSection, @strEPSStatus, @lngMonth, @dblSSPRecoveryYTD, @dblSMPRecoveryYTD, @dblSMPCompYTD, @dblOSPPRecoveryYTD, @dblOSPPCompYTD, @dblASPPRecoveryYTD, @dblASPPCompYTD, @dblSAPRecoveryYTD, @dblSAPCompYTD, @dblCISDeductionsYTD, @dblNICHolidayYTD, @strRTIStatus, @strRTISubmissionType, @dtmEPSInactivityDate, @dblSHPPRecoveryYTD, @dblSHPPCompYTD, @lngFKReportEPSPayrollStatusPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateReportEPSPayrollStatus]
    @lngPK int,
    @lngFKCompany int,
    @lngFKUser int,
    @strCompanyName nvarchar(max),
    @strClientNumber nvarchar(max),
    @strSection nvarchar(max),
    @strEPSStatus nvarchar(max),
    @lngMonth int,
    @dblSSPRecoveryYTD float,
    @dblSMPRecoveryYTD float,
    @dblSMPCompYTD float,
    @dblOSPPRecoveryYTD float,
    @dblOSPPCompYTD float,
    @dblASPPRecoveryYTD float,
    @dblASPPCompYTD float,
    @dblSAPRecoveryYTD float,
    @dblSAPCompYTD float,
    @dblCISDeductionsYTD float,
    @dblNICHolidayYTD float,
    @strRTIStatus nvarchar(max),
    @strRTISubmissionType nvarchar(max),
    @dtmEPSInactivityDate datetime,
    @dblSHPPRecoveryYTD float,
    @dblSHPPCompYTD float,
    @lngFKReportEPSPayrollStatusPreviousYear int
AS
UPDATE [tblReportEPSPayrollStatus] SET
    [lngFKCompany] = @lngFKCompany,
    [lngFKUser] = @lngFKUser,
    [strCompanyName] = @strCompanyName,
    [strClientNumber] = @strClientNumber,
    [strSection] = @strSection,
    [strEPSStatus] = @strEPSStatus,
    [lngMonth] = @lngMonth,
    [dblSSPRecoveryYTD] = @dblSSPRecoveryYTD,
    [dblSMPRecoveryYTD] = @dblSMPRecoveryYTD,
    [dblSMPCompYTD] = @dblSMPCompYTD,
    [dblOSPPRecoveryYTD] = @dblOSPPRecoveryYTD,
    [dblOSPPCompYTD] = @dblOSPPCompYTD,
    [dblASPPRecoveryYTD] = @dblASPPRecoveryYTD,
    [dblASPPCompYTD] = @dblASPPCompYTD,
    [dblSAPRecoveryYTD] = @dblSAPRecoveryYTD,
    [dblSAPCompYTD] = @dblSAPCompYTD,
    [dblCISDeductionsYTD] = @dblCISDeductionsYTD,
    [dblNICHolidayYTD] = @dblNICHolidayYTD,
    [strRTIStatus] = @strRTIStatus,
    [strRTISubmissionType] = @strRTISubmissionType,
    [dtmEPSInactivityDate] = @dtmEPSInactivityDate,
    [dblSHPPRecoveryYTD] = @dblSHPPRecoveryYTD,
    [dblSHPPCompYTD] = @dblSHPPCompYTD,
    [lngFKReportEPSPayrollStatusPreviousYear] = @lngFKReportEPSPayrollStatusPreviousYear
WHERE [lngPKReportEPSPayrollStatus] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportEPSPayrollStatusByCompany]
    @lngFK int
AS
SELECT * FROM [tblReportEPSPayrollStatus] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportEPSPayrollStatusByUser]
    @lngFK int
AS
SELECT * FROM [tblReportEPSPayrollStatus] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportEPSPayrollStatusByReportEPSPayrollStatusPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblReportEPSPayrollStatus] WHERE [lngFKReportEPSPayrollStatusPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportEPSPayrollStatusByCompany]
    @lngFK int
AS
DELETE FROM [tblReportEPSPayrollStatus] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportEPSPayrollStatusByUser]
    @lngFK int
AS
DELETE FROM [tblReportEPSPayrollStatus] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportEPSPayrollStatusByReportEPSPayrollStatusPreviousYear]
    @lngFK int
AS
DELETE FROM [tblReportEPSPayrollStatus] WHERE [lngFKReportEPSPayrollStatusPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1ReportImportAnomaly]
    @lngPK int
AS
SELECT * FROM [tblReportImportAnomaly] WHERE [lngPKReportImportAnomaly] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllReportImportAnomaly]
AS
SELECT * FROM [tblReportImportAnomaly]",
"CREATE PROCEDURE [dbo].[spDelete1ReportImportAnomaly]
    @lngPK int
AS
DELETE FROM [tblReportImportAnomaly] WHERE [lngPKReportImportAnomaly] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllReportImportAnomaly]
AS
DELETE FROM [tblReportImportAnomaly]",
"CREATE PROCEDURE [dbo].[spInsertReportImportAnomaly]
    @lngBatchCode int,
    @lngSequenceNumber int,
    @strEmployee varchar(max),
    @strStaffNumber varchar(max),
    @strAnomaly varchar(max),
    @lngFKUser int,
    @lngFKReportImportAnomalyPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblReportImportAnomaly] ([lngBatchCode], [lngSequenceNumber], [strEmployee], [strStaffNumber], [strAnomaly], [lngFKUser], [lngFKReportImportAnomalyPreviousYear])
VALUES (@lngBatchCode, @lngSequenceNumber, @strEmployee, @strStaffNumber, @strAnomaly, @lngFKUser, @lngFKReportImportAnomalyPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateReportImportAnomaly]
    @lngPK int,
    @lngBatchCode int,
    @lngSequenceNumber int,
    @strEmployee varchar(max),
    @strStaffNumber varchar(max),
    @strAnomaly varchar(max),
    @lngFKUser int,
    @lngFKReportImportAnomalyPreviousYear int
AS
UPDATE [tblReportImportAnomaly] SET
    [lngBatchCode] = @lngBatchCode,
    [lngSequenceNumber] = @lngSequenceNumber,
    [strEmployee] = @strEmployee,
    [strStaffNumber] = @strStaffNumber,
    [strAnomaly] = @strAnomaly,
    [lngFKUser] = @lngFKUser,
    [lngFKReportImportAnomalyPreviousYear] = @lngFKReportImportAnomalyPreviousYear
WHERE [lngPKReportImportAnomaly] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportImportAnomalyByUser]
    @lngFK int
AS
SELECT * FROM [tblReportImportAnomaly] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportImportAnomalyByReportImportAnomalyPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblReportImportAnomaly] WHERE [lngFKReportImportAnomalyPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportImportAnomalyByUser]
    @lngFK int
AS
DELETE FROM [tblReportImportAnomaly] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportImportAnomalyByReportImportAnomalyPreviousYear]
    @lngFK int
AS
DELETE FROM [tblReportImportAnomaly] WHERE [lngFKReportImportAnomalyPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1ReportMessage]
    @lngPK int
AS
SELECT * FROM [tblReportMessage] WHERE [lngPKReportMessage] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllReportMessage]
AS
SELECT * FROM [tblReportMessage]",
"CREATE PROCEDURE [dbo].[spDelete1ReportMessage]
    @lngPK int
AS
DELETE FROM [tblReportMessage] WHERE [lngPKReportMessage] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllReportMessage]
AS
DELETE FROM [tblReportMessage]",
"CREATE PROCEDURE [dbo].[spInsertReportMessage]
    @lngMessageTypeEnum int,
    @strMessageName varchar(max),
    @strMessageWithPlaceHolders varchar(max),
    @lngFKReportMessagePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblReportMessage] ([lngMessageTypeEnum], [strMessageName], [strMessageWithPlaceHolders], [lngFKReportMessagePreviousYear])
VALUES (@lngMessageTypeEnum, @strMessageName, @strMessageWithPlaceHolders, @lngFKReportMessagePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateReportMessage]
    @lngPK int,
    @lngMessageTypeEnum int,
    @strMessageName varchar(max),
    @strMessageWithPlaceHolders varchar(max),
    @lngFKReportMessagePreviousYear int
AS
UPDATE [tblReportMessage] SET
    [lngMessageTypeEnum] = @lngMessageTypeEnum,
    [strMessageName] = @strMessageName,
    [strMessageWithPlaceHolders] = @strMessageWithPlaceHolders,
    [lngFKReportMessagePreviousYear] = @lngFKReportMessagePreviousYear
WHERE [lngPKReportMessage] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportMessageByReportMessagePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblReportMessage] WHERE [lngFKReportMessagePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportMessageByReportMessagePreviousYear]
    @lngFK int
AS
DELETE FROM [tblReportMessage] WHERE [lngFKReportMessagePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1ReportMessageLink]
    @lngPK int
AS
SELECT * FROM [tblReportMessageLink] WHERE [lngPKReportMessageLink] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllReportMessageLink]
AS
SELECT * FROM [tblReportMessageLink]",
"CREATE PROCEDURE [dbo].[spDelete1ReportMessageLink]
    @lngPK int
AS
DELETE FROM [tblReportMessageLink] WHERE [lngPKReportMessageLink] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllReportMessageLink]
AS
DELETE FROM [tblReportMessageLink]",
"CREATE PROCEDURE [dbo].[spInsertReportMessageLink]
    @lngFKCompany int,
    @lngFKEmployee int,
    @lngFKUser int,
    @strMessage varchar(max),
    @lngFKReportMessageLinkPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblReportMessageLink] ([lngFKCompany], [lngFKEmployee], [lngFKUser], [strMessage], [lngFKReportMessageLinkPreviousYear])
VALUES (@lngFKCompany, @lngFKEmployee, @lngFKUser, @strMessage, @lngFKReportMessageLinkPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateReportMessageLink]
    @lngPK int,
    @lngFKCompany int,
    @lngFKEmployee int,
    @lngFKUser int,
    @strMessage varchar(max),
    @lngFKReportMessageLinkPreviousYear int
AS
UPDATE [tblReportMessageLink] SET
    [lngFKCompany] = @lngFKCompany,
    [lngFKEmployee] = @lngFKEmployee,
    [lngFKUser] = @lngFKUser,
    [strMessage] = @strMessage,
    [lngFKReportMessageLinkPreviousYear] = @lngFKReportMessageLinkPreviousYear
WHERE [lngPKReportMessageLink] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportMessageLinkByCompany]
    @lngFK int
AS
SELECT * FROM [tblReportMessageLink] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportMessageLinkByEmployee]
    @lngFK int
AS
SELECT * FROM [tblReportMessageLink] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportMessageLinkByUser]
    @lngFK int
AS
SELECT * FROM [tblReportMessageLink] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForReportMessageLinkByReportMessageLinkPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblReportMessageLink] WHERE [lngFKReportMessageLinkPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportMessageLinkByCompany]
    @lngFK int
AS
DELETE FROM [tblReportMessageLink] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportMessageLinkByEmployee]
    @lngFK int
AS
DELETE FROM [tblReportMessageLink] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportMessageLinkByUser]
    @lngFK int
AS
DELETE FROM [tblReportMessageLink] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportMessageLinkByReportMessageLinkPreviousYear]
    @lngFK int
AS
DELETE FROM [tblReportMessageLink] WHERE [lngFKReportMessageLinkPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForReportPayAnomalyByUser]
    @lngFK int
AS
DELETE FROM [tblReportPayAnomaly] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1ResourceSchedule]
    @lngPK int
AS
SELECT * FROM [tblResourceSchedule] WHERE [lngPKResourceSchedule] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllResourceSchedule]
AS
SELECT * FROM [tblResourceSchedule]",
"CREATE PROCEDURE [dbo].[spDelete1ResourceSchedule]
    @lngPK int
AS
DELETE FROM [tblResourceSchedule] WHERE [lngPKResourceSchedule] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllResourceSchedule]
AS
DELETE FROM [tblResourceSchedule]",
"CREATE PROCEDURE [dbo].[spInsertResourceSchedule]
    @lngFKUser int,
    @lngenmDay int,
    @dtmEffectiveDate datetime,
    @lngFKResourceSchedulePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblResourceSchedule] ([lngFKUser], [lngenmDay], [dtmEffectiveDate], [lngFKResourceSchedulePreviousYear])
VALUES (@lngFKUser, @lngenmDay, @dtmEffectiveDate, @lngFKResourceSchedulePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateResourceSchedule]
    @lngPK int,
    @lngFKUser int,
    @lngenmDay int,
    @dtmEffectiveDate datetime,
    @lngFKResourceSchedulePreviousYear int
AS
UPDATE [tblResourceSchedule] SET
    [lngFKUser] = @lngFKUser,
    [lngenmDay] = @lngenmDay,
    [dtmEffectiveDate] = @dtmEffectiveDate,
    [lngFKResourceSchedulePreviousYear] = @lngFKResourceSchedulePreviousYear
WHERE [lngPKResourceSchedule] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForResourceScheduleByUser]
    @lngFK int
AS
SELECT * FROM [tblResourceSchedule] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForResourceScheduleByResourceSchedulePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblResourceSchedule] WHERE [lngFKResourceSchedulePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForResourceScheduleByDay]
    @lngenm int
AS
SELECT * FROM [tblResourceSchedule] WHERE [lngenmDay] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForResourceScheduleByUser]
    @lngFK int
AS
DELETE FROM [tblResourceSchedule] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForResourceScheduleByResourceSchedulePreviousYear]
    @lngFK int
AS
DELETE FROM [tblResourceSchedule] WHERE [lngFKResourceSchedulePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1Role]
    @lngPK int
AS
SELECT * FROM [tblRole] WHERE [lngPKRole] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllRole]
AS
SELECT * FROM [tblRole]",
"CREATE PROCEDURE [dbo].[spDelete1Role]
    @lngPK int
AS
DELETE FROM [tblRole] WHERE [lngPKRole] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllRole]
AS
DELETE FROM [tblRole]",
"CREATE PROCEDURE [dbo].[spInsertRole]
    @strRole nvarchar(max),
    @lngenmInvoicingPermissions int,
    @blnDeletable bit,
    @lngFKRolePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblRole] ([strRole], [lngenmInvoicingPermissions], [blnDeletable], [lngFKRolePreviousYear])
VALUES (@strRole, @lngenmInvoicingPermissions, @blnDeletable, @lngFKRolePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateRole]
    @lngPK int,
    @strRole nvarchar(max),
    @lngenmInvoicingPermissions int,
    @blnDeletable bit,
    @lngFKRolePreviousYear int
AS
UPDATE [tblRole] SET
    [strRole] = @strRole,
    [lngenmInvoicingPermissions] = @lngenmInvoicingPermissions,
    [blnDeletable] = @blnDeletable,
    [lngFKRolePreviousYear] = @lngFKRolePreviousYear
WHERE [lngPKRole] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForRoleByRolePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblRole] WHERE [lngFKRolePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForRoleByInvoicingPermissions]
    @lngenm int
AS
SELECT * FROM [tblRole] WHERE [lngenmInvoicingPermissions] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForRoleByRolePreviousYear]
    @lngFK int
AS
DELETE FROM [tblRole] WHERE [lngFKRolePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForScheduledPeriodByResourceSchedule]
    @lngFK int
AS
SELECT * FROM [tblScheduledPeriod] WHERE [lngFKResourceSchedule] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertScheduledPeriod]
    @lngFKResourceSchedule int,
    @dtmStartTime datetime,
    @dtmEndTime datetime,
    @lngFKScheduledPeriodPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblScheduledPeriod] ([lngFKResourceSchedule], [dtmStartTime], [dtmEndTime], [lngFKScheduledPeriodPreviousYear])
VALUES (@lngFKResourceSchedule, @dtmStartTime, @dtmEndTime, @lngFKScheduledPeriodPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spxSelectAllSectionForKeyFields]
AS
SELECT * FROM [tblSection]",
"CREATE PROCEDURE [dbo].[spxSelectFirstCompanyInSectionOrderByCompanyName]
    @lngPKSection int
AS
SELECT TOP 1 * FROM [tblCompany] WHERE [lngFKSection] = @lngPKSection ORDER BY [strCompanyName]",
"CREATE PROCEDURE [dbo].[spSelect1Section]
    @lngPK int
AS
SELECT * FROM [tblSection] WHERE [lngPKSection] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllSection]
AS
SELECT * FROM [tblSection]",
"CREATE PROCEDURE [dbo].[spDelete1Section]
    @lngPK int
AS
DELETE FROM [tblSection] WHERE [lngPKSection] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllSection]
AS
DELETE FROM [tblSection]",
"CREATE PROCEDURE [dbo].[spInsertSection]
    @blnModifiable bit,
    @strDescription nvarchar(max),
    @strSection nvarchar(max),
    @lngFKSectionPreviousYear int,
    @lngenmSectionMigrationStatus int
AS
SET NOCOUNT ON
INSERT INTO [tblSection] ([blnModifiable], [strDescription], [strSection], [lngFKSectionPreviousYear], [lngenmSectionMigrationStatus])
VALUES (@blnModifiable, @strDescription, @strSection, @lngFKSectionPreviousYear, @lngenmSectionMigrationStatus)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateSection]
    @lngPK int,
    @blnModifiable bit,
    @strDescription nvarchar(max),
    @strSection nvarchar(max),
    @lngFKSectionPreviousYear int,
    @lngenmSectionMigrationStatus int
AS
UPDATE [tblSection] SET
    [blnModifiable] = @blnModifiable,
    [strDescription] = @strDescription,
    [strSection] = @strSection,
    [lngFKSectionPreviousYear] = @lngFKSectionPreviousYear,
    [lngenmSectionMigrationStatus] = @lngenmSectionMigrationStatus
WHERE [lngPKSection] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForSectionBySectionPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblSection] WHERE [lngFKSectionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForSectionBySectionMigrationStatus]
    @lngenm int
AS
SELECT * FROM [tblSection] WHERE [lngenmSectionMigrationStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForSectionBySectionPreviousYear]
    @lngFK int
AS
DELETE FROM [tblSection] WHERE [lngFKSectionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1SectionActivity]
    @lngPK int
AS
SELECT * FROM [tblSectionActivity] WHERE [lngPKSectionActivity] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllSectionActivity]
AS
SELECT * FROM [tblSectionActivity]",
"CREATE PROCEDURE [dbo].[spDelete1SectionActivity]
    @lngPK int
AS
DELETE FROM [tblSectionActivity] WHERE [lngPKSectionActivity] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllSectionActivity]
AS
DELETE FROM [tblSectionActivity]",
"CREATE PROCEDURE [dbo].[spInsertSectionActivity]
    @lngFKSection int,
    @lngFKActivity int,
    @lngFKSectionActivityPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblSectionActivity] ([lngFKSection], [lngFKActivity], [lngFKSectionActivityPreviousYear])
VALUES (@lngFKSection, @lngFKActivity, @lngFKSectionActivityPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateSectionActivity]
    @lngPK int,
    @lngFKSection int,
    @lngFKActivity int,
    @lngFKSectionActivityPreviousYear int
AS
UPDATE [tblSectionActivity] SET
    [lngFKSection] = @lngFKSection,
    [lngFKActivity] = @lngFKActivity,
    [lngFKSectionActivityPreviousYear] = @lngFKSectionActivityPreviousYear
WHERE [lngPKSectionActivity] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForSectionActivityBySection]
    @lngFK int
AS
SELECT * FROM [tblSectionActivity] WHERE [lngFKSection] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForSectionActivityByActivity]
    @lngFK int
AS
SELECT * FROM [tblSectionActivity] WHERE [lngFKActivity] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForSectionActivityBySectionActivityPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblSectionActivity] WHERE [lngFKSectionActivityPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForSectionActivityBySection]
    @lngFK int
AS
DELETE FROM [tblSectionActivity] WHERE [lngFKSection] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForSectionActivityByActivity]
    @lngFK int
AS
DELETE FROM [tblSectionActivity] WHERE [lngFKActivity] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForSectionActivityBySectionActivityPreviousYear]
    @lngFK int
AS
DELETE FROM [tblSectionActivity] WHERE [lngFKSectionActivityPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxDeleteSelectionKeyByFKUserAndOperation]
    @lngFK int,
    @lngenmValue int
AS
DELETE FROM [tblSelectionKey]
WHERE [lngFKUser] = @lngFK
  AND [lngenmOperation] = @lngenmValue",
"CREATE PROCEDURE [dbo].[spSelect1SelectionKey]
    @lngPK int
AS
SELECT * FROM [tblSelectionKey] WHERE [lngPKSelectionKey] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllSelectionKey]
AS
SELECT * FROM [tblSelectionKey]",
"CREATE PROCEDURE [dbo].[spDelete1SelectionKey]
    @lngPK int
AS
DELETE FROM [tblSelectionKey] WHERE [lngPKSelectionKey] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllSelectionKey]
AS
DELETE FROM [tblSelectionKey]",
"CREATE PROCEDURE [dbo].[spInsertSelectionKey]
    @lngFKUser int,
    @lngID int,
    @lngenmOperation int,
    @lngFKSelectionKeyPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblSelectionKey] ([lngFKUser], [lngID], [lngenmOperation], [lngFKSelectionKeyPreviousYear])
VALUES (@lngFKUser, @lngID, @lngenmOperation, @lngFKSelectionKeyPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateSelectionKey]
    @lngPK int,
    @lngFKUser int,
    @lngID int,
    @lngenmOperation int,
    @lngFKSelectionKeyPreviousYear int
AS
UPDATE [tblSelectionKey] SET
    [lngFKUser] = @lngFKUser,
    [lngID] = @lngID,
    [lngenmOperation] = @lngenmOperation,
    [lngFKSelectionKeyPreviousYear] = @lngFKSelectionKeyPreviousYear
WHERE [lngPKSelectionKey] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForSelectionKeyByUser]
    @lngFK int
AS
SELECT * FROM [tblSelectionKey] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForSelectionKeyBySelectionKeyPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblSelectionKey] WHERE [lngFKSelectionKeyPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForSelectionKeyByOperation]
    @lngenm int
AS
SELECT * FROM [tblSelectionKey] WHERE [lngenmOperation] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForSelectionKeyByUser]
    @lngFK int
AS
DELETE FROM [tblSelectionKey] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForSelectionKeyBySelectionKeyPreviousYear]
    @lngFK int
AS
DELETE FROM [tblSelectionKey] WHERE [lngFKSelectionKeyPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1Submission]
    @lngPK int
AS
SELECT * FROM [tblSubmission] WHERE [lngPKSubmission] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllSubmission]
AS
SELECT * FROM [tblSubmission]",
"CREATE PROCEDURE [dbo].[spDelete1Submission]
    @lngPK int
AS
DELETE FROM [tblSubmission] WHERE [lngPKSubmission] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllSubmission]
AS
DELETE FROM [tblSubmission]",
"CREATE PROCEDURE [dbo].[spInsertSubmission]
    @lngFKCompany int,
    @dtmFBIScheduleDateTime datetime,
    @strEOYFileName varchar(max),
    @lngFKSubmissionPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblSubmission] ([lngFKCompany], [dtmFBIScheduleDateTime], [strEOYFileName], [lngFKSubmissionPreviousYear])
VALUES (@lngFKCompany, @dtmFBIScheduleDateTime, @strEOYFileName, @lngFKSubmissionPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateSubmission]
    @lngPK int,
    @lngFKCompany int,
    @dtmFBIScheduleDateTime datetime,
    @strEOYFileName varchar(max),
    @lngFKSubmissionPreviousYear int
AS
UPDATE [tblSubmission] SET
    [lngFKCompany] = @lngFKCompany,
    [dtmFBIScheduleDateTime] = @dtmFBIScheduleDateTime,
    [strEOYFileName] = @strEOYFileName,
    [lngFKSubmissionPreviousYear] = @lngFKSubmissionPreviousYear
WHERE [lngPKSubmission] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForSubmissionByCompany]
    @lngFK int
AS
SELECT * FROM [tblSubmission] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForSubmissionBySubmissionPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblSubmission] WHERE [lngFKSubmissionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForSubmissionByCompany]
    @lngFK int
AS
DELETE FROM [tblSubmission] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForSubmissionBySubmissionPreviousYear]
    @lngFK int
AS
DELETE FROM [tblSubmission] WHERE [lngFKSubmissionPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1SubmissionError]
    @lngPK int
AS
SELECT * FROM [tblSubmissionError] WHERE [lngPKSubmissionError] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllSubmissionError]
AS
SELECT * FROM [tblSubmissionError]",
"CREATE PROCEDURE [dbo].[spDelete1SubmissionError]
    @lngPK int
AS
DELETE FROM [tblSubmissionError] WHERE [lngPKSubmissionError] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllSubmissionError]
AS
DELETE FROM [tblSubmissionError]",
"CREATE PROCEDURE [dbo].[spInsertSubmissionError]
    @lngFKSubmissionLink int,
    @strErrorCode varchar(max),
    @strErrorMessage varchar(max),
    @lngenmRelatedTable int,
    @lngenmResubmitted int,
    @lngFKSubmissionErrorPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblSubmissionError] ([lngFKSubmissionLink], [strErrorCode], [strErrorMessage], [lngenmRelatedTable], [lngenmResubmitted], [lngFKSubmissionErrorPreviousYear])
VALUES (@lngFKSubmissionLink, @strErrorCode, @strErrorMessage, @lngenmRelatedTable, @lngenmResubmitted, @lngFKSubmissionErrorPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateSubmissionError]
    @lngPK int,
    @lngFKSubmissionLink int,
    @strErrorCode varchar(max),
    @strErrorMessage varchar(max),
    @lngenmRelatedTable int,
    @lngenmResubmitted int,
    @lngFKSubmissionErrorPreviousYear int
AS
UPDATE [tblSubmissionError] SET
    [lngFKSubmissionLink] = @lngFKSubmissionLink,
    [strErrorCode] = @strErrorCode,
    [strErrorMessage] = @strErrorMessage,
    [lngenmRelatedTable] = @lngenmRelatedTable,
    [lngenmResubmitted] = @lngenmResubmitted,
    [lngFKSubmissionErrorPreviousYear] = @lngFKSubmissionErrorPreviousYear
WHERE [lngPKSubmissionError] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForSubmissionErrorBySubmissionLink]
    @lngFK int
AS
SELECT * FROM [tblSubmissionError] WHERE [lngFKSubmissionLink] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForSubmissionErrorBySubmissionErrorPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblSubmissionError] WHERE [lngFKSubmissionErrorPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForSubmissionErrorByRelatedTable]
    @lngenm int
AS
SELECT * FROM [tblSubmissionError] WHERE [lngenmRelatedTable] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForSubmissionErrorByResubmitted]
    @lngenm int
AS
SELECT * FROM [tblSubmissionError] WHERE [lngenmResubmitted] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForSubmissionErrorBySubmissionLink]
    @lngFK int
AS
DELETE FROM [tblSubmissionError] WHERE [lngFKSubmissionLink] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForSubmissionErrorBySubmissionErrorPreviousYear]
    @lngFK int
AS
DELETE FROM [tblSubmissionError] WHERE [lngFKSubmissionErrorPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectWherestrTaxDistrictEquals]
    @strTaxDistrict varchar(max)
AS
SELECT * FROM [tblTaxDistrict]
WHERE [strTaxDistrict] = @strTaxDistrict",
"CREATE PROCEDURE [dbo].[spSelectByFKForTaxDistrictByTaxDistrictPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblTaxDistrict] WHERE [lngFKTaxDistrictPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1TaxDistrict]
    @lngPK int
AS
SELECT * FROM [tblTaxDistrict] WHERE [lngPKTaxDistrict] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectAllTeamOrderByTeamName]
AS
SELECT * FROM [tblTeam]
ORDER BY [strTeamName]",
"CREATE PROCEDURE [dbo].[spSelect1Team]
    @lngPK int
AS
SELECT * FROM [tblTeam] WHERE [lngPKTeam] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllTeam]
AS
SELECT * FROM [tblTeam]",
"CREATE PROCEDURE [dbo].[spDelete1Team]
    @lngPK int
AS
DELETE FROM [tblTeam] WHERE [lngPKTeam] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllTeam]
AS
DELETE FROM [tblTeam]",
"CREATE PROCEDURE [dbo].[spInsertTeam]
    @strTeamName varchar(max),
    @lngFKTeamPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblTeam] ([strTeamName], [lngFKTeamPreviousYear])
VALUES (@strTeamName, @lngFKTeamPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateTeam]
    @lngPK int,
    @strTeamName varchar(max),
    @lngFKTeamPreviousYear int
AS
UPDATE [tblTeam] SET
    [strTeamName] = @strTeamName,
    [lngFKTeamPreviousYear] = @lngFKTeamPreviousYear
WHERE [lngPKTeam] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTeamByTeamPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblTeam] WHERE [lngFKTeamPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTeamByTeamPreviousYear]
    @lngFK int
AS
DELETE FROM [tblTeam] WHERE [lngFKTeamPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectTempBatchInputUnprocessedRowsExistForCompany]
    @lngPKCompany int
AS
UPDATE [tblTempBatchInput] SET [blnProcessed] = [blnProcessed] WHERE [lngFKCompany] = @lngPKCompany AND [blnProcessed] = 0",
"CREATE PROCEDURE [dbo].[spxSelectTempBatchInputUnprocessedRowsExist]
AS
UPDATE [tblTempBatchInput] SET [blnProcessed] = [blnProcessed] WHERE [blnProcessed] = 0",
"CREATE PROCEDURE [dbo].[spxSelectDistinctTempBatchInputByBatchCodeAndFKCompany]
AS
SELECT DISTINCT [lngBatchCode], [lngFKCompany] FROM [tblTempBatchInput]",
"CREATE PROCEDURE [dbo].[spxSelectDistinctTempBatchInputByBatchCode]
AS
SELECT DISTINCT [lngBatchCode] FROM [tblTempBatchInput]",
"CREATE PROCEDURE [dbo].[spxSelectCountOfTempBatchInputByBatchCode]
    @strBatchNumberArray varchar(max)
AS
SELECT COUNT(*) FROM [tblTempBatchInput]
WHERE ',' + @strBatchNumberArray + ',' LIKE '%,' + CAST([lngBatchCode] AS varchar(20)) + ',%'",
"CREATE PROCEDURE [dbo].[spSelect1TempBatchInput]
    @lngPK int
AS
SELECT * FROM [tblTempBatchInput] WHERE [lngPKTempBatchInput] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllTempBatchInput]
AS
SELECT * FROM [tblTempBatchInput]",
"CREATE PROCEDURE [dbo].[spDelete1TempBatchInput]
    @lngPK int
AS
DELETE FROM [tblTempBatchInput] WHERE [lngPKTempBatchInput] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllTempBatchInput]
AS
DELETE FROM [tblTempBatchInput]",
"CREATE PROCEDURE [dbo].[spInsertTempBatchInput]
    @lngFKEmployee int,
    @lngFKAdditionDeduction int,
    @lngBatchExtraInputType int,
    @lngBatchCode int,
    @lngSequenceNumber int,
    @dblHours float,
    @dblAmount float,
    @lngFKCompany int,
    @strValue nvarchar(max),
    @blnFileImport bit,
    @dtmCreatedDate datetime,
    @blnProcessed bit,
    @strVarName nvarchar(max),
    @strShortCode nvarchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblTempBatchInput] ([lngFKEmployee], [lngFKAdditionDeduction], [lngBatchExtraInputType], [lngBatchCode], [lngSequenceNumber], [dblHours], [dblAmount], [lngFKCompany], [strValue], [blnFileImport], [dtmCreatedDate], [blnProcessed], [strVarName], [strShortCode])
VALUES (@lngFKEmployee, @lngFKAdditionDeduction, @lngBatchExtraInputType, @lngBatchCode, @lngSequenceNumber, @dblHours, @dblAmount, @lngFKCompany, @strValue, @blnFileImport, @dtmCreatedDate, @blnProcessed, @strVarName, @strShortCode)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateTempBatchInput]
    @lngPK int,
    @lngFKEmployee int,
    @lngFKAdditionDeduction int,
    @lngBatchExtraInputType int,
    @lngBatchCode int,
    @lngSequenceNumber int,
    @dblHours float,
    @dblAmount float,
    @lngFKCompany int,
    @strValue nvarchar(max),
    @blnFileImport bit,
    @dtmCreatedDate datetime,
    @blnProcessed bit,
    @strVarName nvarchar(max),
    @strShortCode nvarchar(max)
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
WHERE [lngPKTempBatchInput] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTempBatchInputByEmployee]
    @lngFK int
AS
SELECT * FROM [tblTempBatchInput] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTempBatchInputByAdditionDeduction]
    @lngFK int
AS
SELECT * FROM [tblTempBatchInput] WHERE [lngFKAdditionDeduction] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTempBatchInputByCompany]
    @lngFK int
AS
SELECT * FROM [tblTempBatchInput] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTempBatchInputByEmployee]
    @lngFK int
AS
DELETE FROM [tblTempBatchInput] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTempBatchInputByAdditionDeduction]
    @lngFK int
AS
DELETE FROM [tblTempBatchInput] WHERE [lngFKAdditionDeduction] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTempBatchInputByCompany]
    @lngFK int
AS
DELETE FROM [tblTempBatchInput] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1TempCompany]
    @lngPK int
AS
SELECT * FROM [tblTempCompany] WHERE [lngPKTempCompany] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllTempCompany]
AS
SELECT * FROM [tblTempCompany]",
"CREATE PROCEDURE [dbo].[spDelete1TempCompany]
    @lngPK int
AS
DELETE FROM [tblTempCompany] WHERE [lngPKTempCompany] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllTempCompany]
AS
DELETE FROM [tblTempCompany]",
"CREATE PROCEDURE [dbo].[spInsertTempCompany]
    @strClientNumber nvarchar(max),
    @strCompanyName nvarchar(max),
    @strAddress1 nvarchar(max),
    @strAddress2 nvarchar(max),
    @strAddress3 nvarchar(max),
    @strAddress4 nvarchar(max),
    @strPostcode nvarchar(max),
    @strCountry nvarchar(max),
    @strPhoneNumber nvarchar(max),
    @strTaxRef nvarchar(max),
    @strTaxDistrict nvarchar(max),
    @strTaxDistrictName nvarchar(max),
    @lngNICMethod int,
    @strBankName nvarchar(max),
    @strBankSortCode nvarchar(max),
    @strBankBranch nvarchar(max),
    @strBankAccountNo nvarchar(max),
    @strBankAccountName nvarchar(max),
    @strBuildingSocietyRollNo nvarchar(max),
    @strSection nvarchar(max),
    @strUserDefinedLable1 nvarchar(max),
    @strECON nvarchar(max),
    @strECONSuffix char(1),
    @strAccountsOfficeRef nvarchar(max),
    @strCoTaxUTR nvarchar(max),
    @lngStatusEnum int,
    @dtmDateProcessed datetime,
    @strError varchar(max),
    @strFBIUserID nvarchar(max),
    @strFBIPassword nvarchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblTempCompany] ([strClientNumber], [strCompanyName], [strAddress1], [strAddress2], [strAddress3], [strAddress4], [strPostcode], [strCountry], [strPhoneNumber], [strTaxRef], [strTaxDistrict], [strTaxDistrictName], [lngNICMethod], [strBankName], [strBankSortCode], [strBankBranch], [strBankAccountNo], [strBankAccountName], [strBuildingSocietyRollNo], [strSection], [strUserDefinedLable1], [strECON], [strECONSuffix], [strAccountsOfficeRef], [strCoTaxUTR], [lngStatusEnum], [dtmDateProcessed], [strError], [strFBIUserID], [strFBIPassword])
VALUES (@strClientNumber, @strCompanyName, @strAddress1, @strAddress2, @strAddress3, @strAddress4, @strPostcode, @strCountry, @strPhoneNumber, @strTaxRef, @strTaxDistrict, @strTaxDistrictName, @lngNICMethod, @strBankName, @strBankSortCode, @strBankBranch, @strBankAccountNo, @strBankAccountName, @strBuildingSocietyRollNo, @strSection, @strUserDefinedLable1, @strECON, @strECONSuffix, @strAccountsOfficeRef, @strCoTaxUTR, @lngStatusEnum, @dtmDateProcessed, @strError, @strFBIUserID, @strFBIPassword)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateTempCompany]
    @lngPK int,
    @strClientNumber nvarchar(max),
    @strCompanyName nvarchar(max),
    @strAddress1 nvarchar(max),
    @strAddress2 nvarchar(max),
    @strAddress3 nvarchar(max),
    @strAddress4 nvarchar(max),
    @strPostcode nvarchar(max),
    @strCountry nvarchar(max),
    @strPhoneNumber nvarchar(max),
    @strTaxRef nvarchar(max),
    @strTaxDistrict nvarchar(max),
    @strTaxDistrictName nvarchar(max),
    @lngNICMethod int,
    @strBankName nvarchar(max),
    @strBankSortCode nvarchar(max),
    @strBankBranch nvarchar(max),
    @strBankAccountNo nvarchar(max),
    @strBankAccountName nvarchar(max),
    @strBuildingSocietyRollNo nvarchar(max),
    @strSection nvarchar(max),
    @strUserDefinedLable1 nvarchar(max),
    @strECON nvarchar(max),
    @strECONSuffix char(1),
    @strAccountsOfficeRef nvarchar(max),
    @strCoTaxUTR nvarchar(max),
    @lngStatusEnum int,
    @dtmDateProcessed datetime,
    @strError varchar(max),
    @strFBIUserID nvarchar(max),
    @strFBIPassword nvarchar(max)
AS
UPDATE [tblTempCompany] SET
    [strClientNumber] = @strClientNumber,
    [strCompanyName] = @strCompanyName,
    [strAddress1] = @strAddress1,
    [strAddress2] = @strAddress2,
    [strAddress3] = @strAddress3,
    [strAddress4] = @strAddress4,
    [strPostcode] = @strPostcode,
    [strCountry] = @strCountry,
    [strPhoneNumber] = @strPhoneNumber,
    [strTaxRef] = @strTaxRef,
    [strTaxDistrict] = @strTaxDistrict,
    [strTaxDistrictName] = @strTaxDistrictName,
    [lngNICMethod] = @lngNICMethod,
    [strBankName] = @strBankName,
    [strBankSortCode] = @strBankSortCode,
    [strBankBranch] = @strBankBranch,
    [strBankAccountNo] = @strBankAccountNo,
    [strBankAccountName] = @strBankAccountName,
    [strBuildingSocietyRollNo] = @strBuildingSocietyRollNo,
    [strSection] = @strSection,
    [strUserDefinedLable1] = @strUserDefinedLable1,
    [strECON] = @strECON,
    [strECONSuffix] = @strECONSuffix,
    [strAccountsOfficeRef] = @strAccountsOfficeRef,
    [strCoTaxUTR] = @strCoTaxUTR,
    [lngStatusEnum] = @lngStatusEnum,
    [dtmDateProcessed] = @dtmDateProcessed,
    [strError] = @strError,
    [strFBIUserID] = @strFBIUserID,
    [strFBIPassword] = @strFBIPassword
WHERE [lngPKTempCompany] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectTempNewRecordSummaryByEnumProcessStateAndWPKCompany]
    @lngValue int,
    @lngWPKCompany int
AS
SELECT * FROM [tblTempNewRecord] WHERE [lngenmProcessState] = @lngValue AND [lngWPKCompany] = @lngWPKCompany",
"CREATE PROCEDURE [dbo].[spInsertTempNewRecord]
    @lngWebPrimaryKey bigint,
    @lngLocalPrimaryKey int,
    @strEntityName varchar(max),
    @strEntityDescription varchar(max),
    @strRelatedEntityDescription varchar(max),
    @strXMLData varchar(max),
    @strDownloadedByUser varchar(max),
    @dtmDownloaded datetime,
    @lngenmUpdateState int,
    @lngenmProcessState int,
    @lngWPKCompany int,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblTempNewRecord] ([lngWebPrimaryKey], [lngLocalPrimaryKey], [strEntityName], [strEntityDescription], [strRelatedEntityDescription], [strXMLData], [strDownloadedByUser], [dtmDownloaded], [lngenmUpdateState], [lngenmProcessState], [lngWPKCompany], [strID])
VALUES (@lngWebPrimaryKey, @lngLocalPrimaryKey, @strEntityName, @strEntityDescription, @strRelatedEntityDescription, @strXMLData, @strDownloadedByUser, @dtmDownloaded, @lngenmUpdateState, @lngenmProcessState, @lngWPKCompany, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateTempNewRecord]
    @lngPK int,
    @lngWebPrimaryKey bigint,
    @lngLocalPrimaryKey int,
    @strEntityName varchar(max),
    @strEntityDescription varchar(max),
    @strRelatedEntityDescription varchar(max),
    @strXMLData varchar(max),
    @strDownloadedByUser varchar(max),
    @dtmDownloaded datetime,
    @lngenmUpdateState int,
    @lngenmProcessState int,
    @lngWPKCompany int,
    @strID varchar(max)
AS
UPDATE [tblTempNewRecord] SET
    [lngWebPrimaryKey] = @lngWebPrimaryKey,
    [lngLocalPrimaryKey] = @lngLocalPrimaryKey,
    [strEntityName] = @strEntityName,
    [strEntityDescription] = @strEntityDescription,
    [strRelatedEntityDescription] = @strRelatedEntityDescription,
    [strXMLData] = @strXMLData,
    [strDownloadedByUser] = @strDownloadedByUser,
    [dtmDownloaded] = @dtmDownloaded,
    [lngenmUpdateState] = @lngenmUpdateState,
    [lngenmProcessState] = @lngenmProcessState,
    [lngWPKCompany] = @lngWPKCompany,
    [strID] = @strID
WHERE [lngPKTempNewRecord] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForTempNewRecordByProcessState]
    @lngenm int
AS
SELECT * FROM [tblTempNewRecord] WHERE [lngenmProcessState] = @lngenm",
"CREATE PROCEDURE [dbo].[spxSelectTempNewRecordSummaryByEnumProcessState]
    @lngValue int
AS
SELECT * FROM [tblTempNewRecord] WHERE [lngenmProcessState] = @lngValue",
"CREATE PROCEDURE [dbo].[spxUpdateTempNewRecordProcessState]
    @lngPKTempNewRecord int,
    @lngenmProcessState int
AS
UPDATE [tblTempNewRecord] SET
    [lngenmProcessState] = @lngenmProcessState
WHERE [lngPKTempNewRecord] = @lngPKTempNewRecord",
"CREATE PROCEDURE [dbo].[spxUpdateTempNewRecordUpdateState]
    @lngPKTempNewRecord int,
    @lngenmUpdateState int
AS
UPDATE [tblTempNewRecord] SET
    [lngenmUpdateState] = @lngenmUpdateState
WHERE [lngPKTempNewRecord] = @lngPKTempNewRecord",
"CREATE PROCEDURE [dbo].[spSelect1TempPayslipAdditions]
    @lngPK int
AS
SELECT * FROM [tblTempPayslipAdditions] WHERE [lngPKTempPayslipAdditions] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllTempPayslipAdditions]
AS
SELECT * FROM [tblTempPayslipAdditions]",
"CREATE PROCEDURE [dbo].[spDelete1TempPayslipAdditions]
    @lngPK int
AS
DELETE FROM [tblTempPayslipAdditions] WHERE [lngPKTempPayslipAdditions] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllTempPayslipAdditions]
AS
DELETE FROM [tblTempPayslipAdditions]",
"CREATE PROCEDURE [dbo].[spInsertTempPayslipAdditions]
    @lngFKUser int,
    @lngFKPay int,
    @lngPayWM int,
    @lngFKEmployee int,
    @dblRemainingAdditions float,
    @strDescription1 nvarchar(max),
    @dblNoHours1 float,
    @dblRate1 float,
    @dblAmount1 float,
    @strDescription2 nvarchar(max),
    @dblNoHours2 float,
    @dblRate2 float,
    @dblAmount2 float,
    @strDescription3 nvarchar(max),
    @dblNoHours3 float,
    @dblRate3 float,
    @dblAmount3 float,
    @strDescription4 nvarchar(max),
    @dblNoHours4 float,
    @dblRate4 float,
    @dblAmount4 float,
    @strDescription5 nvarchar(max),
    @dblNoHours5 float,
    @dblRate5 float,
    @dblAmount5 float,
    @strDescription6 nvarchar(max),
    @dblNoHours6 float,
    @dblRate6 float,
    @dblAmount6 float,
    @strDescription7 nvarchar(max),
    @dblNoHours7 float,
    @dblRate7 float,
    @dblAmount7 float,
    @strDescription8 nvarchar(max),
    @dblNoHours8 float,
    @dblRate8 float,
    @dblAmount8 float,
    @strDescription9 nvarchar(max),
    @dblNoHours9 float,
    @dblRate9 float,
    @dblAmount9 float,
    @strDescription10 nvarchar(max),
    @dblNoHours10 float,
    @dblRate10 float,
    @dblAmount10 float,
    @strDescription11 nvarchar(max),
    @dblNoHours11 float,
    @dblRate11 float,
    @dblAmount11 float,
    @strDescription12 nvarchar(max),
    @dblNoHours12 float,
    @dblRate12 float,
    @dblAmount12 float,
    @strDescription13 nvarchar(max),
    @dblNoHours13 float,
    @dblRate13 float,
    @dblAmount13 float,
    @strDescription14 nvarchar(max),
    @dblNoHours14 float,
    @dblRate14 float,
    @dblAmount14 float,
    @strDescription15 nvarchar(max),
    @dblNoHours15 float,
    @dblRate15 float,
    @dblAmount15 float,
    @dblExpenses float,
    @dblNonTaxableAdditions float,
    @strNonTaxableAdditionName nvarchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblTempPayslipAdditions] ([lngFKUser], [lngFKPay], [lngPayWM], [lngFKEmployee], [dblRemainingAdditions], [strDescription1], [dblNoHours1], [dblRate1], [dblAmount1], [strDescription2], [dblNoHours2], [dblRate2], [dblAmount2], [strDescription3], [dblNoHours3], [dblRate3], [dblAmount3], [strDescription4], [dblNoHours4], [dblRate4], [dblAmount4], [strDescription5], [dblNoHours5], [dblRate5], [dblAmount5], [strDescription6], [dblNoHours6], [dblRate6], [dblAmount6], [strDescription7], [dblNoHours7], [dblRate7], [dblAmount7], [strDescription8], [dblNoHours8], [dblRate8], [dblAmount8], [strDescription9], [dblNoHours9], [dblRate9], [dblAmount9], [strDescription10], [dblNoHours10], [dblRate10], [dblAmount10], [strDescription11], [dblNoHours11], [dblRate11], [dblAmount11], [strDescription12], [dblNoHours12], [dblRate12], [dblAmount12], [strDescription13], [dblNoHours13], [dblRate13], [dblAmount13], [strDescription14], [dblNoHours14], [dblRate14], [dblAmount14], [strDescription15], [dblNoHours15], [dblRate15], [dblAmount15], [dblExpenses], [dblNonTaxableAdditions], [strNonTaxableAdditionName])
VALUES (@lngFKUser, @lngFKPay, @lngPayWM, @lngFKEmployee, @dblRemainingAdditions, @strDescription1, @dblNoHours1, @dblRate1, @dblAmount1, @strDescription2, @dblNoHours2, @dblRate2, @dblAmount2, @strDescription3, @dblNoHours3, @dblRate3, @dblAmount3, @strDescription4, @dblNoHours4, @dblRate4, @dblAmount4, @strDescription5, @dblNoHours5, @dblRate5, @dblAmount5, @strDescription6, @dblNoHours6, @dblRate6, @dblAmount6, @strDescription7, @dblNoHours7, @dblRate7, @dblAmount7, @strDescription8, @dblNoHours8, @dblRate8, @dblAmount8, @strDescription9, @dblNoHours9, @dblRate9, @dblAmount9, @strDescription10, @dblNoHours10, @dblRate10, @dblAmount10, @strDescription11, @dblNoHours11, @dblRate11, @dblAmount11, @strDescription12, @dblNoHours12, @dblRate12, @dblAmount12, @strDescription13, @dblNoHours13, @dblRate13, @dblAmount13, @strDescription14, @dblNoHours14, @dblRate14, @dblAmount14, @strDescription15, @dblNoHours15, @dblRate15, @dblAmount15, @dblExpenses, @dblNonTaxableAdditions, @strNonTaxableAdditionName)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateTempPayslipAdditions]
    @lngPK int,
    @lngFKUser int,
    @lngFKPay int,
    @lngPayWM int,
    @lngFKEmployee int,
    @dblRemainingAdditions float,
    @strDescription1 nvarchar(max),
    @dblNoHours1 float,
    @dblRate1 float,
    @dblAmount1 float,
    @strDescription2 nvarchar(max),
    @dblNoHours2 float,
    @dblRate2 float,
    @dblAmount2 float,
    @strDescription3 nvarchar(max),
    @dblNoHours3 float,
    @dblRate3 float,
    @dblAmount3 float,
    @strDescription4 nvarchar(max),
    @dblNoHours4 float,
    @dblRate4 float,
    @dblAmount4 float,
    @strDescription5 nvarchar(max),
    @dblNoHours5 float,
    @dblRate5 float,
    @dblAmount5 float,
    @strDescription6 nvarchar(max),
    @dblNoHours6 float,
    @dblRate6 float,
    @dblAmount6 float,
    @strDescription7 nvarchar(max),
    @dblNoHours7 float,
    @dblRate7 float,
    @dblAmount7 float,
    @strDescription8 nvarchar(max),
    @dblNoHours8 float,
    @dblRate8 float,
    @dblAmount8 float,
    @strDescription9 nvarchar(max),
    @dblNoHours9 float,
    @dblRate9 float,
    @dblAmount9 float,
    @strDescription10 nvarchar(max),
    @dblNoHours10 float,
    @dblRate10 float,
    @dblAmount10 float,
    @strDescription11 nvarchar(max),
    @dblNoHours11 float,
    @dblRate11 float,
    @dblAmount11 float,
    @strDescription12 nvarchar(max),
    @dblNoHours12 float,
    @dblRate12 float,
    @dblAmount12 float,
    @strDescription13 nvarchar(max),
    @dblNoHours13 float,
    @dblRate13 float,
    @dblAmount13 float,
    @strDescription14 nvarchar(max),
    @dblNoHours14 float,
    @dblRate14 float,
    @dblAmount14 float,
    @strDescription15 nvarchar(max),
    @dblNoHours15 float,
    @dblRate15 float,
    @dblAmount15 float,
    @dblExpenses float,
    @dblNonTaxableAdditions float,
    @strNonTaxableAdditionName nvarchar(max)
AS
UPDATE [tblTempPayslipAdditions] SET
    [lngFKUser] = @lngFKUser,
    [lngFKPay] = @lngFKPay,
    [lngPayWM] = @lngPayWM,
    [lngFKEmployee] = @lngFKEmployee,
    [dblRemainingAdditions] = @dblRemainingAdditions,
    [strDescription1] = @strDescription1,
    [dblNoHours1] = @dblNoHours1,
    [dblRate1] = @dblRate1,
    [dblAmount1] = @dblAmount1,
    [strDescription2] = @strDescription2,
    [dblNoHours2] = @dblNoHours2,
    [dblRate2] = @dblRate2,
    [dblAmount2] = @dblAmount2,
    [strDescription3] = @strDescription3,
    [dblNoHours3] = @dblNoHours3,
    [dblRate3] = @dblRate3,
    [dblAmount3] = @dblAmount3,
    [strDescription4] = @strDescription4,
    [dblNoHours4] = @dblNoHours4,
    [dblRate4] = @dblRate4,
    [dblAmount4] = @dblAmount4,
    [strDescription5] = @strDescription5,
    [dblNoHours5] = @dblNoHours5,
    [dblRate5] = @dblRate5,
    [dblAmount5] = @dblAmount5,
    [strDescription6] = @strDescription6,
    [dblNoHours6] = @dblNoHours6,
    [dblRate6] = @dblRate6,
    [dblAmount6] = @dblAmount6,
    [strDescription7] = @strDescription7,
    [dblNoHours7] = @dblNoHours7,
    [dblRate7] = @dblRate7,
    [dblAmount7] = @dblAmount7,
    [strDescription8] = @strDescription8,
    [dblNoHours8] = @dblNoHours8,
    [dblRate8] = @dblRate8,
    [dblAmount8] = @dblAmount8,
    [strDescription9] = @strDescription9,
    [dblNoHours9] = @dblNoHours9,
    [dblRate9] = @dblRate9,
    [dblAmount9] = @dblAmount9,
    [strDescription10] = @strDescription10,
    [dblNoHours10] = @dblNoHours10,
    [dblRate10] = @dblRate10,
    [dblAmount10] = @dblAmount10,
    [strDescription11] = @strDescription11,
    [dblNoHours11] = @dblNoHours11,
    [dblRate11] = @dblRate11,
    [dblAmount11] = @dblAmount11,
    [strDescription12] = @strDescription12,
    [dblNoHours12] = @dblNoHours12,
    [dblRate12] = @dblRate12,
    [dblAmount12] = @dblAmount12,
    [strDescription13] = @strDescription13,
    [dblNoHours13] = @dblNoHours13,
    [dblRate13] = @dblRate13,
    [dblAmount13] = @dblAmount13,
    [strDescription14] = @strDescription14,
    [dblNoHours14] = @dblNoHours14,
    [dblRate14] = @dblRate14,
    [dblAmount14] = @dblAmount14,
    [strDescription15] = @strDescription15,
    [dblNoHours15] = @dblNoHours15,
    [dblRate15] = @dblRate15,
    [dblAmount15] = @dblAmount15,
    [dblExpenses] = @dblExpenses,
    [dblNonTaxableAdditions] = @dblNonTaxableAdditions,
    [strNonTaxableAdditionName] = @strNonTaxableAdditionName
WHERE [lngPKTempPayslipAdditions] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTempPayslipAdditionsByUser]
    @lngFK int
AS
SELECT * FROM [tblTempPayslipAdditions] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTempPayslipAdditionsByPay]
    @lngFK int
AS
SELECT * FROM [tblTempPayslipAdditions] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTempPayslipAdditionsByEmployee]
    @lngFK int
AS
SELECT * FROM [tblTempPayslipAdditions] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTempPayslipAdditionsByUser]
    @lngFK int
AS
DELETE FROM [tblTempPayslipAdditions] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTempPayslipAdditionsByPay]
    @lngFK int
AS
DELETE FROM [tblTempPayslipAdditions] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTempPayslipAdditionsByEmployee]
    @lngFK int
AS
DELETE FROM [tblTempPayslipAdditions] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1TempPayslipDeductions]
    @lngPK int
AS
SELECT * FROM [tblTempPayslipDeductions] WHERE [lngPKTempPayslipDeductions] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllTempPayslipDeductions]
AS
SELECT * FROM [tblTempPayslipDeductions]",
"CREATE PROCEDURE [dbo].[spDelete1TempPayslipDeductions]
    @lngPK int
AS
DELETE FROM [tblTempPayslipDeductions] WHERE [lngPKTempPayslipDeductions] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllTempPayslipDeductions]
AS
DELETE FROM [tblTempPayslipDeductions]",
"CREATE PROCEDURE [dbo].[spInsertTempPayslipDeductions]
    @lngFKUser int,
    @lngFKPay int,
    @lngPayWM int,
    @lngFKEmployee int,
    @dblRemainingDeductions float,
    @strDescription1 nvarchar(max),
    @blnAdminCharge1 bit,
    @dblAmount1 float,
    @strDescription2 nvarchar(max),
    @blnAdminCharge2 bit,
    @dblAmount2 float,
    @strDescription3 nvarchar(max),
    @blnAdminCharge3 bit,
    @dblAmount3 float,
    @strDescription4 nvarchar(max),
    @blnAdminCharge4 bit,
    @dblAmount4 float,
    @strDescription5 nvarchar(max),
    @blnAdminCharge5 bit,
    @dblAmount5 float,
    @strDescription6 nvarchar(max),
    @blnAdminCharge6 bit,
    @dblAmount6 float,
    @strDescription7 nvarchar(max),
    @blnAdminCharge7 bit,
    @dblAmount7 float,
    @dblCompanyMargin float
AS
SET NOCOUNT ON
INSERT INTO [tblTempPayslipDeductions] ([lngFKUser], [lngFKPay], [lngPayWM], [lngFKEmployee], [dblRemainingDeductions], [strDescription1], [blnAdminCharge1], [dblAmount1], [strDescription2], [blnAdminCharge2], [dblAmount2], [strDescription3], [blnAdminCharge3], [dblAmount3], [strDescription4], [blnAdminCharge4], [dblAmount4], [strDescription5], [blnAdminCharge5], [dblAmount5], [strDescription6], [blnAdminCharge6], [dblAmount6], [strDescription7], [blnAdminCharge7], [dblAmount7], [dblCompanyMargin])
VALUES (@lngFKUser, @lngFKPay, @lngPayWM, @lngFKEmployee, @dblRemainingDeductions, @strDescription1, @blnAdminCharge1, @dblAmount1, @strDescription2, @blnAdminCharge2, @dblAmount2, @strDescription3, @blnAdminCharge3, @dblAmount3, @strDescription4, @blnAdminCharge4, @dblAmount4, @strDescription5, @blnAdminCharge5, @dblAmount5, @strDescription6, @blnAdminCharge6, @dblAmount6, @strDescription7, @blnAdminCharge7, @dblAmount7, @dblCompanyMargin)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateTempPayslipDeductions]
    @lngPK int,
    @lngFKUser int,
    @lngFKPay int,
    @lngPayWM int,
    @lngFKEmployee int,
    @dblRemainingDeductions float,
    @strDescription1 nvarchar(max),
    @blnAdminCharge1 bit,
    @dblAmount1 float,
    @strDescription2 nvarchar(max),
    @blnAdminCharge2 bit,
    @dblAmount2 float,
    @strDescription3 nvarchar(max),
    @blnAdminCharge3 bit,
    @dblAmount3 float,
    @strDescription4 nvarchar(max),
    @blnAdminCharge4 bit,
    @dblAmount4 float,
    @strDescription5 nvarchar(max),
    @blnAdminCharge5 bit,
    @dblAmount5 float,
    @strDescription6 nvarchar(max),
    @blnAdminCharge6 bit,
    @dblAmount6 float,
    @strDescription7 nvarchar(max),
    @blnAdminCharge7 bit,
    @dblAmount7 float,
    @dblCompanyMargin float
AS
UPDATE [tblTempPayslipDeductions] SET
    [lngFKUser] = @lngFKUser,
    [lngFKPay] = @lngFKPay,
    [lngPayWM] = @lngPayWM,
    [lngFKEmployee] = @lngFKEmployee,
    [dblRemainingDeductions] = @dblRemainingDeductions,
    [strDescription1] = @strDescription1,
    [blnAdminCharge1] = @blnAdminCharge1,
    [dblAmount1] = @dblAmount1,
    [strDescription2] = @strDescription2,
    [blnAdminCharge2] = @blnAdminCharge2,
    [dblAmount2] = @dblAmount2,
    [strDescription3] = @strDescription3,
    [blnAdminCharge3] = @blnAdminCharge3,
    [dblAmount3] = @dblAmount3,
    [strDescription4] = @strDescription4,
    [blnAdminCharge4] = @blnAdminCharge4,
    [dblAmount4] = @dblAmount4,
    [strDescription5] = @strDescription5,
    [blnAdminCharge5] = @blnAdminCharge5,
    [dblAmount5] = @dblAmount5,
    [strDescription6] = @strDescription6,
    [blnAdminCharge6] = @blnAdminCharge6,
    [dblAmount6] = @dblAmount6,
    [strDescription7] = @strDescription7,
    [blnAdminCharge7] = @blnAdminCharge7,
    [dblAmount7] = @dblAmount7,
    [dblCompanyMargin] = @dblCompanyMargin
WHERE [lngPKTempPayslipDeductions] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTempPayslipDeductionsByUser]
    @lngFK int
AS
SELECT * FROM [tblTempPayslipDeductions] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTempPayslipDeductionsByPay]
    @lngFK int
AS
SELECT * FROM [tblTempPayslipDeductions] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTempPayslipDeductionsByEmployee]
    @lngFK int
AS
SELECT * FROM [tblTempPayslipDeductions] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTempPayslipDeductionsByUser]
    @lngFK int
AS
DELETE FROM [tblTempPayslipDeductions] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTempPayslipDeductionsByPay]
    @lngFK int
AS
DELETE FROM [tblTempPayslipDeductions] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTempPayslipDeductionsByEmployee]
    @lngFK int
AS
DELETE FROM [tblTempPayslipDeductions] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1TempPayslipPensions]
    @lngPK int
AS
SELECT * FROM [tblTempPayslipPensions] WHERE [lngPKTempPayslipPensions] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllTempPayslipPensions]
AS
SELECT * FROM [tblTempPayslipPensions]",
"CREATE PROCEDURE [dbo].[spDelete1TempPayslipPensions]
    @lngPK int
AS
DELETE FROM [tblTempPayslipPensions] WHERE [lngPKTempPayslipPensions] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllTempPayslipPensions]
AS
DELETE FROM [tblTempPayslipPensions]",
"CREATE PROCEDURE [dbo].[spInsertTempPayslipPensions]
    @lngFKUser int,
    @lngFKPay int,
    @lngPayWM int,
    @lngFKEmployee int,
    @strPensionFundName1 nvarchar(max),
    @dblMPEE1 float,
    @dblMPER1 float,
    @strPensionFundName2 nvarchar(max),
    @dblMPEE2 float,
    @dblMPER2 float,
    @strPensionFundName3 nvarchar(max),
    @dblMPEE3 float,
    @dblMPER3 float,
    @lngPensionCalculationOperation int
AS
SET NOCOUNT ON
INSERT INTO [tblTempPayslipPensions] ([lngFKUser], [lngFKPay], [lngPayWM], [lngFKEmployee], [strPensionFundName1], [dblMPEE1], [dblMPER1], [strPensionFundName2], [dblMPEE2], [dblMPER2], [strPensionFundName3], [dblMPEE3], [dblMPER3], [lngPensionCalculationOperation])
VALUES (@lngFKUser, @lngFKPay, @lngPayWM, @lngFKEmployee, @strPensionFundName1, @dblMPEE1, @dblMPER1, @strPensionFundName2, @dblMPEE2, @dblMPER2, @strPensionFundName3, @dblMPEE3, @dblMPER3, @lngPensionCalculationOperation)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateTempPayslipPensions]
    @lngPK int,
    @lngFKUser int,
    @lngFKPay int,
    @lngPayWM int,
    @lngFKEmployee int,
    @strPensionFundName1 nvarchar(max),
    @dblMPEE1 float,
    @dblMPER1 float,
    @strPensionFundName2 nvarchar(max),
    @dblMPEE2 float,
    @dblMPER2 float,
    @strPensionFundName3 nvarchar(max),
    @dblMPEE3 float,
    @dblMPER3 float,
    @lngPensionCalculationOperation int
AS
UPDATE [tblTempPayslipPensions] SET
    [lngFKUser] = @lngFKUser,
    [lngFKPay] = @lngFKPay,
    [lngPayWM] = @lngPayWM,
    [lngFKEmployee] = @lngFKEmployee,
    [strPensionFundName1] = @strPensionFundName1,
    [dblMPEE1] = @dblMPEE1,
    [dblMPER1] = @dblMPER1,
    [strPensionFundName2] = @strPensionFundName2,
    [dblMPEE2] = @dblMPEE2,
    [dblMPER2] = @dblMPER2,
    [strPensionFundName3] = @strPensionFundName3,
    [dblMPEE3] = @dblMPEE3,
    [dblMPER3] = @dblMPER3,
    [lngPensionCalculationOperation] = @lngPensionCalculationOperation
WHERE [lngPKTempPayslipPensions] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTempPayslipPensionsByUser]
    @lngFK int
AS
SELECT * FROM [tblTempPayslipPensions] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTempPayslipPensionsByPay]
    @lngFK int
AS
SELECT * FROM [tblTempPayslipPensions] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForTempPayslipPensionsByEmployee]
    @lngFK int
AS
SELECT * FROM [tblTempPayslipPensions] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTempPayslipPensionsByUser]
    @lngFK int
AS
DELETE FROM [tblTempPayslipPensions] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTempPayslipPensionsByPay]
    @lngFK int
AS
DELETE FROM [tblTempPayslipPensions] WHERE [lngFKPay] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForTempPayslipPensionsByEmployee]
    @lngFK int
AS
DELETE FROM [tblTempPayslipPensions] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spUpdateTempSync]
    @lngPK int,
    @lngWebPrimaryKey bigint,
    @lngLocalPrimaryKey int,
    @lngenmOperation int,
    @lngenmPortalRowStatus int,
    @strEntityName varchar(max),
    @lngWFKCompany int,
    @strId varchar(max)
AS
UPDATE [tblTempSync] SET
    [lngWebPrimaryKey] = @lngWebPrimaryKey,
    [lngLocalPrimaryKey] = @lngLocalPrimaryKey,
    [lngenmOperation] = @lngenmOperation,
    [lngenmPortalRowStatus] = @lngenmPortalRowStatus,
    [strEntityName] = @strEntityName,
    [lngWFKCompany] = @lngWFKCompany,
    [strId] = @strId
WHERE [lngPKTempSync] = @lngPK",
"CREATE PROCEDURE [dbo].[spInsertTempSync]
    @lngWebPrimaryKey bigint,
    @lngLocalPrimaryKey int,
    @lngenmOperation int,
    @lngenmPortalRowStatus int,
    @strEntityName varchar(max),
    @lngWFKCompany int,
    @strId varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblTempSync] ([lngWebPrimaryKey], [lngLocalPrimaryKey], [lngenmOperation], [lngenmPortalRowStatus], [strEntityName], [lngWFKCompany], [strId])
VALUES (@lngWebPrimaryKey, @lngLocalPrimaryKey, @lngenmOperation, @lngenmPortalRowStatus, @strEntityName, @lngWFKCompany, @strId)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spxDeleteTempSyncRowByGlobalIdAndEntity]
    @strId varchar(max),
    @strEntityName varchar(max)
AS
DELETE FROM [tblTempSync]
WHERE [strId] = @strId
  AND [strEntityName] = @strEntityName",
"CREATE PROCEDURE [dbo].[spxDeleteTempSyncRowByWPKAndEntity]
    @lngWebPrimaryKey bigint,
    @strEntityName varchar(max)
AS
DELETE FROM [tblTempSync]
WHERE [lngWebPrimaryKey] = @lngWebPrimaryKey
  AND [strEntityName] = @strEntityName",
"CREATE PROCEDURE [dbo].[spxSelectAllTempSyncForEntityByOperationAndWPK]
    @lngWFKCompany int,
    @lngenmOperation int
AS
SELECT * FROM [tblTempSync]
WHERE [lngWFKCompany] = @lngWFKCompany
  AND [lngenmOperation] = @lngenmOperation",
"CREATE PROCEDURE [dbo].[spSelect1TempUpdate]
    @lngPK int
AS
SELECT * FROM [tblTempUpdate] WHERE [lngPKTempUpdate] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllTempUpdate]
AS
SELECT * FROM [tblTempUpdate]",
"CREATE PROCEDURE [dbo].[spDelete1TempUpdate]
    @lngPK int
AS
DELETE FROM [tblTempUpdate] WHERE [lngPKTempUpdate] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllTempUpdate]
AS
DELETE FROM [tblTempUpdate]",
"CREATE PROCEDURE [dbo].[spInsertTempUpdate]
    @lngWFKTempUpdate bigint,
    @lngWebPrimaryKey bigint,
    @strTableName varchar(max),
    @strFieldName varchar(max),
    @strNewValue varchar(max),
    @strOldValue varchar(max),
    @strCreatedByUser varchar(max),
    @dtmCreated datetime,
    @lngenmRowState int,
    @strDataType varchar(max),
    @lngenmUpdateState int,
    @lngenmProcessState int,
    @lngWFKCompany int,
    @strParentName varchar(max),
    @lngParentWebPrimaryKey bigint,
    @strID varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblTempUpdate] ([lngWFKTempUpdate], [lngWebPrimaryKey], [strTableName], [strFieldName], [strNewValue], [strOldValue], [strCreatedByUser], [dtmCreated], [lngenmRowState], [strDataType], [lngenmUpdateState], [lngenmProcessState], [lngWFKCompany], [strParentName], [lngParentWebPrimaryKey], [strID])
VALUES (@lngWFKTempUpdate, @lngWebPrimaryKey, @strTableName, @strFieldName, @strNewValue, @strOldValue, @strCreatedByUser, @dtmCreated, @lngenmRowState, @strDataType, @lngenmUpdateState, @lngenmProcessState, @lngWFKCompany, @strParentName, @lngParentWebPrimaryKey, @strID)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateTempUpdate]
    @lngPK int,
    @lngWFKTempUpdate bigint,
    @lngWebPrimaryKey bigint,
    @strTableName varchar(max),
    @strFieldName varchar(max),
    @strNewValue varchar(max),
    @strOldValue varchar(max),
    @strCreatedByUser varchar(max),
    @dtmCreated datetime,
    @lngenmRowState int,
    @strDataType varchar(max),
    @lngenmUpdateState int,
    @lngenmProcessState int,
    @lngWFKCompany int,
    @strParentName varchar(max),
    @lngParentWebPrimaryKey bigint,
    @strID varchar(max)
AS
UPDATE [tblTempUpdate] SET
    [lngWFKTempUpdate] = @lngWFKTempUpdate,
    [lngWebPrimaryKey] = @lngWebPrimaryKey,
    [strTableName] = @strTableName,
    [strFieldName] = @strFieldName,
    [strNewValue] = @strNewValue,
    [strOldValue] = @strOldValue,
    [strCreatedByUser] = @strCreatedByUser,
    [dtmCreated] = @dtmCreated,
    [lngenmRowState] = @lngenmRowState,
    [strDataType] = @strDataType,
    [lngenmUpdateState] = @lngenmUpdateState,
    [lngenmProcessState] = @lngenmProcessState,
    [lngWFKCompany] = @lngWFKCompany,
    [strParentName] = @strParentName,
    [lngParentWebPrimaryKey] = @lngParentWebPrimaryKey,
    [strID] = @strID
WHERE [lngPKTempUpdate] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectByWFKTempUpdate]
    @lngWFK bigint
AS
SELECT * FROM [tblTempUpdate] WHERE [lngWFKTempUpdate] = @lngWFK",
"CREATE PROCEDURE [dbo].[spxSelectTempUpdateByWFKCompany]
    @lngWFK bigint
AS
SELECT * FROM [tblTempUpdate] WHERE [lngWFKCompany] = @lngWFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForTempUpdateByRowState]
    @lngenm int
AS
SELECT * FROM [tblTempUpdate] WHERE [lngenmRowState] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForTempUpdateByUpdateState]
    @lngenm int
AS
SELECT * FROM [tblTempUpdate] WHERE [lngenmUpdateState] = @lngenm",
"CREATE PROCEDURE [dbo].[spSelectByEnumForTempUpdateByProcessState]
    @lngenm int
AS
SELECT * FROM [tblTempUpdate] WHERE [lngenmProcessState] = @lngenm",
"CREATE PROCEDURE [dbo].[spxDeleteByWFKTempUpdate]
    @lngWFK bigint
AS
DELETE FROM [tblTempUpdate] WHERE [lngWFKTempUpdate] = @lngWFK",
"CREATE PROCEDURE [dbo].[spxDeleteTempUpdateByWFKCompany]
    @lngWFK bigint
AS
DELETE FROM [tblTempUpdate] WHERE [lngWFKCompany] = @lngWFK",
"CREATE PROCEDURE [dbo].[spxSelectTempUpdateRowsByenmProcessState]
    @lngenmValue int
AS
SELECT * FROM [tblTempUpdate] WHERE [lngenmProcessState] = @lngenmValue",
"CREATE PROCEDURE [dbo].[spxSelectTempUpdateRowsByenmProcessStateAndParent]
    @strParent varchar(max),
    @lngParentWebPrimaryKey bigint,
    @lngenmValue int
AS
SELECT * FROM [tblTempUpdate]
WHERE [strParentName] = @strParent
  AND [lngParentWebPrimaryKey] = @lngParentWebPrimaryKey
  AND [lngenmProcessState] = @lngenmValue",
"CREATE PROCEDURE [dbo].[spxSelectTempUpdateRowsByenmProcessStateAndWFKCompany]
    @lngWFKCompany int,
    @lngenmValue int
AS
SELECT * FROM [tblTempUpdate]
WHERE [lngWFKCompany] = @lngWFKCompany
  AND [lngenmProcessState] = @lngenmValue",
"CREATE PROCEDURE [dbo].[spxUpdateTempUpdateState]
    @lngPKTempUpdate int,
    @lngenmValue int
AS
UPDATE [tblTempUpdate] SET [lngenmUpdateState] = @lngenmValue WHERE [lngPKTempUpdate] = @lngPKTempUpdate",
"CREATE PROCEDURE [dbo].[spxUpdateTempUpdateProcessState]
    @lngPKTempUpdate int,
    @lngenmValue int
AS
UPDATE [tblTempUpdate] SET [lngenmProcessState] = @lngenmValue WHERE [lngPKTempUpdate] = @lngPKTempUpdate",
"CREATE PROCEDURE [dbo].[spxUpdateTempUpdateProcessStateByWFKTempUpdate]
    @lngWFKTempUpdate int,
    @lngenmValue int
AS
UPDATE [tblTempUpdate] SET [lngenmProcessState] = @lngenmValue WHERE [lngWFKTempUpdate] = @lngWFKTempUpdate",
"CREATE PROCEDURE [dbo].[spxUpdateTempUpdateProcessStateFromStringOfPKs]
    @strListOfPKTempUpdate varchar(max),
    @lngenmValue int
AS
UPDATE [tblTempUpdate] SET [lngenmProcessState] = @lngenmValue
WHERE ',' + @strListOfPKTempUpdate + ',' LIKE '%,' + CAST([lngPKTempUpdate] AS varchar(20)) + ',%'",
"CREATE PROCEDURE [dbo].[spInsertTempWPKUpdate]
    @lngLocalPrimaryKey int,
    @lngWebPrimaryKey int,
    @lngenmProcessState int,
    @strEntityName varchar(max)
AS
SET NOCOUNT ON
INSERT INTO [tblTempWPKUpdate] ([lngLocalPrimaryKey], [lngWebPrimaryKey], [lngenmProcessState], [strEntityName])
VALUES (@lngLocalPrimaryKey, @lngWebPrimaryKey, @lngenmProcessState, @strEntityName)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelectByEnumForTempWPKUpdateByProcessState]
    @lngenm int
AS
SELECT * FROM [tblTempWPKUpdate] WHERE [lngenmProcessState] = @lngenm",
"CREATE PROCEDURE [dbo].[spUpdateTempWPKUpdate]
    @lngPK int,
    @lngLocalPrimaryKey int,
    @lngWebPrimaryKey int,
    @lngenmProcessState int,
    @strEntityName varchar(max)
AS
UPDATE [tblTempWPKUpdate] SET
    [lngLocalPrimaryKey] = @lngLocalPrimaryKey,
    [lngWebPrimaryKey] = @lngWebPrimaryKey,
    [lngenmProcessState] = @lngenmProcessState,
    [strEntityName] = @strEntityName
WHERE [lngPKTempWPKUpdate] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllUser]
AS
SELECT * FROM [tblUser]",
"CREATE PROCEDURE [dbo].[spSelect1User]
    @lngPK int
AS
SELECT * FROM [tblUser] WHERE [lngPKUser] = @lngPK",
"CREATE PROCEDURE [dbo].[spxSelectCountOfUsersLoggedIn]
AS
SELECT COUNT(*) FROM [tblUser] WHERE [blnLoggedOn] = 1",
"CREATE PROCEDURE [dbo].[spxSelectByUserName]
    @strUserName varchar(max)
AS
SELECT * FROM [tblUser] WHERE [strUserName] = @strUserName",
"CREATE PROCEDURE [dbo].[spDelete1User]
    @lngPK int
AS
DELETE FROM [tblUser] WHERE [lngPKUser] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllUser]
AS
DELETE FROM [tblUser]",
"CREATE PROCEDURE [dbo].[spInsertUser]
    @strUserName nvarchar(max),
    @strPassword nvarchar(max),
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
    @strDefaultArchivePath nvarchar(max),
    @blnCreateCompanies bit,
    @lngFKCurrentSection int,
    @blnFBIAllowed bit,
    @strUserDefinedLabel1 nvarchar(max),
    @strUserDefinedLabel2 nvarchar(max),
    @strUserDefinedLabel3 nvarchar(max),
    @strUserDefinedLabel4 nvarchar(max),
    @strUserDefinedLabel5 nvarchar(max),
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
    @strHMRCExportFolderPath nvarchar(max),
    @lngSearchField int,
    @lngComparisonField int,
    @blnAutoGenerateEmpLetters bit,
    @blnProduceExportFilesAfterPayrollClosed bit,
    @strDisplayName nvarchar(max),
    @lngFKRole int,
    @blnDataSecurityAdviceRejected bit,
    @lngFKUserPreviousYear int,
    @blnProcessPortalUpdates bit,
    @lngenmPasswordStatus int,
    @dtmPasswordLastChanged datetime
AS
SET NOCOUNT ON
INSERT INTO [tblUser] ([strUserName], [strPassword], [blnLocked], [blnLoggedOn], [blnSupervisor], [lngFKCompany], [lngFKEmployee], [blnRestoreWindowState], [blnShowSplashScreen], [blnRestoreCurrentCompany], [blnRestoreCurrentEmployee], [blnRestoreGroupingPriority], [lngMDIWindowState], [blnQPayMode], [blnArchive], [blnQPayModeAllowed], [blnShowReportSelection], [blnShowReportMaximized], [lngReportZoomLevel], [strDefaultArchivePath], [blnCreateCompanies], [lngFKCurrentSection], [blnFBIAllowed], [strUserDefinedLabel1], [strUserDefinedLabel2], [strUserDefinedLabel3], [strUserDefinedLabel4], [strUserDefinedLabel5], [blnDisableQuerySub], [lngSelectNumberOfCompanies], [blnBackupAllowed], [lngCompanyIndex], [lngBulletinNumber], [blnHideBulletinMsg], [blnHideXMLMsg], [lngLoginCount], [dtmLastLoggedIn], [blnRTIUIEnabled], [strHMRCExportFolderPath], [lngSearchField], [lngComparisonField], [blnAutoGenerateEmpLetters], [blnProduceExportFilesAfterPayrollClosed], [strDisplayName], [lngFKRole], [blnDataSecurityAdviceRejected], [lngFKUserPreviousYear], [blnProcessPortalUpdates], [lngenmPasswordStatus], [dtmPasswordLastChanged])
VALUES (@strUserName, @strPassword, @blnLocked, @blnLoggedOn, @blnSupervisor, @lngFKCompany, @lngFKEmployee, @blnRestoreWindowState, @blnShowSplashScreen, @blnRestoreCurrentCompany, @blnRestoreCurrentEmployee, @blnRestoreGroupingPriority, @lngMDIWindowState, @blnQPayMode, @blnArchive, @blnQPayModeAllowed, @blnShowReportSelection, @blnShowReportMaximized, @lngReportZoomLevel, @strDefaultArchivePath, @blnCreateCompanies, @lngFKCurrentSection, @blnFBIAllowed, @strUserDefinedLabel1, @strUserDefinedLabel2, @strUserDefinedLabel3, @strUserDefinedLabel4, @strUserDefinedLabel5, @blnDisableQuerySub, @lngSelectNumberOfCompanies, @blnBackupAllowed, @lngCompanyIndex, @lngBulletinNumber, @blnHideBulletinMsg, @blnHideXMLMsg, @lngLoginCount, @dtmLastLoggedIn, @blnRTIUIEnabled, @strHMRCExportFolderPath, @lngSearchField, @lngComparisonField, @blnAutoGenerateEmpLetters, @blnProduceExportFilesAfterPayrollClosed, @strDisplayName, @lngFKRole, @blnDataSecurityAdviceRejected, @lngFKUserPreviousYear, @blnProcessPortalUpdates, @lngenmPasswordStatus, @dtmPasswordLastChanged)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateUser]
    @lngPK int,
    @strUserName nvarchar(max),
    @strPassword nvarchar(max),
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
    @strDefaultArchivePath nvarchar(max),
    @blnCreateCompanies bit,
    @lngFKCurrentSection int,
    @blnFBIAllowed bit,
    @strUserDefinedLabel1 nvarchar(max),
    @strUserDefinedLabel2 nvarchar(max),
    @strUserDefinedLabel3 nvarchar(max),
    @strUserDefinedLabel4 nvarchar(max),
    @strUserDefinedLabel5 nvarchar(max),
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
    @strHMRCExportFolderPath nvarchar(max),
    @lngSearchField int,
    @lngComparisonField int,
    @blnAutoGenerateEmpLetters bit,
    @blnProduceExportFilesAfterPayrollClosed bit,
    @strDisplayName nvarchar(max),
    @lngFKRole int,
    @blnDataSecurityAdviceRejected bit,
    @lngFKUserPreviousYear int,
    @blnProcessPortalUpdates bit,
    @lngenmPasswordStatus int,
    @dtmPasswordLastChanged datetime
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
WHERE [lngPKUser] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserByCompany]
    @lngFK int
AS
SELECT * FROM [tblUser] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserByEmployee]
    @lngFK int
AS
SELECT * FROM [tblUser] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserByCurrentSection]
    @lngFK int
AS
SELECT * FROM [tblUser] WHERE [lngFKCurrentSection] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserByRole]
    @lngFK int
AS
SELECT * FROM [tblUser] WHERE [lngFKRole] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserByUserPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblUser] WHERE [lngFKUserPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByEnumForUserByPasswordStatus]
    @lngenm int
AS
SELECT * FROM [tblUser] WHERE [lngenmPasswordStatus] = @lngenm",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserByCompany]
    @lngFK int
AS
DELETE FROM [tblUser] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserByEmployee]
    @lngFK int
AS
DELETE FROM [tblUser] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserByCurrentSection]
    @lngFK int
AS
DELETE FROM [tblUser] WHERE [lngFKCurrentSection] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserByRole]
    @lngFK int
AS
DELETE FROM [tblUser] WHERE [lngFKRole] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserByUserPreviousYear]
    @lngFK int
AS
DELETE FROM [tblUser] WHERE [lngFKUserPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1UserCompany]
    @lngPK int
AS
SELECT * FROM [tblUserCompany] WHERE [lngPKUserCompany] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllUserCompany]
AS
SELECT * FROM [tblUserCompany]",
"CREATE PROCEDURE [dbo].[spDelete1UserCompany]
    @lngPK int
AS
DELETE FROM [tblUserCompany] WHERE [lngPKUserCompany] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllUserCompany]
AS
DELETE FROM [tblUserCompany]",
"CREATE PROCEDURE [dbo].[spInsertUserCompany]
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
SET NOCOUNT ON
INSERT INTO [tblUserCompany] ([lngFKUser], [lngFKCompany], [blnEmployeeView], [blnEmployeeEdit], [blnEmployeeBackProcess], [blnEmployeeDelete], [blnCompanyView], [blnCompanyEdit], [lngRTIActionAfterPayslip], [lngRTIActionAfterP32], [lngFKUserCompanyPreviousYear])
VALUES (@lngFKUser, @lngFKCompany, @blnEmployeeView, @blnEmployeeEdit, @blnEmployeeBackProcess, @blnEmployeeDelete, @blnCompanyView, @blnCompanyEdit, @lngRTIActionAfterPayslip, @lngRTIActionAfterP32, @lngFKUserCompanyPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateUserCompany]
    @lngPK int,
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
WHERE [lngPKUserCompany] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserCompanyByUser]
    @lngFK int
AS
SELECT * FROM [tblUserCompany] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserCompanyByCompany]
    @lngFK int
AS
SELECT * FROM [tblUserCompany] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserCompanyByUserCompanyPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblUserCompany] WHERE [lngFKUserCompanyPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserCompanyByUser]
    @lngFK int
AS
DELETE FROM [tblUserCompany] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserCompanyByCompany]
    @lngFK int
AS
DELETE FROM [tblUserCompany] WHERE [lngFKCompany] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserCompanyByUserCompanyPreviousYear]
    @lngFK int
AS
DELETE FROM [tblUserCompany] WHERE [lngFKUserCompanyPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectUserCompanyByFKUserAndFKCompany]
    @lngFKUser int,
    @lngFKCompany int
AS
SELECT * FROM [tblUserCompany]
WHERE [lngFKUser] = @lngFKUser
  AND [lngFKCompany] = @lngFKCompany",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserCompetencyByUser]
    @lngFK int
AS
SELECT * FROM [tblUserCompetency] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spInsertUserCompetency]
AS
SET NOCOUNT ON
INSERT INTO [tblUserCompetency] DEFAULT VALUES
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelect1UserEmployee]
    @lngPK int
AS
SELECT * FROM [tblUserEmployee] WHERE [lngPKUserEmployee] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllUserEmployee]
AS
SELECT * FROM [tblUserEmployee]",
"CREATE PROCEDURE [dbo].[spDelete1UserEmployee]
    @lngPK int
AS
DELETE FROM [tblUserEmployee] WHERE [lngPKUserEmployee] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllUserEmployee]
AS
DELETE FROM [tblUserEmployee]",
"CREATE PROCEDURE [dbo].[spInsertUserEmployee]
    @lngFKUser int,
    @lngFKEmployee int,
    @lngFKUserEmployeePreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblUserEmployee] ([lngFKUser], [lngFKEmployee], [lngFKUserEmployeePreviousYear])
VALUES (@lngFKUser, @lngFKEmployee, @lngFKUserEmployeePreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateUserEmployee]
    @lngPK int,
    @lngFKUser int,
    @lngFKEmployee int,
    @lngFKUserEmployeePreviousYear int
AS
UPDATE [tblUserEmployee] SET
    [lngFKUser] = @lngFKUser,
    [lngFKEmployee] = @lngFKEmployee,
    [lngFKUserEmployeePreviousYear] = @lngFKUserEmployeePreviousYear
WHERE [lngPKUserEmployee] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserEmployeeByUser]
    @lngFK int
AS
SELECT * FROM [tblUserEmployee] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserEmployeeByEmployee]
    @lngFK int
AS
SELECT * FROM [tblUserEmployee] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserEmployeeByUserEmployeePreviousYear]
    @lngFK int
AS
SELECT * FROM [tblUserEmployee] WHERE [lngFKUserEmployeePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserEmployeeByUser]
    @lngFK int
AS
DELETE FROM [tblUserEmployee] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserEmployeeByEmployee]
    @lngFK int
AS
DELETE FROM [tblUserEmployee] WHERE [lngFKEmployee] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserEmployeeByUserEmployeePreviousYear]
    @lngFK int
AS
DELETE FROM [tblUserEmployee] WHERE [lngFKUserEmployeePreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelect1UserReportPrinter]
    @lngPK int
AS
SELECT * FROM [tblUserReportPrinter] WHERE [lngPKUserReportPrinter] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllUserReportPrinter]
AS
SELECT * FROM [tblUserReportPrinter]",
"CREATE PROCEDURE [dbo].[spDelete1UserReportPrinter]
    @lngPK int
AS
DELETE FROM [tblUserReportPrinter] WHERE [lngPKUserReportPrinter] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllUserReportPrinter]
AS
DELETE FROM [tblUserReportPrinter]",
"CREATE PROCEDURE [dbo].[spInsertUserReportPrinter]
    @lngFKReport int,
    @lngFKPrinter int,
    @lngFKUser int,
    @lngPaperSize int,
    @lngPaperBin int,
    @lngDuplex int,
    @lngFKUserReportPrinterPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblUserReportPrinter] ([lngFKReport], [lngFKPrinter], [lngFKUser], [lngPaperSize], [lngPaperBin], [lngDuplex], [lngFKUserReportPrinterPreviousYear])
VALUES (@lngFKReport, @lngFKPrinter, @lngFKUser, @lngPaperSize, @lngPaperBin, @lngDuplex, @lngFKUserReportPrinterPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateUserReportPrinter]
    @lngPK int,
    @lngFKReport int,
    @lngFKPrinter int,
    @lngFKUser int,
    @lngPaperSize int,
    @lngPaperBin int,
    @lngDuplex int,
    @lngFKUserReportPrinterPreviousYear int
AS
UPDATE [tblUserReportPrinter] SET
    [lngFKReport] = @lngFKReport,
    [lngFKPrinter] = @lngFKPrinter,
    [lngFKUser] = @lngFKUser,
    [lngPaperSize] = @lngPaperSize,
    [lngPaperBin] = @lngPaperBin,
    [lngDuplex] = @lngDuplex,
    [lngFKUserReportPrinterPreviousYear] = @lngFKUserReportPrinterPreviousYear
WHERE [lngPKUserReportPrinter] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserReportPrinterByReport]
    @lngFK int
AS
SELECT * FROM [tblUserReportPrinter] WHERE [lngFKReport] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserReportPrinterByPrinter]
    @lngFK int
AS
SELECT * FROM [tblUserReportPrinter] WHERE [lngFKPrinter] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserReportPrinterByUser]
    @lngFK int
AS
SELECT * FROM [tblUserReportPrinter] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserReportPrinterByUserReportPrinterPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblUserReportPrinter] WHERE [lngFKUserReportPrinterPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserReportPrinterByReport]
    @lngFK int
AS
DELETE FROM [tblUserReportPrinter] WHERE [lngFKReport] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserReportPrinterByPrinter]
    @lngFK int
AS
DELETE FROM [tblUserReportPrinter] WHERE [lngFKPrinter] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserReportPrinterByUser]
    @lngFK int
AS
DELETE FROM [tblUserReportPrinter] WHERE [lngFKUser] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForUserReportPrinterByUserReportPrinterPreviousYear]
    @lngFK int
AS
DELETE FROM [tblUserReportPrinter] WHERE [lngFKUserReportPrinterPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spxSelectUserReportPrinterByFKReportandFKUser]
    @lngFKReport int,
    @lngFKUser int
AS
SELECT * FROM [tblUserReportPrinter]
WHERE [lngFKReport] = @lngFKReport
  AND [lngFKUser] = @lngFKUser",
"CREATE PROCEDURE [dbo].[spSelectByFKForUserTeamByUserTeamPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblUserTeam] WHERE [lngFKUserTeamPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spSelectAllUserTeam]
AS
SELECT * FROM [tblUserTeam]",
"CREATE PROCEDURE [dbo].[spInsertUserTeam]
    @lngFKUser int,
    @lngFKTeam int,
    @lngFKUserTeamPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblUserTeam] ([lngFKUser], [lngFKTeam], [lngFKUserTeamPreviousYear])
VALUES (@lngFKUser, @lngFKTeam, @lngFKUserTeamPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spSelect1Variant]
    @lngPK int
AS
SELECT * FROM [tblVariant] WHERE [lngPKVariant] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectAllVariant]
AS
SELECT * FROM [tblVariant]",
"CREATE PROCEDURE [dbo].[spDelete1Variant]
    @lngPK int
AS
DELETE FROM [tblVariant] WHERE [lngPKVariant] = @lngPK",
"CREATE PROCEDURE [dbo].[spDeleteAllVariant]
AS
DELETE FROM [tblVariant]",
"CREATE PROCEDURE [dbo].[spInsertVariant]
    @lngVariantType int,
    @strApplicationTitle nvarchar(max),
    @blnEnableVPLink bit,
    @strVPFileLocation nvarchar(max),
    @blnVPImportLocked bit,
    @blnBatchImportLocked bit,
    @strBatchLockedUser nvarchar(max),
    @strBatchPath nvarchar(max),
    @strImportFilePath nvarchar(max),
    @strPaySSFilePath nvarchar(max),
    @strCSVEmployeeImportPath nvarchar(max),
    @strCSVCompanyExportPath nvarchar(max),
    @strCompanyName varchar(max),
    @strTelephoneNumber varchar(max),
    @strRenewWebsite varchar(max),
    @strOrderformWebsite varchar(max),
    @strBulletinWebsite varchar(max),
    @lngFKVariantPreviousYear int
AS
SET NOCOUNT ON
INSERT INTO [tblVariant] ([lngVariantType], [strApplicationTitle], [blnEnableVPLink], [strVPFileLocation], [blnVPImportLocked], [blnBatchImportLocked], [strBatchLockedUser], [strBatchPath], [strImportFilePath], [strPaySSFilePath], [strCSVEmployeeImportPath], [strCSVCompanyExportPath], [strCompanyName], [strTelephoneNumber], [strRenewWebsite], [strOrderformWebsite], [strBulletinWebsite], [lngFKVariantPreviousYear])
VALUES (@lngVariantType, @strApplicationTitle, @blnEnableVPLink, @strVPFileLocation, @blnVPImportLocked, @blnBatchImportLocked, @strBatchLockedUser, @strBatchPath, @strImportFilePath, @strPaySSFilePath, @strCSVEmployeeImportPath, @strCSVCompanyExportPath, @strCompanyName, @strTelephoneNumber, @strRenewWebsite, @strOrderformWebsite, @strBulletinWebsite, @lngFKVariantPreviousYear)
SELECT CAST(SCOPE_IDENTITY() AS int)",
"CREATE PROCEDURE [dbo].[spUpdateVariant]
    @lngPK int,
    @lngVariantType int,
    @strApplicationTitle nvarchar(max),
    @blnEnableVPLink bit,
    @strVPFileLocation nvarchar(max),
    @blnVPImportLocked bit,
    @blnBatchImportLocked bit,
    @strBatchLockedUser nvarchar(max),
    @strBatchPath nvarchar(max),
    @strImportFilePath nvarchar(max),
    @strPaySSFilePath nvarchar(max),
    @strCSVEmployeeImportPath nvarchar(max),
    @strCSVCompanyExportPath nvarchar(max),
    @strCompanyName varchar(max),
    @strTelephoneNumber varchar(max),
    @strRenewWebsite varchar(max),
    @strOrderformWebsite varchar(max),
    @strBulletinWebsite varchar(max),
    @lngFKVariantPreviousYear int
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
WHERE [lngPKVariant] = @lngPK",
"CREATE PROCEDURE [dbo].[spSelectByFKForVariantByVariantPreviousYear]
    @lngFK int
AS
SELECT * FROM [tblVariant] WHERE [lngFKVariantPreviousYear] = @lngFK",
"CREATE PROCEDURE [dbo].[spDeleteByFKForVariantByVariantPreviousYear]
    @lngFK int
AS
DELETE FROM [tblVariant] WHERE [lngFKVariantPreviousYear] = @lngFK"}
End Module
