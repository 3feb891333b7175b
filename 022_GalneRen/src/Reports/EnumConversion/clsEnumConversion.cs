/*
 * Converts report-related enum values into fixed strings and, for ReportType only, converts those
 * strings back, using hand-written switch tables instead of the enum member names. The two
 * ReportType methods are meant to round-trip: the text one writes is exactly the text the other
 * accepts, and both report failure with false while leaving the ref argument as the caller passed
 * it. Report display names come from two overloads holding the same pairs: the instance one writes
 * through a ref string and returns true on every path, and the static one returns the text and
 * throws for values it has no case for. No state is kept between calls, so they can be made in any
 * order and from any instance.
 */
using System;
using GalneRen.Reports.Enums;

namespace GalneRen.Reports.EnumConversion
{
	/// <summary>
	/// Declares no fields. Its instance methods read no instance state, so a fresh instance gives
	/// the same results as a shared one, and the two static methods need no instance at all.
	/// </summary>
	public class clsEnumConversion
	{
        #region Public Methods

        /// <summary>
        /// Returns the Constant Report Type value from an ReportType value.
        /// </summary>
        /// <param name="venmReportType">ReportType.</param>
        /// <returns>Boolean.</returns>
        public bool GetReportTypeConstantFromEnum(ReportType venmReportType, ref String rstrReportType)
        {
            // Only the five named ReportType values are matched, and each one gets its constant
            // text. Any other value reaches the default and returns false, including an integer
            // cast to ReportType that names no member. Because the parameter is ref, C# requires
            // the caller to assign rstrReportType before the call, and on false the variable keeps
            // that earlier value.
            switch(venmReportType)
            {
                case ReportType.None:
                    rstrReportType = "None";
                    break;
                // The constant for All ends with a space, so it is four characters long ("All"
                // plus one space). GetReportTypeEnumFromConstant accepts exactly that
                // four-character text, which is why the pair round-trips. If the space is removed
                // here but not there, ReportType.All would convert to "All" and then fail to
                // convert back.
                case ReportType.All:
                    rstrReportType = "All ";
                    break;
                case ReportType.Company:
                    rstrReportType = "Company";
                    break;
                case ReportType.Employee:
                    rstrReportType = "Employee";
                    break;
                case ReportType.Global:
                    rstrReportType = "Global";
                    break;
                // Returning here skips the return true at the end of the method, so a false result
                // always means nothing was written to rstrReportType.
                default:
                    return false;
            }
            return true;
        }


        /// <summary>
        /// Unlike the ReportType methods around it, this one is static and has no ref parameter. It
        /// signals an unknown level by returning an empty string, so callers detect failure by
        /// checking the string's length, not a Boolean. Each of the four handled levels maps to
        /// text spelled the same as its member name.
        /// </summary>
        public static String GetReportGroupingLevelConstantFromEnum(ReportGroupingLevels venmReportGroupingLevel)
        {
            switch (venmReportGroupingLevel)
            {
                // Gives the same text as ReportType.Company does in GetReportTypeConstantFromEnum,
                // so a string such as "Company" cannot show on its own which enum produced it.
                case ReportGroupingLevels.Company:
                    return "Company";
                case ReportGroupingLevels.Department:
                    return "Department";
                case ReportGroupingLevels.Division:
                    return "Division";
                case ReportGroupingLevels.Location:
                    return "Location";
                // Any value without a case returns an empty string instead of throwing, including
                // an integer cast to ReportGroupingLevels that names no member.
                default:
                    return "";
                    
            }
        }
       

