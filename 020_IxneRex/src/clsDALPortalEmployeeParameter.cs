/*
 * Copies one portal employee row from a typed DataSet into the parameter collection of a
 * SqlCommand, with one SQL parameter per column, so the caller can then run the command for the
 * requested operation. A single method walks the row column by column. Where a column holds a
 * value, that value is passed through with an explicit SqlDbType; where the column is DBNull, a
 * fixed substitute is sent instead. The only step that depends on the operation adds the key used
 * to locate the row for an update. The command is filled in place, so the caller creates it and
 * sets its text, then calls this method, and only then executes it.
 */
using System;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;
using System.Data;

namespace IxneRex
{
    /// <summary>
    /// Holds no fields and no state, so one instance can serve any number of rows; all of its work
    /// is in SetParameter.
    /// </summary>
    internal class clsDALPortalEmployeeParameter
    {
        /// <summary>
        /// Adds one parameter per column of vdrPortalEmployee to rcmd.Parameters and returns true.
        /// A null column never reaches the command as DBNull: Int and BigInt columns become 0,
        /// Float columns 0, VarChar columns an empty string, Bit columns false, and DateTime
        /// columns clsDefaultColumnValues.dtm_DEFAULT_VALUE. The SQL side therefore cannot tell an
        /// unset column from one that holds that substitute. Worked count: with venmSQLOperation
        /// equal to Update the command gets 93 parameters, and for any other value it gets 92.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstPortalEmployee.tblPortalEmployeeRow vdrPortalEmployee, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Starts true and is only set false just before a rethrow. A normal return therefore
            // always yields true, and failures reach the caller as exceptions rather than as a
            // false result.
            bool blnOperationStatus = true;
            // Each Add below appends a new parameter and never replaces an existing one. A command
            // reused for a second row must have its Parameters cleared first, or every name would
            // appear on it twice.
            try
            {
                // IsNull is checked by column name before the typed property is read, because the
                // generated property of a typed DataSet throws when its column holds DBNull. The
                // employee key falls back to 0 when the row has none.
                if (!vdrPortalEmployee.IsNull("lngPKEmployee"))
                    rcmd.Parameters.Add("@lngPKEmployee", SqlDbType.BigInt).Value = vdrPortalEmployee.lngPKEmployee;
                else
                    rcmd.Parameters.Add("@lngPKEmployee", SqlDbType.BigInt).Value = 0;
                // Only the Update operation adds @lngPK, taken from lngWPKPortalEmployee. This
                // value is read without the IsNull guard that every other column gets. For updates
                // that column must therefore hold a value, or the typed property throws and the
                // catch blocks below rethrow the exception.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.BigInt).Value = vdrPortalEmployee.lngWPKPortalEmployee;
                // The company reference is sent as BigInt, like the employee key above and the
                // registration reference at the end; a null becomes 0.
                if (!vdrPortalEmployee.IsNull("lngWFKCompany"))
                    rcmd.Parameters.Add("@lngWFKCompany", SqlDbType.BigInt).Value = vdrPortalEmployee.lngWFKCompany;
                else
                    rcmd.Parameters.Add("@lngWFKCompany", SqlDbType.BigInt).Value = 0;
                // @lngFKCompany is filled separately from @lngWFKCompany above. Each defaults to 0
                // on its own, so one can arrive as 0 while the other carries a value.
                if (!vdrPortalEmployee.IsNull("lngFKCompany"))
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.BigInt).Value = vdrPortalEmployee.lngFKCompany;
                else
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.BigInt).Value = 0;
                // From here until the last parameter, the reference and lookup columns are sent as
                // SqlDbType.Int rather than BigInt, and each falls back to 0 when the row holds
                // DBNull.
                if (!vdrPortalEmployee.IsNull("lngFKBankAccount"))
                    rcmd.Parameters.Add("@lngFKBankAccount", SqlDbType.Int).Value = vdrPortalEmployee.lngFKBankAccount;
                else
                    rcmd.Parameters.Add("@lngFKBankAccount", SqlDbType.Int).Value = 0;
                if (!vdrPortalEmployee.IsNull("lngFKDivision"))
                    rcmd.Parameters.Add("@lngFKDivision", SqlDbType.Int).Value = vdrPortalEmployee.lngFKDivision;
                else
                    rcmd.Parameters.Add("@lngFKDivision", SqlDbType.Int).Value = 0;
                if (!vdrPortalEmployee.IsNull("lngFKDepartment"))
                    rcmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = vdrPortalEmployee.lngFKDepartment;
                else
                    rcmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = 0;
                if (!vdrPortalEmployee.IsNull("lngFKLocation"))
                    rcmd.Parameters.Add("@lngFKLocation", SqlDbType.Int).Value = vdrPortalEmployee.lngFKLocation;
                else
                    rcmd.Parameters.Add("@lngFKLocation", SqlDbType.Int).Value = 0;
                // The columns whose names carry LU follow the same Int pattern with a 0 fallback,
                // each checked and added independently of its neighbours.
                if (!vdrPortalEmployee.IsNull("lngFKLUTitle"))
                    rcmd.Parameters.Add("@lngFKLUTitle", SqlDbType.Int).Value = vdrPortalEmployee.lngFKLUTitle;
                else
                    rcmd.Parameters.Add("@lngFKLUTitle", SqlDbType.Int).Value = 0;
                if (!vdrPortalEmployee.IsNull("lngFKLUNICode"))
                    rcmd.Parameters.Add("@lngFKLUNICode", SqlDbType.Int).Value = vdrPortalEmployee.lngFKLUNICode;
                else
                    rcmd.Parameters.Add("@lngFKLUNICode", SqlDbType.Int).Value = 0;
                if (!vdrPortalEmployee.IsNull("lngFKLUPayrollStatus"))
                    rcmd.Parameters.Add("@lngFKLUPayrollStatus", SqlDbType.Int).Value = vdrPortalEmployee.lngFKLUPayrollStatus;
                else
                    rcmd.Parameters.Add("@lngFKLUPayrollStatus", SqlDbType.Int).Value = 0;
                if (!vdrPortalEmployee.IsNull("lngFKLUPaymentMethod"))
                    rcmd.Parameters.Add("@lngFKLUPaymentMethod", SqlDbType.Int).Value = vdrPortalEmployee.lngFKLUPaymentMethod;
                else
                    rcmd.Parameters.Add("@lngFKLUPaymentMethod", SqlDbType.Int).Value = 0;
                // String columns are sent as VarChar with no size given, so the parameter takes
                // its size from the value assigned. DBNull becomes an empty string, which means an
                // empty staff number and a missing one arrive at the database identically.
                if (!vdrPortalEmployee.IsNull("strStaffNo"))
                    rcmd.Parameters.Add("@strStaffNo", SqlDbType.VarChar).Value = vdrPortalEmployee.strStaffNo;
                else
                    rcmd.Parameters.Add("@strStaffNo", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strSurname"))
                    rcmd.Parameters.Add("@strSurname", SqlDbType.VarChar).Value = vdrPortalEmployee.strSurname;
                else
                    rcmd.Parameters.Add("@strSurname", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strForenames"))
                    rcmd.Parameters.Add("@strForenames", SqlDbType.VarChar).Value = vdrPortalEmployee.strForenames;
                else
                    rcmd.Parameters.Add("@strForenames", SqlDbType.VarChar).Value = "";
                // lngGender is sent as an integer code rather than a string, and a null becomes 0
                // like every other Int column.
                if (!vdrPortalEmployee.IsNull("lngGender"))
                    rcmd.Parameters.Add("@lngGender", SqlDbType.Int).Value = vdrPortalEmployee.lngGender;
                else
                    rcmd.Parameters.Add("@lngGender", SqlDbType.Int).Value = 0;
                // The contact and address strings from here to the phone number each default to an
                // empty string independently. A row with only strAddress1 set still sends all four
                // address parameters and the postcode, with the missing ones empty.
                if (!vdrPortalEmployee.IsNull("strEmailAddress"))
                    rcmd.Parameters.Add("@strEmailAddress", SqlDbType.VarChar).Value = vdrPortalEmployee.strEmailAddress;
                else
                    rcmd.Parameters.Add("@strEmailAddress", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strAddress1"))
                    rcmd.Parameters.Add("@strAddress1", SqlDbType.VarChar).Value = vdrPortalEmployee.strAddress1;
                else
                    rcmd.Parameters.Add("@strAddress1", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strAddress2"))
                    rcmd.Parameters.Add("@strAddress2", SqlDbType.VarChar).Value = vdrPortalEmployee.strAddress2;
                else
                    rcmd.Parameters.Add("@strAddress2", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strAddress3"))
                    rcmd.Parameters.Add("@strAddress3", SqlDbType.VarChar).Value = vdrPortalEmployee.strAddress3;
                else
                    rcmd.Parameters.Add("@strAddress3", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strAddress4"))
                    rcmd.Parameters.Add("@strAddress4", SqlDbType.VarChar).Value = vdrPortalEmployee.strAddress4;
                else
                    rcmd.Parameters.Add("@strAddress4", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strPostcode"))
                    rcmd.Parameters.Add("@strPostcode", SqlDbType.VarChar).Value = vdrPortalEmployee.strPostcode;
                else
                    rcmd.Parameters.Add("@strPostcode", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strPhoneNumber"))
                    rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.VarChar).Value = vdrPortalEmployee.strPhoneNumber;
                else
                    rcmd.Parameters.Add("@strPhoneNumber", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("lngMaritalStatus"))
                    rcmd.Parameters.Add("@lngMaritalStatus", SqlDbType.Int).Value = vdrPortalEmployee.lngMaritalStatus;
                else
                    rcmd.Parameters.Add("@lngMaritalStatus", SqlDbType.Int).Value = 0;
                // Date columns fall back to clsDefaultColumnValues.dtm_DEFAULT_VALUE instead of
                // DBNull, so every date parameter always carries a DateTime. Code that reads these
                // columns back can only recognise an unset date by comparing it with that same
                // constant.
                if (!vdrPortalEmployee.IsNull("dtmDOB"))
                    rcmd.Parameters.Add("@dtmDOB", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmDOB;
                else
                    rcmd.Parameters.Add("@dtmDOB", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                if (!vdrPortalEmployee.IsNull("dtmJoinDate"))
                    rcmd.Parameters.Add("@dtmJoinDate", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmJoinDate;
                else
                    rcmd.Parameters.Add("@dtmJoinDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                if (!vdrPortalEmployee.IsNull("dtmLeaveDate"))
                    rcmd.Parameters.Add("@dtmLeaveDate", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmLeaveDate;
                else
                    rcmd.Parameters.Add("@dtmLeaveDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                // Bit columns default to false when null, so a null flag and an explicit false are
                // sent the same way.
                if (!vdrPortalEmployee.IsNull("blnDirector"))
                    rcmd.Parameters.Add("@blnDirector", SqlDbType.Bit).Value = vdrPortalEmployee.blnDirector;
                else
                    rcmd.Parameters.Add("@blnDirector", SqlDbType.Bit).Value = false;
                // dtmDirectorDate is defaulted on its own and is not tied to blnDirector here. A
                // row can send blnDirector as false with a real date, or as true with the default
                // date, and nothing in this method checks the pair.
                if (!vdrPortalEmployee.IsNull("dtmDirectorDate"))
                    rcmd.Parameters.Add("@dtmDirectorDate", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmDirectorDate;
                else
                    rcmd.Parameters.Add("@dtmDirectorDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                if (!vdrPortalEmployee.IsNull("blnApplyDirectorNIRules"))
                    rcmd.Parameters.Add("@blnApplyDirectorNIRules", SqlDbType.Bit).Value = vdrPortalEmployee.blnApplyDirectorNIRules;
                else
                    rcmd.Parameters.Add("@blnApplyDirectorNIRules", SqlDbType.Bit).Value = false;
                // strCurTaxCode goes out as VarChar exactly as held in the row; no trimming or
                // case change is applied, and a null becomes an empty string.
                if (!vdrPortalEmployee.IsNull("strCurTaxCode"))
                    rcmd.Parameters.Add("@strCurTaxCode", SqlDbType.VarChar).Value = vdrPortalEmployee.strCurTaxCode;
                else
                    rcmd.Parameters.Add("@strCurTaxCode", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("blnCumulativeTaxBasis"))
                    rcmd.Parameters.Add("@blnCumulativeTaxBasis", SqlDbType.Bit).Value = vdrPortalEmployee.blnCumulativeTaxBasis;
                else
                    rcmd.Parameters.Add("@blnCumulativeTaxBasis", SqlDbType.Bit).Value = false;
                if (!vdrPortalEmployee.IsNull("strNINumber"))
                    rcmd.Parameters.Add("@strNINumber", SqlDbType.VarChar).Value = vdrPortalEmployee.strNINumber;
                else
                    rcmd.Parameters.Add("@strNINumber", SqlDbType.VarChar).Value = "";
                // Double columns go out as SqlDbType.Float, the SQL type that corresponds to a
                // .NET double. The null fallback is the integer literal 0, assigned to the
                // parameter's Value.
                if (!vdrPortalEmployee.IsNull("dblPayRate"))
                    rcmd.Parameters.Add("@dblPayRate", SqlDbType.Float).Value = vdrPortalEmployee.dblPayRate;
                else
                    rcmd.Parameters.Add("@dblPayRate", SqlDbType.Float).Value = 0;
                if (!vdrPortalEmployee.IsNull("blnSalaried"))
                    rcmd.Parameters.Add("@blnSalaried", SqlDbType.Bit).Value = vdrPortalEmployee.blnSalaried;
                else
                    rcmd.Parameters.Add("@blnSalaried", SqlDbType.Bit).Value = false;
                // dtmPayDate uses the same default-date fallback as the other DateTime columns, so
                // an unset pay date arrives equal to dtm_DEFAULT_VALUE.
                if (!vdrPortalEmployee.IsNull("dtmPayDate"))
                    rcmd.Parameters.Add("@dtmPayDate", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmPayDate;
                else
                    rcmd.Parameters.Add("@dtmPayDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                // dblStdHours is a Float with a 0 fallback, so a null row value and a row holding
                // zero standard hours are indistinguishable in the command.
                if (!vdrPortalEmployee.IsNull("dblStdHours"))
                    rcmd.Parameters.Add("@dblStdHours", SqlDbType.Float).Value = vdrPortalEmployee.dblStdHours;
                else
                    rcmd.Parameters.Add("@dblStdHours", SqlDbType.Float).Value = 0;
                if (!vdrPortalEmployee.IsNull("blnStudentLoan"))
                    rcmd.Parameters.Add("@blnStudentLoan", SqlDbType.Bit).Value = vdrPortalEmployee.blnStudentLoan;
                else
                    rcmd.Parameters.Add("@blnStudentLoan", SqlDbType.Bit).Value = false;
                if (!vdrPortalEmployee.IsNull("blnHolidayHours"))
                    rcmd.Parameters.Add("@blnHolidayHours", SqlDbType.Bit).Value = vdrPortalEmployee.blnHolidayHours;
                else
                    rcmd.Parameters.Add("@blnHolidayHours", SqlDbType.Bit).Value = false;
                if (!vdrPortalEmployee.IsNull("dblHolsAllowance"))
                    rcmd.Parameters.Add("@dblHolsAllowance", SqlDbType.Float).Value = vdrPortalEmployee.dblHolsAllowance;
                else
                    rcmd.Parameters.Add("@dblHolsAllowance", SqlDbType.Float).Value = 0;
                if (!vdrPortalEmployee.IsNull("dblHolsTaken"))
                    rcmd.Parameters.Add("@dblHolsTaken", SqlDbType.Float).Value = vdrPortalEmployee.dblHolsTaken;
                else
                    rcmd.Parameters.Add("@dblHolsTaken", SqlDbType.Float).Value = 0;
                // The P45 figures are sent as two independent Float parameters, each defaulting to
                // 0. A row with gross pay set but tax null sends the gross value and 0 for tax.
                if (!vdrPortalEmployee.IsNull("dblP45GP"))
                    rcmd.Parameters.Add("@dblP45GP", SqlDbType.Float).Value = vdrPortalEmployee.dblP45GP;
                else
                    rcmd.Parameters.Add("@dblP45GP", SqlDbType.Float).Value = 0;
                if (!vdrPortalEmployee.IsNull("dblP45Tax"))
                    rcmd.Parameters.Add("@dblP45Tax", SqlDbType.Float).Value = vdrPortalEmployee.dblP45Tax;
                else
                    rcmd.Parameters.Add("@dblP45Tax", SqlDbType.Float).Value = 0;
                // dblSalary is filled independently of blnSalaried and dblPayRate, and no check
                // here ties the three together.
                if (!vdrPortalEmployee.IsNull("dblSalary"))
                    rcmd.Parameters.Add("@dblSalary", SqlDbType.Float).Value = vdrPortalEmployee.dblSalary;
                else
                    rcmd.Parameters.Add("@dblSalary", SqlDbType.Float).Value = 0;
                if (!vdrPortalEmployee.IsNull("strIRPRNumber"))
                    rcmd.Parameters.Add("@strIRPRNumber", SqlDbType.VarChar).Value = vdrPortalEmployee.strIRPRNumber;
                else
                    rcmd.Parameters.Add("@strIRPRNumber", SqlDbType.VarChar).Value = "";
                // lngFKLUPayFrequency is an Int with a 0 fallback, like the other LU lookup
                // columns above.
                if (!vdrPortalEmployee.IsNull("lngFKLUPayFrequency"))
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = vdrPortalEmployee.lngFKLUPayFrequency;
                else
                    rcmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = 0;
                // dblSubContractorUTR is typed Float like the other dbl columns, so whatever the
                // row holds goes out as a double, and a null becomes 0.
                if (!vdrPortalEmployee.IsNull("dblSubContractorUTR"))
                    rcmd.Parameters.Add("@dblSubContractorUTR", SqlDbType.Float).Value = vdrPortalEmployee.dblSubContractorUTR;
                else
                    rcmd.Parameters.Add("@dblSubContractorUTR", SqlDbType.Float).Value = 0;
                if (!vdrPortalEmployee.IsNull("strTradingName"))
                    rcmd.Parameters.Add("@strTradingName", SqlDbType.VarChar).Value = vdrPortalEmployee.strTradingName;
                else
                    rcmd.Parameters.Add("@strTradingName", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strCompanyRegistrationNumber"))
                    rcmd.Parameters.Add("@strCompanyRegistrationNumber", SqlDbType.VarChar).Value = vdrPortalEmployee.strCompanyRegistrationNumber;
                else
                    rcmd.Parameters.Add("@strCompanyRegistrationNumber", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strSubcontractorVerificationNumber"))
                    rcmd.Parameters.Add("@strSubcontractorVerificationNumber", SqlDbType.VarChar).Value = vdrPortalEmployee.strSubcontractorVerificationNumber;
                else
                    rcmd.Parameters.Add("@strSubcontractorVerificationNumber", SqlDbType.VarChar).Value = "";
                // lngTaxTreatment and the CIS string columns that follow use the same two
                // patterns: Int with a 0 fallback, and VarChar with an empty-string fallback.
                if (!vdrPortalEmployee.IsNull("lngTaxTreatment"))
                    rcmd.Parameters.Add("@lngTaxTreatment", SqlDbType.Int).Value = vdrPortalEmployee.lngTaxTreatment;
                else
                    rcmd.Parameters.Add("@lngTaxTreatment", SqlDbType.Int).Value = 0;
                if (!vdrPortalEmployee.IsNull("strCISCorrelationID"))
                    rcmd.Parameters.Add("@strCISCorrelationID", SqlDbType.VarChar).Value = vdrPortalEmployee.strCISCorrelationID;
                else
                    rcmd.Parameters.Add("@strCISCorrelationID", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strCISStatus"))
                    rcmd.Parameters.Add("@strCISStatus", SqlDbType.VarChar).Value = vdrPortalEmployee.strCISStatus;
                else
                    rcmd.Parameters.Add("@strCISStatus", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strCISError"))
                    rcmd.Parameters.Add("@strCISError", SqlDbType.VarChar).Value = vdrPortalEmployee.strCISError;
                else
                    rcmd.Parameters.Add("@strCISError", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("lngBusinessType"))
                    rcmd.Parameters.Add("@lngBusinessType", SqlDbType.Int).Value = vdrPortalEmployee.lngBusinessType;
                else
                    rcmd.Parameters.Add("@lngBusinessType", SqlDbType.Int).Value = 0;
                // dblPartnershipUTR follows the same Float pattern as dblSubContractorUTR, with 0
                // sent when the row holds DBNull.
                if (!vdrPortalEmployee.IsNull("dblPartnershipUTR"))
                    rcmd.Parameters.Add("@dblPartnershipUTR", SqlDbType.Float).Value = vdrPortalEmployee.dblPartnershipUTR;
                else
                    rcmd.Parameters.Add("@dblPartnershipUTR", SqlDbType.Float).Value = 0;
                if (!vdrPortalEmployee.IsNull("strPartnershipName"))
                    rcmd.Parameters.Add("@strPartnershipName", SqlDbType.VarChar).Value = vdrPortalEmployee.strPartnershipName;
                else
                    rcmd.Parameters.Add("@strPartnershipName", SqlDbType.VarChar).Value = "";
                // blnSubcontractor is sent on its own and is not derived from the subcontractor,
                // partnership or CIS columns above; a null becomes false.
                if (!vdrPortalEmployee.IsNull("blnSubcontractor"))
                    rcmd.Parameters.Add("@blnSubcontractor", SqlDbType.Bit).Value = vdrPortalEmployee.blnSubcontractor;
                else
                    rcmd.Parameters.Add("@blnSubcontractor", SqlDbType.Bit).Value = false;
                // As everywhere in this method, the string passed to IsNull, the parameter name
                // and the typed property must all name the same column. A column renamed in the
                // DataSet must change in all three places, because DataRow.IsNull with an unknown
                // column name fails only at run time.
                if (!vdrPortalEmployee.IsNull("strHRVerificatioNo"))
                    rcmd.Parameters.Add("@strHRVerificatioNo", SqlDbType.VarChar).Value = vdrPortalEmployee.strHRVerificatioNo;
                else
                    rcmd.Parameters.Add("@strHRVerificatioNo", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strPhoneNumber2"))
                    rcmd.Parameters.Add("@strPhoneNumber2", SqlDbType.VarChar).Value = vdrPortalEmployee.strPhoneNumber2;
                else
                    rcmd.Parameters.Add("@strPhoneNumber2", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("strPassportNo"))
                    rcmd.Parameters.Add("@strPassportNo", SqlDbType.VarChar).Value = vdrPortalEmployee.strPassportNo;
                else
                    rcmd.Parameters.Add("@strPassportNo", SqlDbType.VarChar).Value = "";
                // strForeignCountry, like strPassportNo above, is sent as VarChar with an
                // empty-string fallback.
                if (!vdrPortalEmployee.IsNull("strForeignCountry"))
                    rcmd.Parameters.Add("@strForeignCountry", SqlDbType.VarChar).Value = vdrPortalEmployee.strForeignCountry;
                else
                    rcmd.Parameters.Add("@strForeignCountry", SqlDbType.VarChar).Value = "";
                // The bit flags from here onward keep the false default, so any flag the row
                // leaves null is sent as false.
                if (!vdrPortalEmployee.IsNull("blnIrregularPayment"))
                    rcmd.Parameters.Add("@blnIrregularPayment", SqlDbType.Bit).Value = vdrPortalEmployee.blnIrregularPayment;
                else
                    rcmd.Parameters.Add("@blnIrregularPayment", SqlDbType.Bit).Value = false;
                // strNormalHoursWorked is sent as VarChar, while dblStdHours earlier goes out as
                // Float. The two are read from separate columns and filled independently.
                if (!vdrPortalEmployee.IsNull("strNormalHoursWorked"))
                    rcmd.Parameters.Add("@strNormalHoursWorked", SqlDbType.VarChar).Value = vdrPortalEmployee.strNormalHoursWorked;
                else
                    rcmd.Parameters.Add("@strNormalHoursWorked", SqlDbType.VarChar).Value = "";
                // The dates from here on each get the same default constant, so several unset
                // dates in one row all arrive equal to dtm_DEFAULT_VALUE and equal to each other.
                if (!vdrPortalEmployee.IsNull("dtmWorkerPostponeDate"))
                    rcmd.Parameters.Add("@dtmWorkerPostponeDate", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmWorkerPostponeDate;
                else
                    rcmd.Parameters.Add("@dtmWorkerPostponeDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                if (!vdrPortalEmployee.IsNull("dtmJobholderOptOut"))
                    rcmd.Parameters.Add("@dtmJobholderOptOut", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmJobholderOptOut;
                else
                    rcmd.Parameters.Add("@dtmJobholderOptOut", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                if (!vdrPortalEmployee.IsNull("dtmOptInEnrolment"))
                    rcmd.Parameters.Add("@dtmOptInEnrolment", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmOptInEnrolment;
                else
                    rcmd.Parameters.Add("@dtmOptInEnrolment", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                // lngAECategory is an Int, and a null category is sent as 0, the same as a row
                // that explicitly holds 0.
                if (!vdrPortalEmployee.IsNull("lngAECategory"))
                    rcmd.Parameters.Add("@lngAECategory", SqlDbType.Int).Value = vdrPortalEmployee.lngAECategory;
                else
                    rcmd.Parameters.Add("@lngAECategory", SqlDbType.Int).Value = 0;
                if (!vdrPortalEmployee.IsNull("lngFKLUPensionSchemeType"))
                    rcmd.Parameters.Add("@lngFKLUPensionSchemeType", SqlDbType.Int).Value = vdrPortalEmployee.lngFKLUPensionSchemeType;
                else
                    rcmd.Parameters.Add("@lngFKLUPensionSchemeType", SqlDbType.Int).Value = 0;
                // The flags that follow are each read from their own column, with false sent for
                // DBNull; none is computed from another column here.
                if (!vdrPortalEmployee.IsNull("blnExludedFromAE"))
                    rcmd.Parameters.Add("@blnExludedFromAE", SqlDbType.Bit).Value = vdrPortalEmployee.blnExludedFromAE;
                else
                    rcmd.Parameters.Add("@blnExludedFromAE", SqlDbType.Bit).Value = false;
                if (!vdrPortalEmployee.IsNull("blnEmpInQualifyingSchemePriorToStaging"))
                    rcmd.Parameters.Add("@blnEmpInQualifyingSchemePriorToStaging", SqlDbType.Bit).Value = vdrPortalEmployee.blnEmpInQualifyingSchemePriorToStaging;
                else
                    rcmd.Parameters.Add("@blnEmpInQualifyingSchemePriorToStaging", SqlDbType.Bit).Value = false;
                if (!vdrPortalEmployee.IsNull("blnEJTriggeredDuringQualifyingPension"))
                    rcmd.Parameters.Add("@blnEJTriggeredDuringQualifyingPension", SqlDbType.Bit).Value = vdrPortalEmployee.blnEJTriggeredDuringQualifyingPension;
                else
                    rcmd.Parameters.Add("@blnEJTriggeredDuringQualifyingPension", SqlDbType.Bit).Value = false;
                // dtmEmpPostponementEndDate is not checked against dtmWorkerPostponeDate or any
                // other date here. Each date is copied as held in the row, or replaced by the
                // default.
                if (!vdrPortalEmployee.IsNull("dtmEmpPostponementEndDate"))
                    rcmd.Parameters.Add("@dtmEmpPostponementEndDate", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmEmpPostponementEndDate;
                else
                    rcmd.Parameters.Add("@dtmEmpPostponementEndDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                if (!vdrPortalEmployee.IsNull("dtmDateEmpLastOptedOut"))
                    rcmd.Parameters.Add("@dtmDateEmpLastOptedOut", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmDateEmpLastOptedOut;
                else
                    rcmd.Parameters.Add("@dtmDateEmpLastOptedOut", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                if (!vdrPortalEmployee.IsNull("dtmDateEmpCeasedContribs"))
                    rcmd.Parameters.Add("@dtmDateEmpCeasedContribs", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmDateEmpCeasedContribs;
                else
                    rcmd.Parameters.Add("@dtmDateEmpCeasedContribs", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                if (!vdrPortalEmployee.IsNull("blnAlreadyInQualifyingScheme"))
                    rcmd.Parameters.Add("@blnAlreadyInQualifyingScheme", SqlDbType.Bit).Value = vdrPortalEmployee.blnAlreadyInQualifyingScheme;
                else
                    rcmd.Parameters.Add("@blnAlreadyInQualifyingScheme", SqlDbType.Bit).Value = false;
                if (!vdrPortalEmployee.IsNull("blnActiveAEPension"))
                    rcmd.Parameters.Add("@blnActiveAEPension", SqlDbType.Bit).Value = vdrPortalEmployee.blnActiveAEPension;
                else
                    rcmd.Parameters.Add("@blnActiveAEPension", SqlDbType.Bit).Value = false;
                // strOptoutRef is sent as VarChar whether or not any of the opt-out dates above
                // are set; a null becomes an empty string.
                if (!vdrPortalEmployee.IsNull("strOptoutRef"))
                    rcmd.Parameters.Add("@strOptoutRef", SqlDbType.VarChar).Value = vdrPortalEmployee.strOptoutRef;
                else
                    rcmd.Parameters.Add("@strOptoutRef", SqlDbType.VarChar).Value = "";
                if (!vdrPortalEmployee.IsNull("blnOldPayrollIDUnknown"))
                    rcmd.Parameters.Add("@blnOldPayrollIDUnknown", SqlDbType.Bit).Value = vdrPortalEmployee.blnOldPayrollIDUnknown;
                else
                    rcmd.Parameters.Add("@blnOldPayrollIDUnknown", SqlDbType.Bit).Value = false;
                if (!vdrPortalEmployee.IsNull("dtmEJPostponementDate"))
                    rcmd.Parameters.Add("@dtmEJPostponementDate", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmEJPostponementDate;
                else
                    rcmd.Parameters.Add("@dtmEJPostponementDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                if (!vdrPortalEmployee.IsNull("blnPostponementLetterReceived"))
                    rcmd.Parameters.Add("@blnPostponementLetterReceived", SqlDbType.Bit).Value = vdrPortalEmployee.blnPostponementLetterReceived;
                else
                    rcmd.Parameters.Add("@blnPostponementLetterReceived", SqlDbType.Bit).Value = false;
                // lngFKAEGroup and lngFKPaymentSource are sent as Int with a 0 fallback, matching
                // the other reference columns below lngPKEmployee.
                if (!vdrPortalEmployee.IsNull("lngFKAEGroup"))
                    rcmd.Parameters.Add("@lngFKAEGroup", SqlDbType.Int).Value = vdrPortalEmployee.lngFKAEGroup;
                else
                    rcmd.Parameters.Add("@lngFKAEGroup", SqlDbType.Int).Value = 0;
                if (!vdrPortalEmployee.IsNull("lngFKPaymentSource"))
                    rcmd.Parameters.Add("@lngFKPaymentSource", SqlDbType.Int).Value = vdrPortalEmployee.lngFKPaymentSource;
                else
                    rcmd.Parameters.Add("@lngFKPaymentSource", SqlDbType.Int).Value = 0;
                if (!vdrPortalEmployee.IsNull("dtmContractualEnrolment"))
                    rcmd.Parameters.Add("@dtmContractualEnrolment", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmContractualEnrolment;
                else
                    rcmd.Parameters.Add("@dtmContractualEnrolment", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                // lngNOWPensionRecordType and lngRetirementAge are plain Int parameters, and a
                // null in either becomes 0.
                if (!vdrPortalEmployee.IsNull("lngNOWPensionRecordType"))
                    rcmd.Parameters.Add("@lngNOWPensionRecordType", SqlDbType.Int).Value = vdrPortalEmployee.lngNOWPensionRecordType;
                else
                    rcmd.Parameters.Add("@lngNOWPensionRecordType", SqlDbType.Int).Value = 0;
                if (!vdrPortalEmployee.IsNull("lngRetirementAge"))
                    rcmd.Parameters.Add("@lngRetirementAge", SqlDbType.Int).Value = vdrPortalEmployee.lngRetirementAge;
                else
                    rcmd.Parameters.Add("@lngRetirementAge", SqlDbType.Int).Value = 0;
                if (!vdrPortalEmployee.IsNull("dtmAESchemeJoinDate"))
                    rcmd.Parameters.Add("@dtmAESchemeJoinDate", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmAESchemeJoinDate;
                else
                    rcmd.Parameters.Add("@dtmAESchemeJoinDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                if (!vdrPortalEmployee.IsNull("dtmAEEmployeeEligibleDate"))
                    rcmd.Parameters.Add("@dtmAEEmployeeEligibleDate", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmAEEmployeeEligibleDate;
                else
                    rcmd.Parameters.Add("@dtmAEEmployeeEligibleDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                // dblQualifyingEarnings is sent as Float with a 0 fallback. An unset earnings
                // value therefore looks to the database like earnings of exactly zero.
                if (!vdrPortalEmployee.IsNull("dblQualifyingEarnings"))
                    rcmd.Parameters.Add("@dblQualifyingEarnings", SqlDbType.Float).Value = vdrPortalEmployee.dblQualifyingEarnings;
                else
                    rcmd.Parameters.Add("@dblQualifyingEarnings", SqlDbType.Float).Value = 0;
                if (!vdrPortalEmployee.IsNull("dtmCategorisationDate"))
                    rcmd.Parameters.Add("@dtmCategorisationDate", SqlDbType.DateTime).Value = vdrPortalEmployee.dtmCategorisationDate;
                else
                    rcmd.Parameters.Add("@dtmCategorisationDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                // strVATNumber is sent as VarChar with an empty-string fallback, like the other
                // text identifiers above.
                if (!vdrPortalEmployee.IsNull("strVATNumber"))
                    rcmd.Parameters.Add("@strVATNumber", SqlDbType.VarChar).Value = vdrPortalEmployee.strVATNumber;
                else
                    rcmd.Parameters.Add("@strVATNumber", SqlDbType.VarChar).Value = "";
                // lngenmPortalRowStatus is written as a plain Int. A null status becomes 0, which
                // the SQL side receives the same as a row explicitly holding status 0.
                if (!vdrPortalEmployee.IsNull("lngenmPortalRowStatus"))
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = vdrPortalEmployee.lngenmPortalRowStatus;
                else
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = 0;
                // The registration reference is the last parameter and, like the key and company
                // columns at the top, is sent as BigInt with a 0 fallback. This makes parameter 92
                // for most operations, or 93 when Update added @lngPK.
                if (!vdrPortalEmployee.IsNull("lngWFKPortalRegistration"))
                    rcmd.Parameters.Add("@lngWFKPortalRegistration", SqlDbType.BigInt).Value = vdrPortalEmployee.lngWFKPortalRegistration;
                else
                    rcmd.Parameters.Add("@lngWFKPortalRegistration", SqlDbType.BigInt).Value = 0;
            }
            catch (SqlException SQLEx)
            {
                // A SqlException is rethrown to the caller. Any parameters added before the
                // failure stay on rcmd, so that command would need its Parameters cleared before
                // it is used again.
                blnOperationStatus = false;
                throw SQLEx;
            }
            catch (Exception ex)
            {
                // Any other failure is rethrown here. Examples are the typed property throwing on
                // the unguarded @lngPK read, or IsNull being given a column name the table lacks.
                // As with the SqlException path, rcmd keeps whatever parameters were added before
                // the failure.
                blnOperationStatus = false;
                throw ex;
            }

            // Reached only when every Add succeeded, so the value returned here is true.
            return blnOperationStatus;
        }
    }
}
