/*
 * Fills a SqlCommand's parameters from one employee benefit-in-kind record, given either as a
 * typed dataset row or as an EmployeeBenefitInKind object. Each overload adds 10 column
 * parameters, mixing Int, Float, NVarChar, DateTime and Bit, and adds @lngPK before them for an
 * Update. Null values become type-specific defaults: 0, 0.00, an empty string or false. In the row
 * overload the two dates fall back to clsDefaultColumnValues.dtm_DEFAULT_VALUE. The caller
 * supplies the command and executes it later.
 */
using System;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields, so one instance can fill any number of commands.
    /// </summary>
    class clsDALEmployeeBenefitInKindParameter
    {
        /// <summary>
        /// Tests IsNull by column name before reading each typed property, since the typed getter
        /// throws on DBNull. The key column is read untested on update and must be set.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstEmployeeBenefitInKind.tblEmployeeBenefitInKindRow vdrEmployeeBenefitInKind, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool lblnReturn = true;
            try
            {
                // Only an Update adds @lngPK. Example: an Update adds 11 parameters, any other
                // operation adds 10.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrEmployeeBenefitInKind.lngPKEmployeeBenefitInKind;
                }

                if (vdrEmployeeBenefitInKind.IsNull("lngFKEmployee")) { rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vdrEmployeeBenefitInKind.lngFKEmployee; }

                // The type value is sent as a plain Int, and a null becomes 0.
                if (vdrEmployeeBenefitInKind.IsNull("lngenmBenefitInKindType")) { rcmd.Parameters.Add("@lngenmBenefitInKindType", System.Data.SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngenmBenefitInKindType", System.Data.SqlDbType.Int).Value = vdrEmployeeBenefitInKind.lngenmBenefitInKindType; }

                if (vdrEmployeeBenefitInKind.IsNull("dblValue1")) { rcmd.Parameters.Add("@dblValue1", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblValue1", System.Data.SqlDbType.Float).Value = vdrEmployeeBenefitInKind.dblValue1; }

                if (vdrEmployeeBenefitInKind.IsNull("dblValue2")) { rcmd.Parameters.Add("@dblValue2", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblValue2", System.Data.SqlDbType.Float).Value = vdrEmployeeBenefitInKind.dblValue2; }
                
                // NVarChar is added without a size, so ADO.NET takes the length from the assigned
                // string. A null description is sent as an empty string, not a database null.
                if (vdrEmployeeBenefitInKind.IsNull("strBenefitInKindDescription")) { rcmd.Parameters.Add("@strBenefitInKindDescription", System.Data.SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strBenefitInKindDescription", System.Data.SqlDbType.NVarChar).Value = vdrEmployeeBenefitInKind.strBenefitInKindDescription; }

                // A null creation or update date is replaced by the shared default from
                // clsDefaultColumnValues rather than DBNull, so the DateTime parameter carries a
                // value in both branches.
                if (vdrEmployeeBenefitInKind.IsNull("dtmCreated")) { rcmd.Parameters.Add("@dtmCreated", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; }
                else { rcmd.Parameters.Add("@dtmCreated", System.Data.SqlDbType.DateTime).Value = vdrEmployeeBenefitInKind.dtmCreated; }

                if (vdrEmployeeBenefitInKind.IsNull("dtmUpdated")) { rcmd.Parameters.Add("@dtmUpdated", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE; }
                else { rcmd.Parameters.Add("@dtmUpdated", System.Data.SqlDbType.DateTime).Value = vdrEmployeeBenefitInKind.dtmUpdated; }
                
                if (vdrEmployeeBenefitInKind.IsNull("dblAnnualTaxableBenefit")) { rcmd.Parameters.Add("@dblAnnualTaxableBenefit", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblAnnualTaxableBenefit", System.Data.SqlDbType.Float).Value = vdrEmployeeBenefitInKind.dblAnnualTaxableBenefit; }

                // A missing previous-year link is stored as 0, like the employee key.
                if (vdrEmployeeBenefitInKind.IsNull("lngFKEmployeeBenefitInKindPreviousYear")) { rcmd.Parameters.Add("@lngFKEmployeeBenefitInKindPreviousYear", System.Data.SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngFKEmployeeBenefitInKindPreviousYear", System.Data.SqlDbType.Int).Value = vdrEmployeeBenefitInKind.lngFKEmployeeBenefitInKindPreviousYear; }

                // A null flag is sent as Bit false, so a null flag and an explicit false are
                // stored the same way.
                if (vdrEmployeeBenefitInKind.IsNull("blnStopPayrollingBenefit")) { rcmd.Parameters.Add("@blnStopPayrollingBenefit", System.Data.SqlDbType.Bit).Value = false; }
                else { rcmd.Parameters.Add("@blnStopPayrollingBenefit", System.Data.SqlDbType.Bit).Value = vdrEmployeeBenefitInKind.blnStopPayrollingBenefit; }
            }
            catch (SqlException lexSQL)
            {
                // Exceptions are rethrown to the caller; parameters added before the failure
                // remain on rcmd.
                lblnReturn = false;
                throw lexSQL;
            }
            catch (Exception lex)
            {
                // The general catch must follow the SqlException clause for C# to accept it.
                lblnReturn = false;
                throw lex;
            }

            return lblnReturn;
        }

        /// <summary>
        /// Mirrors the row overload for an EmployeeBenefitInKind object by comparing each property
        /// with null. Names, order and types match, so either overload can fill the same command
        /// text.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, EmployeeBenefitInKind vobjEmployeeBenefitInKind, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool lblnReturn = true;
            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjEmployeeBenefitInKind.lngPKEmployeeBenefitInKind;
                }

                if (vobjEmployeeBenefitInKind.lngFKEmployee == null) { rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngFKEmployee", System.Data.SqlDbType.Int).Value = vobjEmployeeBenefitInKind.lngFKEmployee; }

                if (vobjEmployeeBenefitInKind.lngenmBenefitInKindType == null) { rcmd.Parameters.Add("@lngenmBenefitInKindType", System.Data.SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngenmBenefitInKindType", System.Data.SqlDbType.Int).Value = vobjEmployeeBenefitInKind.lngenmBenefitInKindType; }

                if (vobjEmployeeBenefitInKind.dblValue1 == null) { rcmd.Parameters.Add("@dblValue1", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblValue1", System.Data.SqlDbType.Float).Value = vobjEmployeeBenefitInKind.dblValue1; }

                if (vobjEmployeeBenefitInKind.dblValue2 == null) { rcmd.Parameters.Add("@dblValue2", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblValue2", System.Data.SqlDbType.Float).Value = vobjEmployeeBenefitInKind.dblValue2; }
                
                // A null description becomes an empty NVarChar string here too.
                if (vobjEmployeeBenefitInKind.strBenefitInKindDescription == null) { rcmd.Parameters.Add("@strBenefitInKindDescription", System.Data.SqlDbType.NVarChar).Value = ""; }
                else { rcmd.Parameters.Add("@strBenefitInKindDescription", System.Data.SqlDbType.NVarChar).Value = vobjEmployeeBenefitInKind.strBenefitInKindDescription; }

                if (vobjEmployeeBenefitInKind.dtmCreated == null) { rcmd.Parameters.Add("@dtmCreated", System.Data.SqlDbType.DateTime).Value = vobjEmployeeBenefitInKind.dtmCreated; }
                else { rcmd.Parameters.Add("@dtmCreated", System.Data.SqlDbType.DateTime).Value = vobjEmployeeBenefitInKind.dtmCreated; }

                if (vobjEmployeeBenefitInKind.dtmUpdated == null) { rcmd.Parameters.Add("@dtmUpdated", System.Data.SqlDbType.DateTime).Value = vobjEmployeeBenefitInKind.dtmUpdated; }
                else { rcmd.Parameters.Add("@dtmUpdated", System.Data.SqlDbType.DateTime).Value = vobjEmployeeBenefitInKind.dtmUpdated; }
                
                // Null amounts default to 0.00, as in the row overload.
                if (vobjEmployeeBenefitInKind.dblAnnualTaxableBenefit == null) { rcmd.Parameters.Add("@dblAnnualTaxableBenefit", System.Data.SqlDbType.Float).Value = 0.00D; }
                else { rcmd.Parameters.Add("@dblAnnualTaxableBenefit", System.Data.SqlDbType.Float).Value = vobjEmployeeBenefitInKind.dblAnnualTaxableBenefit; }

                if (vobjEmployeeBenefitInKind.lngFKEmployeeBenefitInKindPreviousYear == null) { rcmd.Parameters.Add("@lngFKEmployeeBenefitInKindPreviousYear", System.Data.SqlDbType.Int).Value = 0; }
                else { rcmd.Parameters.Add("@lngFKEmployeeBenefitInKindPreviousYear", System.Data.SqlDbType.Int).Value = vobjEmployeeBenefitInKind.lngFKEmployeeBenefitInKindPreviousYear; }

                // A null flag is sent as false.
                if (vobjEmployeeBenefitInKind.blnStopPayrollingBenefit == null) { rcmd.Parameters.Add("@blnStopPayrollingBenefit", System.Data.SqlDbType.Bit).Value = false; }
                else { rcmd.Parameters.Add("@blnStopPayrollingBenefit", System.Data.SqlDbType.Bit).Value = vobjEmployeeBenefitInKind.blnStopPayrollingBenefit; }
            }
            catch (SqlException lexSQL)
            {
                // Failures propagate to the caller and leave any parameters already added on the
                // command.
                lblnReturn = false;
                throw lexSQL;
            }
            catch (Exception lex)
            {
                lblnReturn = false;
                throw lex;
            }

            // Returns true once every parameter has been added.
            return lblnReturn;
        }
    }
}