        /// <summary>
        /// Returns the ReportType value from an  Constant Report Type String
        /// </summary>
        /// <param name="vstrReportType">String</param>
        /// <returns>Boolean.</returns>
        public bool GetReportTypeEnumFromConstant(String vstrReportType, ref ReportType renmReportType)
        {
            // A switch on a string compares with exact, case-sensitive equality, so "company",
            // "Company " or "COMPANY" fall through to the default and return false. A null
            // vstrReportType matches no case label and also returns false rather than throwing.
            switch(vstrReportType)
            {
                case "None":
                    renmReportType = ReportType.None;
                    break;
                // Only the four-character "All " with its trailing space maps to ReportType.All. A
                // caller passing "All" gets false, and renmReportType is left as it was.
                case "All ":
                    renmReportType = ReportType.All;
                    break;
                case "Company":
                    renmReportType = ReportType.Company;
                    break;
                case "Employee":
                    renmReportType = ReportType.Employee;
                    break;
                case "Global":
                    renmReportType = ReportType.Global;
                    break;
                // On false, renmReportType keeps whatever value the caller passed in. Because
                // every ReportType value is a valid-looking result, the Boolean is the only way to
                // tell whether this call set it.
                default:
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Returns the Report Name as a String from the specified number.
        /// </summary>
        /// <param name="venmReportNumber">Report.</param>
        /// <param name="vstrReportName">String</param>
        /// <returns>Boolean</returns>
        public Boolean GetReportNameFromEnum(Report venmReportNumber, ref String vstrReportName)
        {
            // Writes the display name for each Report member that has a case. There is no default
            // branch, so a value without a case leaves the switch without writing anything and
            // still reaches return true; this includes an integer cast to Report that names no
            // member. The Boolean therefore does not tell a matched value from an unmatched one.
            // The ref string, which the caller must assign before the call, holds either the new
            // name or its earlier value.
            switch(venmReportNumber)
            {
                // The names are typed out because they cannot be built from the identifiers by a
                // simple rule. For example, PaymentsandDeductionsList becomes "Payments and
                // Deductions List", so the lower-case "and" inside the identifier has to be split
                // out by hand, and no rule based on capitals could find it.
                case Report.CompanyDetails:
                    vstrReportName = "Company Details";
                    break;
                case Report.DivisionsList:
                    vstrReportName = "Divisions List";
                    break;
                case Report.LocationsList:
                    vstrReportName = "Locations List";
                    break;
                case Report.DepartmentsList:
                    vstrReportName = "Departments List";
                    break;
                case Report.PaymentsandDeductionsList:
                    vstrReportName = "Payments and Deductions List";
                    break;
                case Report.NewEmployeeForm:
                    vstrReportName = "New Employee Form";
                    break;
                case Report.EmployeeRecordCard:
                    vstrReportName = "Employee Record Card";
                    break;
                case Report.EmployeeStatus:
                    vstrReportName = "Employee Status";
                    break;
                // Splitting P11NIDeductionSheet before each capital would give "P11 N I Deduction
                // Sheet". The stored text keeps NI together as "P11 NI Deduction Sheet", which is
                // 22 characters. This is one more entry that only a table can produce.
                case Report.P11NIDeductionSheet:
                    vstrReportName = "P11 NI Deduction Sheet";
                    break;
                case Report.P11TaxDeductionSheet:
                    vstrReportName = "P11 Tax Deduction Sheet";
                    break;
                case Report.P11SummarySheet:
                    vstrReportName = "P11 Summary Sheet";
                    break;
                case Report.CalculationAuditReport:
                    vstrReportName = "Calculation Audit Report";
                    break;
                case Report.TaxCreditsReport:
                    vstrReportName = "Tax Credits Report";
                    break;
                case Report.PayslipQC01:
                    vstrReportName = "Payslip QC01";
                    break;
                case Report.PayrollLabels:
                    vstrReportName = "Payroll Labels";
                    break;
                case Report.CashReceiptList:
                    vstrReportName = "Cash Receipt List";
                    break;
                case Report.ChequeList:
                    vstrReportName = "Cheque List";
                    break;
                case Report.BankGiros:
                    vstrReportName = "Bank Giros";
                    break;
                case Report.BankGiroList:
                    vstrReportName = "Bank Giro List";
                    break;
                // Uses "Autopay" with a lower-case p, matching the casing of its member name. The
                // AutoPayList entry further down keeps its capital P, so the two names differ in
                // case even though they share the word.
                case Report.AutopaySubmission:
                    vstrReportName = "Autopay Submission";
                    break;
                case Report.BACSFileListing:
                    vstrReportName = "BACS File Listing";
                    break;
                case Report.BOBSList:
                    vstrReportName = "BOBS List";
                    break;
                case Report.CoinAnalysis:
                    vstrReportName = "Coin Analysis";
                    break;
                case Report.PayrollSummary:
                    vstrReportName = "Payroll Summary";
                    break;
                case Report.AdditionsDeductionsAnalysis:
                    // The ampersand exists only in the text: the member
                    // AdditionsDeductionsAnalysis has no separator between its words. The static
                    // overload returns the same ampersand form, so both overloads agree for this
                    // member.
                    vstrReportName = "Additions & Deductions Analysis";
                    break;
                case Report.GLReport:
                    vstrReportName = "GL Report";
                    break;
                case Report.PensionsAnalysis:
                    vstrReportName = "Pensions Analysis";
                    break;
                case Report.P14P60s:
                    // P14P60s becomes "P14/P60s", with a slash between the two parts and no space
                    // at all, so splitting on capitals or digits would not give this text.
                    vstrReportName = "P14/P60s";
                    break;
                case Report.P35ContinuationSheet:
                    vstrReportName = "P35 Continuation Sheet";
                    break;
                case Report.P45:
                    vstrReportName = "P45";
                    break;
                case Report.PayrollStatus:
                    vstrReportName = "Payroll Status";
                    break;
                case Report.SecurityPayslipDotMatrixQC33:
                    vstrReportName = "Security Payslip Dot Matrix QC33";
                    break;
                case Report.FaxpayList:
                    vstrReportName = "Faxpay List";
                    break;
                case Report.TelepayList:
                    vstrReportName = "Telepay List";
                    break;
                case Report.AddressPayslipQC11:
                    vstrReportName = "Address Payslip QC11";
                    break;
                case Report.PressureSealPayslip:
                    vstrReportName = "Pressure Seal Payslip";
                    break;
                case Report.PensionSchemeTypes:
                    vstrReportName = "Pension Scheme Types";
                    break;
                case Report.P45CalculationAuditReport:
                    vstrReportName = "P45 Calculation Audit Report";
                    break;
                case Report.CalculationAuditReport2001:
                    // The year is kept as a separate word, "Calculation Audit Report 2001", so
                    // this entry and CalculationAuditReport produce different texts that share a
                    // common start.
                    vstrReportName = "Calculation Audit Report 2001";
                    break;
                case Report.Rates:
                    vstrReportName = "Rates";
                    break;
                case Report.PayRates:
                    vstrReportName = "Pay Rates";
                    break;
                case Report.Payflow:
                    vstrReportName = "Payflow";
                    break;
                case Report.DetailedDecBalance:
                    vstrReportName = "Detailed Dec Balance";
                    break;
                case Report.DecBalanceSummary:
                    vstrReportName = "Dec Balance Summary";
                    break;
                case Report.UserPrivileges:
                    vstrReportName = "User Privileges";
                    break;
                case Report.PaymentSummary:
                    vstrReportName = "Payment Summary";
                    break;
                case Report.Anomalies:
                    vstrReportName = "Anomalies";
                    break;
                case Report.HOLIDAY:
                    // The text stays all in capitals, copying the member HOLIDAY, while the
                    // neighbouring names use mixed case. Anything matching this name by ordinal
                    // comparison has to use the capitals too.
                    vstrReportName = "HOLIDAY";
                    break;
                case Report.BulkPayAmendmentAuditreport:
                    // The lower-case "report" at the end of this name and the next follows the
                    // casing in their member names. Comparing these names with other "Report"
                    // texts by exact equality would therefore fail on case.
                    vstrReportName = "Bulk Pay Amendment Audit report";
                    break;
                case Report.HolidayMaintenanceAuditreport:
                    vstrReportName = "Holiday Maintenance Audit report";
                    break;
                case Report.CynetecPayslip:
                    vstrReportName = "Cynetec Payslip";
                    break;
                case Report.TaxCodeUpliftAuditReport:
                    vstrReportName = "Tax Code Uplift Audit Report";
                    break;
                case Report.DetailedAEO:
                    vstrReportName = "Detailed AEO";
                    break;
                case Report.AEOSummary:
                    vstrReportName = "AEO Summary";
                    break;
                case Report.AuditTrail:
                    vstrReportName = "Audit Trail";
                    break;
                case Report.PensionDetails:
                    // This name and the next have two spaces after "Pension", so "Pension
                    // Details" is 16 characters rather than 15. The static overload stores the
                    // same doubled space, so both overloads give identical text for these two
                    // members.
                    vstrReportName = "Pension  Details";
                    break;
                case Report.PensionSummaryYTD:
                    vstrReportName = "Pension  Summary YTD";
                    break;
                case Report.ImportAnomaly:
                    vstrReportName = "Import Anomaly";
                    break;
                case Report.BatchSummary:
                    vstrReportName = "Batch Summary";
                    break;
                case Report.PayslipSummary:
                    vstrReportName = "Payslip Summary";
                    break;
                case Report.ReconciliationReport:
                    vstrReportName = "Reconciliation Report";
                    break;
                case Report.GLExport:
                    vstrReportName = "GL Export";
                    break;
                case Report.AutomatedPaymentList:
                    vstrReportName = "Automated Payment List";
                    break;
                case Report.AutoPayList:
                    // Keeps the capital P of AutoPayList, unlike "Autopay Submission" above. Each
                    // entry copies the casing of its own member rather than following a shared
                    // spelling.
                    vstrReportName = "AutoPay List";
                    break;
                case Report.EmployeeList:
                    vstrReportName = "Employee List";
                    break;
                case Report.BACSAuthorisation:
                    vstrReportName = "BACS Authorisation";
                    break;
                case Report.HolidayCredits:
                    vstrReportName = "Holiday Credits";
                    break;
                case Report.AverageHours:
                    vstrReportName = "Average Hours";
                    break;
                case Report.DepartmentCostingSummary:
                    vstrReportName = "Department Costing Summary";
                    break;
                case Report.DepartmentCostingTotals:
                    vstrReportName = "Department Costing Totals";
                    break;
                case Report.EmployeeCostingSummary:
                    vstrReportName = "Employee Costing Summary";
                    break;
                case Report.EmployeeNotesReport:
                    vstrReportName = "Employee Notes Report";
                    break;
                case Report.PayrollLabels38mm:
                    // The size stays joined to its unit as "38mm", while PayslipFanfold10x6
                    // further down gets spaces around its x. This shows that spacing is chosen
                    // entry by entry.
                    vstrReportName = "Payroll Labels 38mm";
                    break;
                case Report.EmployeeCostingDetails:
                    vstrReportName = "Employee Costing Details";
                    break;
                case Report.EmployeeAbsence:
                    vstrReportName = "Employee Absence";
                    break;
                case Report.TaxNIYearToDate:
                    vstrReportName = "Tax NI Year To Date";
                    break;
                case Report.StatutoryYearToDate:
                    vstrReportName = "Statutory Year To Date";
                    break;
                case Report.HMRCRemittanceAdvice:
                    vstrReportName = "HMRC Remittance Advice";
                    break;
                case Report.PressureSealPayslipOPHZ:
                    vstrReportName = "Pressure Seal Payslip OPHZ";
                    break;
                case Report.EmployeeAbsenceByType:
                    vstrReportName = "Employee Absence By Type";
                    break;
                case Report.AbsenceByPayPeriod:
                    vstrReportName = "Absence By Pay Period";
                    break;
                case Report.PensionSummary:
                    vstrReportName = "Pension Summary";
                    break;
                case Report.CompanyDivDepLoc:
                    // CompanyDivDepLoc becomes "Company Div/Dep/Loc": the last three parts are
                    // joined by slashes rather than separated by spaces.
                    vstrReportName = "Company Div/Dep/Loc";
                    break;
                case Report.DetailedHolidayCredits:
                    vstrReportName = "Detailed Holiday Credits";
                    break;
                case Report.EOYValidation:
                    vstrReportName = "EOY Validation";
                    break;
                case Report.EmployeeAddressList:
                    vstrReportName = "Employee Address List";
                    break;
                case Report.P60:
                    vstrReportName = "P60";
                    break;
                case Report.SageStyleSecurityDotMatrixSE33:
                    vstrReportName = "Sage Style Security Dot Matrix SE33";
                    break;
                case Report.SageStyleAddressDotMatrixSE37:
                    vstrReportName = "Sage Style Address Dot Matrix SE37";
                    break;
                case Report.DepartmentCostReport:
                    vstrReportName = "Department Cost Report";
                    break;
                case Report.P45TaxNIYeartoDate:
                    // "to" stays lower case here, as in the member P45TaxNIYeartoDate, whereas
                    // TaxNIYearToDate above gives "Tax NI Year To Date". As a result, two
                    // otherwise parallel names differ in case.
                    vstrReportName = "P45 Tax NI Year to Date";
                    break;
                case Report.EmployeeDetailsList:
                    vstrReportName = "Employee Details List";
                    break;
                case Report.HolidayCreditSummary:
                    vstrReportName = "Holiday Credit Summary";
                    break;
                case Report.TaxCreditDetails:
                    vstrReportName = "Tax Credit Details";
                    break;
                case Report.NewEmployees:
                    vstrReportName = "New Employees";
                    break;
                case Report.PayHistory:
                    vstrReportName = "Pay History";
                    break;
                case Report.TaxYTD:
                    vstrReportName = "Tax YTD";
                    break;
                case Report.FundingDeductionsandPayments:
                    // The comma after "Funding" appears only in the text; the member
                    // FundingDeductionsandPayments has none, and its lower-case "and" is split out
                    // by hand as well.
                    vstrReportName = "Funding, Deductions and Payments";
                    break;
                case Report.GLCode:
                    vstrReportName = "GL Code";
                    break;
                case Report.NIYTD:
                    vstrReportName = "NI YTD";
                    break;
                case Report.PensionYTD:
                    vstrReportName = "Pension YTD";
                    break;
                case Report.TaxCreditsandStudentLoanYTD:
                    vstrReportName = "Tax Credits and Student Loan YTD";
                    break;
                case Report.PaymentsList:
                    vstrReportName = "Payments List";
                    break;
                case Report.CompanyList:
                    vstrReportName = "Company List";
                    break;
                case Report.MasterMailer:
                    vstrReportName = "Master Mailer";
                    break;
                case Report.IRBACS:
                    // IRBACS becomes "IR BACS". The split falls inside a run of capitals, where a
                    // rule based on capital letters has no boundary to find.
                    vstrReportName = "IR BACS";
                    break;
                case Report.P35Details:
                    vstrReportName = "P35 Details";
                    break;
                case Report.EOYStatus:
                    vstrReportName = "EOY Status";
                    break;
                case Report.P38ADetails:
                    vstrReportName = "P38A Details";
                    break;
                case Report.P38AStatus:
                    vstrReportName = "P38A Status";
                    break;
                case Report.EmployeeEmail:
                    vstrReportName = "Employee Email";
                    break;
                case Report.MultiPeriodPayslip:
                    vstrReportName = "Multi Period Payslip";
                    break;
                case Report.P45Part1StatusReport:
                    vstrReportName = "P45 Part 1 Status Report";
                    break;
                case Report.P45Part3StatusReport:
                    vstrReportName = "P45 Part 3 Status Report";
                    break;
                case Report.P46StatusReport:
                    vstrReportName = "P46 Status Report";
                    break;
                case Report.UserDefinedLabels:
                    vstrReportName = "User Defined Labels";
                    break;
                case Report.WNUStatusReport:
                    vstrReportName = "WNU Status Report";
                    break;
                case Report.CustomMonthlyPayslip:
                    vstrReportName = "Custom Monthly Payslip";
                    break;
                case Report.AuditCompanyImport:
                    vstrReportName = "Audit Company Import";
                    break;
                case Report.P60PressureSeal:
                    vstrReportName = "P60 Pressure Seal";
                    break;
                case Report.SelfSealPayslipMailerQC21:
                    vstrReportName = "Self Seal Payslip Mailer QC21";
                    break;
                case Report.P38ADeclaration:
                    vstrReportName = "P38A Declaration";
                    break;
                case Report.FBIResponseMessages:
                    vstrReportName = "FBI Response Messages";
                    break;
                case Report.CISMonthlyReturn:
                    vstrReportName = "CIS Monthly Return";
                    break;
                case Report.SubcontractorDetails:
                    vstrReportName = "Subcontractor Details";
                    break;
                case Report.CISMonthlyReturnStatusReport:
                    vstrReportName = "CIS Monthly Return Status Report";
                    break;
                case Report.CISVerificationStatusReport:
                    vstrReportName = "CIS Verification Status Report";
                    break;
                case Report.JobCosting:
                    vstrReportName = "Job Costing";
                    break;
                case Report.CISDeclarations:
                    vstrReportName = "CIS Declarations";
                    break;
                case Report.CISDeductionStatements:
                    vstrReportName = "CIS Deduction Statements";
                    break;
                case Report.PressureSeal12X377SZ:
                    // The code part "12X377SZ" is kept whole, with no space inserted between its
                    // digits and letters.
                    vstrReportName = "Pressure Seal 12X377SZ";
                    break;
                case Report.PayslipCheque:
                    vstrReportName = "Payslip Cheque";
                    break;
                case Report.Retention:
                    vstrReportName = "Retention";
                    break;
                case Report.RetentionSummary:
                    vstrReportName = "Retention Summary";
                    break;
                case Report.RetentionDetail:
                    vstrReportName = "Retention Detail";
                    break;
                case Report.UmbrellaPayslip:
                    vstrReportName = "Umbrella Payslip";
                    break;
                case Report.TaxCodeException:
                    vstrReportName = "Tax Code Exception";
                    break;
                case Report.SalaryException:
                    vstrReportName = "Salary Exception";
                    break;
                case Report.NICodeException:
                    vstrReportName = "NI Code Exception";
                    break;
                case Report.PayException:
                    vstrReportName = "Pay Exception";
                    break;
                case Report.P46:
                    vstrReportName = "P46";
                    break;
                case Report.GlobalCompanyList:
                    vstrReportName = "Global Company List";
                    break;
                case Report.NewEmployeesRecordCard:
                    vstrReportName = "New Employees Record Card";
                    break;
                case Report.LeaverEmployeesRecordCard:
                    vstrReportName = "Leaver Employees Record Card";
                    break;
                case Report.MessageReceiptUnmatchedCompany:
                    vstrReportName = "Message Receipt Unmatched Company";
                    break;
                case Report.MessageReceiptAnomalybyCompany:
                    vstrReportName = "Message Receipt Anomaly by Company";
                    break;
                case Report.MessageReceiptP6:
                    vstrReportName = "Message Receipt P6";
                    break;
                case Report.MessageReceiptP9:
                    vstrReportName = "Message Receipt P9";
                    break;
                case Report.MessageReceiptStudentLoan1:
                    vstrReportName = "Message Receipt Student Loan 1";
                    break;
                case Report.MessageReceiptStudentLoan2:
                    vstrReportName = "Message Receipt Student Loan 2";
                    break;
                case Report.MessageReceiptNotifications:
                    vstrReportName = "Message Receipt Notifications";
                    break;
                case Report.CypherSealPayslip:
                    vstrReportName = "Cypher Seal Payslip";
                    break;
                case Report.PayslipsNotEmailed:
                    vstrReportName = "Payslips Not Emailed";
                    break;
                case Report.P60HandSealPS60:
                    vstrReportName = "P60 Hand Seal PS60";
                    break;
                case Report.P60PressureSealPS66:
                    vstrReportName = "P60 Pressure Seal PS66";
                    break;
                case Report.P45PlainPaper:
                    vstrReportName = "P45 Plain Paper";
                    break;
                case Report.P46ExPat:
                    // P46ExPat gets a hyphen, "P46 Ex-Pat", and P46ExPatStatus just below reuses
                    // the same hyphenated form.
                    vstrReportName = "P46 Ex-Pat";
                    break;
                case Report.P46ExPatStatus:
                    vstrReportName = "P46 Ex-Pat Status";
                    break;
                case Report.NINumberException:
                    vstrReportName = "NI Number Exception";
                    break;
                case Report.PayslipFanfold10x6:
                    // PayslipFanfold10x6 gets spaces on both sides of the x, giving "Payslip
                    // Fanfold 10 x 6". Compare PayrollLabels38mm, which keeps "38mm" as one word.
                    vstrReportName = "Payslip Fanfold 10 x 6";
                    break;
                case Report.StartDocumentnotReceived:
                    vstrReportName = "Start Document not Received";
                    break;
                case Report.P46PensionStatus:
                    vstrReportName = "P46 Pension Status";
                    break;
                case Report.BulkEmployeeAdditionDeductionAudit:
                    vstrReportName = "Bulk Employee Addition Deduction Audit";
                    break;
                case Report.PayslipCL95:
                    // PayslipCL95 is split between letters and digits as "Payslip CL 95", unlike
                    // PressureSeal12X377SZ, which keeps its mixed code in one piece.
                    vstrReportName = "Payslip CL 95";
                    break;
                case Report.EmployerLiability:
                    vstrReportName = "Employer Liability";
                    break;
                case Report.MachineSealPayslipMailerQC99:
                    vstrReportName = "Machine Seal Payslip Mailer QC99";
                    break;
                case Report.ElectronicP60:
                    vstrReportName = "Electronic P60";
                    break;
                case Report.PDVChanges:
                    vstrReportName = "PDV Changes";
                    break;
                case Report.EmployercopyofEOYdetailsfiledonline:
                    // The lower-case words "copy", "of", "details", "filed" and "online" in the
                    // member EmployercopyofEOYdetailsfiledonline are split out by hand; only "EOY"
                    // marks a word edge by capitals.
                    vstrReportName = "Employer copy of EOY details filed online";
                    break;
                case Report.CMECDEOReport:
                    vstrReportName = "CMEC DEO Report";
                    break;
                case Report.LeaversEmployeeRecordCardList:
                    vstrReportName = "Leavers Employee Record Card List";
                    break;
                case Report.PaymentstoHMRC:
                    vstrReportName = "Payments to HMRC";
                    break;
                case Report.RTIDataCheck:
                    vstrReportName = "RTI Data Check";
                    break;
                case Report.RTIFPSStatusReport:
                    vstrReportName = "RTI FPS Status Report";
                    break;
                case Report.RTIEPSStatusReport:
                    vstrReportName = "RTI EPS Status Report";
                    break;
                case Report.SageSelfSealMailer:
                    vstrReportName = "Sage Self Seal Mailer";
                    break;
                case Report.Umbrella2:
                    vstrReportName = "Umbrella 2";
                    break;
                case Report.QuarterlytaxReport:
                    vstrReportName = "Quarterly tax Report";
                    break;
                case Report.RTILogReport:
                    vstrReportName = "RTI Log Report";
                    break;
                case Report.SageJournalExport:
                    vstrReportName = "Sage Journal Export";
                    break;
                case Report.AutoEnrolementHistory:
                    // The text copies the member's spelling "Enrolement", while the entries from
                    // AutoEnrolmentGeneralNoticeA onward use "Enrolment". A text search for one
                    // spelling will not find the other.
                    vstrReportName = "Auto Enrolement History";
                    break;
                case Report.HMRCPaymentsExport:
                    vstrReportName = "HMRC Payments Export";
                    break;
                case Report.RTIFPSSubmissions:
                    vstrReportName = "RTI FPS Submissions";
                    break;
                case Report.RTIEPSSubmissions:
                    vstrReportName = "RTI EPS Submissions";
                    break;
                case Report.RTIEPSPayrollStatus:
                    vstrReportName = "RTI EPS Payroll Status";
                    break;
                case Report.NVRStatus:
                    vstrReportName = "NVR Status";
                    break;
                case Report.BoxedSageSelfSealPayslip:
                    vstrReportName = "Boxed Sage Self Seal Payslip";
                    break;
                case Report.AutoEnrolmentGeneralNoticeA:
                    vstrReportName = "Auto Enrolment General Notice A";
                    break;
                case Report.AutoEnrolmentLetter1Postponement:
                    vstrReportName = "Auto Enrolment Letter 1 Postponement";
                    break;
                case Report.AutoEnrolmentLetter216thBirthday:
                    // AutoEnrolmentLetter216thBirthday becomes "Auto Enrolment Letter 2 16th
                    // Birthday". The digit run 216 is split into 2 and 16th, a boundary that
                    // cannot be found from the digits alone.
                    vstrReportName = "Auto Enrolment Letter 2 16th Birthday";
                    break;
                case Report.MeritPayslip:
                    vstrReportName = "Merit Payslip";
                    break;
                case Report.AutoEnrolmentLetter1NoPostponement:
                    vstrReportName = "Auto Enrolment Letter 1 No Postponement";
                    break;
                case Report.AutoEnrolmentActivityHistory:
                    vstrReportName = "Auto Enrolment Activity History";
                    break;
                case Report.EOYDeclaration:
                    vstrReportName = "EOY Declaration";
                    break;
                case Report.AutoEnrolmentLetter2NoPostponement:
                    vstrReportName = "Auto Enrolment Letter 2 No Postponement";
                    break;
                case Report.AutoEnrolmentLetter3NoPostponement:
                    vstrReportName = "Auto Enrolment Letter 3 No Postponement";
                    break;
                case Report.AutoEnrolmentLetter4:
                    vstrReportName = "Auto Enrolment Letter 4";
                    break;
                case Report.AutoEnrolmentCostAnalysis:
                    vstrReportName = "Auto Enrolment Cost Analysis";
                    break;
                case Report.EOYDeclarationStatus:
                    vstrReportName = "EOY Declaration Status";
                    break;
                case Report.EmployeePayAdvice:
                    vstrReportName = "Employee Pay Advice";
                    break;
                case Report.RTIFPSSubmissionDetail:
                    vstrReportName = "RTI FPS Submission Detail";
                    break;
                case Report.SMPForecast:
                    vstrReportName = "SMP Forecast";
                    break;
                case Report.EYUReport:
                    vstrReportName = "EYU Report";
                    break;
                case Report.IrregularPaymentReport:
                    vstrReportName = "Irregular Payment Report";
                    break;
                case Report.EnrolmentStagingList:
                    vstrReportName = "Enrolment Staging List";
                    break;
                case Report.EnrolmentEmployeeAssessment:
                    vstrReportName = "Enrolment Employee Assessment";
                    break;
                case Report.Invoice:
                    vstrReportName = "Invoice";
                    break;
                case Report.HMRCP32Report:
                    vstrReportName = "HMRC P32 Report";
                    break;
                case Report.PaySpreadsheet:
                    vstrReportName = "Pay Spreadsheet";
                    break;
                case Report.SE33:
                    // SE33 has a case with no assignment, so for this member vstrReportName keeps
                    // its earlier value and the method still returns true. The static overload
                    // below has no SE33 case, so for the same member it throws instead.
                    break;
            }
            // Reached after every case and also after any value without a case, because the switch
            // has no default. No path in this method returns false.
            return true;
        }

        /// <summary>
        /// Returns the Name as a String from the specified number
        /// </summary>
        /// <param name="venmReportNumber">Report.</param>
        /// <returns>String</returns>
        public static String GetReportNameFromEnum(Report venmReportNumber)
        {
            // Returns the display name directly. It holds the same pairs as the ref overload
            // above, so a member added to Report needs a case in both switches for the two
            // overloads to give the same text. Case labels must have distinct values, so each
            // member listed here has its own underlying value.
            switch (venmReportNumber)
            {
                // Each case returns at once, so no break statements are needed and control never
                // falls into a later label.
                case Report.CompanyDetails:
                    return "Company Details";
                case Report.DivisionsList:
                    return "Divisions List";
                case Report.LocationsList:
                    return "Locations List";
                case Report.DepartmentsList:
                    return "Departments List";
                case Report.PaymentsandDeductionsList:
                    return "Payments and Deductions List";
                case Report.NewEmployeeForm:
                    return "New Employee Form";
                case Report.EmployeeRecordCard:
                    return "Employee Record Card";
                case Report.EmployeeStatus:
                    return "Employee Status";
                case Report.P11NIDeductionSheet:
                    return "P11 NI Deduction Sheet";
                case Report.P11TaxDeductionSheet:
                    return "P11 Tax Deduction Sheet";
                case Report.P11SummarySheet:
                    return "P11 Summary Sheet";
                case Report.CalculationAuditReport:
                    return "Calculation Audit Report";
                case Report.TaxCreditsReport:
                    return "Tax Credits Report";
                case Report.PayslipQC01:
                    return "Payslip QC01";
                case Report.PayrollLabels:
                    return "Payroll Labels";
                case Report.CashReceiptList:
                    return "Cash Receipt List";
                case Report.ChequeList:
                    return "Cheque List";
                case Report.BankGiros:
                    return "Bank Giros";
                case Report.BankGiroList:
                    return "Bank Giro List";
                case Report.AutopaySubmission:
                    return "Autopay Submission";
                case Report.BACSFileListing:
                    return "BACS File Listing";
                case Report.BOBSList:
                    return "BOBS List";
                case Report.CoinAnalysis:
                    return "Coin Analysis";
                case Report.PayrollSummary:
                    return "Payroll Summary";
                case Report.AdditionsDeductionsAnalysis:
                    // Returns the same ampersand form as the ref overload, so either overload can
                    // be used where this name is compared.
                    return "Additions & Deductions Analysis";
                case Report.GLReport:
                    return "GL Report";
                case Report.PensionsAnalysis:
                    return "Pensions Analysis";
                case Report.P14P60s:
                    return "P14/P60s";
                case Report.P35ContinuationSheet:
                    return "P35 Continuation Sheet";
                case Report.P45:
                    return "P45";
                case Report.PayrollStatus:
                    return "Payroll Status";
                case Report.SecurityPayslipDotMatrixQC33:
                    return "Security Payslip Dot Matrix QC33";
                case Report.FaxpayList:
                    return "Faxpay List";
                case Report.TelepayList:
                    return "Telepay List";
                case Report.AddressPayslipQC11:
                    return "Address Payslip QC11";
                case Report.PressureSealPayslip:
                    return "Pressure Seal Payslip";
                case Report.PensionSchemeTypes:
                    return "Pension Scheme Types";
                case Report.P45CalculationAuditReport:
                    return "P45 Calculation Audit Report";
                case Report.CalculationAuditReport2001:
                    return "Calculation Audit Report 2001";
                case Report.Rates:
                    return "Rates";
                case Report.PayRates:
                    return "Pay Rates";
                case Report.Payflow:
                    return "Payflow";
                case Report.DetailedDecBalance:
                    return "Detailed Dec Balance";
                case Report.DecBalanceSummary:
                    return "Dec Balance Summary";
                case Report.UserPrivileges:
                    return "User Privileges";
                case Report.PaymentSummary:
                    return "Payment Summary";
                case Report.Anomalies:
                    return "Anomalies";
                case Report.HOLIDAY:
                    return "HOLIDAY";
                case Report.BulkPayAmendmentAuditreport:
                    return "Bulk Pay Amendment Audit report";
                case Report.HolidayMaintenanceAuditreport:
                    return "Holiday Maintenance Audit report";
                case Report.CynetecPayslip:
                    return "Cynetec Payslip";
                case Report.TaxCodeUpliftAuditReport:
                    return "Tax Code Uplift Audit Report";
                case Report.DetailedAEO:
                    return "Detailed AEO";
                case Report.AEOSummary:
                    return "AEO Summary";
                case Report.AuditTrail:
                    return "Audit Trail";
                case Report.PensionDetails:
                    // Returns the 16-character text with two spaces after "Pension", the same as
                    // the ref overload writes. The PensionSummaryYTD case below keeps the doubled
                    // space too.
                    return "Pension  Details";
                case Report.PensionSummaryYTD:
                    return "Pension  Summary YTD";
                case Report.ImportAnomaly:
                    return "Import Anomaly";
                case Report.BatchSummary:
                    return "Batch Summary";
                case Report.PayslipSummary:
                    return "Payslip Summary";
                case Report.ReconciliationReport:
                    return "Reconciliation Report";
                case Report.GLExport:
                    return "GL Export";
                case Report.AutomatedPaymentList:
                    return "Automated Payment List";
                case Report.AutoPayList:
                    // Keeps the capital P, while the AutopaySubmission case above returns "Autopay
                    // Submission". The two must not be treated as the same spelling.
                    return "AutoPay List";
                case Report.EmployeeList:
                    return "Employee List";
                case Report.BACSAuthorisation:
                    return "BACS Authorisation";
                case Report.HolidayCredits:
                    return "Holiday Credits";
                case Report.AverageHours:
                    return "Average Hours";
                case Report.DepartmentCostingSummary:
                    return "Department Costing Summary";
                case Report.DepartmentCostingTotals:
                    return "Department Costing Totals";
                case Report.EmployeeCostingSummary:
                    return "Employee Costing Summary";
                case Report.EmployeeNotesReport:
                    return "Employee Notes Report";
                case Report.PayrollLabels38mm:
                    return "Payroll Labels 38mm";
                case Report.EmployeeCostingDetails:
                    return "Employee Costing Details";
                case Report.EmployeeAbsence:
                    return "Employee Absence";
                case Report.TaxNIYearToDate:
                    return "Tax NI Year To Date";
                case Report.StatutoryYearToDate:
                    return "Statutory Year To Date";
                case Report.HMRCRemittanceAdvice:
                    return "HMRC Remittance Advice";
                case Report.PressureSealPayslipOPHZ:
                    return "Pressure Seal Payslip OPHZ";
                case Report.EmployeeAbsenceByType:
                    return "Employee Absence By Type";
                case Report.AbsenceByPayPeriod:
                    return "Absence By Pay Period";
                case Report.PensionSummary:
                    return "Pension Summary";
                case Report.CompanyDivDepLoc:
                    return "Company Div/Dep/Loc";
                case Report.DetailedHolidayCredits:
                    return "Detailed Holiday Credits";
                case Report.EOYValidation:
                    return "EOY Validation";
                case Report.EmployeeAddressList:
                    return "Employee Address List";
                case Report.P60:
                    return "P60";
                case Report.SageStyleSecurityDotMatrixSE33:
                    return "Sage Style Security Dot Matrix SE33";
                case Report.SageStyleAddressDotMatrixSE37:
                    return "Sage Style Address Dot Matrix SE37";
                case Report.DepartmentCostReport:
                    return "Department Cost Report";
                case Report.P45TaxNIYeartoDate:
                    return "P45 Tax NI Year to Date";
                case Report.EmployeeDetailsList:
                    return "Employee Details List";
                case Report.HolidayCreditSummary:
                    return "Holiday Credit Summary";
                case Report.TaxCreditDetails:
                    return "Tax Credit Details";
                case Report.NewEmployees:
                    return "New Employees";
                case Report.PayHistory:
                    return "Pay History";
                case Report.TaxYTD:
                    return "Tax YTD";
                case Report.FundingDeductionsandPayments:
                    return "Funding, Deductions and Payments";
                case Report.GLCode:
                    return "GL Code";
                case Report.NIYTD:
                    return "NI YTD";
                case Report.PensionYTD:
                    return "Pension YTD";
                case Report.TaxCreditsandStudentLoanYTD:
                    return "Tax Credits and Student Loan YTD";
                case Report.PaymentsList:
                    return "Payments List";
                case Report.CompanyList:
                    return "Company List";
                case Report.MasterMailer:
                    return "Master Mailer";
                case Report.IRBACS:
                    return "IR BACS";
                case Report.P35Details:
                    return "P35 Details";
                case Report.EOYStatus:
                    return "EOY Status";
                case Report.P38ADetails:
                    return "P38A Details";
                case Report.P38AStatus:
                    return "P38A Status";
                case Report.EmployeeEmail:
                    return "Employee Email";
                case Report.MultiPeriodPayslip:
                    return "Multi Period Payslip";
                case Report.P45Part1StatusReport:
                    return "P45 Part 1 Status Report";
                case Report.P45Part3StatusReport:
                    return "P45 Part 3 Status Report";
                case Report.P46StatusReport:
                    return "P46 Status Report";
                case Report.UserDefinedLabels:
                    return "User Defined Labels";
                case Report.WNUStatusReport:
                    return "WNU Status Report";
                case Report.CustomMonthlyPayslip:
                    return "Custom Monthly Payslip";
                case Report.AuditCompanyImport:
                    return "Audit Company Import";
                case Report.P60PressureSeal:
                    return "P60 Pressure Seal";
                case Report.SelfSealPayslipMailerQC21:
                    return "Self Seal Payslip Mailer QC21";
                case Report.P38ADeclaration:
                    return "P38A Declaration";
                case Report.FBIResponseMessages:
                    return "FBI Response Messages";
                case Report.CISMonthlyReturn:
                    return "CIS Monthly Return";
                case Report.SubcontractorDetails:
                    return "Subcontractor Details";
                case Report.CISMonthlyReturnStatusReport:
                    return "CIS Monthly Return Status Report";
                case Report.CISVerificationStatusReport:
                    return "CIS Verification Status Report";
                case Report.JobCosting:
                    return "Job Costing";
                case Report.CISDeclarations:
                    return "CIS Declarations";
                case Report.CISDeductionStatements:
                    return "CIS Deduction Statements";
                case Report.PressureSeal12X377SZ:
                    return "Pressure Seal 12X377SZ";
                case Report.PayslipCheque:
                    return "Payslip Cheque";
                case Report.Retention:
                    return "Retention";
                case Report.RetentionSummary:
                    return "Retention Summary";
                case Report.RetentionDetail:
                    return "Retention Detail";
                case Report.UmbrellaPayslip:
                    return "Umbrella Payslip";
                case Report.TaxCodeException:
                    return "Tax Code Exception";
                case Report.SalaryException:
                    return "Salary Exception";
                case Report.NICodeException:
                    return "NI Code Exception";
                case Report.PayException:
                    return "Pay Exception";
                case Report.P46:
                    return "P46";
                case Report.GlobalCompanyList:
                    return "Global Company List";
                case Report.NewEmployeesRecordCard:
                    return "New Employees Record Card";
                case Report.LeaverEmployeesRecordCard:
                    return "Leaver Employees Record Card";
                case Report.MessageReceiptUnmatchedCompany:
                    return "Message Receipt Unmatched Company";
                case Report.MessageReceiptAnomalybyCompany:
                    return "Message Receipt Anomaly by Company";
                case Report.MessageReceiptP6:
                    return "Message Receipt P6";
                case Report.MessageReceiptP9:
                    return "Message Receipt P9";
                case Report.MessageReceiptStudentLoan1:
                    return "Message Receipt Student Loan 1";
                case Report.MessageReceiptStudentLoan2:
                    return "Message Receipt Student Loan 2";
                case Report.MessageReceiptNotifications:
                    return "Message Receipt Notifications";
                case Report.CypherSealPayslip:
                    return "Cypher Seal Payslip";
                case Report.PayslipsNotEmailed:
                    return "Payslips Not Emailed";
                case Report.P60HandSealPS60:
                    return "P60 Hand Seal PS60";
                case Report.P60PressureSealPS66:
                    return "P60 Pressure Seal PS66";
                case Report.P45PlainPaper:
                    return "P45 Plain Paper";
                case Report.P46ExPat:
                    return "P46 Ex-Pat";
                case Report.P46ExPatStatus:
                    return "P46 Ex-Pat Status";
                case Report.NINumberException:
                    return "NI Number Exception";
                case Report.PayslipFanfold10x6:
                    return "Payslip Fanfold 10 x 6";
                case Report.StartDocumentnotReceived:
                    return "Start Document not Received";
                case Report.P46PensionStatus:
                    return "P46 Pension Status";
                case Report.BulkEmployeeAdditionDeductionAudit:
                    return "Bulk Employee Addition Deduction Audit";
                case Report.PayslipCL95:
                    return "Payslip CL 95";
                case Report.EmployerLiability:
                    return "Employer Liability";
                case Report.MachineSealPayslipMailerQC99:
                    return "Machine Seal Payslip Mailer QC99";
                case Report.ElectronicP60:
                    return "Electronic P60";
                case Report.PDVChanges:
                    return "PDV Changes";
                case Report.EmployercopyofEOYdetailsfiledonline:
                    return "Employer copy of EOY details filed online";
                case Report.CMECDEOReport:
                    return "CMEC DEO Report";
                case Report.LeaversEmployeeRecordCardList:
                    return "Leavers Employee Record Card List";
                case Report.PaymentstoHMRC:
                    return "Payments to HMRC";
                case Report.RTIDataCheck:
                    return "RTI Data Check";
                case Report.RTIFPSStatusReport:
                    return "RTI FPS Status Report";
                case Report.RTIEPSStatusReport:
                    return "RTI EPS Status Report";
                case Report.SageSelfSealMailer:
                    return "Sage Self Seal Mailer";
                case Report.Umbrella2:
                    return "Umbrella 2";
                case Report.QuarterlytaxReport:
                    return "Quarterly tax Report";
                case Report.RTILogReport:
                    return "RTI Log Report";
                case Report.SageJournalExport:
                    return "Sage Journal Export";
                case Report.AutoEnrolementHistory:
                    // Returns the "Enrolement" spelling, matching the ref overload, and differs
                    // from the "Enrolment" spelling used by the AutoEnrolment cases that follow.
                    return "Auto Enrolement History";
                case Report.HMRCPaymentsExport:
                    return "HMRC Payments Export";
                case Report.RTIFPSSubmissions:
                    return "RTI FPS Submissions";
                case Report.RTIEPSSubmissions:
                    return "RTI EPS Submissions";
                case Report.RTIEPSPayrollStatus:
                    return "RTI EPS Payroll Status";
                case Report.NVRStatus:
                    return "NVR Status";
                case Report.BoxedSageSelfSealPayslip:
                    return "Boxed Sage Self Seal Payslip";
                case Report.AutoEnrolmentGeneralNoticeA:
                    return "Auto Enrolment General Notice A";
                case Report.AutoEnrolmentLetter1Postponement:
                    return "Auto Enrolment Letter 1 Postponement";
                case Report.AutoEnrolmentLetter216thBirthday:
                    // The digit run in the member is split into "2 16th", the same text the ref
                    // overload writes for this member.
                    return "Auto Enrolment Letter 2 16th Birthday";
                case Report.MeritPayslip:
                    return "Merit Payslip";
                case Report.AutoEnrolmentLetter1NoPostponement:
                    return "Auto Enrolment Letter 1 No Postponement";
                case Report.AutoEnrolmentActivityHistory:
                    return "Auto Enrolment Activity History";
                case Report.EOYDeclaration:
                    return "EOY Declaration";
                case Report.AutoEnrolmentLetter2NoPostponement:
                    return "Auto Enrolment Letter 2 No Postponement";
                case Report.AutoEnrolmentLetter3NoPostponement:
                    return "Auto Enrolment Letter 3 No Postponement";
                case Report.AutoEnrolmentLetter4:
                    return "Auto Enrolment Letter 4";
                case Report.AutoEnrolmentCostAnalysis:
                    return "Auto Enrolment Cost Analysis";
                case Report.EOYDeclarationStatus:
                    return "EOY Declaration Status";
                case Report.EmployeePayAdvice:
                    return "Employee Pay Advice";
                case Report.RTIFPSSubmissionDetail:
                    return "RTI FPS Submission Detail";
                case Report.SMPForecast:
                    return "SMP Forecast";
                case Report.EYUReport:
                    return "EYU Report";
                case Report.IrregularPaymentReport:
                    return "Irregular Payment Report";
                case Report.EnrolmentStagingList:
                    return "Enrolment Staging List";
                case Report.EnrolmentEmployeeAssessment:
                    return "Enrolment Employee Assessment";
                case Report.Invoice:
                    return "Invoice";
                case Report.HMRCP32Report:
                    return "HMRC P32 Report";
                case Report.PaySpreadsheet:
                    // PaySpreadsheet is the last case. Any Report value after it, or without a
                    // case anywhere above, leaves the switch and reaches the throw.
                    return "Pay Spreadsheet";
            }
            // Thrown for any Report value with no case, including SE33 and integers cast to Report
            // that name no member. A method returning String cannot reach its end, and a switch
            // without a default does not cover every value, so this throw is needed for the method
            // to compile. The exception has no message and does not include the value.
            throw new InvalidOperationException();
        }
        #endregion
    }
}
