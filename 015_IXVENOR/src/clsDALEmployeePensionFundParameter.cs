/*
 * Fills a SqlCommand's parameter collection with one named, typed parameter per column of an
 * employee pension fund record, ready for an insert or update statement. There are two overloads
 * of SetParameter. One reads a strongly typed dataset row and checks every column for DBNull,
 * sending a default instead. The other reads a list-class instance and checks only its two strings
 * for null. Both add @lngPK first, and only when the operation is Update. They then add the same
 * 33 parameters in the same order, with the same names and SqlDbTypes, so one command text can be
 * served from either source.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    /// <summary>
    /// Stateless helper: it has no fields. Each call works only on the command and record passed
    /// in, so one instance can be reused for any number of commands.
    /// </summary>
    internal class clsDALEmployeePensionFundParameter
    {
        /// <summary>
        ///     Add/update the parameters for the passed command
        ///     using the values on the DataRow.
        /// </summary>
        /// <param name="rcmd">
        ///     SqlCommand
        /// </param>
        /// <param name="vdrEmployeePensionFund">
        ///     DataRow
        /// </param>
        /// <param name="venmSQLOperation">
        ///     clsEnum.enmSQLOperation
        /// </param>
        /// <returns>
        ///     bool
        /// </returns>
        public bool SetParameter(
            ref SqlCommand rcmd,
            Datasets.Standard.dstEmployeePensionFund.
                tblEmployeePensionFundRow vdrEmployeePensionFund,
            clsEnum.enmSQLOperation venmSQLOperation
        )
        {
            // Result flag. It is set to false only just before an exception is rethrown, so a call
            // that returns normally always returns true.
            bool e = true;
            try
            {
                // The key parameter is added only for Update, because an insert has no existing
                // key to bind. For Insert the command gets 33 parameters; for Update it gets 34,
                // with @lngPK first. The command text must use the matching set of names, or
                // execution fails on an undeclared or unsupplied parameter.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value
                        = vdrEmployeePensionFund.lngPKEmployeePensionFund;
                // Each column is checked with IsNull by its column name before its typed property
                // is read. A typed dataset row property throws when the underlying value is
                // DBNull, so reading it first would abort the whole call. For a null key column
                // the parameter gets 0 rather than DBNull, so the database stores 0, not NULL.
                if (vdrEmployeePensionFund.IsNull("lngFKEmployee"))
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value
                        = 0;
                else
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value
                        = vdrEmployeePensionFund.lngFKEmployee;
                // Same pattern as the employee key. A null pension fund key is sent as integer 0.
                if (vdrEmployeePensionFund.IsNull("lngFKPensionFund"))
                    rcmd.Parameters.Add("@lngFKPensionFund", SqlDbType.Int).
                        Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKPensionFund", SqlDbType.Int).
                        Value = vdrEmployeePensionFund.lngFKPensionFund;
                // The scheme type lookup key follows the same rule. Null becomes 0 and is sent as
                // SqlDbType.Int.
                if (vdrEmployeePensionFund.IsNull("lngFKLUPensionSchemeType"))
                    rcmd.Parameters.Add(
                        "@lngFKLUPensionSchemeType",
                        SqlDbType.Int
                    ).Value = 0;
                else
                    rcmd.Parameters.Add(
                        "@lngFKLUPensionSchemeType",
                        SqlDbType.Int
                    ).Value = vdrEmployeePensionFund.lngFKLUPensionSchemeType;
                // A null scheme reference is sent as an empty NVarChar string instead of DBNull.
                // No Size is set, so the provider sizes the parameter from the value.
                if (vdrEmployeePensionFund.IsNull("strEmployeeSchemeRef"))
                    rcmd.Parameters.Add(
                        "@strEmployeeSchemeRef",
                        SqlDbType.NVarChar
                    ).Value = "";
                else
                    rcmd.Parameters.Add(
                        "@strEmployeeSchemeRef",
                        SqlDbType.NVarChar
                    ).Value = vdrEmployeePensionFund.strEmployeeSchemeRef;
                // Float columns default to 0d when null. For example, a row whose dblMPEE is
                // DBNull sends @dblMPEE = 0.0, the same as a row that really holds zero. After the
                // save the two cases cannot be told apart.
                if (vdrEmployeePensionFund.IsNull("dblMPEE"))
                    rcmd.Parameters.Add("@dblMPEE", SqlDbType.Float).Value
                        = 0d;
                else
                    rcmd.Parameters.Add("@dblMPEE", SqlDbType.Float).Value
                        = vdrEmployeePensionFund.dblMPEE;
                // The employer counterpart of the previous amount, with the same null-to-0d rule.
                if (vdrEmployeePensionFund.IsNull("dblMPER"))
                    rcmd.Parameters.Add("@dblMPER", SqlDbType.Float).Value
                        = 0d;
                else
                    rcmd.Parameters.Add("@dblMPER", SqlDbType.Float).Value
                        = vdrEmployeePensionFund.dblMPER;
                // Bit columns default to false when the row holds DBNull. Null and false therefore
                // both reach the database as 0.
                if (vdrEmployeePensionFund.IsNull("blnMainPension"))
                    rcmd.Parameters.Add("@blnMainPension", SqlDbType.Bit).Value
                        = false;
                else
                    rcmd.Parameters.Add("@blnMainPension", SqlDbType.Bit).Value
                        = vdrEmployeePensionFund.blnMainPension;
                // The employee percentage flag follows the same rule: null becomes false.
                if (vdrEmployeePensionFund.IsNull("blnEmployeePercentage"))
                    rcmd.Parameters.Add(
                        "@blnEmployeePercentage",
                        SqlDbType.Bit
                    ).Value = false;
                else
                    rcmd.Parameters.Add(
                        "@blnEmployeePercentage",
                        SqlDbType.Bit
                    ).Value = vdrEmployeePensionFund.blnEmployeePercentage;
                // The employer percentage flag follows the same rule: null becomes false.
                if (vdrEmployeePensionFund.IsNull("blnEmployerPercentage"))
                    rcmd.Parameters.Add(
                        "@blnEmployerPercentage",
                        SqlDbType.Bit
                    ).Value = false;
                else
                    rcmd.Parameters.Add(
                        "@blnEmployerPercentage",
                        SqlDbType.Bit
                    ).Value = vdrEmployeePensionFund.blnEmployerPercentage;
                // The employee percentage value follows the float rule: null becomes 0d.
                if (vdrEmployeePensionFund.IsNull("dblEePercent"))
                    rcmd.Parameters.Add("@dblEePercent", SqlDbType.Float).Value
                        = 0d;
                else
                    rcmd.Parameters.Add("@dblEePercent", SqlDbType.Float).Value
                        = vdrEmployeePensionFund.dblEePercent;
                // The employer percentage value follows the float rule: null becomes 0d.
                if (vdrEmployeePensionFund.IsNull("dblErPercent"))
                    rcmd.Parameters.Add("@dblErPercent", SqlDbType.Float).Value
                        = 0d;
                else
                    rcmd.Parameters.Add("@dblErPercent", SqlDbType.Float).Value
                        = vdrEmployeePensionFund.dblErPercent;
                // The limits flag: null becomes false.
                if (vdrEmployeePensionFund.IsNull("blnLimits"))
                    rcmd.Parameters.Add("@blnLimits", SqlDbType.Bit).Value
                        = false;
                else
                    rcmd.Parameters.Add("@blnLimits", SqlDbType.Bit).Value
                        = vdrEmployeePensionFund.blnLimits;
                // The rebate flag: null becomes false.
                if (vdrEmployeePensionFund.IsNull("blnEmployerPaysEeNIRebate"))
                    rcmd.Parameters.Add(
                        "@blnEmployerPaysEeNIRebate",
                        SqlDbType.Bit
                    ).Value = false;
                else
                    rcmd.Parameters.Add(
                        "@blnEmployerPaysEeNIRebate",
                        SqlDbType.Bit
                    ).Value = vdrEmployeePensionFund.blnEmployerPaysEeNIRebate;
                // The integer column lngPenNo: null becomes 0.
                if (vdrEmployeePensionFund.IsNull("lngPenNo"))
                    rcmd.Parameters.Add("@lngPenNo", SqlDbType.Int).Value
                        = 0;
                else
                    rcmd.Parameters.Add("@lngPenNo", SqlDbType.Int).Value
                        = vdrEmployeePensionFund.lngPenNo;
                // The opted-out flag: null becomes false.
                if (vdrEmployeePensionFund.IsNull("blnOptedOut"))
                    rcmd.Parameters.Add("@blnOptedOut", SqlDbType.Bit).Value
                        = false;
                else
                    rcmd.Parameters.Add("@blnOptedOut", SqlDbType.Bit).Value
                        = vdrEmployeePensionFund.blnOptedOut;
                // The AE pension flag: null becomes false.
                if (vdrEmployeePensionFund.IsNull("blnAEPension"))
                    rcmd.Parameters.Add("@blnAEPension", SqlDbType.Bit).Value
                        = false;
                else
                    rcmd.Parameters.Add("@blnAEPension", SqlDbType.Bit).Value
                        = vdrEmployeePensionFund.blnAEPension;
                // A null end date is not sent as DBNull. It is replaced by the shared constant
                // clsDefaultColumnValues.dtm_DEFAULT_VALUE, so readers of this column should
                // compare against that constant rather than test for NULL.
                if (vdrEmployeePensionFund.IsNull("dtmPensionEndDate"))
                    rcmd.Parameters.Add("@dtmPensionEndDate", SqlDbType.DateTime).
                        Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                else
                    rcmd.Parameters.Add("@dtmPensionEndDate", SqlDbType.DateTime).
                        Value = vdrEmployeePensionFund.dtmPensionEndDate;
                // The AVC percentage flag: null becomes false.
                if (vdrEmployeePensionFund.IsNull("blnEeAVCPercentage"))
                    rcmd.Parameters.Add("@blnEeAVCPercentage", SqlDbType.Bit).
                        Value = false;
                else
                    rcmd.Parameters.Add("@blnEeAVCPercentage", SqlDbType.Bit).
                        Value = vdrEmployeePensionFund.blnEeAVCPercentage;
                // The AVC value: null becomes 0d.
                if (vdrEmployeePensionFund.IsNull("dblEmpAVCValue"))
                    rcmd.Parameters.Add("@dblEmpAVCValue", SqlDbType.Float).
                        Value = 0d;
                else
                    rcmd.Parameters.Add("@dblEmpAVCValue", SqlDbType.Float).
                        Value = vdrEmployeePensionFund.dblEmpAVCValue;
                // The per-employee AVC value: null becomes 0d.
                if (vdrEmployeePensionFund.IsNull("dblEEPerAVCValue"))
                    rcmd.Parameters.Add("@dblEEPerAVCValue", SqlDbType.Float).
                        Value = 0d;
                else
                    rcmd.Parameters.Add("@dblEEPerAVCValue", SqlDbType.Float).
                        Value = vdrEmployeePensionFund.dblEEPerAVCValue;
                // The transitional period flag: null becomes false.
                if (vdrEmployeePensionFund.IsNull("blnDBTransitionalPeriod"))
                    rcmd.Parameters.Add(
                        "@blnDBTransitionalPeriod",
                        SqlDbType.Bit
                    ).Value = false;
                else
                    rcmd.Parameters.Add(
                        "@blnDBTransitionalPeriod",
                        SqlDbType.Bit
                    ).Value = vdrEmployeePensionFund.blnDBTransitionalPeriod;
                // The salary exchange flag: null becomes false.
                if (vdrEmployeePensionFund.IsNull("blnSalaryExchange"))
                    rcmd.Parameters.Add("@blnSalaryExchange", SqlDbType.Bit).
                        Value = false;
                else
                    rcmd.Parameters.Add("@blnSalaryExchange", SqlDbType.Bit).
                        Value = vdrEmployeePensionFund.blnSalaryExchange;
                // The reinvestment amount: null becomes 0d.
                if (vdrEmployeePensionFund.IsNull("dblErNICReinvestment"))
                    rcmd.Parameters.Add(
                        "@dblErNICReinvestment",
                        SqlDbType.Float
                    ).Value = 0d;
                else
                    rcmd.Parameters.Add(
                        "@dblErNICReinvestment",
                        SqlDbType.Float
                    ).Value = vdrEmployeePensionFund.dblErNICReinvestment;
                // The integer lngOptIn: null becomes 0.
                if (vdrEmployeePensionFund.IsNull("lngOptIn"))
                    rcmd.Parameters.Add("@lngOptIn", SqlDbType.Int).Value
                        = 0;
                else
                    rcmd.Parameters.Add("@lngOptIn", SqlDbType.Int).Value
                        = vdrEmployeePensionFund.lngOptIn;
                // The AE group key: null becomes 0.
                if (vdrEmployeePensionFund.IsNull("lngFKAEGroup"))
                    rcmd.Parameters.Add("@lngFKAEGroup", SqlDbType.Int).Value
                        = 0;
                else
                    rcmd.Parameters.Add("@lngFKAEGroup", SqlDbType.Int).Value
                        = vdrEmployeePensionFund.lngFKAEGroup;
                // The payment source key: null becomes 0.
                if (vdrEmployeePensionFund.IsNull("lngFKPaymentSource"))
                    rcmd.Parameters.Add("@lngFKPaymentSource", SqlDbType.Int).
                        Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKPaymentSource", SqlDbType.Int).
                        Value = vdrEmployeePensionFund.lngFKPaymentSource;
                // The postponement state: null becomes 0.
                if (vdrEmployeePensionFund.IsNull("lngenmPostponementState"))
                    rcmd.Parameters.Add(
                        "@lngenmPostponementState",
                        SqlDbType.Int
                    ).Value = 0;
                else
                    rcmd.Parameters.Add(
                        "@lngenmPostponementState",
                        SqlDbType.Int
                    ).Value = vdrEmployeePensionFund.lngenmPostponementState;
                // lngWPKEmployeePensionFund is sent on both insert and update, separately from
                // @lngPK. Null becomes 0.
                if (vdrEmployeePensionFund.IsNull("lngWPKEmployeePensionFund"))
                    rcmd.Parameters.Add(
                        "@lngWPKEmployeePensionFund",
                        SqlDbType.Int
                    ).Value = 0;
                else
                    rcmd.Parameters.Add(
                        "@lngWPKEmployeePensionFund",
                        SqlDbType.Int
                    ).Value = vdrEmployeePensionFund.lngWPKEmployeePensionFund;
                // The portal row status: null becomes 0.
                if (vdrEmployeePensionFund.IsNull("lngenmPortalRowStatus"))
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).
                        Value = 0;
                else
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).
                        Value = vdrEmployeePensionFund.lngenmPortalRowStatus;
                // The rate uplift state: null becomes 0.
                if (vdrEmployeePensionFund.IsNull("lngenmAERateUpliftState"))
                    rcmd.Parameters.Add(
                        "@lngenmAERateUpliftState",
                        SqlDbType.Int
                    ).Value = 0;
                else
                    rcmd.Parameters.Add(
                        "@lngenmAERateUpliftState",
                        SqlDbType.Int
                    ).Value = vdrEmployeePensionFund.lngenmAERateUpliftState;
                // A missing link to the previous year's pension fund record is sent as 0, not
                // DBNull, so 0 marks "no previous year" in the stored row.
                if (vdrEmployeePensionFund.
                        IsNull("lngFKEmployeePensionFundPreviousYear"))
                    rcmd.Parameters.Add(
                        "@lngFKEmployeePensionFundPreviousYear",
                        SqlDbType.Int
                    ).Value = 0;
                else
                    rcmd.Parameters.Add(
                        "@lngFKEmployeePensionFundPreviousYear",
                        SqlDbType.Int
                    ).Value
                        = vdrEmployeePensionFund.lngFKEmployeePensionFundPreviousYear;
                // The reinvest-all flag: null becomes false.
                if (vdrEmployeePensionFund.
                        IsNull("blnReinvestAllEmployeeSavings"))
                    rcmd.Parameters.Add(
                        "@blnReinvestAllEmployeeSavings",
                        SqlDbType.Bit
                    ).Value = false;
                else
                    rcmd.Parameters.Add(
                        "@blnReinvestAllEmployeeSavings",
                        SqlDbType.Bit
                    ).Value = vdrEmployeePensionFund.blnReinvestAllEmployeeSavings;
                // strID is the last parameter. It is typed VarChar, unlike the NVarChar scheme
                // reference, and a null value is sent as an empty string.
                if (vdrEmployeePensionFund.IsNull("strID"))
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = "";
                else
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value
                        = vdrEmployeePensionFund.strID;
            } catch (SqlException sqle)
            {
                // Setting the flag here has no visible effect because the next statement rethrows.
                // The caller sees the SqlException, never a false result.
                e = false;
                throw sqle;
            } catch (Exception eee)
            {
                // Any other failure, such as a wrong column name passed to IsNull, is also
                // rethrown. This means some parameters may already have been added to rcmd when
                // the exception reaches the caller.
                e = false;
                throw eee;
            }
            // Reached only when every parameter was added without an exception, so the value is
            // true.
            return e;
        }

        /// <summary>
        ///     Add/update the parameters for the passed command
        ///     using the values on the list class instance.
        /// </summary>
        /// <param name="rcmd">
        ///     SqlCommand
        /// </param>
        /// <param name="vobjEmployeePensionFund">
        ///     List class instance
        /// </param>
        /// <param name="venmSQLOperation">
        ///     clsEnum.enmSQLOperation
        /// </param>
        /// <returns>
        ///     bool
        /// </returns>
        public bool SetParameter(
            ref SqlCommand rcmd,
            Lists.Table.EmployeePensionFund vobjEmployeePensionFund,
            clsEnum.enmSQLOperation venmSQLOperation
        )
        {
            // Plays the same role as in the row overload: true on normal return, and never
            // returned as false.
            bool e = true;
            try
            {
                // Same Update-only rule as the row overload. The key is taken from
                // lngPKEmployeePensionFund and bound as @lngPK.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value
                        = vobjEmployeePensionFund.lngPKEmployeePensionFund;
                // Integer and float properties are copied with no null test. Their values go
                // straight into the parameter, with none of the 0 substitution the row overload
                // applies to DBNull.
                rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value
                    = vobjEmployeePensionFund.lngFKEmployee;
                // The pension fund key is copied as it stands.
                rcmd.Parameters.Add("@lngFKPensionFund", SqlDbType.Int).
                    Value = vobjEmployeePensionFund.lngFKPensionFund;
                // The scheme type key is copied as it stands.
                rcmd.Parameters.Add(
                    "@lngFKLUPensionSchemeType",
                    SqlDbType.Int
                ).Value = vobjEmployeePensionFund.lngFKLUPensionSchemeType;
                // Only the two string properties are checked for null. A null reference is sent as
                // an empty string, which matches what the row overload sends for a DBNull
                // reference.
                if (vobjEmployeePensionFund.strEmployeeSchemeRef == null)
                    rcmd.Parameters.Add(
                        "@strEmployeeSchemeRef",
                        SqlDbType.NVarChar
                    ).Value = "";
                else
                    rcmd.Parameters.Add(
                        "@strEmployeeSchemeRef",
                        SqlDbType.NVarChar
                    ).Value = vobjEmployeePensionFund.strEmployeeSchemeRef;
                // The contribution amounts are copied without checks and bound as SqlDbType.Float.
                rcmd.Parameters.Add("@dblMPEE", SqlDbType.Float).Value
                    = vobjEmployeePensionFund.dblMPEE;
                // The employer amount is copied the same way.
                rcmd.Parameters.Add("@dblMPER", SqlDbType.Float).Value
                    = vobjEmployeePensionFund.dblMPER;
                // Both branches send the flag's own value: false takes the first branch and sends
                // false, and true takes the second and sends true. The same holds for every bool
                // test below.
                if (vobjEmployeePensionFund.blnMainPension == false)
                    rcmd.Parameters.Add("@blnMainPension", SqlDbType.Bit).Value
                        = false;
                else
                    rcmd.Parameters.Add("@blnMainPension", SqlDbType.Bit).Value
                        = vobjEmployeePensionFund.blnMainPension;
                // Same as the previous flag: the parameter always equals the property.
                if (vobjEmployeePensionFund.blnEmployeePercentage == false)
                    rcmd.Parameters.Add(
                        "@blnEmployeePercentage",
                        SqlDbType.Bit
                    ).Value = false;
                else
                    rcmd.Parameters.Add(
                        "@blnEmployeePercentage",
                        SqlDbType.Bit
                    ).Value = vobjEmployeePensionFund.blnEmployeePercentage;
                // Same again: the parameter always equals the property.
                if (vobjEmployeePensionFund.blnEmployerPercentage == false)
                    rcmd.Parameters.Add(
                        "@blnEmployerPercentage",
                        SqlDbType.Bit
                    ).Value = false;
                else
                    rcmd.Parameters.Add(
                        "@blnEmployerPercentage",
                        SqlDbType.Bit
                    ).Value = vobjEmployeePensionFund.blnEmployerPercentage;
                // The percentages are copied directly.
                rcmd.Parameters.Add("@dblEePercent", SqlDbType.Float).Value
                    = vobjEmployeePensionFund.dblEePercent;
                // The employer percentage is copied directly.
                rcmd.Parameters.Add("@dblErPercent", SqlDbType.Float).Value
                    = vobjEmployeePensionFund.dblErPercent;
                // Same bool pattern: the parameter equals the property.
                if (vobjEmployeePensionFund.blnLimits == false)
                    rcmd.Parameters.Add("@blnLimits", SqlDbType.Bit).Value = false;
                else
                    rcmd.Parameters.Add("@blnLimits", SqlDbType.Bit).Value
                        = vobjEmployeePensionFund.blnLimits;
                // Same bool pattern.
                if (vobjEmployeePensionFund.blnEmployerPaysEeNIRebate == false)
                    rcmd.Parameters.Add(
                        "@blnEmployerPaysEeNIRebate",
                        SqlDbType.Bit
                    ).Value = false;
                else
                    rcmd.Parameters.Add(
                        "@blnEmployerPaysEeNIRebate",
                        SqlDbType.Bit
                    ).Value = vobjEmployeePensionFund.blnEmployerPaysEeNIRebate;
                // The integer lngPenNo is copied directly.
                rcmd.Parameters.Add("@lngPenNo", SqlDbType.Int).Value
                    = vobjEmployeePensionFund.lngPenNo;
                // Same bool pattern.
                if (vobjEmployeePensionFund.blnOptedOut == false)
                    rcmd.Parameters.Add("@blnOptedOut", SqlDbType.Bit).Value
                        = false;
                else
                    rcmd.Parameters.Add("@blnOptedOut", SqlDbType.Bit).Value
                        = vobjEmployeePensionFund.blnOptedOut;
                // Same bool pattern.
                if (vobjEmployeePensionFund.blnAEPension == false)
                    rcmd.Parameters.Add("@blnAEPension", SqlDbType.Bit).Value
                        = false;
                else
                    rcmd.Parameters.Add("@blnAEPension", SqlDbType.Bit).Value
                        = vobjEmployeePensionFund.blnAEPension;
                // The end date is bound directly with no substitution. This differs from the row
                // overload, which replaces a missing date with
                // clsDefaultColumnValues.dtm_DEFAULT_VALUE. The caller is therefore responsible
                // for the value this property holds.
                rcmd.Parameters.Add("@dtmPensionEndDate", SqlDbType.DateTime).
                    Value = vobjEmployeePensionFund.dtmPensionEndDate;
                // Same bool pattern.
                if (vobjEmployeePensionFund.blnEeAVCPercentage == false)
                    rcmd.Parameters.Add(
                        "@blnEeAVCPercentage",
                        SqlDbType.Bit
                    ).Value = false;
                else
                    rcmd.Parameters.Add(
                        "@blnEeAVCPercentage",
                        SqlDbType.Bit
                    ).Value = vobjEmployeePensionFund.blnEeAVCPercentage;
                // The AVC amounts are copied directly as Float.
                rcmd.Parameters.Add("@dblEmpAVCValue", SqlDbType.Float).
                    Value = vobjEmployeePensionFund.dblEmpAVCValue;
                // The per-employee AVC amount is copied the same way.
                rcmd.Parameters.Add("@dblEEPerAVCValue", SqlDbType.Float).
                    Value = vobjEmployeePensionFund.dblEEPerAVCValue;
                // Same bool pattern.
                if (vobjEmployeePensionFund.blnDBTransitionalPeriod == false)
                    rcmd.Parameters.Add(
                        "@blnDBTransitionalPeriod",
                        SqlDbType.Bit
                    ).Value = false;
                else
                    rcmd.Parameters.Add(
                        "@blnDBTransitionalPeriod",
                        SqlDbType.Bit
                    ).Value = vobjEmployeePensionFund.blnDBTransitionalPeriod;
                // Same bool pattern.
                if (vobjEmployeePensionFund.blnSalaryExchange == false)
                    rcmd.Parameters.Add("@blnSalaryExchange", SqlDbType.Bit).
                        Value = false;
                else
                    rcmd.Parameters.Add("@blnSalaryExchange", SqlDbType.Bit).
                        Value = vobjEmployeePensionFund.blnSalaryExchange;
                // The reinvestment amount is copied directly.
                rcmd.Parameters.Add(
                    "@dblErNICReinvestment",
                    SqlDbType.Float
                ).Value = vobjEmployeePensionFund.dblErNICReinvestment;
                // The remaining integer keys and state values are copied without checks. They are
                // bound in the same order and with the same names as in the row overload.
                rcmd.Parameters.Add("@lngOptIn", SqlDbType.Int).Value
                    = vobjEmployeePensionFund.lngOptIn;
                // The AE group key is copied directly.
                rcmd.Parameters.Add("@lngFKAEGroup", SqlDbType.Int).Value
                    = vobjEmployeePensionFund.lngFKAEGroup;
                // The payment source key is copied directly.
                rcmd.Parameters.Add("@lngFKPaymentSource", SqlDbType.Int).
                    Value = vobjEmployeePensionFund.lngFKPaymentSource;
                // The postponement state is copied directly.
                rcmd.Parameters.Add(
                    "@lngenmPostponementState",
                    SqlDbType.Int
                ).Value = vobjEmployeePensionFund.lngenmPostponementState;
                // As in the row overload, this is sent for both insert and update, alongside any
                // @lngPK.
                rcmd.Parameters.Add(
                    "@lngWPKEmployeePensionFund",
                    SqlDbType.Int
                ).Value = vobjEmployeePensionFund.lngWPKEmployeePensionFund;
                // The portal row status is copied directly.
                rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).
                    Value = vobjEmployeePensionFund.lngenmPortalRowStatus;
                // The rate uplift state is copied directly.
                rcmd.Parameters.Add(
                    "@lngenmAERateUpliftState",
                    SqlDbType.Int
                ).Value = vobjEmployeePensionFund.lngenmAERateUpliftState;
                // The previous-year link is copied directly. Whatever the property holds,
                // including 0, reaches the database unchanged.
                rcmd.Parameters.Add(
                    "@lngFKEmployeePensionFundPreviousYear",
                    SqlDbType.Int
                ).Value
                    = vobjEmployeePensionFund.lngFKEmployeePensionFundPreviousYear;
                // Same bool pattern.
                if (vobjEmployeePensionFund.blnReinvestAllEmployeeSavings == false)
                    rcmd.Parameters.Add(
                        "@blnReinvestAllEmployeeSavings",
                        SqlDbType.Bit
                    ).Value = false;
                else
                    rcmd.Parameters.Add(
                        "@blnReinvestAllEmployeeSavings",
                        SqlDbType.Bit
                    ).Value = vobjEmployeePensionFund.blnReinvestAllEmployeeSavings;
                // The second null-checked string. A null strID is sent as an empty VarChar,
                // matching the row overload.
                if (vobjEmployeePensionFund.strID == null)
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = "";
                else
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value
                        = vobjEmployeePensionFund.strID;
            } catch (SqlException sqle)
            {
                // As in the row overload, the flag is set but the exception is rethrown at once,
                // and rcmd may hold a partial parameter set.
                e = false;
                throw sqle;
            } catch (Exception eee)
            {
                // Non-SQL failures, such as a null vobjEmployeePensionFund, are rethrown the same
                // way.
                e = false;
                throw eee;
            }
            // Reached only after all 33 or 34 parameters were added, so the value is true.
            return e;
        }
    }
}
